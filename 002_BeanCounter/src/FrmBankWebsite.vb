Public Class FrmBankWebsite
    Dim WebSite As String = ""

    Sub New(ByVal _Website As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        WebSite = "https://" & _Website
    End Sub

    Private Sub FormBankWebsite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        webBankWebsite.Navigate(WebSite)

    End Sub

End Class
