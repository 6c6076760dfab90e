' Serializes objects to and from XML files with XmlSerializer. Load returns Nothing when the file
' is missing or fails to parse. Save writes to a temporary file first, swaps it in, and returns
' the error message or Nothing.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports Ixmetec.General

Namespace Utility
Friend Class Xml

    Friend Shared Function Load(Of T)(ByVal fileName As String) As T

        If Not (IO.File.Exists(fileName)) Then
            Return Nothing
        End If

        Dim xs As XmlSerializer
        Try
            xs = New XmlSerializer(GetType(T))
        Catch ex As Exception
            Throw New Exception(ex.Message, ex)
        End Try

        Try
            Using objReader As XmlTextReader = New XmlTextReader(fileName)
                ' Stops the reader from fetching external resources such as DTDs.
                objReader.XmlResolver = Nothing
                ' Any read or parse error falls into the empty Catch, leaving the default result.
                Load = xs.Deserialize(objReader)
            End Using
        Catch ex As Exception
        End Try
    End Function

    Friend Shared Function Save(ByVal objectToSave As Object, ByVal fileName As String) As String
        If fileName Is Nothing OrElse fileName.Length = 0 Then
            Throw New Exception("fileName does not contain a valid path and file.")
        End If

        ' For example, settings.xml becomes settings.bqsxmltemp beside it.
        Dim tempFileName As String = IO.Path.ChangeExtension(fileName, ".bqsxmltemp")

        Dim xs As XmlSerializer
        Try
            xs = New XmlSerializer(objectToSave.GetType)
        Catch ex As Exception
            Throw New Exception(ex.Message, ex)
        End Try

        Try
            Using objWriter As XmlTextWriter = New XmlTextWriter(tempFileName, Global.System.Text.Encoding.UTF8)
                objWriter.Formatting = Formatting.Indented
                objWriter.Indentation = 1
                objWriter.IndentChar = ControlChars.Tab

                xs.Serialize(objWriter, objectToSave)
            End Using

            ' The target is removed only after serialization has finished, so a failure while
            ' writing leaves the old file in place.
            If File.Exists(fileName) Then
                File.Delete(fileName)
            End If
            IO.File.Move(tempFileName, fileName)
        Catch ex As Exception
            Return ex.Message
        End Try

        Return Nothing
    End Function

End Class
End Namespace
