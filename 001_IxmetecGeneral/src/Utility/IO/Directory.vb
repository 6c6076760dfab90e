Imports System.IO

Namespace Utility.IO
Public Class Directory
    ''' <summary>
    ''' Never throws. A Nothing, empty or unusable path gives False.
    ''' </summary>
    Public Shared Function Exists(ByVal path As String) As Boolean
        If path Is Nothing Then Return False
        If path.Length = 0 Then Return False

        Dim value As Boolean
        Try
            value = System.IO.Directory.Exists(path)
        Catch ex As Exception
            value = False
        End Try
        Return value
    End Function
    ''' <summary>
    ''' Total bytes of the files matching the semicolon-separated pattern. Returns 0 for a Nothing
    ''' path, a path of one character or less, or a missing folder. Files that cannot be read are
    ''' skipped.
    ''' </summary>
    Public Shared Function Size(ByVal path As String, ByVal searchPattern As String, ByVal searchOption As SearchOption) As Long
        If path Is Nothing OrElse path.Length <= 1 Then Return 0

        ' A Nothing pattern counts every file.
        If searchPattern Is Nothing Then searchPattern = "*.*"

        Dim fileNames As List(Of String) = Nothing
        ' Full paths are requested so FileInfo finds each file no matter what the current
        ' directory is.
        fileNames = Directory.GetFiles(path, searchPattern, True, searchOption)
        If fileNames Is Nothing Then Return 0

        Dim fi As FileInfo
        Dim totalSize As Long

        For Each fileName As String In fileNames
            Try
                fi = New FileInfo(fileName)
                If fi IsNot Nothing Then totalSize += fi.Length
            Catch ex As Exception
            End Try
        Next

        Return totalSize
    End Function
    ''' <summary>
    ''' Clears only the direct contents of path. Subfolders go through this class's Delete and files
    ''' are deleted after their read-only flag is cleared. The first exception silently ends the
    ''' loop, and the remaining items stay.
    ''' </summary>
    Public Shared Sub DeleteAllFiles(ByVal path As String)
        If path.Length = 0 Then Return
        If Exists(path) = False Then Return

        Dim directories As String() = Nothing
        Dim files As String() = Nothing

        ' Both lists are read before anything is deleted. These calls sit outside the Try, so an
        ' error listing path reaches the caller.
        directories = System.IO.Directory.GetDirectories(path)
        files = System.IO.Directory.GetFiles(path)

        Try
            For Each dir As String In directories
                ' Next we will get the attributes of the folder in the current loop and check if the folder is readonly using AND operator.
                Dim info As New DirectoryInfo(dir)
                If (info.Attributes And FileAttributes.ReadOnly) <> 0 Then
                    ' If it is, the readonly attribute is removed before the folder is deleted.
                    info.Attributes = FileAttributes.Normal
                End If
                info = Nothing
                ' This class's Delete recurses into the subfolder and returns False instead of
                ' throwing, so a subfolder that fails does not end the loop.
                Directory.Delete(dir)
            Next
            For Each fileName As String In files
                Dim info As New FileInfo(fileName)
                If (info.Attributes And FileAttributes.ReadOnly) <> 0 Then
                    info.Attributes = FileAttributes.Normal
                End If
                info = Nothing
                File.Delete(fileName)
            Next

        Catch ex As Exception
            ' Not considered a major error.  We won't even log it.
        End Try
    End Sub
    ''' <summary>
    ''' Also returns True when path does not exist. It returns False only when deletion threw.
    ''' </summary>
    Public Shared Function Delete(ByVal path As String) As Boolean
        Try
            If Exists(path) Then
                ' Do not allow readonly files.  No file should be readonly anyway.
                ' If, for some reasons, you want your files readonly, comment this out.
                DeleteAllFiles(path)
                ' Removes the cleared folder itself together with anything DeleteAllFiles left
                ' behind.
                System.IO.Directory.Delete(path, True)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only error dialogs are shown. UICancelOption.DoNothing means a user cancel does not throw,
    ''' so the result is still True.
    ''' </summary>
    Public Shared Function DeleteToRecycleBin(ByVal path As String) As Boolean
        Try
            If Exists(path) Then
                My.Computer.FileSystem.DeleteDirectory(path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' FileInfo reads attributes for folders as well as files. Any failure is rethrown as a plain
    ''' Exception that wraps the original.
    ''' </summary>
    Public Shared Function IsDirectory(ByVal path As String) As Boolean
        Try
            Dim fi As New FileInfo(path)
            Return CBool((fi.Attributes And FileAttributes.Directory))
        Catch ex As Exception
            Throw New Exception(ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' True only if a file named writable.test can be created, written and deleted inside path.
    ''' applicationName appears only in the file's text.
    ''' </summary>
    Public Shared Function IsWritable(ByVal path As String, ByVal applicationName As String) As Boolean
        If path Is Nothing Then Return False
        If path.Length = 0 Then Return False
        If Not Exists(path) Then Return False

        Dim testFile As String = System.IO.Path.Combine(path, "writable.test")

        Try
            ' Removes a test file left by an earlier run. A failure here is ignored because
            ' CreateText overwrites an existing file anyway.
            If System.IO.File.Exists(testFile) = True Then System.IO.File.Delete(testFile)
        Catch ex As Exception
            ' Couldn't delete from a previous run.
        End Try

        Dim tw As TextWriter = Nothing
        Try
            tw = System.IO.File.CreateText(testFile)
            tw.WriteLine("This is a test by " & applicationName & " to see if this path is writable.")
            tw.WriteLine("This file should ordinarily be deleted by the program, but")
            tw.WriteLine("for some reason wasn't, so feel free to delete it.")
            tw.Flush()
            tw.Close()
            System.IO.File.Delete(testFile)
        Catch ex As Exception
            ' A failed write or flush still closes the file, so the test file isn't left locked.
            If tw IsNot Nothing Then Try : tw.Dispose() : Catch : End Try
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' A Nothing, empty or missing path counts as empty. Files are checked first, so a folder
    ''' holding files returns before its subfolders are listed.
    ''' </summary>
    Public Shared Function IsEmpty(ByVal path As String) As Boolean
        If path Is Nothing OrElse path.Length = 0 Then Return True
        If Exists(path) = False Then Return True

        Dim files As String() = System.IO.Directory.GetFiles(path)
        If files.Length > 0 Then Return False

        Dim directories As String() = System.IO.Directory.GetDirectories(path)
        If directories.Length = 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' errorMessage is filled only when the caller passes a non-Nothing string such as
    ''' String.Empty. A missing source returns False with no message. CopyDirectory without
    ''' overwrite throws if a file already exists at the destination.
    ''' </summary>
    Public Shared Function Copy(ByVal sourcePath As String, ByVal destinationPath As String, ByRef errorMessage As String) As Boolean
        If Exists(sourcePath) = False Then Return False
        Try
            My.Computer.FileSystem.CopyDirectory(sourcePath, destinationPath)
            Return True
        Catch ex As Exception
            If errorMessage IsNot Nothing Then
                errorMessage = ex.Message
            End If
            Return False
        End Try
    End Function
    Public Shared Function Move(ByVal sourcePath As String, ByVal destinationPath As String, ByRef errorMessage As String) As Boolean
        If Exists(sourcePath) = False Then Return False
        Try
            ' Roots are compared in lower case, so C:\ and c:\ count as the same drive.
            ' Directory.Move cannot cross volumes, so other roots copy and then delete.
            If System.IO.Path.GetPathRoot(sourcePath.ToLower) = System.IO.Path.GetPathRoot(destinationPath.ToLower) Then
                System.IO.Directory.Move(sourcePath, destinationPath)
            Else
                My.Computer.FileSystem.CopyDirectory(sourcePath, destinationPath)
                ' Delete reports failure by returning False rather than throwing, so the result
                ' here reflects the copy.
                Directory.Delete(sourcePath)
            End If
            Return True
        Catch ex As Exception
            If errorMessage IsNot Nothing Then
                errorMessage = ex.Message
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True when the folder already exists or was created. CreateDirectory also creates missing
    ''' parent folders.
    ''' </summary>
    Public Shared Function Create(ByVal path As String) As Boolean
        If path Is Nothing OrElse path.Length = 0 Then Return False
        If Exists(path) = True Then Return True
        Try
            System.IO.Directory.CreateDirectory(path)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pairs a file name with its creation time so List.Sort orders entries oldest first. Equal
    ''' times compare as 0, and List.Sort is unstable, so their order is not kept.
    ''' </summary>
    Private Class GetFilesSortedByDateContainer
        Implements IComparable(Of GetFilesSortedByDateContainer)
        Public Sub New()

        End Sub
        Public Sub New(ByVal fileName As String, ByVal creationDate As Date)
            Me.Filename = fileName
            Me.CreationDate = creationDate
        End Sub
        Private _fileName As String = ""
        Friend Property Filename As String
            Get
                Return _fileName
            End Get
            Set(ByVal value As String)
                _fileName = value
            End Set
        End Property
        Private _creationDate As Date
        Friend Property CreationDate As Date
            Get
                Return _creationDate
            End Get
            Set(ByVal value As Date)
                _creationDate = value
            End Set
        End Property
        Friend Function CompareTo(ByVal other As GetFilesSortedByDateContainer) As Integer Implements IComparable(Of GetFilesSortedByDateContainer).CompareTo
            Return Date.Compare(Me._creationDate, other._creationDate)
        End Function
    End Class
    ''' <summary>
    ''' Gets the next name that is unique within the given directory.  BaseName must have a ? character in it somewhere where the
    ''' unique number will go.
    ''' </summary>
    ''' <param name="path">The path from where we get a list of existing folders in order to numerically search for the next unique name.</param>
    ''' <param name="baseName">The base name with a ? character as the variable field (such as "Comic-?").</param>
    ''' <returns>A String containing the folder last name (not the full path) such as Comic-2.  Returns an empty string if a unique name
    ''' cannot be found (most likely due to permissions).</returns>
    Public Shared Function GetNextUniqueName(ByVal path As String, ByVal baseName As String) As String
        ' The name without the ? is tried first. For "Comic-?" that gives "Comic-" if it is free,
        ' else the first missing of Comic-1, Comic-2, and so on.
        Dim uniqueFolderName As String = System.IO.Path.Combine(path, baseName)
        Dim folderNumber As Integer = 1
        If Directory.Exists(uniqueFolderName.Replace("?", "")) = False Then
            Return IO.Path.GetLastPath(uniqueFolderName.Replace("?", ""))
        Else
            uniqueFolderName = System.IO.Path.Combine(path, baseName).Replace("?", folderNumber.ToString)
            ' Counting always restarts at 1, so a gap such as a deleted Comic-2 is reused.
            Do While Directory.Exists(uniqueFolderName)
                folderNumber += 1
                uniqueFolderName = System.IO.Path.Combine(path, baseName).Replace("?", folderNumber.ToString())
            Loop
        End If
        Return IO.Path.GetLastPath(uniqueFolderName)
    End Function
    ''' <summary>
    ''' Lists files matching a given pattern in a given path.
    ''' </summary>
    ''' <param name="path">The path where the files will be searched.</param>
    ''' <param name="searchPattern">The pattern to search for.  Separate each pattern with a semicolon.  Example: *.jpg;*.png</param>
    Public Shared Function GetFiles(ByVal path As String, ByVal searchPattern As String, Optional ByVal returnFullPath As Boolean = False, Optional ByVal searchOption As SearchOption = System.IO.SearchOption.AllDirectories) As List(Of String)
        ' Returns Nothing only when path is missing, and an empty list when nothing matches.
        If path Is Nothing Then Throw New ArgumentException("Parameter cannot be null (Nothing in Visual Basic).", "path")
        If Exists(path) = False Then Return Nothing

        ' Each pattern is searched separately, so a file matching two patterns is listed twice.
        Dim filePattern As String() = searchPattern.Split(";"c)
        Dim files As String()

        Dim fileNames = New List(Of String)()

        For index As Integer = 0 To filePattern.Length - 1
            Try
                ' A pattern whose search throws, for example on access denied, is skipped, and
                ' results from the other patterns are kept.
                files = System.IO.Directory.GetFiles(path, filePattern(index), searchOption)
            Catch ex As Exception
                ' Probably a permissions error.  We won't handle it.  Let's skip this one.
                Continue For
            End Try
            If files IsNot Nothing AndAlso files.Length > 0 Then
                For i As Integer = 0 To files.Length - 1
                    ' The Like test rechecks the file name against the pattern. It drops extra
                    ' matches Directory.GetFiles returns for three-letter extensions, e.g. *.jpe
                    ' also finding .jpeg files. Both sides are lower-cased, so the check ignores
                    ' case as the file system's search does on Windows.
                    If files(i).LastIndexOf(".", StringComparison.CurrentCultureIgnoreCase) > 0 AndAlso System.IO.Path.GetFileName(files(i)).ToLower() Like filePattern(index).ToLower() Then
                        If returnFullPath = True Then
                            fileNames.Add(files(i))
                        Else
                            fileNames.Add(System.IO.Path.GetFileName(files(i)))
                        End If
                    End If
                Next
            End If
        Next
        Return fileNames
    End Function
    ''' <summary>
    ''' Files are ordered by creation time, oldest first. Returns Nothing when path is missing.
    ''' </summary>
    Public Shared Function GetFilesSortedByDate(ByVal path As String, ByVal searchPattern As String, Optional ByVal returnFullPath As Boolean = False, Optional ByVal searchOption As SearchOption = System.IO.SearchOption.AllDirectories) As List(Of String)
        If Not Exists(path) Then Return Nothing
        Dim fileList As New List(Of String)
        Dim sortList As New List(Of GetFilesSortedByDateContainer)
        Dim finalList As New List(Of String)
        ' Creation times are read from full paths; bare names are handed back when asked for.
        fileList = GetFiles(path, searchPattern, True, searchOption)
        For i As Integer = 0 To fileList.Count - 1
            sortList.Add(New GetFilesSortedByDateContainer(If(returnFullPath, fileList(i), System.IO.Path.GetFileName(fileList(i))), (New FileInfo(fileList(i))).CreationTime))
        Next
        sortList.Sort()
        For Each fileItem In sortList
            finalList.Add(fileItem.Filename)
        Next
        Return finalList
    End Function
    ''' <summary>
    ''' Gets a list of directories.
    ''' </summary>
    ''' <param name="path">The path to get directories from.</param>
    ''' <returns>A list containing the full folder paths.</returns>
    Public Shared Function GetDirectories(ByVal path As String) As List(Of String)
        ' Defaults are full paths, every name, and the top level only.
        Return GetDirectories(path, True, "*", System.IO.SearchOption.TopDirectoryOnly)
    End Function
    Public Shared Function GetDirectories(ByVal path As String, ByVal returnFullPath As Boolean) As List(Of String)
        Return GetDirectories(path, returnFullPath, "*", System.IO.SearchOption.TopDirectoryOnly)
    End Function
    Public Shared Function GetDirectories(ByVal path As String, ByVal returnFullPath As Boolean, ByVal searchPattern As String) As List(Of String)
        Return GetDirectories(path, returnFullPath, searchPattern, System.IO.SearchOption.TopDirectoryOnly)
    End Function
    ''' <summary>
    ''' Returns Nothing when path is missing or listing throws. The order follows
    ''' System.IO.Directory.GetDirectories, which does not guarantee sorting.
    ''' </summary>
    Public Shared Function GetDirectories(ByVal path As String, ByVal returnFullPath As Boolean, ByVal searchPattern As String, ByVal searchOption As SearchOption) As List(Of String)
        If Not Exists(path) Then Return Nothing
        Dim dirs() As String = {""}
        Dim dirList As New List(Of String)
        Try
            dirs = System.IO.Directory.GetDirectories(path, searchPattern, searchOption)
        Catch ex As Exception
            Return Nothing
        End Try
        For Each dir As String In dirs
            If returnFullPath Then
                If Not dirList.Contains(dir) Then dirList.Add(dir)
            Else
                If Not dirList.Contains(dir) Then dirList.Add(IO.Path.GetLastPath(dir))
            End If
        Next
        Return dirList
    End Function
End Class
End Namespace
