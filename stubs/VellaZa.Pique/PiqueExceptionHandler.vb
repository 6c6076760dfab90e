' Stand-in for the maker's crash reporter (VellaZa.Pique), which no registry serves: sends a
' report of an unhandled exception (product, version, exception text) as a form POST to the
' address it was given, then tells the user. A report that cannot be sent is dropped.

Public Class PiqueExceptionHandler

    Private ReadOnly _url As String
    Private ReadOnly _productName As String
    Private ReadOnly _productVersion As String
    Private ReadOnly _domain As String

    Public Sub New(url As String, productName As String, productVersion As String, domain As String)
        _url = url
        _productName = productName
        _productVersion = productVersion
        _domain = domain
    End Sub

    ''' <summary>For Application.ThreadException.</summary>
    Public Sub OnThreadException(sender As Object, e As ThreadExceptionEventArgs)
        Report(e.Exception)
    End Sub

    ''' <summary>For AppDomain.UnhandledException.</summary>
    Public Sub OnThreadExceptionAppDomain(sender As Object, e As UnhandledExceptionEventArgs)
        Report(TryCast(e.ExceptionObject, Exception))
    End Sub

    Private Sub Report(ex As Exception)
        Dim details As String = If(ex Is Nothing, "Unknown error", ex.ToString())
        Dim sent As Boolean = False
        Try
            Using client As New WebClient()
                client.UploadValues(_url, New NameValueCollection() From {{"product", _productName}, {"version", _productVersion}, {"exception", details}})
            End Using
            sent = True
        Catch
        End Try

        MessageBox.Show(_productName & " has met an unexpected error:" & vbCrLf & vbCrLf & If(ex Is Nothing, details, ex.Message) & vbCrLf & vbCrLf &
                        If(sent, "A report of it was sent to " & _domain & ".", "A report of it could not be sent to " & _domain & "."),
                        _productName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Class
