Imports System.Reflection
Imports System.Windows.Forms
Imports BeanCounter

''' <summary>
''' The national and local merchant windows: their rows, and the saves that a category pick and a
''' click on the grid make.
''' </summary>
Public Class MerchantTests

    ' The category combo that a merchant window places in its grid.
    Private Shared Function CategoryCombo(ByVal Window As Form) As ComboBox
        ' Reads the window's non-public cboCategory property through reflection.
        Return CType(Window.GetType.GetProperty("cboCategory", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window, Nothing), ComboBox)
    End Function

    ' Picks an item as Mono's drop-down list does for a user: the index, then the commit.
    Private Shared Sub Pick(ByVal Window As Form, ByVal Category As String)
        Dim Combo As ComboBox = CategoryCombo(Window)
        ' A category not in the list gives index -1, which clears the selection.
        Combo.SelectedIndex = Combo.Items.IndexOf(Category)
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the commit is
        ' raised by hand. DoEvents then lets the queued save run.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Combo, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub NationalKeywordsSaveOnPickAndClick()
        NewDatabase()
        RunSql("INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('SHELL', 2)", _
               "INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('AMAZON', 6)")
        Using National As New frmNationalMerchants
            National.Show()
            ' Rows are listed by keyword, so AMAZON comes before SHELL.
            Assert.Equal("AMAZON", National.dgKeyword.Item(0, 0))
            ' SHELL's stored category 2 is shown by name.
            Assert.Equal("Auto: Fuel", National.dgKeyword.Item(1, 1))
            National.dgKeyword.CurrentCell = New DataGridCell(1, 1)
            ' Picking Groceries on the SHELL row must save category 5 at once, without a grid
            ' click.
            Pick(National, "Groceries")
            Assert.Equal(1, Count("tblNationalMerchants WHERE cKeyword = 'SHELL' AND cCategoryID = 5"))

            ' The apostrophe must reach SQL doubled. The count stays at 2, so the rename updates
            ' the row instead of adding one.
            National.dgKeyword.Item(1, 0) = "SHELL O'HARE"
            ClickOn(National.dgKeyword)
            Assert.Equal(1, Count("tblNationalMerchants WHERE cKeyword = 'SHELL O''HARE' AND cCategoryID = 5"))
            Assert.Equal(2, Count("tblNationalMerchants"))
        End Using
    End Sub

    <Fact>
    Public Sub NewRowsAreInsertedWithThePickedCategory()
        NewDatabase()
        RunSql("INSERT INTO tblNationalMerchants (cKeyword, cCategoryID) VALUES ('SHELL', 2)", _
               "INSERT INTO tblLocalMerchants (cMerchantName, cCategoryID) VALUES ('JOE''S DINER', 3)")
        Using National As New frmNationalMerchants
            National.Show()
            ' The new row has an empty first column and COSTCO as its keyword.
            Rows(National.dgKeyword).Rows.Add("", "COSTCO")
            National.dgKeyword.CurrentCell = New DataGridCell(1, 1)
            ' A category name that no row has saves nothing.
            CategoryCombo(National).Text = "Hobbies"
            ClickOn(National.dgKeyword)
            ' Only SHELL is saved; COSTCO has no category yet.
            Assert.Equal(1, Count("tblNationalMerchants"))
            ' Household is saved as category 6 for the new row, and SHELL keeps 2.
            Pick(National, "Household")
            ClickOn(National.dgKeyword)
            Assert.Equal(1, Count("tblNationalMerchants WHERE cKeyword = 'COSTCO' AND cCategoryID = 6"))
            Assert.Equal(1, Count("tblNationalMerchants WHERE cKeyword = 'SHELL' AND cCategoryID = 2"))
            Assert.Equal(2, Count("tblNationalMerchants"))
        End Using
        Using Local As New frmLocalMerchants
            Local.Show()
            Local.dgMerchantsName.CurrentCell = New DataGridCell(0, 1)
            ' JOE'S DINER, the only row, takes Utilities.
            Pick(Local, "Utilities")
            ' A new row is saved only once it has a category, then only updated.
            Rows(Local.dgMerchantsName).Rows.Add("MOM'S CAFE")
            Local.dgMerchantsName.CurrentCell = New DataGridCell(1, 1)
            ClickOn(Local.dgMerchantsName)
            ' MOM'S CAFE has no category yet, so only one row is stored.
            Assert.Equal(1, Count("tblLocalMerchants"))
            Pick(Local, "Food: Eating Out")
            ClickOn(Local.dgMerchantsName)
            ' Food: Eating Out is saved as category 3, and the total reaches 2 rows.
            Assert.Equal(1, Count("tblLocalMerchants WHERE cMerchantName = 'MOM''S CAFE' AND cCategoryID = 3"))
            Assert.Equal(2, Count("tblLocalMerchants"))
        End Using
    End Sub

    <Fact>
    Public Sub LocalMerchantTakesThePickedCategoryAndKeepsItsOwnOnAClick()
        NewDatabase()
        RunSql("INSERT INTO tblLocalMerchants (cMerchantName, cCategoryID) VALUES ('JOE''S DINER', 3)", _
               "INSERT INTO tblLocalMerchants (cMerchantName, cCategoryID) VALUES ('CORNER STORE', 5)")
        Using Local As New frmLocalMerchants
            Local.Show()
            ' Rows are listed by name, so CORNER STORE comes first and JOE'S DINER second, shown
            ' with its category name.
            Assert.Equal("CORNER STORE", Local.dgMerchantsName.Item(0, 0))
            Assert.Equal("Food: Eating Out", Local.dgMerchantsName.Item(1, 1))
            Local.dgMerchantsName.CurrentCell = New DataGridCell(1, 1)
            Pick(Local, "Utilities")
            ' Utilities is saved as category 8 for JOE'S DINER only; the other row keeps 5.
            Assert.Equal(1, Count("tblLocalMerchants WHERE cMerchantName = 'JOE''S DINER' AND cCategoryID = 8"))
            Assert.Equal(1, Count("tblLocalMerchants WHERE cMerchantName = 'CORNER STORE' AND cCategoryID = 5"))

            ' After a rename and a click, the row keeps its own category 5, not the Utilities
            ' picked last on the other row.
            Local.dgMerchantsName.Item(0, 0) = "CORNER GROCER"
            Local.dgMerchantsName.CurrentCell = New DataGridCell(0, 0)
            ClickOn(Local.dgMerchantsName)
            Assert.Equal(1, Count("tblLocalMerchants WHERE cMerchantName = 'CORNER GROCER' AND cCategoryID = 5"))
            Assert.Equal(1, Count("tblLocalMerchants WHERE cMerchantName = 'JOE''S DINER' AND cCategoryID = 8"))
        End Using
    End Sub

End Class
