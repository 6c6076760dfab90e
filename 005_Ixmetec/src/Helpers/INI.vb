Namespace Helpers

    ''' <summary>
    ''' Reads and writes INI files (Virtual.ini): [Section] lines followed by Key=Value lines.
    ''' Section and key names are matched regardless of case.
    ''' </summary>
    Friend Class INI

        ''' <summary>
        ''' Nothing when the file can't be read or holds no section.
        ''' </summary>
        Friend Shared Function GetSectionNames(ByVal fileName As String) As List(Of String)
            Dim lines As String() = ReadLines(fileName)
            If lines Is Nothing Then Return Nothing

            Dim sections As New List(Of String)
            For Each line As String In lines
                If IsSection(line) Then sections.Add(SectionName(line))
            Next

            If sections.Count = 0 Then Return Nothing
            Return sections
        End Function

        ''' <summary>
        ''' The key's value in the section, or defaultValue when the file, section or key is missing.
        ''' </summary>
        Friend Shared Function ReadString(ByVal section As String, ByVal key As String, ByVal defaultValue As String, ByVal fileName As String) As String
            Dim lines As String() = ReadLines(fileName)
            If lines Is Nothing Then Return defaultValue

            Dim inSection As Boolean
            For Each line As String In lines
                If IsSection(line) Then
                    inSection = (SectionName(line).ToLower = section.ToLower)
                ElseIf inSection AndAlso line.Contains("=") AndAlso line.Substring(0, line.IndexOf("="c)).Trim.ToLower = key.ToLower Then
                    Return line.Substring(line.IndexOf("="c) + 1).Trim
                End If
            Next

            Return defaultValue
        End Function

        ''' <summary>
        ''' Sets the key in the section, adding the section (at the end) or the key when missing,
        ''' and creating the file when it doesn't exist.
        ''' </summary>
        Friend Shared Function WriteString(ByVal section As String, ByVal key As String, ByVal value As String, ByVal fileName As String) As Boolean
            Dim lines As New List(Of String)
            Dim existing As String() = ReadLines(fileName)
            If existing IsNot Nothing Then lines.AddRange(existing)

            Dim sectionIndex As Integer = -1
            For i As Integer = 0 To lines.Count - 1
                If sectionIndex = -1 Then
                    If IsSection(lines(i)) AndAlso SectionName(lines(i)).ToLower = section.ToLower Then sectionIndex = i
                ElseIf IsSection(lines(i)) Then
                    ' The key wasn't in the section: it goes at the section's end.
                    lines.Insert(i, key & "=" & value)
                    Return WriteLines(fileName, lines)
                ElseIf lines(i).Contains("=") AndAlso lines(i).Substring(0, lines(i).IndexOf("="c)).Trim.ToLower = key.ToLower Then
                    lines(i) = key & "=" & value
                    Return WriteLines(fileName, lines)
                End If
            Next

            If sectionIndex = -1 Then lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
            Return WriteLines(fileName, lines)
        End Function

        ''' <summary>
        ''' Removes the section and its keys. False only when the file can't be read or written.
        ''' </summary>
        Friend Shared Function DeleteSection(ByVal section As String, ByVal fileName As String) As Boolean
            Dim lines As String() = ReadLines(fileName)
            If lines Is Nothing Then Return False

            Dim kept As New List(Of String)
            Dim inSection As Boolean
            For Each line As String In lines
                If IsSection(line) Then inSection = (SectionName(line).ToLower = section.ToLower)
                If Not inSection Then kept.Add(line)
            Next

            Return WriteLines(fileName, kept)
        End Function

        Private Shared Function IsSection(ByVal line As String) As Boolean
            Dim trimmed As String = line.Trim
            Return trimmed.StartsWith("[") AndAlso trimmed.EndsWith("]")
        End Function

        Private Shared Function SectionName(ByVal line As String) As String
            Dim trimmed As String = line.Trim
            Return trimmed.Substring(1, trimmed.Length - 2).Trim
        End Function

        Private Shared Function ReadLines(ByVal fileName As String) As String()
            If Not IO.FileExists(fileName) Then Return Nothing
            Try
                Return System.IO.File.ReadAllLines(fileName)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Shared Function WriteLines(ByVal fileName As String, ByVal lines As List(Of String)) As Boolean
            Try
                System.IO.File.WriteAllLines(fileName, lines.ToArray)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
