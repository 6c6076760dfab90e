' Wraps file checks and deletion so that bad input or I/O errors come back as False instead of
' exceptions.
Imports System.IO
Imports Ixmetec.General

Namespace Utility
Friend Class File

    Friend Shared Function Exists(ByVal fileName As String) As Boolean
        If fileName Is Nothing OrElse fileName.Length = 0 Then
            Return False
        End If

        ' FileInfo throws on malformed paths; those report False.
        Try
            Dim info As FileInfo = New FileInfo(fileName)

            Return info.Exists
        Catch ex As Exception
            Return False
        End Try
    End Function

    'Delete - delete a file
    Friend Shared Function Delete(ByVal fileName As String) As Boolean

        ' A missing file counts as already deleted, so True is returned.
        If Not (Exists(fileName)) Then
            Return True
        End If

        Try
            IO.File.Delete(fileName)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
