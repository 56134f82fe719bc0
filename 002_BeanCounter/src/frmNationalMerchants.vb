Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Configuration


Partial Public Class frmNationalMerchants

    ''' <summary>
    ''' Filled by LoadGrid into a table whose name matches DataGridTableStyle1.MappingName. That
    ''' match is what applies the designer's column styles, including the hidden zero-width id
    ''' columns.
    ''' </summary>
    Public myDataSetKeyword As New DataSet
    Private WithEvents cboCategory As ComboBox ''System.Windows.Forms.ComboBox
    Private WithEvents dgtCategory As DataGridTextBoxColumn ''System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' True only between a user's committed pick and the save it triggers.
    ''' </summary>
    Private UpdateItem As Boolean ''Variable that is False if combobox not been used            

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        LoadGrid()
    End Sub
    ''' <summary>
    ''' The combo box Text is also set from code when the current cell changes, and the UpdateItem
    ''' flag keeps those changes from writing to the database.
    ''' </summary>
    Private Sub cboCategory_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedValueChanged
        ''Gets the item selected
        If UpdateItem Then ''Only do this if the user has committed a selection
            Dim rnPosition As Integer = dgKeyword.CurrentRowIndex
            ' Columns follow the order of GridColumnStyles: 0 Keyword, 1 cCategoryName, 2
            ' cCategoryID, 3 cKeywordID, 4 cID.
            dgKeyword.Item(rnPosition, 1) = cboCategory.Text ''sets the selected value
            SaveRowdata(rnPosition) ''Saves record to the database
            UpdateItem = False ''Set to False so not infinite loop
        End If
    End Sub

    Private Sub cboCategory_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectionChangeCommitted
        UpdateItem = True ''User has selected an item so set to true            
        ' Mono raises SelectedValueChanged before this event, so the save is also asked for once
        ' the pick is done; it runs only while UpdateItem is still set.
        BeginInvoke(New EventHandler(AddressOf cboCategory_SelectedValueChanged), cboCategory, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Shows the current row's category in the combo box. This does not save, because UpdateItem
    ''' stays False.
    ''' </summary>
    Private Sub dgKeyword_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgKeyword.CurrentCellChanged
        Dim rowSelection As Integer = dgKeyword.CurrentCell.RowNumber
        If Not String.IsNullOrEmpty(dgKeyword.Item(rowSelection, 1).ToString) Then
            cboCategory.Text = dgKeyword.Item(rowSelection, 1) ''Only allow if the category cell has a value
        Else
            cboCategory.Text = "" 'If no item, clear box
        End If
    End Sub

    ''' <summary>
    ''' Every click on the grid writes the current row back to the database, whether or not it
    ''' changed.
    ''' </summary>
    Private Sub dgKeyword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgKeyword.Click
        Dim RowSelect As Integer = dgKeyword.CurrentRowIndex
        SaveRowdata(RowSelect)
    End Sub

    ''' <summary>
    ''' The table name given to Fill must equal DataGridTableStyle1.MappingName, or the column
    ''' styles and hidden columns are not applied.
    ''' </summary>
    Public Sub LoadGrid()
        ''Keyword Information
        Dim cnnAddData As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
        Dim strSqlKeywords As String ''Needed for query
        strSqlKeywords = "SELECT cCategoryName, cKeyword, cKeywordId, cID, cCategoryID from tblNationalMerchants, tblCategories WHERE tblNationalMerchants.cCategoryID = tblCategories.cID ORDER BY tblNationalMerchants.cKeyword"
        Using cnnAddData
            Using KeywordAdapter = New OleDbDataAdapter(strSqlKeywords, cnnAddData)
                dgKeyword.DataSource = myDataSetKeyword
                KeywordAdapter.Fill(myDataSetKeyword, "tblNationalMerchants, tblCategories")
                dgKeyword.DataMember = "tblNationalMerchants, tblCategories" ''Sets the tablename            
            End Using
        End Using
        AddComboBox() ''Add Category as combobox
    End Sub

    ''' <summary>
    ''' Returns the cID of the first category whose name matches the combo box text, or 0 when none
    ''' matches. Empty text looks for a category with a null name.
    ''' </summary>
    Public Function FindCategoryID() As Integer
        Dim cnnConnectDB As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
        Dim strSqlCategories As String 'This is the sql string for a particular record
        Dim intCategoryID As Integer
        Using cnnConnectDB
            cnnConnectDB.Open()  ' Open the connection to the database.            
            strSqlCategories = ""
            If cboCategory.Text = "" Then
                strSqlCategories = "SELECT * from tblCategories WHERE cCategoryName is null"
            Else
                strSqlCategories = "SELECT * from tblCategories WHERE cCategoryName = ?"
            End If
            Using cmdFindCategory = New OleDbCommand(strSqlCategories, cnnConnectDB) ''gets the record with required text
                If cboCategory.Text <> "" Then
                    ' OleDb binds parameters by position to the ? placeholder, so the name given
                    ' here is not used for matching.
                    cmdFindCategory.Parameters.AddWithValue("@cCategoryName", cboCategory.Text)
                End If
                Using reader = cmdFindCategory.ExecuteReader
                    If reader.Read Then
                        ' cID passes through its text form, so a non-numeric value throws here.
                        intCategoryID = CType(reader("cID").ToString, Integer)
                    End If
                End Using 'Close connection
            End Using
        End Using
        Return intCategoryID
    End Function

    Public Sub SaveRowdata(ByVal rnPosition As Integer)
        Dim intCategoryID As Integer
        Dim strSqlStatement As String ''Needed for SQL statement
        strSqlStatement = ""
        intCategoryID = FindCategoryID()
        ' A category name that matches no row gives 0, and such a row is not saved.
        If intCategoryID = 0 Then Return
        ' A row added in the grid holds DBNull in column 3 until its first save, whose ToString is
        ' empty, so it is inserted rather than updated.
        If Not String.IsNullOrEmpty(dgKeyword.Item(rnPosition, 3).ToString) Then ''This is an existing record
            ' Single quotes are doubled for the SQL literal: O'Neil becomes 'O''Neil'.
            strSqlStatement = "UPDATE tblNationalMerchants SET cKeyword = '" + Convert.ToString(dgKeyword.Item(rnPosition, 0)).Replace("'", "''") + "', cCategoryID = " + intCategoryID.ToString + " WHERE cKeywordID = " + dgKeyword.Item(rnPosition, 3).ToString
        Else
            strSqlStatement = "INSERT INTO tblNationalMerchants(cKeyword, cCategoryID) "
            strSqlStatement += "VALUES('" + Convert.ToString(dgKeyword.Item(rnPosition, 0)).Replace("'", "''") + "', " + intCategoryID.ToString + ")"
        End If
        Try
            BusinessLogic.RunSqlCommand(strSqlStatement, Application.ExecutablePath) ''runs command
            ' A new row takes the id that the insert gave it, so its later saves update it.
            If String.IsNullOrEmpty(dgKeyword.Item(rnPosition, 3).ToString) Then dgKeyword.Item(rnPosition, 3) = BusinessLogic.IntegerFieldData("NewID", "SELECT MAX(cKeywordID) AS NewID FROM tblNationalMerchants", Application.ExecutablePath)
        Catch
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Places a category picker inside the edit TextBox of grid column 1. It needs the designer
    ''' table style, so call it only after InitializeComponent.
    ''' </summary>
    Public Sub AddComboBox()
        'make a new combobox on the fly
        cboCategory = New ComboBox()
        cboCategory.Cursor = Cursors.Arrow
        ' DropDown lets the user type a name not in the list; FindCategoryID then yields 0, and
        ' SaveRowdata saves nothing.
        cboCategory.DropDownStyle = ComboBoxStyle.DropDown
        cboCategory.Dock = System.Windows.Forms.DockStyle.Fill

        'add combobox to bank of grids column combobox
        'grid(x) you can access by index, or by the table name
        'grid(0) is the first table in the tablestyles collection.
        Using cnnCategories As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString) ''Finds the connection string
            cnnCategories.Open()
            Dim strSQL As String ''The string for the sql statement to get category records
            strSQL = "SELECT cCategoryName from tblCategories ORDER BY cCategoryName"
            Using cmdCategory As New OleDbCommand(strSQL, cnnCategories)
                Using reader = cmdCategory.ExecuteReader
                    While reader.Read
                        Dim strCategoryName As String
                        strCategoryName = reader("cCategoryName").ToString ''Adds the category to the combobox
                        cboCategory.Items.AddRange(New Object() {strCategoryName})
                    End While
                End Using
            End Using
        End Using
        ' DirectCast throws if column 1 is changed to a style other than DataGridTextBoxColumn.
        dgtCategory = DirectCast(dgKeyword.TableStyles(0).GridColumnStyles(1), DataGridTextBoxColumn)
        dgtCategory.TextBox.Controls.Add(cboCategory)
        cboCategory.BringToFront()
    End Sub

End Class
