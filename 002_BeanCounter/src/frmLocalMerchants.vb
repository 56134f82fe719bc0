' Lists local merchants with their category names in a DataGrid, lets the user pick a category
' through a combo box laid over a grid column, and writes each row back to the database. On load,
' LoadGrid binds the grid to a join of merchants and categories, and AddComboBoxes then sets combo
' boxes inside the edit text boxes of the second and third column styles. A grid click copies the
' row's category into the category combo and saves the row. A committed combo pick sets UpdateItem
' so that the value-changed handler writes the pick into the grid and saves exactly once.
' SaveRowdata resolves the category ID from the combo text, then updates the row by its merchant
' ID or inserts it and stores the new ID back in the grid.
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Configuration

Public Class frmLocalMerchants
    ''' <summary>
    ''' Filled by LoadGrid and bound to the grid; the grid rows read and written by the handlers
    ''' below are this DataSet's rows.
    ''' </summary>
    Public myDataSetMerchant As New DataSet
    Private WithEvents cboCategory As ComboBox
    Private WithEvents cboInclude As ComboBox
    Private WithEvents dgtCategory As DataGridTextBoxColumn
    Private WithEvents dgtInclude As DataGridTextBoxColumn
    ''' <summary>
    ''' Set only when the user commits a combo pick and cleared after one save, so value changes
    ''' that are not user picks do not save.
    ''' </summary>
    Dim UpdateItem As Boolean

    Public Sub LoadGrid()

        Dim sSQL As String = _
            "SELECT cMerchantName, cCategoryName, cMerchantID " & _
            "from tblLocalMerchants, tblCategories " & _
            "WHERE tblLocalMerchants.cCategoryID = tblCategories.cID ORDER BY tblLocalMerchants.cMerchantName"

        Using myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            myConnection.Open()

            Using myDataAdapter As New OleDbDataAdapter(sSQL, myConnection)
                dgMerchantsName.DataSource = myDataSetMerchant
                ' The table name passed to Fill must match DataMember exactly, or the grid finds
                ' no table to show.
                myDataAdapter.Fill(myDataSetMerchant, "tblLocalMerchants, tblCategories")
                dgMerchantsName.DataMember = "tblLocalMerchants, tblCategories"
            End Using
        End Using
    End Sub

    Public Sub AddComboBoxes()
        AddComboCategory()
        AddIncludeCombo()
    End Sub

    Public Sub AddComboCategory()
        cboCategory = New ComboBox
        cboCategory.Cursor = Cursors.Arrow
        cboCategory.DropDownStyle = ComboBoxStyle.DropDown
        cboCategory.Dock = DockStyle.Fill

        Using myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            myConnection.Open()
            Using mySQLCommand As New OleDbCommand("SELECT cCategoryName " & _
                                                    "from tblCategories ORDER BY " & _
                                                    "cCategoryName", myConnection)
                Using myReader As OleDbDataReader = mySQLCommand.ExecuteReader()

                    Dim myString As String
                    While myReader.Read()
                        myString = myReader("cCategoryName").ToString()
                        ' Items follow the ORDER BY, so the list is alphabetical by category name.
                        cboCategory.Items.AddRange(New String() {myString})
                    End While
                End Using
            End Using
        End Using

        ' Needs a table style on the grid with at least two column styles, or the indexer throws;
        ' the combo sits in the edit box of the category column.
        dgtCategory = CType(dgMerchantsName.TableStyles(0).GridColumnStyles(1), DataGridTextBoxColumn)
        ' Making the combo a child of the column's edit text box lets it show over the cell being
        ' edited; Dock Fill sizes it to that box and BringToFront keeps it above the text.
        dgtCategory.TextBox.Controls.Add(cboCategory)
        cboCategory.BringToFront()
    End Sub

    Public Sub AddIncludeCombo()
        cboInclude = New ComboBox
        cboInclude.Cursor = Cursors.Arrow
        cboInclude.DropDownStyle = ComboBoxStyle.DropDown
        cboInclude.Dock = DockStyle.Fill
        cboInclude.Items.AddRange(New String() {"No", "Yes"})

        ' The Yes/No combo goes on the third column style in the same way as the category combo.
        dgtInclude = CType(dgMerchantsName.TableStyles(0).GridColumnStyles(2), DataGridTextBoxColumn)
        dgtInclude.TextBox.Controls.Add(cboInclude)
        cboInclude.BringToFront()
    End Sub

    Public Sub SaveRowdata(ByVal rnPosition As Integer)
        ' Returns 0 when no category row matches. Such a row is not saved: with category 0 it would
        ' drop out of the grid.
        Dim nCategoryID As Integer = FindCategoryID()
        Dim sSQL As String = ""
        If nCategoryID = 0 Then Return

        ' Column 2 is cMerchantID; a new grid row has no ID until its first save, its value gives
        ' an empty string, and the row is inserted rather than updated.
        Dim sMerchantID As String = dgMerchantsName.Item(rnPosition, 2).ToString()

        ' A row whose ID text does not parse as a whole number is neither updated nor inserted.
        If Not String.IsNullOrEmpty(sMerchantID) Then
            Dim nMerchantID As Long
            If Not Long.TryParse(sMerchantID, System.Globalization.NumberStyles.Integer, _
                                 System.Globalization.CultureInfo.InvariantCulture, nMerchantID) Then
                Return
            End If
            ' Single quotes in the name are doubled so a name like O'Brien stays inside the SQL
            ' string literal.
            sSQL = "UPDATE tblLocalMerchants SET cMerchantName = '" _
                   & dgMerchantsName.Item(rnPosition, 0).ToString().Replace("'", "''") _
                   & "', cCategoryID = " & nCategoryID.ToString() _
                   & " WHERE cMerchantID = " & nMerchantID.ToString(System.Globalization.CultureInfo.InvariantCulture)
        Else
            sSQL = "INSERT INTO tblLocalMerchants(cMerchantName, cCategoryID) "
            sSQL &= "VALUES('" & dgMerchantsName.Item(rnPosition, 0).ToString().Replace("'", "''") _
                & "', " & nCategoryID.ToString & ")"
        End If

        Try
            BusinessLogic.RunSqlCommand(sSQL, Application.ExecutablePath)
            ' A new row takes the ID that the insert gave it, so its later saves update it.
            If String.IsNullOrEmpty(sMerchantID) Then dgMerchantsName.Item(rnPosition, 2) = BusinessLogic.IntegerFieldData("NewID", "SELECT MAX(cMerchantID) AS NewID FROM tblLocalMerchants", Application.ExecutablePath)
        Catch
            ' Err.Description gives the message of the exception caught from the save or the ID
            ' lookup.
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    Public Function FindCategoryID() As Integer
        Dim nCategoryID As Integer
        Dim sSQL As String = ""
        ' Empty combo text is looked up as a null category name rather than passed as a parameter.
        If cboCategory.Text = "" Then
            sSQL = "SELECT * from tblCategories WHERE cCategoryName is null"
        Else
            sSQL = "SELECT * from tblCategories WHERE cCategoryName = ?"
        End If
        Using myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            myConnection.Open()

            Using mySQLCommand As New OleDbCommand(sSQL, myConnection)
                If cboCategory.Text <> "" Then
                    mySQLCommand.Parameters.AddWithValue("?", cboCategory.Text)
                End If
                Using myReader As OleDbDataReader = mySQLCommand.ExecuteReader()

                    ' Only the first matching row is read, so duplicate names resolve to whichever
                    ' row the database returns first; with no match nCategoryID stays 0. Example:
                    ' text "Food" on a row with cID 7 returns 7.
                    If myReader.Read() Then
                        nCategoryID = CType(myReader("cID").ToString(), Integer)
                    End If
                End Using
            End Using
        End Using

        Return nCategoryID
    End Function

    Private Sub frmLocalMerchants_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid is bound before the combo boxes are added to its column styles.
        LoadGrid()
        AddComboBoxes()
    End Sub

    Private Sub cboCategory_Click(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles cboCategory.Click
        Dim index As Integer = dgMerchantsName.CurrentRowIndex
        ' A new row's category cell yields an empty string, which clears the combo.
        If Not String.IsNullOrEmpty(dgMerchantsName.Item(index, 1).ToString) Then
            Me.cboCategory.Text = dgMerchantsName.Item(index, 1)
        Else
            Me.cboCategory.Text = ""
        End If
    End Sub

    Private Sub dgMerchantsName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgMerchantsName.Click
        Dim index As Integer = dgMerchantsName.CurrentRowIndex
        ' Every click on the grid saves the current row, even if it has not changed, with the
        ' category that the row shows.
        cboCategory_Click(sender, e)
        ' The index is taken before the combo sync, and that row is saved with the category the
        ' combo now holds.
        SaveRowdata(index)
    End Sub

    Private Sub cboCategory_SelectedValueChanged(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles cboCategory.SelectedValueChanged
        If Me.UpdateItem = True Then
            Dim index As Integer = dgMerchantsName.CurrentRowIndex

            ' The pick is shown in the grid cell; SaveRowdata itself reads the category from the
            ' combo text, not from this cell.
            dgMerchantsName.Item(index, 1) = Me.cboCategory.Text
            SaveRowdata(index)
            ' Clearing the flag makes the second of the two calls do nothing. Example: if
            ' SelectedValueChanged fires after the pick, it saves and clears the flag, then the
            ' posted call finds it False. If it fires before, the flag is still False then, and
            ' the posted call does the save.
            Me.UpdateItem = False
        End If
    End Sub

    Private Sub cboCategory_SelectionChangeCommitted(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles cboCategory.SelectionChangeCommitted
        ' The flag marks the change as a user pick, so the next value-changed call may save.
        Me.UpdateItem = True
        ' Mono raises SelectedValueChanged before this event, so the save is also asked for once
        ' the pick is done; it runs only while UpdateItem is still set.
        BeginInvoke(New EventHandler(AddressOf cboCategory_SelectedValueChanged), cboCategory, EventArgs.Empty)
    End Sub

End Class
