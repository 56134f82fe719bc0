Imports System.Configuration
Imports System.Reflection
Imports System.Windows.Forms
Imports BeanCounter
Imports Microsoft.Win32

''' <summary>
''' The menus and toolbar of the main window, behind a trial start recorded for the test.
''' </summary>
Public Class MainMenuTests

    ''' <summary>
    ''' Records a trial start of today so the trial check lets the window open, then seeds one cash
    ''' account of 100 and one credit account of -20, each with a web address; the tests below build
    ''' their expected totals from these two rows.
    ''' </summary>
    Private Shared Function ShowMain(ByVal Folder As String) As frmMain
        RecordTrialStart(Folder, Today)
        RunSql("INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType, cWebAddress) VALUES ('Checking', 100, 'CHECKING', 'bank.example')", _
               "INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType, cWebAddress) VALUES ('Visa', -20, 'CREDIT', 'card.example')")
        Dim Main As New frmMain
        Main.Show()
        Return Main
    End Function

    ''' <summary>
    ''' Invokes a non-public instance handler of frmMain by name, with the window as sender, so
    ''' toolbar and grid events can be raised without a real mouse event; a misspelled name makes
    ''' GetMethod return Nothing and the Invoke call throws.
    ''' </summary>
    Private Shared Sub Handle(ByVal Main As frmMain, ByVal Handler As String, ByVal Args As EventArgs)
        GetType(frmMain).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main, Args})
    End Sub

    ' Runs a user's action that opens modal windows, which the user answers meanwhile.
    Private Shared Sub WithAnswers(ByVal Action As Action, ByVal Answers As Action(Of ProgramRun))
        Using User As New ProgramRun
            ' The answers run on a pool thread because Action blocks this thread in the modal loop
            ' until the dialog is closed.
            Dim Answering As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() Answers(User))
            Action()
            ' The wait is limited to 60 seconds so a dialog that never appears fails the test
            ' instead of hanging it; a fault in the answering thread is rethrown here by Wait.
            Assert.True(Answering.Wait(60000))
        End Using
    End Sub

    Private Shared Function Opened(Of T As Form)(ByVal Main As frmMain) As T()
        Return Main.MdiChildren.OfType(Of T).ToArray
    End Function

    ''' <summary>
    ''' Reads the private WebSite field to see which address the bank window was given, without
    ''' depending on the page loading.
    ''' </summary>
    Private Shared Function Site(ByVal Window As FrmBankWebsite) As String
        Return CStr(GetType(FrmBankWebsite).GetField("WebSite", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window))
    End Function

    <Fact>
    Public Sub RefreshButtonReloadsGridsAndTotals()
        Using Main As frmMain = ShowMain(NewDatabase())
            ' Savings is added after the window has loaded its grids, so it shows up only if the
            ' Refresh button reloads from the database.
            RunSql("INSERT INTO tblAccounts (cAccountName, cOnlineBalance, cType) VALUES ('Savings', 50, 'SAVINGS')")
            Handle(Main, "tbbMain_ButtonClick", New ToolBarButtonClickEventArgs(Main.tbbRefresh))
            ' Savings is expected in the second row, after Checking. Cash is 100 + 50 = 150, and
            ' net worth is 150 - 20 = 130.
            Assert.Equal("Savings", Main.dgCashAccounts.Item(1, 0))
            Assert.Equal("$150.00", Main.lblTotalCash.Text)
            Assert.Equal("$130.00", Main.lblNetworth.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ToolsAndWindowMenusOpenRefreshAndArrangeWindows()
        Using Main As frmMain = ShowMain(NewDatabase())
            Main.MnuReports.PerformClick()
            Main.mnuBudget.PerformClick()
            Assert.Single(Opened(Of FrmReports)(Main))
            Assert.Single(Opened(Of FormBudget)(Main))

            ' After cascading, the two windows must not share a location.
            Main.mnuCasade.PerformClick()
            Dim Windows() As Form = Main.MdiChildren
            Assert.NotEqual(Windows(0).Location, Windows(1).Location)
            ' After MenuItem3 the two windows must no longer overlap at all.
            Main.MenuItem3.PerformClick()
            Assert.False(Windows(0).Bounds.IntersectsWith(Windows(1).Bounds))
            ' MenuItem4 must close only the active child, leaving exactly one window open.
            Dim Active As Form = Main.ActiveMdiChild
            Main.MenuItem4.PerformClick()
            Assert.DoesNotContain(Active, Main.MdiChildren)
            Assert.Single(Main.MdiChildren)

            ' The balance is changed behind the window's back, so the label reads $70.00 only if
            ' mnuRefresh reloads; Checking is the only cash account.
            RunSql("UPDATE tblAccounts SET cOnlineBalance = 70 WHERE cAccountName = 'Checking'")
            Main.mnuRefresh.PerformClick()
            Assert.Equal("$70.00", Main.lblTotalCash.Text)
        End Using
    End Sub

    <Fact>
    Public Sub InternetAccountOpensTheBanksSiteUnlessCancelled()
        Using Main As frmMain = ShowMain(NewDatabase())
            WithAnswers(Sub() Main.mnuCreateInternetAccount.PerformClick(), Sub(User) User.Answer("Create Account$", "mybank.example"))
            Assert.Equal("https://mybank.example", Site(Opened(Of FrmBankWebsite)(Main).Single))
            ' The click lands 5,5 inside the Cancel button's own window; the count stays at one,
            ' so cancelling opens no second bank window.
            WithAnswers(Sub() Main.mnuCreateInternetAccount.PerformClick(), Sub(User) User.Click("Cancel$", 5, 5))
            Assert.Single(Opened(Of FrmBankWebsite)(Main))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadOpensTheSiteOfTheClickedAccount()
        Using Main As frmMain = ShowMain(NewDatabase())
            ' With no account clicked yet, the menu opens nothing.
            Main.mnuDownloadTrans.PerformClick()
            Assert.Empty(Main.MdiChildren)

            ' Row 0 of the credit grid is Visa. The click opens its register, and the download
            ' button then opens that account's address, not Checking's.
            Main.dgCreditAccounts.CurrentCell = New DataGridCell(0, 0)
            Handle(Main, "dgCreditAccounts_Click", EventArgs.Empty)
            Assert.Equal("Visa", Opened(Of FormRegister)(Main).Single.Text)
            Handle(Main, "tbbMain_ButtonClick", New ToolBarButtonClickEventArgs(Main.tbbDownload))
            Assert.Equal("https://card.example", Site(Opened(Of FrmBankWebsite)(Main).Single))
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseLocationPointsBothProgramsAtTheChosenFile()
        Dim Folder As String = NewDatabase()
        ' The file name holds an ampersand and an apostrophe, so the test covers characters that
        ' need escaping in XML and in SQL.
        Dim Chosen As String = Path.Combine(Folder, "Q&A's.mdb")
        Dim Configs() As String = {"BeanCounter.exe.config", "BeanCounter.BL.dll.config", "DownloadTransactions.exe.config"}
        ' Keeps the text of each config file beside the executable, or Nothing where one is
        ' absent, so Finally can restore or delete it.
        Dim Saved() As String = Configs.Select(Function(Name) If(File.Exists(Path.Combine(Application.StartupPath, Name)), File.ReadAllText(Path.Combine(Application.StartupPath, Name)), Nothing)).ToArray
        Try
            ' The chosen file gets an account whose FID and account number match the statement
            ' below; the test's own string is then restored so the main window opens on the test
            ' database.
            Dim Own As String = ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString
            UseConnectionString("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Chosen & ";")
            RunSql("INSERT INTO tblAccounts (cAccountName, cBankFID, cAccountNumber) VALUES ('Chosen', '1402', '77')")
            UseConnectionString(Own)
            Using Main As frmMain = ShowMain(Folder)
                WithAnswers(Sub() Main.mnuDatabaseLocation.PerformClick(), _
                    Sub(User)
                        ' Clicks the control whose window is named exactly beancounter; Ctrl+A
                        ' then selects its text so the typed path replaces it.
                        User.Click("beancounter$", 20, 8)
                        ProgramRun.Xdotool("key ctrl+a")
                        ProgramRun.Xdotool("type --delay 20 """ & Chosen & """")
                        ProgramRun.Xdotool("key Return")
                        User.Click("OK$", 5, 5)
                    End Sub)
            End Using
            ' XmlDocument unescapes the attribute, so each of the three files is compared with the
            ' plain path.
            For Each Name As String In Configs
                Dim Document As New Xml.XmlDocument
                Document.Load(Path.Combine(Application.StartupPath, Name))
                Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Chosen & ";", Document.SelectSingleNode("//add[@name='BeanCounterDB']/@connectionString").Value)
            Next

            Dim Statement As String = "<ORG>Bank<FID>1402<ACCTID>77<BANKACCTFROM><ACCTTYPE>CHECKING<STMTTRN><TRNTYPE>DEBIT<DTPOSTED>20261201<TRNAMT>-3.00<FITID>Q1<NAME>SHOP<MEMO>x</STMTTRN><BALAMT>9.50<DTASOF>"
            ' Runs the download program on the statement in a fresh install folder and waits for
            ' its window named Completed!.
            Using Download As ProgramRun = ProgramRun.Download(Directory.CreateDirectory(Path.Combine(Folder, "install")).FullName, Statement)
                Download.WaitForWindow("Completed!$")
            End Using
            UseConnectionString("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Chosen & ";")
            ' The imported transaction must be in the chosen file, carrying bank ID 1.
            Assert.Equal(1, Count("tblRegister WHERE cTransactionID = 'Q1' AND cBankID = 1"))
        Finally
            ' Puts back each config file's saved text, or deletes a file that did not exist before
            ' the test.
            For Index As Integer = 0 To Configs.Length - 1
                If Saved(Index) Is Nothing Then
                    File.Delete(Path.Combine(Application.StartupPath, Configs(Index)))
                Else
                    File.WriteAllText(Path.Combine(Application.StartupPath, Configs(Index)), Saved(Index))
                End If
            Next
        End Try
    End Sub

    <Fact>
    Public Sub AssociatesQfxFilesWithTheImport()
        Using Main As frmMain = ShowMain(NewDatabase())
            WithAnswers(Sub() Main.mnuAssoicateFiles.PerformClick(), Sub(User) User.Click("OK$", 5, 5))
        End Using
        ' The .qfx extension must point at BeanCounter, and the open command must be the quoted
        ' executable path, then "%1", then a trailing space, exactly.
        Assert.Equal("BeanCounter", Registry.ClassesRoot.OpenSubKey(".qfx").GetValue(""))
        Assert.Equal("""" & Application.ExecutablePath & """ ""%1"" ", Registry.ClassesRoot.OpenSubKey("BeanCounter\shell\open\command").GetValue(""))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        RecordTrialStart(NewDatabase(), Today)
        ' Windows already named BeanCounter are noted so the wait below returns only the new
        ' process's window.
        Dim OwnWindows As String = ProgramRun.Xdotool("search --name ""^BeanCounter$""")
        ' The child inherits XDG_CONFIG_HOME from this process, so it finds the trial file
        ' recorded above.
        Using BeanCounter As New ProgramRun(AppDomain.CurrentDomain.BaseDirectory, "BeanCounter.exe")
            ProgramRun.Xdotool("windowfocus --sync " & BeanCounter.WaitForWindow("BeanCounter$", OwnWindows))
            ' Alt+F then x is expected to end the program within 30 seconds.
            ProgramRun.Xdotool("key alt+f")
            ProgramRun.Xdotool("key x")
            Assert.True(BeanCounter.HasExited(30))
        End Using
    End Sub

End Class
