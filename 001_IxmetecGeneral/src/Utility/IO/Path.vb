Namespace Utility.IO
Public Class Path
    ''' <summary>
    ''' The last part of a path, trailing separators dropped: "C:\Comics\Batman\" gives
    ''' "Batman" and "a/b/c.cbz" gives "c.cbz".
    ''' </summary>
    Public Shared Function GetLastPath(ByVal path As String) As String
        Dim trimmed As String = path.TrimEnd("\"c, "/"c)
        Dim index As Integer = trimmed.LastIndexOfAny(New Char() {"\"c, "/"c})
        If index = -1 Then Return trimmed
        Return trimmed.Substring(index + 1)
    End Function
End Class
End Namespace
