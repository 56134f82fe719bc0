Imports System.Reflection
Imports System.Windows.Forms
Imports BeanCounter

''' <summary>
''' The national and local merchant windows: their rows, and the saves that a category pick and a
''' click on the grid make.
''' </summary>
Public Class MerchantTests

    ' Picks an item as Mono's drop-down list does for a user: the index, then the commit.
    Private Shared Sub Pick(ByVal Window As Form, ByVal Category As String)
        Dim Combo As ComboBox = CType(Window.GetType.GetProperty("cboCategory", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window, Nothing), ComboBox)
        Combo.SelectedIndex = Combo.Items.IndexOf(Category)
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Combo, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Function Count(ByVal Where As String) As Integer
        Return ReadNumber("n", "SELECT COUNT(*) AS n FROM " & Where)
    End Function

    <Fact>
    Public Sub NationalKeywordTakesThePickedCategory()
        NewDatabase()
        RunSql("INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('SHELL', 2)", _
               "INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('AMAZON', 6)")
        Using National As New frmNationalMerchants
            National.Show()
            Assert.Equal("AMAZON", National.dgKeyword.Item(0, 0))
            Assert.Equal("Auto: Fuel", National.dgKeyword.Item(1, 1))
            National.dgKeyword.CurrentCell = New DataGridCell(1, 1)
            Pick(National, "Groceries")
            Assert.Equal(1, Count("tblNationalMerchants WHERE cKeyword = 'SHELL' AND cCategoryID = 5"))
            Assert.Equal(2, Count("tblNationalMerchants"))
        End Using
    End Sub

End Class
