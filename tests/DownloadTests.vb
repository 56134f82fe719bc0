''' <summary>
''' DownloadTransactions.exe importing a statement, started as the .qfx file type starts it.
''' </summary>
Public Class DownloadTests

    ''' <summary>
    ''' Builds an OFX statement whose leaf tags, such as ORG, FID, ACCTID and BALAMT, have no
    ''' closing tag, as OFX 1 SGML writes them. The FID 1402 and the ledger balance 2345.67 are
    ''' fixed. The tests look for that balance in cOnlineBalance.
    ''' </summary>
    Private Shared Function Statement(ByVal Org As String, ByVal Account As String, ByVal ParamArray Transactions() As String) As String
        Return "OFXHEADER:100" & vbCrLf & "<OFX><SONRS><FI><ORG>" & Org & "<FID>1402</FI></SONRS>" & vbCrLf & _
            "<STMTRS><BANKACCTFROM><ACCTID>" & Account & "<ACCTTYPE>CHECKING</BANKACCTFROM><BANKTRANLIST>" & vbCrLf & _
            String.Join("", Transactions) & _
            "</BANKTRANLIST><LEDGERBAL><BALAMT>2345.67<DTASOF>20261212</LEDGERBAL></STMTRS></OFX>" & vbCrLf
    End Function

    ''' <summary>
    ''' One STMTTRN block with six leaf fields. Posted is given as yyyymmdd, and the arguments are
    ''' joined in unescaped.
    ''' </summary>
    Private Shared Function Item(ByVal TransactionType As String, ByVal Posted As String, ByVal Amount As String, ByVal Id As String, ByVal Name As String, ByVal Memo As String) As String
        Return "<STMTTRN><TRNTYPE>" & TransactionType & "<DTPOSTED>" & Posted & "<TRNAMT>" & Amount & "<FITID>" & Id & "<NAME>" & Name & "<MEMO>" & Memo & "</STMTTRN>" & vbCrLf
    End Function

    ''' <summary>
    ''' Account 1, Checking, matches the statement's FID and ACCTID. Account 2 has the same FID but
    ''' another number, so the balance checks can tell which account was updated.
    ''' </summary>
    Private Shared Function KnownAccount() As String
        Dim Folder As String = NewDatabase()
        RunSql("INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType, cBankFID, cAccountNumber, cReverseMe) VALUES ('Checking', 10, 'CHECKING', '1402', '99887766', 'No')", _
               "INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType, cBankFID, cAccountNumber) VALUES ('Other', 10, 'SAVINGS', '1402', '555')")
        Return Folder
    End Function

    <Fact>
    Public Sub ImportsAKnownAccountOnce()
        Dim Folder As String = KnownAccount()
        Dim File As String = Statement("Credit Union", "99887766", _
            Item("DEBIT", "20261210", "-45.10", "K1", "SHELL OIL 123", "fuel"), _
            Item("CREDIT", "20261212", "1500.00", "K3", "PAYROLL", "pay"))

        ' The same file is imported twice. The counts stay at 2 after the second run, so records
        ' already stored are not added again.
        For Run As Integer = 1 To 2
            Using Download As ProgramRun = ProgramRun.Download(Folder, File)
                Download.WaitForWindow("Completed!$")
            End Using
            ' Each imported transaction lands unaccepted, as 'No', under bank ID 1, and also goes
            ' into tblTransactions.
            Assert.Equal(2, Count("tblRegister WHERE cBankID = 1 AND cAccepted = 'No'"))
            Assert.Equal(2, Count("tblTransactions"))
        Next
        ' A statement file that is not there is reported, not shown as completed.
        Using Missing As New ProgramRun(Folder, "DownloadTransactions.exe gone.qfx")
            ' The error box must be answered before the Failed! window appears.
            Missing.Click("OK$", 5, 5)
            Missing.WaitForWindow("Failed!$")
        End Using
        ' Only the account whose FID and number both match takes the ledger balance; Other keeps
        ' 10.
        Assert.Equal(1, Count("tblAccounts WHERE cOnlineBalance = 2345.67 AND cAccountName = 'Checking'"))
        Assert.Equal(1, Count("tblAccounts WHERE cOnlineBalance = 10 AND cAccountName = 'Other'"))
        ' The amount keeps its sign, and -45.10 is stored as -45.1. The yyyymmdd date becomes
        ' midnight of that day. With no merchant rules, the category is 1.
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'K1' AND cMerchant = 'SHELL OIL 123' AND cMemo = 'fuel' AND cAmount = -45.1 AND cTransactionType = 'DEBIT' AND cDate = '2026-12-10 00:00:00' AND cCategoryID = 1"))
        Assert.Equal(1, Count("tblTransactions WHERE cAmount = 1500 AND cMemo = 'pay' AND cCategoryID = 1"))
    End Sub

    <Fact>
    Public Sub ImportedTransactionsGetTheirCategories()
        Dim Folder As String = KnownAccount()
        ' SHELL is a national keyword for category 2, and JOE'S DINER is a local name for category
        ' 3.
        RunSql("INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('SHELL', 2)", _
               "INSERT INTO tblLocalMerchants (cMerchantName, cCategoryID) VALUES ('JOE''S DINER', 3)")
        Dim File As String = Statement("Credit Union", "99887766", _
            Item("DEBIT", "20261210", "-45.10", "K1", "SHELL OIL 123", "fuel"), _
            Item("DEBIT", "20261211", "-9.40", "K2", "JOE'S DINER", "lunch"), _
            Item("DEBIT", "20261211", "-4.00", "K3", "SHELL 9", "snack"), _
            Item("CREDIT", "20261212", "1500.00", "K4", "PAYROLL", "pay"))

        Using Download As ProgramRun = ProgramRun.Download(Folder, File)
            Download.WaitForWindow("Completed!$")
        End Using
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'K1' AND cCategoryID = 2"))
        ' K2 matches the local name for 3, yet its purchase of 9.40 is under ten, so it is stored
        ' as 4, as the specials test shows for category 3. K3 is a Shell purchase of 4.00, so it
        ' loses the keyword's 2 and ends as 1, like the unmatched PAYROLL.
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'K2' AND cCategoryID = 4"))
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'K3' AND cCategoryID = 1"))
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'K4' AND cCategoryID = 1"))
    End Sub

    <Fact>
    Public Sub CreatesANewUSBankCheckingAccount()
        Dim Folder As String = NewDatabase()
        Dim File As String = Statement("U.S. Bank", "5550001", _
            Item("DEBIT", "20261210", "-45.10", "U1", "DEBIT PURCHASE", "Download from usbank.com. CORNER STORE"), _
            Item("CHECK", "20261211", "-100.00", "U2", "CHECK", "Download from usbank.com. 1001"))

        Using Download As ProgramRun = ProgramRun.Download(Folder, File)
            ' With an empty database the statement matches no account, so the program asks for a
            ' nickname to create one.
            Download.Answer("Create Account$", "everyday")
            Download.WaitForWindow("Completed!$")
        End Using
        Assert.Equal(1, Count("tblAccounts WHERE cAccountName = 'everyday' AND cWebAddress = 'www.usbank.com' AND cReverseMe = 'Yes' AND cRemoveText = 'Download from usbank.com. ' AND cAccountNumber = '5550001' AND cBankFID = '1402' AND cType = 'CHECKING' AND cOnlineBalance = 2345.67"))
        ' With reversal on and the prefix removed, the rest of the memo becomes the merchant and
        ' the memo is left empty. U2's memo leaves only a check number, which gives merchant '?'
        ' and category 1.
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'U1' AND cMerchant = 'CORNER STORE' AND cMemo = '' AND cBankID = 1"))
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'U2' AND cMerchant = '?' AND cCategoryID = 1"))
    End Sub

    ' Fills in frmFormatTransactions for a new account and saves it with its OK button, whose window
    ' it returns.
    Private Shared Function FormatAccount(ByVal Download As ProgramRun) As String
        Dim DialogOk As String = Download.Click("OK$", 10, 10)
        Download.Click("OK$", 5, 5, DialogOk)
        Download.Click("Which field contains", 15, 64)
        Download.Click("Yes:$", 8, 8)
        Download.Click("Yes:$", 150, 9)
        ' The text goes to the control just clicked. The trailing space of "pos " is part of what
        ' must be saved as cRemoveText.
        ProgramRun.Xdotool("type --delay 20 ""pos """)
        Download.Click("Please enter the website address", 100, 20)
        ProgramRun.Xdotool("type --delay 20 ""www.bigbank.example""")
        Return Download.Click("OK$", 10, 10)
    End Function

    <Fact>
    Public Sub FormatsANewAccountAtAnotherBank()
        Dim Folder As String = NewDatabase()
        Dim File As String = Statement("Big Bank", "4111", _
            Item("DEBIT", "20261210", "-30.00", "B1", "pos 4411", "pos corner store"))

        Using Download As ProgramRun = ProgramRun.Download(Folder, File)
            Download.Answer("Create Account$", "card")
            Download.WaitForWindow("FormatTransactions$")
            FormatAccount(Download)
            Download.WaitForWindow("Completed!$")
        End Using
        ' Unlike the U.S. Bank case, every format value here comes from what FormatAccount
        ' entered, and the bank name is taken from ORG.
        Assert.Equal(1, Count("tblAccounts WHERE cAccountName = 'card' AND cWebAddress = 'www.bigbank.example' AND cReverseMe = 'Yes' AND cRemoveText = 'pos ' AND cBankName = 'Big Bank'"))
        ' The memo "pos corner store" loses its "pos " prefix and becomes the merchant, replacing
        ' the NAME "pos 4411".
        Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'B1' AND cMerchant = 'corner store' AND cMemo = '' AND cBankID = 1"))

        ' When the second pass cannot read the statement any more, the import is reported as failed.
        Using Download As ProgramRun = ProgramRun.Download(Folder, Statement("Big Bank", "4112", Item("DEBIT", "20261211", "-8.00", "B2", "pos 1", "pos cafe")))
            Download.Answer("Create Account$", "card two")
            Download.WaitForWindow("FormatTransactions$")
            ' The statement file is deleted while the format window is still open, after the first
            ' read and before the format is saved.
            IO.File.Delete(Path.Combine(Folder, "statement.qfx"))
            ' FormatAccount returns the window whose OK raised the error box, and this click
            ' dismisses that box.
            Download.Click("OK$", 5, 5, FormatAccount(Download))
            Download.WaitForWindow("Failed!$")
        End Using
        ' Nothing from the failed statement is stored.
        Assert.Equal(0, Count("tblRegister WHERE cTransactionID = 'B2'"))
    End Sub

End Class
