' Reads and writes objects as XML through XmlSerializer. Load turns a missing or unreadable file
' into Nothing. Save writes to a temporary sibling file first and replaces the target only after
' serialization finishes, and it reports failure as a returned message instead of an exception.
' Both methods rethrow any failure that happens while building the serializer itself.
Imports System.Xml.Serialization
Imports System.Xml


Namespace Helpers
    Friend Class Xml

        Friend Shared Function Load(Of T)(ByVal fileName As String) As T
            ' For a value type T, Nothing becomes its default value rather than null.
            If Not System.IO.File.Exists(fileName) Then Return Nothing
            Dim serializer As XmlSerializer
            Try
                serializer = New XmlSerializer(GetType(T))
            Catch ex As Exception

                Throw New Exception(ex.Message, ex)
            End Try
            Try
                Using reader As New XmlTextReader(fileName)
                    ' Clearing the resolver keeps the reader from fetching external resources that
                    ' the document references.
                    reader.XmlResolver = Nothing
                    Return serializer.Deserialize(reader)
                End Using
            Catch
                Return Nothing
            End Try

        End Function
        ''' <summary>
        ''' Saves the specified object as an XML file.
        ''' </summary>
        Friend Shared Function Save(ByVal objectToSave As Object, ByVal fileName As String) As String
            If fileName Is Nothing OrElse fileName.Length = 0 Then Throw New Exception("fileName does not contain a valid path and file.")
            Dim xmlSerial As XmlSerializer

            ' For example, data.xml becomes data.bqsxmltemp, so a failed write leaves the existing
            ' file untouched.
            Dim tmpFileName As String = System.IO.Path.ChangeExtension(fileName, ".bqsxmltemp")

            Try
                'Paste the data into file:

                xmlSerial = New XmlSerializer(objectToSave.GetType)
            Catch ex As Exception
                Throw New Exception(ex.Message, ex)
            End Try

            Try

                Using xmlWriter As New XmlTextWriter(tmpFileName, System.Text.Encoding.UTF8)
                    xmlWriter.Formatting = Formatting.Indented
                    xmlWriter.Indentation = 1
                    xmlWriter.IndentChar = ControlChars.Tab
                    xmlSerial.Serialize(xmlWriter, objectToSave)
                End Using
                ''End with writing file.
                If IO.FileExists(fileName) Then IO.DeleteFile(fileName)
                System.IO.File.Move(tmpFileName, fileName)
                ' Nothing means success; a non-empty result is the error message.
                Return Nothing
            Catch ex As Exception
                Return ex.Message
            End Try

        End Function

    End Class

End Namespace
