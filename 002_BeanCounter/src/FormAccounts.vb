Imports System.Data.OleDb
Imports System.Configuration
Imports System.Reflection.Assembly
Imports BeanCounter.BusinessLogic
Imports System.Windows.Forms.Application

Public Class FormAccounts

    Inherits System.Windows.Forms.Form

    ' The nickname of the account on screen as it is stored, so Save and Delete find its row
    ' even after the nickname box is edited.
    Dim CurrentAccountName As String = ""

    ''' <summary>
    ''' Shows the alphabetically first account. It is used on load, by First and after a delete.
    ''' </summary>
    Sub LoadFirst()


        Using conEx As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            'Populates editing form with the first entry on the database
            conEx.Open()

            Using cmd As New OleDbCommand("SELECT * from tblAccounts ORDER BY cAccountName", conEx)

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    ' With an empty table, every control keeps whatever it showed before.
                    If reader.HasRows Then

                        reader.Read()
                        txtAccountName.Text = reader("cAccountName").ToString
                        CurrentAccountName = txtAccountName.Text
                        TxtWebAddress.Text = reader("cWebAddress").ToString
                        txtRemoveText.Text = reader("cRemoveText").ToString
                        txtBankName.Text = reader("cBankName").ToString
                        ' Capitalises only the first letter so stored values like "YES" or "yes"
                        ' show as "Yes", matching the "No"/"Yes" items in cboReverse.
                        cboReverse.Text = Mid(UCase(reader("cReverseMe").ToString), 1, 1) & Mid(LCase(reader("cReverseMe").ToString), 2)
                        ' A stored type of "checking" in any case is shown as "Cash". Saving
                        ' writes "Cash" back as "CHECKING", the type the main window lists.
                        If LCase(reader("cType").ToString) = "checking" Then
                            cboType.Text = "Cash"
                        Else
                            cboType.Text = Mid(UCase(reader("cType").ToString), 1, 1) & Mid(LCase(reader("cType").ToString), 2)
                        End If
                        btnNext.Enabled = True
                    End If
                End Using
            End Using
        End Using
    End Sub

    Private Sub FormAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'LOAD form with first account information in database after sorting by account name
        LoadFirst()

    End Sub

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        'Load first record
        LoadFirst()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        'Display the next account in the database after sorting by account name
        Using conEx As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            conEx.Open()

            Using cmd As New OleDbCommand("SELECT * from tblAccounts ORDER BY cAccountName", conEx)

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    If reader.HasRows Then
                        ' Scans from the top for the row whose nickname exactly equals the box
                        ' text, case included. When no row has that nickname, nothing moves.
                        Do
                            'Find Current Account
                            If Not reader.Read() Then Exit Sub
                        Loop Until (reader("cAccountName").ToString = txtAccountName.Text)

                        'Display next Account
                        If reader.Read Then
                            txtAccountName.Text = reader("cAccountName").ToString
                            CurrentAccountName = txtAccountName.Text
                            TxtWebAddress.Text = reader("cWebAddress").ToString
                            txtRemoveText.Text = reader("cRemoveText").ToString
                            txtBankName.Text = reader("cBankName").ToString
                            cboReverse.Text = Mid(UCase(reader("cReverseMe").ToString), 1, 1) & Mid(LCase(reader("cReverseMe").ToString), 2)
                            If LCase(reader("cType").ToString) = "checking" Then
                                cboType.Text = "Cash"
                            Else
                                cboType.Text = Mid(UCase(reader("cType").ToString), 1, 1) & Mid(LCase(reader("cType").ToString), 2)
                            End If
                            btnPrevious.Enabled = True
                        Else
                            ' Already on the last account by name, so Next is turned off. A
                            ' successful Previous, or First, turns it back on.
                            btnNext.Enabled = False
                        End If
                    End If
                End Using
            End Using
        End Using

    End Sub


    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        'Display the previous account in the database after sorting by DESC account name
        Using conEx As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            conEx.Open()

            ' Sorting descending lets the same scan-then-read-one-more steps return the account
            ' just before the current one.
            Using cmd As New OleDbCommand("SELECT * from tblAccounts ORDER BY cAccountName DESC", conEx)

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    If reader.HasRows Then
                        Do
                            'Find Current Account
                            If Not reader.Read() Then Exit Sub
                        Loop Until (reader("cAccountName").ToString = txtAccountName.Text)

                        'Display previous Account
                        If reader.Read Then
                            txtAccountName.Text = reader("cAccountName").ToString
                            CurrentAccountName = txtAccountName.Text
                            TxtWebAddress.Text = reader("cWebAddress").ToString
                            txtRemoveText.Text = reader("cRemoveText").ToString
                            txtBankName.Text = reader("cBankName").ToString
                            cboReverse.Text = Mid(UCase(reader("cReverseMe").ToString), 1, 1) & Mid(LCase(reader("cReverseMe").ToString), 2)
                            If LCase(reader("cType").ToString) = "checking" Then
                                cboType.Text = "Cash"
                            Else
                                cboType.Text = Mid(UCase(reader("cType").ToString), 1, 1) & Mid(LCase(reader("cType").ToString), 2)
                            End If

                            ' Moving back means there is now a later account, so Next is available
                            ' again.
                            btnNext.Enabled = True
                        Else
                            ' Already on the first account by name, so Previous is turned off
                            ' until a successful Next, or Last.
                            btnPrevious.Enabled = False
                        End If
                    End If
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' In descending name order the first row is the last account alphabetically.
    ''' </summary>
    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        'Select first account from the database after sorting by DESC account name
        Using conEx As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            conEx.Open()

            Using cmd As New OleDbCommand("SELECT * from tblAccounts ORDER BY cAccountName DESC", conEx)

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    If reader.HasRows Then

                        reader.Read()

                        txtAccountName.Text = reader("cAccountName").ToString
                        CurrentAccountName = txtAccountName.Text
                        TxtWebAddress.Text = reader("cWebAddress").ToString
                        txtRemoveText.Text = reader("cRemoveText").ToString
                        txtBankName.Text = reader("cBankName").ToString
                        cboReverse.Text = Mid(UCase(reader("cReverseMe").ToString), 1, 1) & Mid(LCase(reader("cReverseMe").ToString), 2)
                        If LCase(reader("cType").ToString) = "checking" Then
                            cboType.Text = "Cash"
                        Else
                            cboType.Text = Mid(UCase(reader("cType").ToString), 1, 1) & Mid(LCase(reader("cType").ToString), 2)
                        End If
                        btnPrevious.Enabled = True

                    End If

                End Using

            End Using
        End Using


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        'Save changes to the input screen
        Dim strSQL As String

        ' Apostrophes are doubled so a nickname like "Kid's Fund" becomes 'Kid''s Fund' and stays
        ' inside the SQL literal. The row is found by the nickname it was shown with. Bank name
        ' is read-only on the form and is not written.
        strSQL = "UPDATE tblAccounts SET cAccountName = '" & Replace(txtAccountName.Text, "'", "''") & _
                "', cWebAddress = '" & Replace(TxtWebAddress.Text, "'", "''") & _
                "', cRemoveText = '" & Replace(txtRemoveText.Text, "'", "''") & _
                "', cReverseMe = '" & Replace(cboReverse.Text, "'", "''") & _
                "', cType = '" & Replace(If(cboType.Text = "Cash", "CHECKING", cboType.Text), "'", "''") & _
                "' WHERE cAccountName = '" & Replace(CurrentAccountName, "'", "''") & "'"

        Try
            Call BeanCounter.BusinessLogic.RunSqlCommand(strSQL, ExecutablePath)
            CurrentAccountName = txtAccountName.Text
        Catch
            MsgBox(Err.Description)
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        'Confirm user wants to delete record and gives user chance to abort
        Dim result As MsgBoxResult = MsgBox("Are you sure that you want to delete this account?", _
        MsgBoxStyle.YesNo)

        If result = MsgBoxResult.Yes Then

            'When user confirms they want to proceed with deletion, the program deletes record and display first record of database
            Dim strSQL As String

            ' Removes every row with the shown account's nickname, so duplicate nicknames are all
            ' deleted together.
            strSQL = "DELETE FROM tblAccounts " & _
                        "WHERE cAccountName = '" & Replace(CurrentAccountName, "'", "''") & "'"

            Try
                Call BeanCounter.BusinessLogic.RunSqlCommand(strSQL, ExecutablePath)
            Catch
                MsgBox(Err.Description)
                Exit Sub
            End Try

            ' The shown account no longer exists, so the form jumps to the first account by name.
            ' If the table is now empty, the deleted account's values stay on screen.
            LoadFirst()
        End If

    End Sub

End Class
