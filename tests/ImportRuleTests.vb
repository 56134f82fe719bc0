Imports System.Configuration
Imports System.Reflection
Imports DownloadTransactions

''' <summary>
''' The database rules of the import, on the form's own methods with the connection string that
''' StartDownload would set.
''' </summary>
Public Class ImportRuleTests

    ''' <summary>
    ''' Sets the form's non-public ConnectionString field by reflection, so its database methods run
    ''' without StartDownload. If the field were renamed, GetField would return Nothing and SetValue
    ''' would fail.
    ''' </summary>
    Private Shared Function NewImport() As frmDownloadTransactions
        NewDatabase()
        Dim Download As New frmDownloadTransactions
        GetType(frmDownloadTransactions).GetField("ConnectionString", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(Download, ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
        Return Download
    End Function

    ''' <summary>
    ''' Each call gives the same ID T1 and date, so two records differ only where a test changes
    ''' them. The amount stays a string for the form to parse.
    ''' </summary>
    Private Shared Function Transaction(ByVal Merchant As String, ByVal Amount As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"TransactionType", "DEBIT"}, {"Date", New Date(2026, 12, 3).ToString}, {"Amount", Amount}, {"TransactionID", "T1"}, {"Merchant", Merchant}, {"Memo", ""}}
    End Function

    <Fact>
    Public Sub SkipsATransactionStoredWithTheSameIdAmountAndDate()
        Using Download As frmDownloadTransactions = NewImport()
            Dim Bank As New Dictionary(Of String, String) From {{"BankID", "1"}}
            Download.InsertTransaction(1, Transaction("SHOP", "-5.00"), Bank)
            Assert.False(Download.RecordDoesNotExist(Transaction("SHOP", "-5.00")))
            ' A second insert of the same record leaves one row, as the counts at the end show.
            Download.InsertTransaction(1, Transaction("SHOP", "-5.00"), Bank)
            ' Changing only the amount, or only the date, makes the record count as new.
            Assert.True(Download.RecordDoesNotExist(Transaction("SHOP", "-6.00")))
            Dim Later As Dictionary(Of String, String) = Transaction("SHOP", "-5.00")
            Later("Date") = New Date(2026, 12, 4).ToString
            Assert.True(Download.RecordDoesNotExist(Later))
            Assert.Equal(1, Count("tblRegister"))
            ' cTransactionID holds 1, the first argument of InsertTransaction, not the record's
            ' T1.
            Assert.Equal(1, Count("tblTransactions WHERE cTransactionID = 1 AND cAmount = -5"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdatesTheBalanceOfTheAccountOrOfEveryAccountAtTheBank()
        Using Download As frmDownloadTransactions = NewImport()
            RunSql("INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cBankFID, cAccountNumber) VALUES ('A', 1, '9', '100')", _
                   "INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cBankFID, cAccountNumber) VALUES ('B', 1, '9', '200')", _
                   "INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cBankFID, cAccountNumber) VALUES ('C', 1, '8', '100')")
            ' In de-DE the decimal separator is a comma, yet 55.25 is stored as fifty-five point
            ' two five. With both number and FID given, only account B changes.
            InCulture("de-DE", Sub() Download.UpdateBalance("<BALAMT>55.25<DTASOF>", New Dictionary(Of String, String) From {{"AccountNumber", "200"}, {"BankFID", "9"}}))
            Assert.Equal(1, Count("tblAccounts WHERE cOnlineBalance = 55.25 AND cAccountName = 'B'"))
            Assert.Equal(2, Count("tblAccounts WHERE cOnlineBalance = 1"))
            ' An empty account number updates every account with FID 9, here A and B, but not C at
            ' FID 8.
            Download.UpdateBalance("<BALAMT>7<DTASOF>", New Dictionary(Of String, String) From {{"AccountNumber", ""}, {"BankFID", "9"}})
            Assert.Equal(2, Count("tblAccounts WHERE cOnlineBalance = 7"))
            Assert.Equal(1, Count("tblAccounts WHERE cOnlineBalance = 1 AND cAccountName = 'C'"))
        End Using
    End Sub

    <Fact>
    Public Sub FindsCategoriesByKeywordThenLocalNameThenSpecials()
        Using Download As frmDownloadTransactions = NewImport()
            RunSql("INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('SHELL', 2)", _
                   "INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('MART', 5)", _
                   "INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('FOOD', 6)", _
                   "INSERT INTO tblLocalMerchants (cMerchantName, cCategoryID) VALUES ('SHELL MART', 8)", _
                   "INSERT INTO tblLocalMerchants (cMerchantName, cCategoryID) VALUES ('CAFE', 3)")
            ' MART FOOD contains two keywords and resolves to FOOD's 6.
            Assert.Equal(6, Download.FindCategory(Transaction("MART FOOD", "-50")))
            ' The exact local name SHELL MART gives 8, ahead of the keywords SHELL and MART it
            ' contains.
            Assert.Equal(8, Download.FindCategory(Transaction("SHELL MART", "-50")))
            Assert.Equal(2, Download.FindCategory(Transaction("SHELL 77", "-50")))
            ' An unmatched name and the '?' merchant both give the default 1.
            Assert.Equal(1, Download.FindCategory(Transaction("UNKNOWN", "-50")))
            Assert.Equal(1, Download.FindCategory(Transaction("?", "-50")))
            ' At exactly 10.00, CAFE keeps its local 3, since the under-ten special does not
            ' apply.
            Assert.Equal(3, Download.FindCategory(Transaction("CAFE", "-10.00")))
        End Using
    End Sub

    <Fact>
    Public Sub SpecialsLookAtPurchasesUnderTen()
        Using Download As frmDownloadTransactions = NewImport()
            ' Under de-DE, "-9.40" is still read as minus nine point four. A Shell purchase of
            ' that size returns 0.
            InCulture("de-DE", Sub() Assert.Equal(0, Download.CheckSpecials(2, Transaction("SHELL", "-9.40"))))
            ' Category 2 is kept at -9.60 and at -10.00, so the Shell cutoff lies between 9.40 and
            ' 9.60.
            Assert.Equal(2, Download.CheckSpecials(2, Transaction("SHELL", "-9.60")))
            Assert.Equal(2, Download.CheckSpecials(2, Transaction("SHELL", "-10.00")))
            ' Category 3 under ten becomes 4, and category 4 stays 4. At -12.00, category 3 is
            ' kept.
            Assert.Equal(4, Download.CheckSpecials(3, Transaction("CAFE", "-9.40")))
            Assert.Equal(4, Download.CheckSpecials(4, Transaction("CAFE", "-2.00")))
            Assert.Equal(3, Download.CheckSpecials(3, Transaction("CAFE", "-12.00")))
            ' A category other than 2, 3 or 4 passes through unchanged.
            Assert.Equal(5, Download.CheckSpecials(5, Transaction("MART", "-1.00")))
        End Using
    End Sub

End Class
