''' <summary>
''' A comic's website on 127.0.0.1 for the tests: page N shows strip N beside a logo, with a link
''' to page N-1 under /prev/ and to page N+1 under /next/; index.html is the latest page.
''' </summary>
Public Class ComicSite
    Implements IDisposable

    Public ReadOnly Url As String
    Private ReadOnly Pages As New Dictionary(Of String, Byte())
    Private ReadOnly Listener As New HttpListener

    Public Sub New()
        Url = "http://127.0.0.1:" & FreePort() & "/"
        Listener.Prefixes.Add(Url)
        Listener.Start()
        Listener.BeginGetContext(AddressOf Serve, Nothing)
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Public Sub Publish(latest As Integer)
        Dim strip As Byte()
        Using image As New Bitmap(2, 2), stream As New MemoryStream
            image.Save(stream, Imaging.ImageFormat.Png)
            strip = stream.ToArray
        End Using
        SyncLock Pages
            For n = 1 To latest
                Dim html = "<html><body><img src=""/images/logo.png""><img src=""/comics/strip" & n & ".png"">"
                If n > 1 Then html &= "<a href=""/prev/" & (n - 1) & ".html"">Previous</a>"
                If n < latest Then html &= "<a href=""/next/" & (n + 1) & ".html"">Next</a>"
                Pages("/" & n & ".html") = Encoding.UTF8.GetBytes(html & "</body></html>")
                Pages("/comics/strip" & n & ".png") = strip
            Next
            Pages("/images/logo.png") = strip
            Pages("/index.html") = Pages("/" & latest & ".html")
            ' A subfolder whose links start with "./".
            Pages("/comics/home.html") = Encoding.UTF8.GetBytes("<html><body><a href=""./latest.html"">Latest</a></body></html>")
            Pages("/comics/latest.html") = Encoding.UTF8.GetBytes("<html><body><img src=""./strip" & latest & ".png""></body></html>")
        End SyncLock
    End Sub

    ' Served from the listener's callbacks, so no thread of its own is left blocked when Mono exits.
    Private Sub Serve(result As IAsyncResult)
        Try
            Dim context = Listener.EndGetContext(result)
            Listener.BeginGetContext(AddressOf Serve, Nothing)
            Dim body As Byte() = Nothing
            SyncLock Pages
                Pages.TryGetValue(context.Request.Url.AbsolutePath.Replace("/prev/", "/").Replace("/next/", "/"), body)
            End SyncLock
            If body Is Nothing Then context.Response.StatusCode = 404 Else context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class
