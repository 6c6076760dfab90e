' Wraps file and directory operations so that most failures come back as False, zero or Nothing
' instead of an exception, and reads text files as a string or as lines. The existence checks run
' before almost every real I/O call. Directory deletion is mutually recursive: DeleteDirectory
' empties a folder through DeleteAllFilesInDirectory, which calls DeleteDirectory again for each
' subfolder. GetComicDefinition builds on the line reader to find one comic's entry in a
' definitions file.
Imports System.IO
Imports VellaZa.Libraries.Comic

Namespace Helpers
	Friend Class IO

		''' <summary>
		''' Removes each character the platform forbids in file names. On Windows, "a:b?.txt"
		''' becomes "ab.txt". Nothing is returned as Nothing, and an empty string as empty.
		''' </summary>
		Friend Shared Function ValidateFileName(fileName As String) As String
			If fileName Is Nothing Then Return Nothing
			If fileName.Length = 0 Then Return ""
			Dim invalidChars() As Char = System.IO.Path.GetInvalidFileNameChars
			Dim newFilename As String = fileName
			For Each invalidChar As Char In invalidChars
				If newFilename.IndexOf(invalidChar) <> -1 Then
					newFilename = newFilename.Replace(invalidChar, "")
				End If
			Next
			Return newFilename
		End Function

		'Directory
		Friend Shared Function DirectoryExists(path As String) As Boolean
			If path Is Nothing Then Return False
			If path.Length = 0 Then Return False
			Try
				' Any exception, such as a malformed path, is treated as the directory not being
				' there.
				Return Directory.Exists(path)
			Catch ex As Exception
				Return False
			End Try
		End Function
		Friend Shared Function CreateDirectory(path As String) As Boolean
			If path Is Nothing OrElse path.Length = 0 Then Return False
			If DirectoryExists(path) Then Return True
			Try
				Directory.CreateDirectory(path)
				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		'File
		Friend Shared Function FileExists(fileName As String) As Boolean
			If fileName Is Nothing OrElse fileName.Length = 0 Then Return False
			Try
				Return New FileInfo(fileName).Exists
			Catch ex As Exception
				Return False
			End Try
		End Function
		Friend Shared Function DeleteFile(fileName As String) As Boolean
			Return IO.DeleteFile(fileName, False)
		End Function
		''' <summary>
		''' A file that does not exist is reported as deleted, so True means the file is gone, not
		''' that something was removed.
		''' </summary>
		Friend Shared Function DeleteFile(fileName As String, deleteToRecycleBin As Boolean) As Boolean
			If Not FileExists(fileName) Then Return True
			Try
				If deleteToRecycleBin Then
					' The Visual Basic file system call shows a dialog only on errors and does not
					' throw if the user cancels.
					My.Computer.FileSystem.DeleteFile(fileName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
				Else
					File.Delete(fileName)
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function
		Friend Shared Function Filesize(fileName As String) As Long
			If fileName Is Nothing OrElse fileName.Length = 0 Then Return 0
			' A missing or unreadable file gives 0, the same as an empty file.
			If Not FileExists(fileName) Then Return 0
			Try
				Return New FileInfo(fileName).Length
			Catch ex As Exception
				Return 0
			End Try
		End Function
		Friend Shared Function CopyFile(sourceFileName As String, destinationFileName As String) As Boolean
			If Not FileExists(sourceFileName) Then Return False
			' The existing destination is deleted first and that result is not checked; Copy's
			' overwrite flag then covers a destination that is still present.
			If FileExists(destinationFileName) Then DeleteFile(destinationFileName)
			Try
				File.Copy(sourceFileName, destinationFileName, True)
			Catch ex As Exception
				Return False
			End Try
			Return True
		End Function
		Friend Shared Function MoveFile(sourceFileName As String, destinationFileName As String) As Boolean
			If Not FileExists(sourceFileName) Then Return False
			' File.Move throws when the destination exists, so it is deleted beforehand; if that
			' delete fails, the Move fails and False is returned.
			If FileExists(destinationFileName) Then DeleteFile(destinationFileName)
			Try
				File.Move(sourceFileName, destinationFileName)
			Catch ex As Exception
				Return False
			End Try
			Return True
		End Function

		'Directory
		Friend Shared Function MoveDirectory(sourcePath As String, destinationPath As String, ByRef errorMessage As String) As Boolean
			' A missing source returns False without touching errorMessage.
			If Not DirectoryExists(sourcePath) Then Return False
			Try
				' Directory.Move cannot cross volumes, so the roots are compared
				' case-insensitively. A different root falls back to copy then delete, and if that
				' delete fails the source stays beside the copy.
				If System.IO.Path.GetPathRoot(sourcePath.ToLower) = System.IO.Path.GetPathRoot(destinationPath.ToLower) Then
					Directory.Move(sourcePath, destinationPath)
				Else
					My.Computer.FileSystem.CopyDirectory(sourcePath, destinationPath)
					DeleteDirectory(sourcePath)
				End If
				Return True
			Catch ex As Exception
				' The message is written only when the caller passed a non-Nothing string.
				If errorMessage IsNot Nothing Then errorMessage = ex.Message
				Return False
			End Try
		End Function
		Friend Shared Sub DeleteAllFilesInDirectory(path As String)
			If path.Length = 0 Then Return
			If Not DirectoryExists(path) Then Return
			' Both listings are taken outside the Try, so an error while listing reaches the
			' caller.
			Dim dirs() As String = Directory.GetDirectories(path)
			Dim files() As String = Directory.GetFiles(path)
			Try
				Dim dirInfo As DirectoryInfo
				' Setting Normal clears the read-only flag together with every other attribute. An
				' exception while doing so ends the sweep silently and leaves the remaining
				' entries.
				For Each dir As String In dirs
					dirInfo = New DirectoryInfo(dir)
					If ((dirInfo.Attributes And FileAttributes.ReadOnly) <> 0) Then dirInfo.Attributes = FileAttributes.Normal
					dirInfo = Nothing
					' Recurses through DeleteDirectory, which empties the subfolder the same way
					' before removing it.
					IO.DeleteDirectory(dir)
				Next
				Dim info As FileInfo
				For Each file As String In files
					info = New FileInfo(file)
					If ((info.Attributes And FileAttributes.ReadOnly) <> 0) Then info.Attributes = FileAttributes.Normal
					info = Nothing
					IO.DeleteFile(file)
				Next
			Catch ex As Exception
				' It really does not matter! :)
			End Try
		End Sub
		Friend Shared Function DeleteDirectory(path As String) As Boolean
			Try
				If DirectoryExists(path) Then
					DeleteAllFilesInDirectory(path)
					Directory.Delete(path, True)
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function
		Friend Shared Function DeleteDirectoryToRecycleBin(path As String) As Boolean
			Try
				If DirectoryExists(path) Then
					My.Computer.FileSystem.DeleteDirectory(path, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Returns Nothing when the file is missing or reading fails. StreamReader takes the
		''' encoding from a byte-order mark and otherwise reads UTF-8.
		''' </summary>
		Friend Shared Function FileToString(fileName As String) As String
			Dim sr As StreamReader = Nothing
			Dim result As String = Nothing
			If Not FileExists(fileName) Then Return Nothing
			Try
				sr = New StreamReader(fileName)
				result = sr.ReadToEnd()
				sr.Close()
				sr.Dispose()
				sr = Nothing
			Catch ex As Exception
				If sr IsNot Nothing Then sr.Close()
			End Try
			Return result
		End Function

		Public Shared Function FileToList(fileName As String, includeBlankLines As Boolean) As List(Of String)
			Dim sr As StreamReader = Nothing
			Dim result As New List(Of String)
			Dim line As String = ""
			If Not FileExists(fileName) Then Return Nothing
			Try
				sr = New StreamReader(fileName)
				' Peek returns -1 at end of stream. Blank lines are kept only when
				' includeBlankLines is set.
				While sr.Peek <> -1
					line = sr.ReadLine
					If line.Length > 0 Then
						result.Add(line)
					Else
						If includeBlankLines Then result.Add(line)
					End If
				End While
				sr.Close()
				sr.Dispose()
				sr = Nothing
			Catch ex As Exception
				If sr IsNot Nothing Then sr.Close()
				' Nothing, not an empty list, signals a missing or unreadable file, and
				' FileToStringArray passes it on.
				Return Nothing
			End Try
			Return result
		End Function

		Public Shared Function FileToStringArray(fileName As String, includeBlankLines As Boolean) As String()
			Dim list As List(Of String) = Helpers.IO.FileToList(fileName, includeBlankLines)
			If list Is Nothing Then Return Nothing
			Return list.ToArray
		End Function

		Friend Shared Function GetComicDefinition(comic As Definition) As String
			' Custom comics are looked up in the user's file and all others in the built-in one.
			' Blank lines are dropped on reading.
			Dim path As String = Common.Locations.File.ComicsUser
			If Not comic.IsCustom Then path = Common.Locations.File.Comics
			Dim lines() As String = FileToStringArray(path, False)
			If lines IsNot Nothing AndAlso lines.Length > 0 Then
				Dim trimChars() As Char = {ControlChars.Tab, " "c}
				Dim encodedName As String = Utility.String.UrlEncode(comic.Name)
				' The first pass matches the URL-encoded name in double quotes and the second pass
				' the plain name, so an encoded match wins. The first matching line is returned
				' with surrounding tabs and spaces trimmed.
				For Each line As String In lines
					If line.Contains("""" & encodedName & """") Then Return line.Trim(trimChars)
				Next
			End If
			If lines IsNot Nothing AndAlso lines.Length > 0 Then
				Dim trimChars() As Char = {ControlChars.Tab, " "c}
				For Each line As String In lines
					If line.Contains("""" & comic.Name & """") Then Return line.Trim(trimChars)
				Next
			End If
			Return Nothing
		End Function

	End Class
End Namespace
