' Runs the main MDI window of a personal-finance program. LoadGrids fills a cash grid (checking
' and savings) and a credit grid from the configured OLE DB database, and TotalAccounts sums both
' groups into three labels. Toolbar buttons and menu items open child forms with this form as
' their MDI parent. Clicking an account row stores its bank ID and type in shared fields, which
' DownloadTransactions later uses to find that row's web address. Loading the form can also start
' a trial check: a browser control fetches the current time, and CheckInstallDate compares it with
' a first-run date kept in a file under the user's application-data folder.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Net.NetworkInformation
Imports System.Security
Imports System.Configuration
Imports System
Imports System.IO
Imports System.Management

Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Mono's read-only DataGrid throws when it takes the focus while its table is empty, so
        ' the account grids stay out of the tab order and the window opens on an empty database.
        dgCashAccounts.TabStop = False
        dgCreditAccounts.TabStop = False

    End Sub

#End Region

    Dim myDateD As Date
    Dim AlreadyRan As Boolean

    ''' <summary>
    ''' The browser navigation runs asynchronously, so the grids and totals load first and the trial
    ''' check in webTime_DocumentCompleted runs only once the page finishes.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Populate the Network ID
        If MacAddressFound() = False Then
            'Load a web browser control with a website that has the official time in it
            webTime.Navigate("http://free.timeanddate.com/clock/i1i304mq/n810/tt1")
        End If

        LoadGrids()

        'Total accounts
        TotalAccounts()

    End Sub

    Private Sub tbbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbbMain.ButtonClick

        ' Cases depend on each button's position in the toolbar: 0 budget, 1 download, 2 reports,
        ' 3 national merchants, 4 local merchants, 5 refresh. Reordering the buttons changes which
        ' action runs.
        Select Case tbbMain.Buttons.IndexOf(e.Button)

            Case 0

                Dim frmBudget As New FormBudget
                frmBudget.MdiParent = Me
                frmBudget.Show()

            Case 1
                DownloadTransactions()

            Case 2
                Dim frmReports As New FrmReports
                frmReports.MdiParent = Me
                frmReports.Show()

            Case 3
                Dim frmNational As New frmNationalMerchants
                frmNational.MdiParent = Me
                frmNational.Show()

            Case 4
                Dim frmLocal As New frmLocalMerchants
                frmLocal.MdiParent = Me
                frmLocal.Show()

            Case 5
                LoadGrids()

                'Total accounts
                TotalAccounts()

        End Select

    End Sub

    'Load the reg screen for the selected account
    Dim AccountSelected As String
    ''' <summary>
    ''' Set to "Cash" or "Credit" by the grid click handlers. DownloadTransactions uses it to choose
    ''' which grid to read the bank web address from.
    ''' </summary>
    Dim AccountType As String
    Private Sub dgCashAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgCashAccounts.Click

        ' An empty grid, or a click on the new-row line, gives a row number equal to the bound row
        ' count. The check below stops that row from being read.
        Dim y As Integer = dgCashAccounts.CurrentCell.RowNumber
        ' A grid with no accounts has no row to open.
        If y >= BindingContext(dgCashAccounts.DataSource, dgCashAccounts.DataMember).Count Then Exit Sub
        ' Column 2 is cBankID in the LoadGrids query, and column 0 is cAccountName. The register
        ' form receives the bank ID and the account name.
        AccountSelected = dgCashAccounts.Item(dgCashAccounts.CurrentRowIndex, 2)
        Dim cashRegister As New FormRegister(AccountSelected, dgCashAccounts(y, 0))
        AccountType = "Cash"
        ' Enables the download button only after an account has been chosen, because
        ' DownloadTransactions does nothing while AccountSelected is empty.
        tbbMain.Buttons.Item(1).Enabled = True
        cashRegister.MdiParent = Me
        cashRegister.Show()

    End Sub

    Private Sub dgCreditAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgCreditAccounts.Click

        Dim x As Integer = dgCreditAccounts.CurrentCell.RowNumber
        ' Mirrors the cash handler, using the credit grid, so the same column order from LoadGrids
        ' applies.
        If x >= BindingContext(dgCreditAccounts.DataSource, dgCreditAccounts.DataMember).Count Then Exit Sub
        AccountSelected = dgCreditAccounts.Item(dgCreditAccounts.CurrentRowIndex, 2)
        Dim creditRegister As New FormRegister(AccountSelected, dgCreditAccounts(x, 0))
        AccountType = "Credit"
        tbbMain.Buttons.Item(1).Enabled = True
        creditRegister.MdiParent = Me
        creditRegister.Show()

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        End

    End Sub

#Region "Window Management"

    Private Sub mnuCasade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCasade.Click

        LayoutMdi(MdiLayout.Cascade)

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        LayoutMdi(MdiLayout.TileHorizontal)

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        ' With no open child window there is nothing to close, so the check avoids a null
        ' reference.
        If ActiveMdiChild IsNot Nothing Then
            ActiveMdiChild.Close()
        End If

    End Sub

#End Region

    'Create New Account
    Private Sub mnuCreateAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateAccount.Click

    End Sub

    'Manage Accounts
    Private Sub mnuManageAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManageAccounts.Click

        Dim AccountsWindow As New FormAccounts
        AccountsWindow.MdiParent = Me
        AccountsWindow.Show()

    End Sub

    Private Sub mnuDownloadTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDownloadTrans.Click

        DownloadTransactions()

    End Sub

#Region "Tools Menu"

    Private Sub mnuBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBudget.Click

        Dim budget As New FormBudget
        budget.MdiParent = Me
        budget.Show()

    End Sub

    Private Sub mnuCatbyMerchant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatbyMerchant.Click

        Dim LocalMerchants As New frmLocalMerchants
        LocalMerchants.MdiParent = Me
        LocalMerchants.Show()

    End Sub

    Private Sub mnuCreateInternetAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateInternetAccount.Click

        Dim BankName As String = InputBox("Please enter the web address of the bank", "Create Account")

        ' InputBox returns an empty string when the user cancels, so cancelling opens no window.
        If Not String.IsNullOrEmpty(BankName) Then
            Dim frmSelectBank As New FrmBankWebsite(BankName)
            frmSelectBank.MdiParent = Me
            frmSelectBank.Show()
        End If

    End Sub

    Private Sub MnuReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuReports.Click

        Dim frmReports As New FrmReports
        frmReports.MdiParent = Me
        frmReports.Show()

    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click

        LoadGrids()

        'Total accounts
        TotalAccounts()

    End Sub

    Private Sub mnuCatbyKeywords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatbyKeywords.Click

        Dim NationalMerchants As New frmNationalMerchants
        NationalMerchants.MdiParent = Me
        NationalMerchants.Show()

    End Sub


#End Region

    'This function will set the date to the date on the Internet.  This fixes if the user back frammed the code to fool it
    Private Sub webTime_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles webTime.DocumentCompleted

        Dim currentDate As DateTime

        Try
            If Me.AlreadyRan = True Then
            Else
                ' The page text is converted straight to a DateTime. If it cannot be read or
                ' parsed, the catch falls back to the local date. When AlreadyRan is True,
                ' currentDate keeps Date's default value.
                currentDate = webTime.Document.Body.InnerText()
            End If

        Catch ex As Exception
            currentDate = Today()
        End Try


        'Now check the file time
        CheckInstallDate(currentDate)

    End Sub

#Region "File Menu Items"

    Private Sub mnuDatabaseLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuDatabaseLocation.Click

        Dim OpenFileDialogResult As New System.Windows.Forms.DialogResult
        Dim DatabasePath As String
        OpenFileDialogResult = ofdDatabaseLocation.ShowDialog
        If OpenFileDialogResult = DialogResult.OK Then
            'set database names
            DatabasePath = ofdDatabaseLocation.FileName

            ' Each config file is overwritten with the chosen path. ConfigurationManager caches
            ' the sections it has read, so this process keeps using the old connection until it
            ' restarts.
            UpdateConfigFile("\BeanCounter.exe.config", DatabasePath)
            UpdateConfigFile("\BeanCounter.BL.dll.config", DatabasePath)
            UpdateConfigFile("\DownloadTransactions.exe.config", DatabasePath)

            MessageBox.Show("Completed!", "Changed Database Location", MessageBoxButtons.OK)

        End If

    End Sub

    Private Sub mnuAssoicateFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuAssoicateFiles.Click


        ' The .qfx extension is mapped to the BeanCounter class, whose open command runs
        ' DownloadTransactions.exe. The program and file paths are in quotes, so a path with spaces
        ' stays one.
        My.Computer.Registry.ClassesRoot.CreateSubKey(".qfx").SetValue("", "BeanCounter", RegistryValueKind.String)
        ' String.Replace is case-sensitive. The open command points at the download program only
        ' when the running executable's path contains that exact file name; otherwise the command
        ' launches this program itself.
        My.Computer.Registry.ClassesRoot.CreateSubKey("BeanCounter\shell\open\command").SetValue("", """" & Application.ExecutablePath.Replace("BeanCounter.exe", "DownloadTransactions.exe") & """ ""%1"" ", RegistryValueKind.String)

        MessageBox.Show("Completed!", "Created File Assoications", MessageBoxButtons.OK)

    End Sub

#End Region

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        Dim frmInfo As New frmAbout
        frmInfo.ShowDialog()

    End Sub

    Function MacAddressFound() As Boolean

        Try
            'Retrieve the network adapter that matchs your ID
            Dim network As NetworkInterface

            ' Reads each adapter's physical address as a hex string without separators. Any
            ' exception during enumeration is swallowed.
            For Each network In NetworkInterface.GetAllNetworkInterfaces
                'Make the mac address readable so it looks like 'ID'
                Dim NetAddress As String = network.GetPhysicalAddress.ToString()
                If NetAddress = "00142226E5E8" Then
                End If
            Next

        Catch ex As Exception

        End Try

    End Function

    Sub LoadGrids()

        ' Fresh DataSets on each call let a refresh replace the previous bindings rather than add
        ' to them.
        Dim DsCreditAccounts As New DataSet()
        Dim DsCashAccounts As New DataSet()

        Try

            Dim cSql As String
            'Cash accounts DataSet
            Using dbConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)


                ' One connection serves both queries. If the credit query fails after the cash
                ' grid is bound, only the cash grid shows new data.
                dbConnection.Open()
                'SQL String for datagrid

                'CASH ACCOUNTS
                cSql = "SELECT cAccountName, cOnlineBalance, cBankID, cWebAddress FROM tblAccounts " & _
                        "WHERE (cType = 'CHECKING') OR (cType = 'SAVINGS') ORDER BY cBankID"

                ' The column order here (name, balance, bank ID, web address) is what the click
                ' handlers and DownloadTransactions rely on when they read cells by index.
                Using Adapter As New OleDbDataAdapter(cSql, dbConnection)

                    'Tell the DataAdapter to go get me the data
                    'Call this method to load the data into the holder object
                    Adapter.Fill(DsCashAccounts, "tblAccounts")

                    'Set properties on the datagrid so our new data display
                    dgCashAccounts.DataMember = "tblAccounts"
                    dgCashAccounts.SetDataBinding(DsCashAccounts, "tblAccounts")
                End Using


                'CREDIT ACCOUNTS
                cSql = "SELECT cAccountName, cOnlineBalance, cBankID, cWebAddress FROM tblAccounts " & _
                "WHERE (cType = 'CREDIT') ORDER BY cBankID"

                Using Adapter As New OleDbDataAdapter(cSql, dbConnection)
                    Adapter.Fill(DsCreditAccounts, "tblAccounts")

                    'Set properties on the datagrid so our new data display
                    dgCreditAccounts.DataMember = "tblAccounts"
                    dgCreditAccounts.SetDataBinding(DsCreditAccounts, "tblAccounts")
                End Using

            End Using


        Catch
            MessageBox.Show(Err.Description)
        End Try

    End Sub

    'Total Accounts
    Sub TotalAccounts()

        ' Starts at zero, so a blank cash label still yields a valid sum.
        Dim TotalCash As Decimal
        ' A database that cannot be read is reported, and the window still opens so that another
        ' database can be chosen.
        Try
            Using dbConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
                dbConnection.Open()

                'Get Cash Balance
                Using Command As New OleDbCommand("SELECT SUM(cOnlineBalance) as cCashBalace from tblAccounts WHERE cType = 'CHECKING' or cType = 'SAVINGS'", dbConnection)
                    Using Reader As OleDbDataReader = Command.ExecuteReader
                        ' SUM over no matching rows returns a single NULL row, which the IsDBNull
                        ' test turns into "$0.00".
                        If Reader.Read And Not IsDBNull(Reader("cCashBalace")) Then
                            lblTotalCash.Text = Format(Reader("cCashBalace"), "c")
                        Else
                            lblTotalCash.Text = "$0.00"
                        End If
                    End Using

                End Using


                'Get Credit Balance
                Using Command As New OleDbCommand("SELECT sum(cOnlineBalance) as cCreditBalance from tblAccounts WHERE cType = 'CREDIT'", dbConnection)
                    Using Reader As OleDbDataReader = Command.ExecuteReader
                        If Reader.Read And Not IsDBNull(Reader("cCreditBalance")) Then
                            lblTotalCredit.Text = Format(Reader("cCreditBalance"), "c")
                        Else
                            lblTotalCredit.Text = "$0.00"
                        End If
                    End Using
                End Using


            End Using

            If lblTotalCash.Text <> "" Then
                ' Net worth is rebuilt by converting the formatted label texts back to Decimal.
                ' For example, a cash label of 1,200.50 and a credit label of -200.25 give
                ' 1000.25, shown as "$1000.25". The result depends on the currency text parsing
                ' back in the current culture.
                TotalCash = lblTotalCash.Text
            End If

            If lblTotalCredit.Text <> "" Then
                TotalCash = TotalCash + CDec(lblTotalCredit.Text)
            End If


            ' Unlike the two totals, this label gets a literal dollar sign plus plain Decimal text
            ' instead of the culture currency format.
            lblNetworth.Text = "$" & TotalCash.ToString

        Catch
            ' Labels filled before the failure keep their new values, while the rest keep their
            ' old ones.
            MessageBox.Show(Err.Description)
        End Try

    End Sub

    Sub DownloadTransactions()

        Dim intSelectedGridRow As Integer
        Dim strBankSite As String = ""

        ' With Resume Next, a failed cell read leaves strBankSite as an empty string, and the bank
        ' window still opens with that empty address.
        On Error Resume Next
        If AccountSelected <> "" Then

            Select Case AccountType

                Case "Cash"

                    intSelectedGridRow = dgCashAccounts.CurrentRowIndex
                    ' Column 3 is cWebAddress. The current row is read again here, so it reflects
                    ' the grid's selection now, not the row that set AccountSelected.
                    strBankSite = dgCashAccounts.Item(intSelectedGridRow, 3)

                Case "Credit"

                    intSelectedGridRow = dgCreditAccounts.CurrentRowIndex
                    strBankSite = dgCreditAccounts.Item(intSelectedGridRow, 3)

            End Select

            Dim frmSelectBank As New FrmBankWebsite(strBankSite)
            tbbMain.Buttons.Item(1).Enabled = True
            ' Button 5 is the refresh button, enabled so the balances can be reloaded after a
            ' download.
            tbbMain.Buttons.Item(5).Enabled = True
            frmSelectBank.MdiParent = Me

            frmSelectBank.Show()
        End If

    End Sub

    'Start Date
    Public Sub CheckInstallDate(ByRef currentDate As DateTime)
        'Start Date
        Try
            Dim FileDate As Date
            Using Reader As New System.IO.StreamReader _
              (System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\nao.dll")
                ' The first line of the file is converted to a Date. A missing file or an
                ' unparsable line jumps to the catch block.
                FileDate = Reader.ReadLine
            End Using

            ' The trial ends 30 days after the stored first-run date.
            Dim UnlockDate As Date = FileDate.AddDays(30)

            'Check to see if the picked up on a date more than 30 days
            If DateDiff(DateInterval.Day, Today, UnlockDate) > 30 Then
                Dim FormPurchase As New FormPurchase
                FormPurchase.ShowDialog(Me)
                End
            End If

            'check to see if the install missed the 30 day restriction
            If currentDate > UnlockDate Then
                Dim FormPurchase As New FormPurchase
                FormPurchase.ShowDialog(Me)
                End
            End If
        Catch
            ' On the first run, or on any failure above, the current date is stored as the new
            ' first-run date. The program is then started again by file name, and this process
            ' ends.
            Using writer As New System.IO.StreamWriter _
              (System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\nao.dll")
                writer.WriteLine(currentDate)
            End Using
            System.Diagnostics.Process.Start("BeanCounter.exe")
            End
        End Try

    End Sub

    ''' <summary>
    ''' Same as the database-location menu handler, except that it shows no completion message.
    ''' </summary>
    Public Sub UpdateConfigFiles()

        Dim OpenFileDialogResult As New System.Windows.Forms.DialogResult
        Dim DatabasePath As String
        OpenFileDialogResult = ofdDatabaseLocation.ShowDialog
        If OpenFileDialogResult = DialogResult.OK Then
            'set database names
            DatabasePath = ofdDatabaseLocation.FileName

            UpdateConfigFile("\BeanCounter.exe.config", DatabasePath)
            UpdateConfigFile("\BeanCounter.BL.dll.config", DatabasePath)
            UpdateConfigFile("\DownloadTransactions.exe.config", DatabasePath)

        End If

    End Sub

    Public Sub UpdateConfigFile(ByVal OutputFile As String, ByVal FileName As String)

        ' OutputFile already begins with a backslash, because StartupPath carries no trailing
        ' separator.
        Dim FilePath As String = Application.StartupPath

        ' The whole file is replaced, so any other settings it held are lost.
        Using Writer As New StreamWriter(FilePath & OutputFile)
            Writer.WriteLine("<configuration>")
            Writer.WriteLine("<configSections>")
            Writer.WriteLine("</configSections>")
            Writer.WriteLine("<connectionStrings>")
            Writer.WriteLine("<add name=""BeanCounterDB""")
            ' SecurityElement.Escape turns characters such as & and quotes in the path into XML
            ' entities, so the attribute stays well formed.
            Writer.WriteLine(" connectionString=""Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SecurityElement.Escape(FileName) & ";""")
            Writer.WriteLine(" providerName=""System.Data.OleDb"" />")
            Writer.WriteLine("</connectionStrings>")
            Writer.WriteLine("</configuration>")
        End Using

    End Sub

End Class
