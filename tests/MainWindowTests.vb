Imports BeanCounter

Public Class MainWindowTests

    <Fact>
    Public Sub ShowsAccountsAndTotalsBehindTheTrialCheck()
        Dim Folder As String = NewDatabase()
        RecordTrialStart(Folder, Today.AddDays(-10))
        RunSql("INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType, cWebAddress) VALUES ('Checking', 1200, 'CHECKING', 'bank.example')", _
               "INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType) VALUES ('Savings', 300.5, 'savings')", _
               "INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType) VALUES ('Visa', -300, 'CREDIT')")

        Using Main As New frmMain
            Dim Completed As Boolean
            ' The test waits for the web browser control to finish its page, pumping messages for
            ' up to 20 seconds.
            AddHandler Main.webTime.DocumentCompleted, Sub(sender, e) Completed = True
            Main.Show()
            Pump(Function() Completed)

            Assert.True(Completed)
            ' 'savings' is stored in lower case yet must still be listed among the cash accounts.
            Assert.Equal({"Checking", "Savings"}, Rows(Main.dgCashAccounts).Rows.Cast(Of DataRow).Select(Function(Row) Row("cAccountName").ToString))
            Assert.Equal("Visa", Main.dgCreditAccounts.Item(0, 0))
            ' Cash is 1200 + 300.5 = 1,500.50. Credit shows in parentheses as a negative amount.
            ' Net worth is 1500.50 - 300 = 1200.50, and its label has no thousands separator.
            Assert.Equal("$1,500.50", Main.lblTotalCash.Text)
            Assert.Equal("($300.00)", Main.lblTotalCredit.Text)
            Assert.Equal("$1200.50", Main.lblNetworth.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyDatabaseTotalsZero()
        NewDatabase()
        Using Main As New frmMain
            ' The grids and totals are loaded directly, without showing the window.
            Main.LoadGrids()
            Main.TotalAccounts()
            Assert.Equal(0, Rows(Main.dgCashAccounts).Rows.Count)
            Assert.Equal("$0.00", Main.lblTotalCash.Text)
            Assert.Equal("$0.00", Main.lblTotalCredit.Text)
            Assert.Equal("$0.00", Main.lblNetworth.Text)

            ' A click on a grid with no accounts opens nothing.
            ClickOn(Main.dgCashAccounts)
            Assert.Empty(Main.MdiChildren)
        End Using
    End Sub

    <Fact>
    Public Sub OpensWithTheErrorWhenTheDatabaseCannotBeRead()
        Dim Folder As String = NewDatabase()
        RecordTrialStart(Folder, Today)
        ' Points the connection at a database file that does not exist.
        UseDatabaseIn(Path.Combine(Folder, "gone"))
        Using Main As New frmMain, User As New ProgramRun
            Dim Answers As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub()
                                                                               ' Two error boxes are expected in turn; the second
                                                                               ' click excludes the first box's window, in case it
                                                                               ' is still listed.
                                                                               Dim First As String = User.Click("OK$", 5, 5)
                                                                               User.Click("OK$", 5, 5, First)
                                                                           End Sub)
            Main.Show()
            Assert.True(Answers.Wait(60000))
            ' After both errors are answered, the window must still be shown.
            Assert.True(Main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TrialStartWithinThirtyDaysLetsTheProgramThrough()
        Dim Folder As String = NewDatabase()
        ' 29 days back is still inside the 30-day trial; after the check the trial file must still
        ' exist.
        RecordTrialStart(Folder, Today.AddDays(-29))
        Dim CurrentDate As Date = Today
        Using Main As New frmMain
            Main.CheckInstallDate(CurrentDate)
        End Using
        Assert.True(File.Exists(Path.Combine(Folder, "nao.dll")))
    End Sub

End Class
