' Stand-in for the web servers that the code names (comic sites, the suggestion, report and
' crash-report services, the maker's site). It listens on 127.0.0.1; programs reach it through
' http_proxy=http://127.0.0.1:PORT, so their requests arrive in proxy form (absolute address)
' and the hosts in the code need no change. GET serves rootFolder/<host>/<path> (index.html for
' a folder). POST is kept (in Received, and appended to rootFolder/<host>/<path>.posted) and
' answered by the file rootFolder/<host>/<path> when there is one, else from the fields sent,
' in the form its caller reads.

Public Class Server

    ''' <summary>One POST that the server received.</summary>
    Public Class Post
        Public Property Host As String
        Public Property Path As String
        Public Property Body As String

        ''' <summary>The form fields of the body.</summary>
        Public ReadOnly Property Fields As NameValueCollection
            Get
                Return HttpUtility.ParseQueryString(Body)
            End Get
        End Property
    End Class

    Private ReadOnly _root As String
    Private ReadOnly _listener As TcpListener
    Private ReadOnly _received As New List(Of Post)

    ''' <summary>Port 0 takes a free port; Port tells which once started.</summary>
    Public Sub New(rootFolder As String, port As Integer)
        _root = IO.Path.GetFullPath(rootFolder).TrimEnd(IO.Path.DirectorySeparatorChar)
        _listener = New TcpListener(IPAddress.Loopback, port)
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return DirectCast(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>The POSTs received so far, oldest first.</summary>
    Public ReadOnly Property Received As List(Of Post)
        Get
            SyncLock _received
                Return New List(Of Post)(_received)
            End SyncLock
        End Get
    End Property

    Public Sub Start()
        _listener.Start()
        Dim acceptor As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        acceptor.Start()
    End Sub

    Public Sub [Stop]()
        _listener.Stop()
    End Sub

    Private Sub AcceptLoop()
        Try
            Do
                Dim client As TcpClient = _listener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub(state) Serve(client))
            Loop
        Catch ex As SocketException
            ' Stop ends the loop.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            Try
                client.ReceiveTimeout = 10000
                Dim stream As NetworkStream = client.GetStream()
                Dim request() As String = ReadLine(stream).Split(" "c)
                Dim headers As New NameValueCollection()
                Dim line As String = ReadLine(stream)
                Do While line.Length > 0
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon > 0 Then headers(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
                    line = ReadLine(stream)
                Loop
                If request.Length < 3 Then
                    Respond(stream, "400 Bad Request", "Bad request")
                    Return
                End If

                ' Through the proxy the whole address comes in the request line; straight to the
                ' server, the Host header names the host.
                Dim target As String = request(1)
                If target.StartsWith("/") Then target = "http://" & headers("Host") & target
                Dim address As Uri = Nothing
                If Not Uri.TryCreate(target, UriKind.Absolute, address) OrElse address.Host.Length = 0 Then
                    Respond(stream, "400 Bad Request", "Bad request")
                    Return
                End If
                Dim file As String = IO.Path.GetFullPath(IO.Path.Combine(_root, address.Host, Uri.UnescapeDataString(address.AbsolutePath).TrimStart("/"c)))
                Dim status As String
                If Not file.StartsWith(_root & IO.Path.DirectorySeparatorChar) Then
                    status = Respond(stream, "404 Not Found", "Not found")
                ElseIf request(0) = "POST" Then
                    If headers("Expect") IsNot Nothing AndAlso headers("Expect").ToLower() = "100-continue" Then
                        Dim goOn() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                        stream.Write(goOn, 0, goOn.Length)
                    End If
                    Dim length As Integer = If(headers("Content-Length") Is Nothing, 0, CInt(headers("Content-Length")))
                    status = Respond(stream, "200 OK", Receive(address.Host, address.AbsolutePath, file, ReadBody(stream, length)))
                ElseIf request(0) = "GET" Then
                    If Directory.Exists(file) Then file = IO.Path.Combine(file, "index.html")
                    If IO.File.Exists(file) Then
                        status = Respond(stream, "200 OK", IO.File.ReadAllBytes(file), MimeMapping.GetMimeMapping(file))
                    Else
                        status = Respond(stream, "404 Not Found", "Not found")
                    End If
                Else
                    status = Respond(stream, "405 Method Not Allowed", "Method not allowed")
                End If
                Console.WriteLine(request(0) & " " & address.AbsoluteUri & " " & status)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>Keeps a POST and returns the answer to it.</summary>
    Private Function Receive(host As String, path As String, file As String, body As String) As String
        Dim post As New Post() With {.Host = host, .Path = path, .Body = body}
        SyncLock _received
            _received.Add(post)
            Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
            IO.File.AppendAllText(file & ".posted", body & Environment.NewLine)
        End SyncLock
        If IO.File.Exists(file) Then Return IO.File.ReadAllText(file)
        Return Answer(post)
    End Function

    ''' <summary>The answer built from what was sent, in the form that the sender reads.</summary>
    Private Shared Function Answer(post As Post) As String
        Dim fields As NameValueCollection = post.Fields
        Select Case IO.Path.GetFileNameWithoutExtension(post.Path).ToLowerInvariant()
            Case "suggestcomic"
                ' The suggestion reads "STATUS^message", "|" breaking the message's lines.
                Dim lacking As String = MissingFields(fields, "name", "url")
                If lacking.Length > 0 Then Return "ERROR^The suggestion has no " & lacking & "."
                Return "OK^The suggestion of " & fields("name") & " was received.|" & fields("url")
            Case "submitreport"
                ' The comic report shows the whole reply, "|" breaking its lines.
                Dim lacking As String = MissingFields(fields, "comics", "reason")
                If lacking.Length > 0 Then Return "The report has no " & lacking & "."
                Return "The report (" & fields("reason") & ") was received for:|" & fields("comics").Replace(",", "|")
            Case Else
                ' The crash reporter does not read the answer.
                Return "OK"
        End Select
    End Function

    Private Shared Function MissingFields(fields As NameValueCollection, ParamArray names() As String) As String
        Dim absent As New List(Of String)
        For Each name As String In names
            If String.IsNullOrEmpty(fields(name)) Then absent.Add(name)
        Next
        Return String.Join(", ", absent)
    End Function

    Private Shared Function ReadLine(stream As Stream) As String
        Dim text As New StringBuilder()
        Dim b As Integer = stream.ReadByte()
        Do While b >= 0 AndAlso b <> 10
            If b <> 13 Then text.Append(ChrW(b))
            b = stream.ReadByte()
        Loop
        Return text.ToString()
    End Function

    Private Shared Function ReadBody(stream As Stream, length As Integer) As String
        Dim data(length - 1) As Byte
        Dim read As Integer = 0
        Do While read < length
            Dim count As Integer = stream.Read(data, read, length - read)
            If count = 0 Then Exit Do
            read += count
        Loop
        Return Encoding.UTF8.GetString(data, 0, read)
    End Function

    Private Shared Function Respond(stream As Stream, status As String, text As String) As String
        Return Respond(stream, status, Encoding.UTF8.GetBytes(text), "text/plain; charset=utf-8")
    End Function

    ''' <summary>Writes the response and returns its status.</summary>
    Private Shared Function Respond(stream As Stream, status As String, body() As Byte, contentType As String) As String
        Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: " & contentType & vbCrLf &
                                                     "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
        Return status
    End Function

End Class
