' Saves how one bank account's downloaded transactions should be formatted, as a single row in
' tblAccounts over OLE DB. The constructor stores the connection string, the account details and a
' sample transaction's merchant and memo. Load shows the merchant and memo, and the Yes/No radio
' buttons enable or clear the removal text. OK inserts the row and disposes the form.
Imports System.Data.OleDb

Public Class frmFormatTransactions
    Dim ConnectionString As String
    Dim Merchant As String
    Dim AccountName As String
    Dim Memo As String
    ''' <summary>
    ''' Must hold the keys AccountNumber, BankName, BankFID and AccountType, because btnOk_Click
    ''' reads each one through Item, which throws if a key is absent.
    ''' </summary>
    Dim AccountInfo As Dictionary(Of String, String)

    Sub New(ByVal ConnectionStringPassed As String, ByVal PassedAccountInfo As Dictionary(Of String, String), ByVal PassedAccountName As String, ByVal PassedMemo As String, ByVal PassedMerchant As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Memo = PassedMemo
        Merchant = PassedMerchant
        AccountName = PassedAccountName
        AccountInfo = PassedAccountInfo
        ConnectionString = ConnectionStringPassed
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Insert records into the account info table to be saved.

        ' Check to make sure we have a web address
        If Not Me.txtWebAddress.Text = "" Then

            Dim ReverseMe As String
            ' cReverseMe is stored as the text "Yes" or "No" rather than as a Boolean, and is
            ' chosen by the rbMemo button.
            If Me.rbMemo.Checked Then
                ReverseMe = "Yes"
            Else
                ReverseMe = "No"
            End If
            Dim AccountInfoString As String
            ' Construct the account string.  Values are passed as parameters
            AccountInfoString = "INSERT INTO tblAccounts("
            AccountInfoString &= "cAccountName, cReverseMe, cRemoveText, cWebAddress"
            AccountInfoString &= ", cAccountNumber, cBankName, cBankFID, cType"
            AccountInfoString &= ") VALUES("
            AccountInfoString &= "?, "
            AccountInfoString &= "?, "
            AccountInfoString &= "?, "
            AccountInfoString &= "?, "
            AccountInfoString &= "?, "
            AccountInfoString &= "?, "
            AccountInfoString &= "?, "
            AccountInfoString &= "?"
            AccountInfoString &= ")"

            Using BeanCounterConnection As New OleDbConnection(ConnectionString)
                'Create a SQL command to insert the new data
                BeanCounterConnection.Open()
                Using BeanCounterCommand As New OleDbCommand(AccountInfoString, BeanCounterConnection)
                    ' If(x, "") substitutes an empty string so that no Nothing value reaches a
                    ' parameter.
                    BeanCounterCommand.Parameters.AddWithValue("@cAccountName", If(AccountName, ""))
                    BeanCounterCommand.Parameters.AddWithValue("@cReverseMe", ReverseMe)
                    BeanCounterCommand.Parameters.AddWithValue("@cRemoveText", If(txtRemove.Text, ""))
                    BeanCounterCommand.Parameters.AddWithValue("@cWebAddress", If(txtWebAddress.Text, ""))
                    BeanCounterCommand.Parameters.AddWithValue("@cAccountNumber", If(AccountInfo.Item("AccountNumber"), ""))
                    BeanCounterCommand.Parameters.AddWithValue("@cBankName", If(AccountInfo.Item("BankName"), ""))
                    BeanCounterCommand.Parameters.AddWithValue("@cBankFID", If(AccountInfo.Item("BankFID"), ""))
                    BeanCounterCommand.Parameters.AddWithValue("@cType", If(AccountInfo.Item("AccountType"), ""))
                    BeanCounterCommand.ExecuteNonQuery()
                End Using
            End Using

            ' Finish up
            gbFormat.Visible = False
            ' Disposing closes the form only after the row is written; if the insert throws, this
            ' is skipped, and the Using blocks still close the connection.
            Me.Dispose()
        Else
            MessageBox.Show("Please enter the bank's web address..thank you")
        End If
    End Sub

    Private Sub radNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNo.CheckedChanged
        If rbNo.Checked Then
            ' Clearing the text as well as disabling the box keeps stale removal text out of
            ' cRemoveText when No is chosen.
            txtRemove.Enabled = False
            txtRemove.Text = ""
        End If
    End Sub

    Private Sub radYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbYes.CheckedChanged
        If rbYes.Checked Then
            ' Selecting Yes only re-enables the box, so any text cleared by No must be typed
            ' again.
            txtRemove.Enabled = True
        End If
    End Sub

    Private Sub frmFormatTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the merchant and memo passed to the constructor, so they are visible while the
        ' settings are chosen.
        txtMerchant.Text = Merchant
        txtMemo.Text = Memo
    End Sub
End Class
