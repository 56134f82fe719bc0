Imports DownloadTransactions

''' <summary>
''' The rules of frmDownloadTransactions that read a statement without the database.
''' </summary>
Public Class StatementTests

    ''' <summary>
    ''' An SGML-style statement whose tags are left open: three bank transactions, where the memo
    ''' holds a fixed prefix followed by a merchant, a check number, or nothing at all.
    ''' </summary>
    Friend Const BankStatement As String = _
        "OFXHEADER:100" & vbCrLf & _
        "<OFX><SIGNONMSGSRSV1><SONRS><FI><ORG>U.S. Bank<FID>1402</FI></SONRS></SIGNONMSGSRSV1>" & vbCrLf & _
        "<BANKMSGSRSV1><STMTTRNRS><STMTRS><CURDEF>USD<BANKACCTFROM><BANKID>091000022<ACCTID>99887766<ACCTTYPE>CHECKING</BANKACCTFROM>" & vbCrLf & _
        "<BANKTRANLIST><DTSTART>20261201" & vbCrLf & _
        "<STMTTRN><TRNTYPE>DEBIT<DTPOSTED>20261203120000[-6:CST]<TRNAMT>-12.50<FITID>T100<NAME>DEBIT PURCHASE<MEMO>Download from usbank.com. CORNER GROCERY</STMTTRN>" & vbCrLf & _
        "<STMTTRN><TRNTYPE>CHECK<DTPOSTED>20261204<TRNAMT>-40.00<FITID>T101<NAME>CHECK<MEMO>Download from usbank.com. 1001</STMTTRN>" & vbCrLf & _
        "<STMTTRN><TRNTYPE>FEE<DTPOSTED>20261205<TRNAMT>-2.00<FITID>T102<NAME>ATM FEE<MEMO>Download from usbank.com.</STMTTRN>" & vbCrLf & _
        "</BANKTRANLIST><LEDGERBAL><BALAMT>1234.56<DTASOF>20261205</LEDGERBAL></STMTRS></STMTTRNRS></BANKMSGSRSV1></OFX>" & vbCrLf

    ''' <summary>
    ''' A card statement with no ACCTTYPE tag and an &amp;amp; entity in the payee name.
    ''' </summary>
    Friend Const CardStatement As String = _
        "<OFX><SONRS><FI><ORG>Citigroup<FID>24909</FI></SONRS><CREDITCARDMSGSRSV1><CCSTMTRS><CCACCTFROM><ACCTID>4111</CCACCTFROM>" & vbCrLf & _
        "<STMTTRN><TRNTYPE>DEBIT<DTPOSTED>20261110<TRNAMT>-7.25<FITID>C1<NAME>COFFEE &amp; CO<MEMO>card memo</STMTTRN>" & vbCrLf & _
        "<LEDGERBAL><BALAMT>-88.10</LEDGERBAL></CCSTMTRS></CREDITCARDMSGSRSV1></OFX>" & vbCrLf

    ''' <summary>
    ''' Account details keyed as the download form reads them; ReverseMe and RemoveText decide
    ''' whether merchant and memo are switched.
    ''' </summary>
    Private Shared Function Details(ByVal ReverseMe As String, ByVal RemoveText As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"BankID", "1"}, {"AccountName", "Checking"}, {"WebAddress", "bank.example"}, {"ReverseMe", ReverseMe}, {"RemoveText", RemoveText}}
    End Function

    Private Shared Function Transaction(ByVal TransactionType As String, ByVal Merchant As String, ByVal Memo As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"TransactionType", TransactionType}, {"Merchant", Merchant}, {"Memo", Memo}}
    End Function

    <Fact>
    Public Sub ExtractsFieldsAndDates()
        Using Download As New frmDownloadTransactions
            ' The third argument is a 1-based start position; 1 finds the first occurrence of the
            ' tag.
            Assert.Equal("-12.50", Download.ExtractData(BankStatement, "<TRNAMT>", 1))
            Assert.Equal("1234.56", Download.ExtractData(BankStatement, "<BALAMT>", 1))
            ' Only the leading date is kept; the time and time-zone suffix are ignored.
            Assert.Equal(New Date(2026, 12, 3), Download.ExtractDate(BankStatement, "<DTPOSTED>", 1))
            ' The same result is expected under a culture with day-first dates, so reading the
            ' date must not depend on regional settings.
            InCulture("en-GB", Sub() Assert.Equal(New Date(2026, 12, 3), Download.ExtractDate(BankStatement, "<DTPOSTED>", 1)))
            ' InStr gives the 1-based position of the first transaction's ID. Searching from there
            ' passes its TRNAMT, so the second transaction's -40.00 is found.
            Dim Second As Integer = InStr(BankStatement, "T100")
            Assert.Equal("-40.00", Download.ExtractData(BankStatement, "<TRNAMT>", Second))
        End Using
    End Sub

    <Fact>
    Public Sub ReadsAccountInfoOfBankCardAndUntypedFiles()
        Using Download As New frmDownloadTransactions
            Dim Bank As Dictionary(Of String, String) = Download.LoadAccountInfo(BankStatement)
            Assert.Equal("99887766", Bank("AccountNumber"))
            Assert.Equal("U.S. Bank", Bank("BankName"))
            Assert.Equal("1402", Bank("BankFID"))
            Assert.Equal("CHECKING", Bank("AccountType"))

            ' CREDIT is expected even though the card file carries no ACCTTYPE tag.
            Assert.Equal("CREDIT", Download.LoadAccountInfo(CardStatement)("AccountType"))

            Dim Untyped As Dictionary(Of String, String) = Download.LoadAccountInfo("<ORG>Some, Bank<FID>7<ACCTID>1<BALAMT>0")
            ' The comma becomes a space, so "Some, Bank" reads "Some  Bank" with two spaces.
            Assert.Equal("Some  Bank", Untyped("BankName"))
            ' With neither an ACCTTYPE tag nor card tags, the key is left out rather than set
            ' empty.
            Assert.False(Untyped.ContainsKey("AccountType"))
        End Using
    End Sub

    <Fact>
    Public Sub ReadsEveryTransactionWithTheBanksTricks()
        Using Download As New frmDownloadTransactions
            Dim Bank As Dictionary(Of String, String) = Download.LoadAccountInfo(BankStatement)
            ' ReverseMe Yes, with the memo prefix as RemoveText, makes the text after the prefix
            ' the merchant and empties the memo.
            Dim Found As ArrayList = Download.LoadTransactionData(Bank, Details("Yes", "Download from usbank.com. "), BankStatement)
            Assert.Equal(3, Found.Count)
            Dim First As Dictionary(Of String, String) = Found(0)
            Assert.Equal("DEBIT", First("TransactionType"))
            Assert.Equal("-12.50", First("Amount"))
            Assert.Equal("T100", First("TransactionID"))
            Assert.Equal(New Date(2026, 12, 3), CDate(First("Date")))
            Assert.Equal("CORNER GROCERY", First("Merchant"))
            Assert.Equal("", First("Memo"))
            ' The check is expected with ? as its merchant, not its check number.
            Assert.Equal("?", Found(1)("Merchant"))
            Assert.Equal("", Found(1)("Memo"))
            ' The fee's memo is only the prefix, so it keeps its NAME as the merchant.
            Assert.Equal("ATM FEE", Found(2)("Merchant"))
            Assert.Equal("", Found(2)("Memo"))

            Dim Card As ArrayList = Download.LoadTransactionData(Download.LoadAccountInfo(CardStatement), Details("No", ""), CardStatement)
            ' The &amp; entity is dropped, leaving two spaces, and the card's memo is expected
            ' empty.
            Assert.Equal("COFFEE  CO", Card(0)("Merchant"))
            Assert.Equal("", Card(0)("Memo"))

            ' A tag that a transaction lacks stays empty, even where a later one has it.
            Dim Sparse As ArrayList = Download.LoadTransactionData(New Dictionary(Of String, String) From {{"BankName", "Credit Union"}, {"AccountType", "CHECKING"}}, Details("No", ""), _
                "OFXHEADER:100" & vbCrLf & "DATA:OFXSGML" & vbCrLf & "<OFX><BANKTRANLIST><STMTTRN><TRNTYPE>DEBIT<DTPOSTED>20261203<TRNAMT>-5.00<FITID>N1</STMTTRN>" & vbCrLf & _
                "<STMTTRN><TRNTYPE>DEBIT<DTPOSTED>20261204<TRNAMT>-6.00<FITID>N2<NAME>SHOP</STMTTRN></BANKTRANLIST></OFX>")
            ' Each transaction is read only up to its own </STMTTRN>, so N1 does not pick up N2's
            ' NAME.
            Assert.Equal(2, Sparse.Count)
            Assert.Equal("", Sparse(0)("Merchant"))
            Assert.Equal("", Sparse(0)("Memo"))
            Assert.Equal("SHOP", Sparse(1)("Merchant"))
            Assert.Equal("", Sparse(1)("Memo"))
        End Using
    End Sub

    <Fact>
    Public Sub OtherBanksSwitchFieldsOnlyWhenTheAccountSaysSo()
        Dim Other As New Dictionary(Of String, String) From {{"BankName", "Credit Union"}, {"AccountType", "CHECKING"}}
        Using Download As New frmDownloadTransactions
            ' ReverseMe No keeps merchant and memo as they came.
            Dim Kept As Dictionary(Of String, String) = Download.CheckForBankTricks(Other, Details("No", ""), Transaction("DEBIT", "SHOP", "memo text"), "")
            Assert.Equal("SHOP", Kept("Merchant"))
            Assert.Equal("memo text", Kept("Memo"))

            ' Upper-case YES also switches the fields: "POS BAKERY" minus "POS " leaves BAKERY as
            ' the merchant, and the memo is emptied.
            Dim Switched As Dictionary(Of String, String) = Download.CheckForBankTricks(Other, Details("YES", "POS "), Transaction("DEBIT", "SHOP", "POS BAKERY"), "")
            Assert.Equal("BAKERY", Switched("Merchant"))
            Assert.Equal("", Switched("Memo"))

            ' Details without ReverseMe or RemoveText must leave the merchant alone, not fail.
            Dim Untouched As Dictionary(Of String, String) = Download.CheckForBankTricks(Other, New Dictionary(Of String, String) From {{"AccountName", "New"}}, Transaction("DEBIT", "SHOP", "memo"), "")
            Assert.Equal("SHOP", Untouched("Merchant"))
        End Using
    End Sub

End Class
