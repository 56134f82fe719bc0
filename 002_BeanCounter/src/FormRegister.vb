Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration

''' <summary>
''' The register of one account: its tblRegister rows by date, opened by a click on a row of the
''' Cash or Lines of Credit grid.
''' </summary>
Public Class FormRegister
    Public myDataSetRegister As New DataSet
    Dim AccountSelected As String

    Sub New(ByVal Account As String, ByVal AccountName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        AccountSelected = Account
        Me.Text = AccountName
    End Sub

    Public Sub LoadGrid()

        Dim sSQL As String = _
            "SELECT cDate, cMerchant, cMemo, cAmount, cCategoryName, cAccepted " & _
            "from tblRegister, tblCategories " & _
            "WHERE tblRegister.cCategoryID = tblCategories.cID AND tblRegister.cBankID = ? " & _
            "ORDER BY tblRegister.cDate"

        Using myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            myConnection.Open()

            Using myDataAdapter As New OleDbDataAdapter(sSQL, myConnection)
                myDataAdapter.SelectCommand.Parameters.AddWithValue("?", CInt(AccountSelected))
                dgRegister.DataSource = myDataSetRegister
                ' The table name matches DataGridTableStyle1.MappingName.
                myDataAdapter.Fill(myDataSetRegister, "tblRegister")
                dgRegister.DataMember = "tblRegister"
            End Using
        End Using
    End Sub

    Private Sub FormRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadGrid()
    End Sub

End Class
