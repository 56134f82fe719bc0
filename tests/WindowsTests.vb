Imports BeanCounter

Public Class WindowsTests

    ''' <summary>
    ''' Formats the date with a 24-hour clock and wraps it in single quotes, so it can be pasted
    ''' straight into the INSERT text.
    ''' </summary>
    Private Shared Function SqlDate(ByVal Value As Date) As String
        Return "'" & Value.ToString("yyyy-MM-dd HH:mm:ss") & "'"
    End Function

    ' The first category listed sums to whole dollars, and a later one has cents.
    Private Shared Sub AddSpending()
        ' First day of the current month; OLD GAS, three days before it, lands in the previous
        ' month, while the other rows fall on days 1 to 3 of this month.
        Dim ThisMonth As New Date(Today.Year, Today.Month, 1)
        RunSql("INSERT INTO tblAccounts (cAccountName, cType) VALUES ('Checking', 'CHECKING')", _
               "INSERT INTO tblAccounts (cAccountName, cType) VALUES ('Visa', 'CREDIT')", _
               "INSERT INTO tblRegister (cAccepted, cMerchant, cDate, cAmount, cMemo, cBankID, cCategoryID) VALUES ('No', 'GAS STOP', " & SqlDate(ThisMonth.AddDays(1)) & ", -20, 'pump 4', 1, 2)", _
               "INSERT INTO tblRegister (cAccepted, cMerchant, cDate, cAmount, cMemo, cBankID, cCategoryID) VALUES ('Yes', 'DINER', " & SqlDate(ThisMonth) & ", -8.49, '', 1, 3)", _
               "INSERT INTO tblRegister (cAccepted, cMerchant, cDate, cAmount, cMemo, cBankID, cCategoryID) VALUES ('No', 'OLD GAS', " & SqlDate(ThisMonth.AddDays(-3)) & ", -30, '', 1, 2)", _
               "INSERT INTO tblRegister (cAccepted, cMerchant, cDate, cAmount, cMemo, cBankID, cCategoryID) VALUES ('No', 'CARD GAS', " & SqlDate(ThisMonth.AddDays(2)) & ", -10, '', 2, 2)")
    End Sub

    Private Shared Function Totals(ByVal Table As DataTable) As Dictionary(Of String, Decimal)
        ' ToDictionary throws on a repeated category name, so each grid must list a category only
        ' once.
        Return Table.Rows.Cast(Of DataRow).ToDictionary(Function(Row) Row("cCategoryName").ToString, Function(Row) CDec(Row("cTotal")))
    End Function

    <Fact>
    Public Sub RegisterListsTheAccountsRowsByDate()
        NewDatabase()
        AddSpending()
        ' Only rows with cBankID 1 are expected, so CARD GAS on the second account is left out and
        ' the three remaining rows come back ordered by date.
        Using Register As New FormRegister("1", "Checking")
            Register.Show()
            Dim Table As DataTable = Rows(Register.dgRegister)
            Assert.Equal("Checking", Register.Text)
            Assert.Equal({"OLD GAS", "DINER", "GAS STOP"}, Table.Rows.Cast(Of DataRow).Select(Function(Row) Row("cMerchant").ToString))
            Assert.Equal("Auto: Fuel", Register.dgRegister.Item(2, 4))
            Assert.Equal(-8.49D, CDec(Register.dgRegister.Item(1, 3)))
            Assert.Equal("pump 4", Register.dgRegister.Item(2, 2))
            Assert.Equal("Yes", Register.dgRegister.Item(1, 5))
        End Using
    End Sub

    <Fact>
    Public Sub BudgetSumsThisMonthByCategory()
        NewDatabase()
        AddSpending()
        Using Budget As New FormBudget
            Budget.Show()
            Dim Sums As Dictionary(Of String, Decimal) = Totals(Rows(Budget.dgBudget))
            ' Fuel this month is GAS STOP -20 plus CARD GAS -10 from the card account, giving -30;
            ' OLD GAS is last month, so only two categories remain.
            Assert.Equal(2, Sums.Count)
            Assert.Equal(-30D, Sums("Auto: Fuel"))
            Assert.Equal(-8.49D, Sums("Food: Eating Out"))
        End Using
    End Sub

    <Fact>
    Public Sub ReportsSumAllSpendingByCategory()
        NewDatabase()
        AddSpending()
        Using Reports As New FrmReports
            Reports.Show()
            Dim Sums As Dictionary(Of String, Decimal) = Totals(Rows(Reports.dgReport))
            ' With no date limit, all three fuel rows across both accounts add up: -20 - 30 - 10 =
            ' -60.
            Assert.Equal(-60D, Sums("Auto: Fuel"))
            Assert.Equal(-8.49D, Sums("Food: Eating Out"))
        End Using
    End Sub

    <Fact>
    Public Sub AboutListsTheAdaptersAndAMacAddress()
        Using About As New frmAbout
            About.Show()
            Assert.NotEqual(0, About.lstAddresses.Items.Count)
            ' The pattern requires six colon-separated pairs of upper-case hex digits.
            Assert.Matches("^([0-9A-F]{2}:){5}[0-9A-F]{2}$", About.txtMacAddress.Text)
        End Using
    End Sub

End Class
