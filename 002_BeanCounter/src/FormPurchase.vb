Partial Public Class FormPurchase

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' End stops the process at once, and the Closing and Closed events of open forms are not
    ''' raised.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End ''Closes program now
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strBrowseDestination As String ''Where the user wants to browse
        ' Shell throws FileNotFoundException when no browser exists at this fixed path.
        strBrowseDestination = "c:\program files\internet explorer\iexplore.exe "
        strBrowseDestination += "www.softwarevendor.example"
        Dim as1 As String = Shell(strBrowseDestination, AppWinStyle.NormalFocus)
    End Sub
End Class
