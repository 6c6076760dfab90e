Namespace Utility.IO
Public Class File
    ''' <summary>
    ''' Overwrites the destination. False when the source is missing or the copy threw.
    ''' </summary>
    Public Shared Function Copy(ByVal sourceFileName As String, ByVal destinationFileName As String) As Boolean
        If Not System.IO.File.Exists(sourceFileName) Then Return False
        Try
            System.IO.File.Copy(sourceFileName, destinationFileName, True)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' A missing file counts as deleted. False only when the delete threw.
    ''' </summary>
    Public Shared Function Delete(ByVal fileName As String) As Boolean
        Try
            If System.IO.File.Exists(fileName) Then System.IO.File.Delete(fileName)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
End Namespace
