Imports BeanCounter

''' <summary>
''' File > Manage Accounts: the accounts in nickname order, and their save and delete.
''' </summary>
Public Class AccountTests

    ''' <summary>
    ''' Inserts the accounts in the order Visa, Checking, Kid's Fund, which differs from nickname
    ''' order. Type and switch are stored in mixed case. Show raises the form's Load, so the window
    ''' is filled before it is returned.
    ''' </summary>
    Private Shared Function Accounts() As FormAccounts
        NewDatabase()
        RunSql("INSERT INTO tblAccounts (cAccountName, cType, cWebAddress, cReverseMe) VALUES ('Visa', 'CREDIT', 'visa.example', 'no')", _
               "INSERT INTO tblAccounts (cAccountName, cType, cWebAddress, cReverseMe, cBankName) VALUES ('Checking', 'checking', 'bank.example', 'YES', 'First Bank')", _
               "INSERT INTO tblAccounts (cAccountName, cType, cWebAddress) VALUES ('Kid''s Fund', 'SAVINGS', 'kids.example')")
        Dim Window As New FormAccounts
        Window.Show()
        Return Window
    End Function

    <Fact>
    Public Sub MovesThroughSavesAndDeletesAccounts()
        Using Window As FormAccounts = Accounts()
            ' The window opens on the first nickname in alphabetical order, not the first row
            ' inserted.
            Assert.Equal("Checking", Window.txtAccountName.Text)
            Window.btnSave.PerformClick()
            ' A save with nothing changed still writes the row back. The 'checking' and 'YES'
            ' stored at first come back as CHECKING and Yes, and the checks pin that exact case.
            Assert.Equal(1, Count("tblAccounts WHERE cAccountName = 'Checking' AND cType = 'CHECKING' AND cReverseMe = 'Yes'"))
            Window.btnNext.PerformClick()
            Assert.Equal("Kid's Fund", Window.txtAccountName.Text)
            ' The apostrophe and the trailing space of "POS " must come through the save intact.
            ' This account's type is stored as Savings, not in upper case.
            Window.TxtWebAddress.Text = "fund's.example"
            Window.txtRemoveText.Text = "POS "
            Window.btnSave.PerformClick()
            Assert.Equal(1, Count("tblAccounts WHERE cAccountName = 'Kid''s Fund' AND cWebAddress = 'fund''s.example' AND cRemoveText = 'POS ' AND cType = 'Savings'"))
            ' A new nickname and switch are saved to the row that was shown.
            Window.txtAccountName.Text = "Kids Fund"
            Window.cboReverse.Text = "Yes"
            Window.btnSave.PerformClick()
            Assert.Equal(1, Count("tblAccounts WHERE cAccountName = 'Kids Fund' AND cReverseMe = 'Yes' AND cWebAddress = 'fund''s.example'"))
            ' The rename updated the shown row rather than adding one, so there are still three
            ' rows.
            Assert.Equal(3, Count("tblAccounts WHERE 1 = 1"))

            Window.btnLast.PerformClick()
            Assert.Equal("Visa", Window.txtAccountName.Text)
            ' The box is edited before the delete, yet the Visa row is the one removed, so delete
            ' works on the record that was shown.
            Window.txtAccountName.Text = "Visa card"
            Using User As New ProgramRun
                ' The confirmation box is modal and holds PerformClick until it closes. So the Yes
                ' click is started on another task first, and Wait allows it 60 seconds.
                Dim Answer As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() User.Click("Yes$", 5, 5))
                Window.btnDelete.PerformClick()
                Assert.True(Answer.Wait(60000))
            End Using
            Assert.Equal(0, Count("tblAccounts WHERE cAccountName = 'Visa'"))
            Assert.Equal(2, Count("tblAccounts WHERE 1 = 1"))
            ' After the delete, the window goes back to the first account in nickname order.
            Assert.Equal("Checking", Window.txtAccountName.Text)

            ' A save that cannot reach the database tells the user.
            UseDatabaseIn(Path.Combine(Path.GetTempPath, "BeanCounterTests", "gone"))
            Using User As New ProgramRun
                ' OK dismisses the error box that the failed save shows.
                Dim Answer As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() User.Click("OK$", 5, 5))
                Window.btnSave.PerformClick()
                Assert.True(Answer.Wait(60000))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub StopsAtBothEndsAndShowsTypeAndSwitchReadably()
        Using Window As FormAccounts = Accounts()
            ' The stored CHECKING and YES are shown as Cash and Yes.
            Assert.Equal("Cash", Window.cboType.Text)
            Assert.Equal("Yes", Window.cboReverse.Text)
            Assert.Equal("First Bank", Window.txtBankName.Text)
            Window.btnPrevious.PerformClick()
            ' Previous on the first record disables itself and keeps the same record.
            Assert.False(Window.btnPrevious.Enabled)
            Assert.Equal("Checking", Window.txtAccountName.Text)
            Window.btnNext.PerformClick()
            Assert.True(Window.btnPrevious.Enabled)
            Assert.Equal("Savings", Window.cboType.Text)

            Window.btnLast.PerformClick()
            Assert.Equal("Credit", Window.cboType.Text)
            Assert.Equal("No", Window.cboReverse.Text)
            Window.btnNext.PerformClick()
            ' Next on the last record disables itself and keeps the same record.
            Assert.False(Window.btnNext.Enabled)
            Assert.Equal("Visa", Window.txtAccountName.Text)
            Window.btnPrevious.PerformClick()
            Assert.True(Window.btnNext.Enabled)
            Assert.Equal("Kid's Fund", Window.txtAccountName.Text)

            ' With a nickname that no row has, Next and Previous leave the window as it is.
            Window.txtAccountName.Text = "Kid's"
            Window.btnNext.PerformClick()
            Window.btnPrevious.PerformClick()
            Assert.Equal("Kid's", Window.txtAccountName.Text)
        End Using
    End Sub

End Class
