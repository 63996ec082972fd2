' Stand-in for Internet Explorer's ActiveX browser (AxSHDocVw.AxWebBrowser and mshtml's document),
' which needs COM and a renderer that this machine lacks. Navigate fetches the page over HTTP on
' a worker thread and raises DocumentComplete on the UI thread, with Document holding the page's
' address and the inside of its body; Stop drops a fetch under way.
Imports System.ComponentModel
Imports System.Net
Imports System.Threading

Namespace AxSHDocVw
    Public Class DWebBrowserEvents2_DocumentCompleteEvent
    End Class

    Public Class AxWebBrowser
        Inherits Control
        Implements ISupportInitialize

        Public Event DocumentComplete(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)

        ''' <summary>
        ''' Raised by each Navigate and Stop, so a fetch that finishes after either is dropped.
        ''' </summary>
        Private iNavigation As Integer

        Public Property OcxState As AxHost.State
        Public ReadOnly Property Document As Object

        Public Sub Navigate(ByVal URL As String)
            Dim iThisNavigation As Integer = Interlocked.Increment(iNavigation)
            Dim fetcher As New Thread(Sub() Fetch(URL, iThisNavigation))
            fetcher.IsBackground = True
            fetcher.Start()
        End Sub

        Public Sub [Stop]()
            Interlocked.Increment(iNavigation)
        End Sub

        Private Sub Fetch(ByVal URL As String, ByVal iThisNavigation As Integer)
            Dim sPage As String = ""
            Try
                Using client As New WebClient
                    sPage = client.DownloadString(URL)
                End Using
            Catch ex As WebException
                ' A page that can't be had completes empty, as the browser shows its error page.
            End Try
            If iThisNavigation <> iNavigation OrElse IsDisposed Then Exit Sub
            BeginInvoke(New Action(Sub() Complete(URL, sPage, iThisNavigation)))
        End Sub

        Private Sub Complete(ByVal URL As String, ByVal sPage As String, ByVal iThisNavigation As Integer)
            If iThisNavigation <> iNavigation Then Exit Sub
            _Document = New mshtml.HTMLDocumentClass(URL, sPage)
            RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace mshtml
    Public Class HTMLBodyElement
        Public ReadOnly Property innerHTML As String

        Public Sub New(ByVal sInnerHTML As String)
            innerHTML = sInnerHTML
        End Sub
    End Class

    Public Class HTMLDocumentClass
        Public ReadOnly Property url As String
        Public ReadOnly Property body As HTMLBodyElement

        Public Sub New(ByVal sURL As String, ByVal sPage As String)
            url = sURL
            ' The body is what stands between the end of the <body ...> tag and </body>, or the
            ' whole page when it has no body tag.
            Dim sLower As String = sPage.ToLowerInvariant()
            Dim iStart As Integer = sLower.IndexOf("<body")
            If iStart >= 0 Then
                iStart = sLower.IndexOf(">", iStart) + 1
                Dim iEnd As Integer = sLower.IndexOf("</body", iStart)
                If iEnd < 0 Then iEnd = sPage.Length
                sPage = sPage.Substring(iStart, iEnd - iStart)
            End If
            body = New HTMLBodyElement(sPage)
        End Sub
    End Class
End Namespace
