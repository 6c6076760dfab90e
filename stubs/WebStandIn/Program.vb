' Stand-in for the web servers that the code names: the command line that runs it until Ctrl+C.

Module Program

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Usage: mono WebStandIn.exe ROOTFOLDER PORT")
            Return 2
        End If

        Dim server As New Server(args(0), CInt(args(1)))
        server.Start()
        Console.WriteLine("Serving " & args(0) & " on 127.0.0.1:" & server.Port & "; run programs with http_proxy=http://127.0.0.1:" & server.Port)

        Dim stopped As New ManualResetEvent(False)
        AddHandler Console.CancelKeyPress, Sub(sender, e)
                                               e.Cancel = True
                                               stopped.Set()
                                           End Sub
        stopped.WaitOne()
        server.Stop()
        Return 0
    End Function

End Module
