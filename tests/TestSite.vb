Imports System.Collections.Concurrent
Imports System.Net

''' <summary>
''' A web site on 127.0.0.1 port 80 (AddItem drops links that name a port) serving what a test
''' puts in Pages; any other path answers 404.
''' </summary>
Public Class TestSite
    Implements IDisposable

    Private ReadOnly listener As New HttpListener
    Public ReadOnly Pages As New ConcurrentDictionary(Of String, Byte())
    Public ReadOnly Requests As New ConcurrentQueue(Of String)
    ''' <summary>
    ''' Milliseconds to wait after each 1000 bytes sent, for a download that is still running.
    ''' </summary>
    Public Property Delay As Integer

    Public Sub New()
        listener.Prefixes.Add("http://127.0.0.1:80/")
        listener.Start()
        Dim serve As New Thread(Sub()
                                    While listener.IsListening
                                        Try
                                            Dim context As HttpListenerContext = listener.GetContext()
                                            ThreadPool.QueueUserWorkItem(Sub() Answer(context))
                                        Catch ex As Exception
                                        End Try
                                    End While
                                End Sub)
        serve.IsBackground = True
        serve.Start()
    End Sub

    Public Sub Add(ByVal sPath As String, ByVal sText As String)
        Pages(sPath) = Text.Encoding.ASCII.GetBytes(sText)
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Try
            Requests.Enqueue(context.Request.Url.AbsolutePath)
            Dim body As Byte() = Nothing
            If Not Pages.TryGetValue(context.Request.Url.AbsolutePath, body) Then
                context.Response.StatusCode = 404
                context.Response.Close()
                Exit Sub
            End If
            context.Response.ContentLength64 = body.Length
            For i As Integer = 0 To body.Length - 1 Step 1000
                ' A slow answer ends with its site, so it does not hold a worker into the next test.
                If Not listener.IsListening Then Exit For
                context.Response.OutputStream.Write(body, i, Math.Min(1000, body.Length - i))
                If Delay > 0 Then Thread.Sleep(Delay)
            Next
            context.Response.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Under Mono only Stop ends IsListening; after Close alone the serving loop would spin.
        listener.Stop()
        listener.Close()
    End Sub
End Class

''' <summary>
''' Tests that serve their pages from a site of their own.
''' </summary>
Public MustInherit Class SiteTests
    Implements IDisposable

    Protected ReadOnly site As New TestSite

    Public Sub Dispose() Implements IDisposable.Dispose
        site.Dispose()
    End Sub
End Class
