Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration

''' <summary>
''' This month's spending: each category with the sum of its register amounts dated in the
''' current month.
''' </summary>
Public Class FormBudget
    Public myDataSetBudget As New DataSet

    Public Sub LoadGrid()

        ' Midnight on day 1 of this month. With the AddMonths(1) value below it makes a half-open
        ' range: from day 1 of month m up to, but not including, day 1 of month m+1. A row dated
        ' late on the month's last day still counts. In December, AddMonths rolls over to January
        ' of the next year.
        Dim FirstOfMonth As New Date(Today.Year, Today.Month, 1)
        ' The inner join leaves out register rows whose category ID matches no category. A
        ' category with no amounts this month gets no row at all.
        Dim sSQL As String = _
            "SELECT cCategoryName, SUM(cAmount) AS cTotal " & _
            "from tblRegister, tblCategories " & _
            "WHERE tblRegister.cCategoryID = tblCategories.cID " & _
            "AND tblRegister.cDate >= ? AND tblRegister.cDate < ? " & _
            "GROUP BY cCategoryName ORDER BY cCategoryName"

        Using myConnection As New OleDbConnection(ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString)
            myConnection.Open()

            Using myDataAdapter As New OleDbDataAdapter(sSQL, myConnection)
                ' OLE DB binds "?" by position and ignores the names, so the start must be added
                ' before the end.
                myDataAdapter.SelectCommand.Parameters.AddWithValue("?", FirstOfMonth)
                myDataAdapter.SelectCommand.Parameters.AddWithValue("?", FirstOfMonth.AddMonths(1))
                dgBudget.DataSource = myDataSetBudget
                ' The table name matches DataGridTableStyle1.MappingName.
                myDataAdapter.Fill(myDataSetBudget, "tblRegister")
                ' Set after Fill, so it names a table the DataSet now holds.
                dgBudget.DataMember = "tblRegister"
            End Using
        End Using
    End Sub

    Private Sub FormBudget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadGrid()
    End Sub

End Class
