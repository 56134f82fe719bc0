Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration

''' <summary>
''' Spending by category: each category with the sum of all its register amounts.
''' </summary>
Public Class FrmReports
    ''' <summary>
    ''' Kept for the form's life, so the grid stays bound to it after the connection and adapter are
    ''' disposed.
    ''' </summary>
    Public myDataSetReport As New DataSet

    Public Sub LoadGrid()

        ' Sums over every date, unlike the monthly budget form, and takes no parameters. The inner
        ' join drops rows whose category ID matches no category.
        Dim sSQL As String = _
            "SELECT cCategoryName, SUM(cAmount) AS cTotal " & _
            "from tblRegister, tblCategories " & _
            "WHERE tblRegister.cCategoryID = tblCategories.cID " & _
            "GROUP BY cCategoryName ORDER BY cCategoryName"

        Using myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            myConnection.Open()

            Using myDataAdapter As New OleDbDataAdapter(sSQL, myConnection)
                dgReport.DataSource = myDataSetReport
                ' The table name matches DataGridTableStyle1.MappingName.
                myDataAdapter.Fill(myDataSetReport, "tblRegister")
                ' Set after Fill, so it names a table the DataSet now holds.
                dgReport.DataMember = "tblRegister"
            End Using
        End Using
    End Sub

    Private Sub FrmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadGrid()
    End Sub

End Class
