' Stand-in for the browser engine that WebBrowser hosts (a renderer): Mono has none here, so
' Navigate shows nothing and DocumentCompleted is never raised. This plain control loads the page
' with System.Net and shows its text. DocumentCompleted is raised once, after Navigate has
' returned, as the real control does; a page that cannot be loaded shows the error's text
' instead, as a browser shows its error page, and still completes. Compiled in only when the
' build is not on Windows.
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Global.System.Windows.Forms

    Friend Class WebBrowser
        Inherits TextBox

        Private PageDocument As New HtmlDocument("")

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Both
        End Sub

        Public Property ScriptErrorsSuppressed() As Boolean

        Public ReadOnly Property Document() As HtmlDocument
            Get
                Return PageDocument
            End Get
        End Property

        Public Sub Navigate(ByVal urlString As String)
            Dim Context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext)
            ThreadPool.QueueUserWorkItem( _
                Sub(State As Object)
                    Dim PageText As String
                    Try
                        Using Client As New WebClient
                            PageText = Regex.Replace(Client.DownloadString(urlString), "<(script|style)[^>]*>.*?</\1>|<[^>]*>", " ", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                            PageText = WebUtility.HtmlDecode(Regex.Replace(PageText, "\s+", " ")).Trim
                        End Using
                    Catch ex As Exception
                        PageText = ex.Message
                    End Try
                    Context.Post(Sub(Page As Object) Completed(urlString, CStr(Page)), PageText)
                End Sub)
        End Sub

        Private Sub Completed(ByVal urlString As String, ByVal PageText As String)
            Dim Url As Uri = Nothing
            Uri.TryCreate(urlString, UriKind.Absolute, Url)
            PageDocument = New HtmlDocument(PageText)
            Text = PageText
            RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(Url))
        End Sub

        Friend Class HtmlDocument
            Public ReadOnly Property Body() As HtmlElement

            Public Sub New(ByVal PageText As String)
                Body = New HtmlElement(PageText)
            End Sub
        End Class

        Friend Class HtmlElement
            Public ReadOnly Property InnerText() As String

            Public Sub New(ByVal PageText As String)
                InnerText = PageText
            End Sub
        End Class

    End Class

End Namespace
