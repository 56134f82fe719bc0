<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuCreateAccount = New System.Windows.Forms.MenuItem
        Me.mnuCreateInternetAccount = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuManageAccounts = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuBudget = New System.Windows.Forms.MenuItem
        Me.mnuCatbyKeywords = New System.Windows.Forms.MenuItem
        Me.mnuCatbyMerchant = New System.Windows.Forms.MenuItem
        Me.mnuDownloadTrans = New System.Windows.Forms.MenuItem
        Me.MnuReports = New System.Windows.Forms.MenuItem
        Me.mnuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuDatabaseLocation = New System.Windows.Forms.MenuItem
        Me.mnuAssoicateFiles = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCasade = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.tbbMain = New System.Windows.Forms.ToolBar
        Me.tbbBudget = New System.Windows.Forms.ToolBarButton
        Me.tbbDownload = New System.Windows.Forms.ToolBarButton
        Me.tbbReports = New System.Windows.Forms.ToolBarButton
        Me.tbbCategories = New System.Windows.Forms.ToolBarButton
        Me.tbbMerchants = New System.Windows.Forms.ToolBarButton
        Me.tbbRefresh = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gbCreditLines = New System.Windows.Forms.GroupBox
        Me.dgCreditAccounts = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.gbCashAccounts = New System.Windows.Forms.GroupBox
        Me.dgCashAccounts = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTotalCredit = New System.Windows.Forms.Label
        Me.lblTotalCash = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNetworth = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.webTime = New System.Windows.Forms.WebBrowser
        Me.ofdDatabaseLocation = New System.Windows.Forms.OpenFileDialog
        Me.Panel1.SuspendLayout()
        Me.gbCreditLines.SuspendLayout()
        CType(Me.dgCreditAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCashAccounts.SuspendLayout()
        CType(Me.dgCashAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.MenuItem6, Me.MenuItem1, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCreateAccount, Me.mnuManageAccounts, Me.MenuItem9, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuCreateAccount
        '
        Me.mnuCreateAccount.Index = 0
        Me.mnuCreateAccount.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCreateInternetAccount, Me.MenuItem5})
        Me.mnuCreateAccount.Text = "Create New Account"
        '
        'mnuCreateInternetAccount
        '
        Me.mnuCreateInternetAccount.Index = 0
        Me.mnuCreateInternetAccount.Text = "Internet Based"
        '
        'MenuItem5
        '
        Me.MenuItem5.Enabled = False
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "Manual"
        '
        'mnuManageAccounts
        '
        Me.mnuManageAccounts.Index = 1
        Me.mnuManageAccounts.Text = "Manage Accounts"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 3
        Me.mnuExit.Text = "E&xit"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBudget, Me.mnuCatbyKeywords, Me.mnuCatbyMerchant, Me.mnuDownloadTrans, Me.MnuReports, Me.mnuRefresh, Me.MenuItem2, Me.mnuDatabaseLocation, Me.mnuAssoicateFiles})
        Me.MenuItem6.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuItem6.Text = "&Tools"
        '
        'mnuBudget
        '
        Me.mnuBudget.Index = 0
        Me.mnuBudget.Text = "Budget"
        '
        'mnuCatbyKeywords
        '
        Me.mnuCatbyKeywords.Index = 1
        Me.mnuCatbyKeywords.Text = "Categories by Keyword"
        '
        'mnuCatbyMerchant
        '
        Me.mnuCatbyMerchant.Index = 2
        Me.mnuCatbyMerchant.Text = "Category by Merchant"
        '
        'mnuDownloadTrans
        '
        Me.mnuDownloadTrans.Index = 3
        Me.mnuDownloadTrans.Text = "Download Transactions"
        '
        'MnuReports
        '
        Me.MnuReports.Index = 4
        Me.MnuReports.Text = "Reports"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Index = 5
        Me.mnuRefresh.Text = "Refresh"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        '
        'mnuDatabaseLocation
        '
        Me.mnuDatabaseLocation.Index = 7
        Me.mnuDatabaseLocation.Text = "Database Location"
        '
        'mnuAssoicateFiles
        '
        Me.mnuAssoicateFiles.Index = 8
        Me.mnuAssoicateFiles.Text = "Assoicate .qfx files"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.MdiList = True
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCasade, Me.MenuItem3, Me.MenuItem4})
        Me.MenuItem1.Text = "Window"
        '
        'mnuCasade
        '
        Me.mnuCasade.Index = 0
        Me.mnuCasade.Text = "Casade"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "Tile"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "Close"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "About"
        '
        'tbbMain
        '
        Me.tbbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbBudget, Me.tbbDownload, Me.tbbReports, Me.tbbCategories, Me.tbbMerchants, Me.tbbRefresh})
        Me.tbbMain.ButtonSize = New System.Drawing.Size(100, 58)
        Me.tbbMain.DropDownArrows = True
        Me.tbbMain.ImageList = Me.ImageList1
        Me.tbbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbbMain.Name = "tbbMain"
        Me.tbbMain.ShowToolTips = True
        Me.tbbMain.Size = New System.Drawing.Size(804, 62)
        Me.tbbMain.TabIndex = 0
        '
        'tbbBudget
        '
        Me.tbbBudget.ImageIndex = 1
        Me.tbbBudget.Name = "tbbBudget"
        Me.tbbBudget.Text = "Budget"
        '
        'tbbDownload
        '
        Me.tbbDownload.Enabled = False
        Me.tbbDownload.ImageIndex = 2
        Me.tbbDownload.Name = "tbbDownload"
        Me.tbbDownload.Text = "Download"
        '
        'tbbReports
        '
        Me.tbbReports.ImageIndex = 0
        Me.tbbReports.Name = "tbbReports"
        Me.tbbReports.Text = "Reports"
        '
        'tbbCategories
        '
        Me.tbbCategories.ImageIndex = 5
        Me.tbbCategories.Name = "tbbCategories"
        Me.tbbCategories.Text = "National Merchants"
        '
        'tbbMerchants
        '
        Me.tbbMerchants.ImageIndex = 3
        Me.tbbMerchants.Name = "tbbMerchants"
        Me.tbbMerchants.Text = "Local Merchants"
        '
        'tbbRefresh
        '
        Me.tbbRefresh.ImageIndex = 4
        Me.tbbRefresh.Name = "tbbRefresh"
        Me.tbbRefresh.Text = "Refresh"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbCreditLines)
        Me.Panel1.Controls.Add(Me.gbCashAccounts)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 62)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(804, 142)
        Me.Panel1.TabIndex = 1
        '
        'gbCreditLines
        '
        Me.gbCreditLines.Controls.Add(Me.dgCreditAccounts)
        Me.gbCreditLines.Location = New System.Drawing.Point(232, 8)
        Me.gbCreditLines.Name = "gbCreditLines"
        Me.gbCreditLines.Size = New System.Drawing.Size(208, 120)
        Me.gbCreditLines.TabIndex = 1
        Me.gbCreditLines.TabStop = False
        Me.gbCreditLines.Text = "Online Balance"
        '
        'dgCreditAccounts
        '
        Me.dgCreditAccounts.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.dgCreditAccounts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dgCreditAccounts.BackgroundColor = System.Drawing.Color.LightGray
        Me.dgCreditAccounts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgCreditAccounts.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.dgCreditAccounts.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.dgCreditAccounts.CaptionText = "    Lines of Credit"
        Me.dgCreditAccounts.DataMember = ""
        Me.dgCreditAccounts.FlatMode = True
        Me.dgCreditAccounts.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgCreditAccounts.ForeColor = System.Drawing.Color.MidnightBlue
        Me.dgCreditAccounts.GridLineColor = System.Drawing.Color.Gainsboro
        Me.dgCreditAccounts.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgCreditAccounts.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.dgCreditAccounts.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgCreditAccounts.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.dgCreditAccounts.LinkColor = System.Drawing.Color.Teal
        Me.dgCreditAccounts.Location = New System.Drawing.Point(8, 16)
        Me.dgCreditAccounts.Name = "dgCreditAccounts"
        Me.dgCreditAccounts.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.dgCreditAccounts.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.dgCreditAccounts.ReadOnly = True
        Me.dgCreditAccounts.RowHeaderWidth = 10
        Me.dgCreditAccounts.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.dgCreditAccounts.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.dgCreditAccounts.Size = New System.Drawing.Size(192, 96)
        Me.dgCreditAccounts.TabIndex = 0
        Me.dgCreditAccounts.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.dgCreditAccounts
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn8})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblAccounts"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.MappingName = "cAccountName"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 60
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = "c"
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.MappingName = "cOnlineBalance"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.Width = 80
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.MappingName = "cBankID"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 0
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.MappingName = "cWebAddress"
        Me.DataGridTextBoxColumn8.NullText = ""
        Me.DataGridTextBoxColumn8.Width = 0
        '
        'gbCashAccounts
        '
        Me.gbCashAccounts.Controls.Add(Me.dgCashAccounts)
        Me.gbCashAccounts.Location = New System.Drawing.Point(8, 8)
        Me.gbCashAccounts.Name = "gbCashAccounts"
        Me.gbCashAccounts.Size = New System.Drawing.Size(208, 120)
        Me.gbCashAccounts.TabIndex = 0
        Me.gbCashAccounts.TabStop = False
        Me.gbCashAccounts.Text = "Online Balance"
        '
        'dgCashAccounts
        '
        Me.dgCashAccounts.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.dgCashAccounts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dgCashAccounts.BackgroundColor = System.Drawing.Color.LightGray
        Me.dgCashAccounts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgCashAccounts.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.dgCashAccounts.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.dgCashAccounts.CaptionText = "    Cash"
        Me.dgCashAccounts.DataMember = ""
        Me.dgCashAccounts.FlatMode = True
        Me.dgCashAccounts.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgCashAccounts.ForeColor = System.Drawing.Color.MidnightBlue
        Me.dgCashAccounts.GridLineColor = System.Drawing.Color.Gainsboro
        Me.dgCashAccounts.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgCashAccounts.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.dgCashAccounts.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgCashAccounts.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.dgCashAccounts.LinkColor = System.Drawing.Color.Teal
        Me.dgCashAccounts.Location = New System.Drawing.Point(8, 16)
        Me.dgCashAccounts.Name = "dgCashAccounts"
        Me.dgCashAccounts.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.dgCashAccounts.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.dgCashAccounts.ReadOnly = True
        Me.dgCashAccounts.RowHeaderWidth = 5
        Me.dgCashAccounts.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.dgCashAccounts.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.dgCashAccounts.Size = New System.Drawing.Size(192, 96)
        Me.dgCashAccounts.TabIndex = 4
        Me.dgCashAccounts.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.dgCashAccounts
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblAccounts"
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.MappingName = "cAccountName"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 60
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn5.Format = "c"
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.MappingName = "cOnlineBalance"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 80
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.MappingName = "cBankID"
        Me.DataGridTextBoxColumn6.Width = 0
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.MappingName = "cWebAddress"
        Me.DataGridTextBoxColumn7.Width = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTotalCredit)
        Me.GroupBox1.Controls.Add(Me.lblTotalCash)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNetworth)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(446, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(218, 120)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'lblTotalCredit
        '
        Me.lblTotalCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCredit.ForeColor = System.Drawing.Color.Red
        Me.lblTotalCredit.Location = New System.Drawing.Point(133, 54)
        Me.lblTotalCredit.Name = "lblTotalCredit"
        Me.lblTotalCredit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblTotalCredit.Size = New System.Drawing.Size(64, 16)
        Me.lblTotalCredit.TabIndex = 2
        Me.lblTotalCredit.Text = "$1,000,000"
        '
        'lblTotalCash
        '
        Me.lblTotalCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCash.Location = New System.Drawing.Point(133, 24)
        Me.lblTotalCash.Name = "lblTotalCash"
        Me.lblTotalCash.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblTotalCash.Size = New System.Drawing.Size(64, 16)
        Me.lblTotalCash.TabIndex = 5
        Me.lblTotalCash.Text = "$1,000,000"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Total In Red:"
        '
        'lblNetworth
        '
        Me.lblNetworth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetworth.ForeColor = System.Drawing.Color.Blue
        Me.lblNetworth.Location = New System.Drawing.Point(125, 85)
        Me.lblNetworth.Name = "lblNetworth"
        Me.lblNetworth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNetworth.Size = New System.Drawing.Size(72, 18)
        Me.lblNetworth.TabIndex = 1
        Me.lblNetworth.Text = "$1,000,000"
        Me.lblNetworth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Networth:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(10, 24)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(61, 13)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "Total Cash:"
        '
        'webTime
        '
        Me.webTime.Location = New System.Drawing.Point(19, 504)
        Me.webTime.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webTime.Name = "webTime"
        Me.webTime.ScriptErrorsSuppressed = True
        Me.webTime.Size = New System.Drawing.Size(133, 97)
        Me.webTime.TabIndex = 3
        Me.webTime.Visible = False
        '
        'ofdDatabaseLocation
        '
        Me.ofdDatabaseLocation.FileName = "beancounter"
        Me.ofdDatabaseLocation.Filter = "MS Access Database files (*.mdb)|*.mdb"
        '
        'frmMain
        '
        Me.AccessibleDescription = "Main screen that displays account balances & button to open child forms"
        Me.AccessibleName = "Main Form"
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Application
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(804, 578)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tbbMain)
        Me.Controls.Add(Me.webTime)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "BeanCounter"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.gbCreditLines.ResumeLayout(False)
        CType(Me.dgCreditAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCashAccounts.ResumeLayout(False)
        CType(Me.dgCashAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbbMain As System.Windows.Forms.ToolBar
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents tbbRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMerchants As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbCategories As System.Windows.Forms.ToolBarButton
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents gbCashAccounts As System.Windows.Forms.GroupBox
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tbbBudget As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbReports As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents gbCreditLines As System.Windows.Forms.GroupBox
    Friend WithEvents dgCashAccounts As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgCreditAccounts As System.Windows.Forms.DataGrid
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents tbbDownload As System.Windows.Forms.ToolBarButton
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblTotalCash As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCredit As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNetworth As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBudget As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCatbyKeywords As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCatbyMerchant As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDownloadTrans As System.Windows.Forms.MenuItem
    Friend WithEvents MnuReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCasade As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateAccount As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManageAccounts As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateInternetAccount As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDatabaseLocation As System.Windows.Forms.MenuItem
    Friend WithEvents ofdDatabaseLocation As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuAssoicateFiles As System.Windows.Forms.MenuItem
    Friend WithEvents webTime As System.Windows.Forms.WebBrowser

End Class
