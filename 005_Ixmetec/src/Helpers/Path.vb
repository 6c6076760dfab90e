Namespace Helpers

    ''' <summary>
    ''' All members are Shared and the constructor is private, so this class is never instantiated.
    ''' Inside it the name Path refers to this class, which is why every framework call spells out
    ''' System.IO.Path.
    ''' </summary>
    Friend Class Path

        ' =============================================================================
        ' PRIVATE ONLY
        ' Class used to get the Files in a directory sorted by date
        ' =============================================================================
        Private Class GetFilesSortedByDateContainer
            Implements IComparable(Of GetFilesSortedByDateContainer)

            Friend Property Filename As String = ""
            Friend Property CreationDate As Date

            Public Sub New()
            End Sub
            Public Sub New(ByVal fileName As String, ByVal creationDate As Date)
                Me.Filename = fileName
                Me.CreationDate = creationDate
            End Sub

            ''' <summary>
            ''' Orders ascending by creation time, so List.Sort puts the oldest file first. It reads
            ''' the auto-property backing fields directly, and these hold the same values as
            ''' Filename and CreationDate.
            ''' </summary>
            Friend Function CompareTo(ByVal other As GetFilesSortedByDateContainer) As Integer Implements IComparable(Of GetFilesSortedByDateContainer).CompareTo
                Return Date.Compare(Me._creationDate, other._creationDate)
            End Function

        End Class

        ' =============================================================================
        ' APPEND BACKSLASH
        ' If a path doesn't have a backslash at the end, add one
        ' =============================================================================
        Friend Shared Function AppendBackslash(ByVal path As String) As String

            ' The separator on Windows is a backslash, so "C:\Comics" becomes "C:\Comics\" and an
            ' existing trailing backslash is left alone.
            If Not path.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                path = path & System.IO.Path.DirectorySeparatorChar
            End If

            ' The replace runs over the whole string after its first character. Any doubled
            ' backslash inside the path is collapsed too, e.g. "C:\Comics\\Batman" gives
            ' "C:\Comics\Batman\", while a network path keeps its leading "\\".
            Return path.Substring(0, 1) & path.Substring(1).Replace(System.IO.Path.DirectorySeparatorChar & System.IO.Path.DirectorySeparatorChar, System.IO.Path.DirectorySeparatorChar)

        End Function

        ' =============================================================================
        ' APPEND EXTENSION
        ' Appends the supplied extension if it's not already there
        ' =============================================================================
        Friend Shared Function AppendExtension(ByVal path As String, ByVal extension As String) As String

            ' The lowered copies are used only for the comparison. The returned path keeps the
            ' caller's casing, and the extension is appended as supplied. Example: ("Cover",
            ' "jpg") gives "Cover.jpg", while ("Cover.JPG", "jpg") comes back unchanged.
            Dim lowerPath As String = path.ToLower()
            Dim lowerExtension As String = extension.ToLower()

            ' A missing leading dot is added to both copies, so "jpg" and ".jpg" behave the same.
            If Not extension.StartsWith(".", System.StringComparison.OrdinalIgnoreCase) Then
                extension = "." & extension
                lowerExtension = "." & lowerExtension
            End If

            If Not lowerPath.EndsWith(lowerExtension, System.StringComparison.OrdinalIgnoreCase) Then
                path = path & extension
            End If

            Return path

        End Function

        ' =============================================================================
        ' COMBINE3
        ' Combines three paths into one.
        ' =============================================================================
        Friend Shared Function Combine(ByVal path1 As String, ByVal path2 As String, ByVal path3 As String) As String

            ' System.IO.Path.Combine drops the earlier parts when a later one is rooted, so an
            ' absolute path3 is returned alone.
            Dim returnPath As String = System.IO.Path.Combine(path1, path2)
            returnPath = System.IO.Path.Combine(returnPath, path3)
            Return returnPath

        End Function

        ' =============================================================================
        ' DIRECTORY EXISTS
        ' Checks if the directory exists
        ' =============================================================================
        Friend Shared Function DirectoryExists(ByVal path As String) As Boolean

            ' A null or empty input reports False, and so does any exception from the check.
            ' Callers can therefore pass unchecked strings.
            If path Is Nothing Then
                Return False
            End If

            If path.Length = 0 Then
                Return False
            End If

            Try
                Return System.IO.Directory.Exists(path)
            Catch ex As Exception
                Return False
            End Try

        End Function

        ' =============================================================================
        ' IS DIRECTORY
        ' Given a path, determine if it is a directory or file.  This has obvious
        ' shortcomings if item no longer exists.
        ' =============================================================================
        Friend Shared Function IsDirectory(ByVal path As String) As Boolean

            Try
                ' FileInfo is used only to read attributes, which works for a directory path as
                ' well as a file. Any failure is rethrown as a plain Exception that carries the
                ' original message and keeps the original as its inner exception.
                Dim info As New System.IO.FileInfo(path)
                Return ((info.Attributes And System.IO.FileAttributes.Directory) <> 0)
            Catch ex As Exception
                Throw New Exception(ex.Message, ex)
            End Try

        End Function

        ' =============================================================================
        ' IS WRITABLE
        ' Tries to create & delete a dummy file in the path.
        ' =============================================================================
        Friend Shared Function IsWritable(ByVal path As String, ByVal applicationName As String) As Boolean

            ' Null, empty or nonexistent paths return False before anything on disk is touched.
            If path Is Nothing Then
                Return False
            End If

            If path.Length = 0 Then
                Return False
            End If

            If (Not DirectoryExists(path)) Then
                Return False
            End If

            Dim tempFile As String = System.IO.Path.Combine(path, "writable.test")

            ' A test file left from an earlier run is removed if possible. A failure here is
            ' ignored because CreateText below will either overwrite the file or fail on its own.
            Try
                ' if file exists, kill it
                If (System.IO.File.Exists(tempFile)) Then System.IO.File.Delete(tempFile)
            Catch ex As Exception
            End Try

            ' Writable means a file can be created, written and deleted again, and a failure at
            ' any of these steps returns False. If only the final delete fails, the test file
            ' stays behind, which is why its text tells the user it may be removed.
            Dim writer As System.IO.TextWriter = Nothing
            Try
                writer = System.IO.File.CreateText(tempFile)
                ' applicationName only ends up in the file's text.
                writer.WriteLine("This is a test by " & applicationName & " to see if this path is writable.")
                writer.WriteLine("This file should ordinarily be deleted by the program, but")
                writer.WriteLine("for some reason wasn't, so feel free to delete it.")
                writer.Flush()
                writer.Close()
                System.Windows.Forms.Application.DoEvents()
                System.IO.File.Delete(tempFile)
            Catch ex As Exception
                ' A failed write or flush still closes the file, so the test file isn't left locked.
                If writer IsNot Nothing Then Try : writer.Dispose() : Catch : End Try
                Return False
            End Try

            Return True

        End Function

        ' =============================================================================
        ' IS EMPTY
        ' Tests a path to see if it is an empty directory
        ' =============================================================================
        Friend Shared Function IsEmpty(ByVal path As String) As Boolean

            ' Null, empty and missing paths all count as empty, so callers get True instead of an
            ' exception. Listing errors on an existing directory, such as access denied, are not
            ' caught and reach the caller.
            If path Is Nothing OrElse path.Length = 0 Then Return True

            If Not DirectoryExists(path) Then Return True

            Dim files() As String = System.IO.Directory.GetFiles(path)
            ' Files are checked first, so the directory listing is skipped as soon as one file is
            ' found.
            If files.Length > 0 Then Return False

            Dim directories() As String = System.IO.Directory.GetDirectories(path)
            If directories.Length = 0 Then
                Return True
            Else
                Return False
            End If

        End Function

        ' =============================================================================
        ' COPY
        ' Copies a directory to a new location
        ' =============================================================================
        Friend Shared Function Copy(ByVal sourcePath As String, ByVal destinationPath As String, ByRef errorMessage As String) As Boolean

            ' A missing source returns False without setting errorMessage.
            If (Not DirectoryExists(sourcePath)) Then
                Return False
            End If

            Try
                ' With the default overwrite setting, an existing destination directory is merged
                ' into. A file already present there raises an exception, and the method then
                ' returns False.
                My.Computer.FileSystem.CopyDirectory(sourcePath, destinationPath)
                Return True
            Catch ex As Exception
                ' errorMessage is filled only when the caller passed a non-Nothing string, so pass
                ' "" to receive the message.
                If Not errorMessage Is Nothing Then errorMessage = ex.Message
            End Try

            Return False

        End Function

        ' =============================================================================
        ' MOVE
        ' Moves a directory & it's contents to a new location
        ' =============================================================================
        Friend Shared Function Move(ByVal sourcePath As String, ByVal destinationPath As String, ByRef errorMessage As String) As Boolean

            If (Not DirectoryExists(sourcePath)) Then
                Return False
            End If

            Try

                ' VB.Net uses the Shell32.Shell object to move directories, which offers
                ' no error checking.  So just to be nice, we do this check here.
                If System.IO.Path.GetPathRoot(sourcePath.ToLower()) = System.IO.Path.GetPathRoot(destinationPath.ToLower()) Then

                    ' Directory.Move cannot cross volumes. The roots are compared in lower case so
                    ' that "c:\" matches "C:\", and a move across volumes falls back to a copy
                    ' followed by a delete.
                    System.IO.Directory.Move(sourcePath, destinationPath)

                Else

                    My.Computer.FileSystem.CopyDirectory(sourcePath, destinationPath)
                    ' Delete returns False instead of throwing, so the move still reports True
                    ' when the source could not be removed after copying.
                    Delete(sourcePath)

                End If

                Return True
            Catch ex As Exception
                If Not errorMessage Is Nothing Then errorMessage = ex.Message
            End Try

            Return False

        End Function

        ' =============================================================================
        ' CREATE
        ' attempts to create a path     
        ' =============================================================================
        Friend Shared Function Create(ByVal path As String) As Boolean

            ' An existing directory counts as success. CreateDirectory also creates any missing
            ' parent directories.
            If path Is Nothing Then Return False
            If path.Length = 0 Then Return False

            If Not DirectoryExists(path) Then
                Try
                    System.IO.Directory.CreateDirectory(path)
                Catch ex As Exception
                    Return False
                End Try
            End If

            Return True

        End Function

        ' =============================================================================
        ' GET LAST PATH
        ' Given a filename, will return the last path
        ' =============================================================================
        Friend Shared Function GetLastPath(ByVal path As String) As String

            ' A forward slash is used as the separator if the string contains any, otherwise a
            ' backslash. One trailing separator is dropped first, so "C:\Comics\Batman\" gives
            ' "Batman" and "a/b/c.cbz" gives "c.cbz". A string with no separator is returned
            ' unchanged.
            Dim slash As Char = "\"c
            If path.Contains("/") Then slash = "/"c

            If path.EndsWith(slash, System.StringComparison.OrdinalIgnoreCase) Then
                path = path.Substring(0, path.Length - 1)
            End If

            If path.IndexOf(slash) <> -1 Then
                Dim parts() As String = path.Split(slash)
                Return parts(parts.Length - 1)
            End If

            Return path

        End Function

        ' =============================================================================
        ' BACK ONE PATH
        ' Given a filename, returns it's parent directory.  If the supplied path has
        ' a trailing backslash, it believes the path is a directory.  If not, well,
        ' it just cuts off the last path from the string.
        ' =============================================================================
        Friend Shared Function BackOnePath(ByVal path As String) As String

            Dim returnPath As String = ""
            ' Appending a backslash first makes "C:\a\b" and "C:\a\b\" split alike into {"C:",
            ' "a", "b", ""}. Joining all but the last two parts then drops the final segment.
            ' Example: "C:\Comics\issue1.cbz" gives "C:\Comics\", and "C:\Comics" gives "C:\".
            path = AppendBackslash(path)
            Dim parts() As String = path.Split(System.IO.Path.DirectorySeparatorChar)
            If path.StartsWith(System.IO.Path.DirectorySeparatorChar, System.StringComparison.OrdinalIgnoreCase) Then
                returnPath = System.IO.Path.DirectorySeparatorChar
            End If

            returnPath = returnPath & AppendBackslash(String.Join(System.IO.Path.DirectorySeparatorChar, parts, 0, parts.Length - 2))

            Return returnPath

        End Function

        ' =============================================================================
        ' GET NEXT UNIQUE NAME
        ' Given a path, and a base filename (that must include a question mark),
        ' find the next unique filename (like: "New Folder (2)") in the path.
        ' =============================================================================
        Friend Shared Function GetNextUniqueName(ByVal path As String, ByVal baseName As String) As String

            ' Every "?" in baseName is a placeholder. The name with the placeholders removed is
            ' tried first. After that, numbers start at 1 and count up until the check reports a
            ' free name, and only the final segment is returned, not the full path. Example: with
            ' baseName "Folder?" and both "Folder" and "Folder1" taken, the result is "Folder2".
            Dim newPath As String = System.IO.Path.Combine(path, baseName)
            Dim number As Integer = 1

            If Not IO.DirectoryExists(newPath.Replace("?", "")) Then
                Return GetLastPath(newPath.Replace("?", ""))
            End If

            newPath = System.IO.Path.Combine(path, baseName).Replace("?", number.ToString())

            While IO.DirectoryExists(newPath)
                number = number + 1
                newPath = System.IO.Path.Combine(path, baseName).Replace("?", number.ToString())
            End While

            Return GetLastPath(newPath)

        End Function

        ' =============================================================================
        ' GET TEMPORARY FILENAME
        ' Generates a pseudo-random temporary filename that can be used as a filename.
        ' =============================================================================
        Friend Shared Function GetTemporaryFilename(ByVal extension As String) As String

            ' A new Random is seeded from the system clock, so calls made in quick succession can
            ' return the same name.
            Dim generator As New Random

            ' Null falls back to ".tmp", and a missing dot is added, so "cbz" becomes ".cbz".
            If extension Is Nothing Then extension = ".tmp"
            If Not extension.StartsWith(".") Then extension = "." & extension

            ' Next excludes its upper bound, so the value lies in 100000000..999999998, which
            ' formats as 7 or 8 uppercase hex digits (5F5E100 to 3B9AC9FE). Only a name is
            ' produced: no directory is added and nothing checks that the name is unused.
            Return generator.Next(100000000, 999999999).ToString("X") & extension

        End Function

        ' =============================================================================
        ' GET PATH SIZE
        ' Checks the size of the directory
        ' =============================================================================
        Friend Shared Function GetSize(ByVal path As String, ByVal searchPattern As String, ByVal searchOption As System.IO.SearchOption) As Long

            ' A null path gives 0, and a null pattern means all files. Full paths are requested
            ' because FileInfo needs them to find each file.
            If path Is Nothing Then Return 0
            If searchPattern Is Nothing Then searchPattern = "*"

            Dim files As List(Of String) = GetFiles(path, searchPattern, True, searchOption)
            Dim info As System.IO.FileInfo
            Dim size As Long

            ' A missing directory makes GetFiles return Nothing, which also gives 0.
            If files Is Nothing Then Return 0

            ' Files that vanish or cannot be read are skipped, so the total covers only what could
            ' be measured.
            For Each file As String In files
                Try
                    info = New System.IO.FileInfo(file)
                    If Not info Is Nothing Then size = size + info.Length
                Catch ex As Exception
                End Try
            Next

            Return size

        End Function

        ' =============================================================================
        ' GET FILES AS LISTVIEW ITEMS
        ' Returns an array of listview items given a list of files
        ' =============================================================================
        Friend Shared Function GetFilesAsListviewItems(ByVal path As String, ByVal searchPattern As String, Optional ByVal searchOption As System.IO.SearchOption = System.IO.SearchOption.AllDirectories) As System.Windows.Forms.ListViewItem()

            ' searchPattern is a semicolon-separated list such as "*.cbz;*.cbr". Each pattern is
            ' searched separately, so a file matching two patterns is listed twice. A missing path
            ' is not caught and throws.
            Dim allPatterns() As String = searchPattern.Split(";"c)
            Dim items As New ArrayList
            For i As Integer = 0 To allPatterns.Length - 1
                Dim listing() As String = System.IO.Directory.GetFiles(path, allPatterns(i), searchOption)
                For j As Integer = 0 To listing.Length - 1
                    Try
                        ' For a three-letter extension pattern, Directory.GetFiles also matches
                        ' longer extensions ("*.cbz" also returns "x.cbzx"), so the name must end
                        ' with the pattern's own extension. A pattern without a dot makes
                        ' Substring throw, and the catch then adds the file unfiltered; ".*" takes
                        ' any extension.
                        If allPatterns(i).EndsWith(".*") OrElse listing(j).EndsWith(allPatterns(i).Substring(allPatterns(i).LastIndexOf(".", System.StringComparison.OrdinalIgnoreCase)), System.StringComparison.OrdinalIgnoreCase) Then
                            Dim item As New System.Windows.Forms.ListViewItem
                            item.Text = System.IO.Path.GetFileName(listing(j))
                            item.Tag = "FILE"
                            items.Add(item)
                        End If
                    Catch ex As Exception
                        Dim item As New System.Windows.Forms.ListViewItem
                        item.Text = System.IO.Path.GetFileName(listing(j))
                        item.Tag = "FILE"
                        items.Add(item)
                    End Try
                Next
            Next

            Return CType(items.ToArray(GetType(System.Windows.Forms.ListViewItem)), System.Windows.Forms.ListViewItem())

        End Function

        ' =============================================================================
        ' GET FILES
        ' Returns a list of files given a path
        ' =============================================================================
        Friend Shared Function GetFiles(ByVal path As String, ByVal searchPattern As String, Optional ByVal returnFullPath As Boolean = False, Optional ByVal searchOption As System.IO.SearchOption = System.IO.SearchOption.AllDirectories) As List(Of String)

            ' A null path throws, while a missing directory returns Nothing instead of an empty
            ' list, so callers must check for Nothing.
            If path Is Nothing Then Throw New ArgumentException("Parameter cannot be null (Nothing in Visual Basic).", "path")

            If Not System.IO.Directory.Exists(path) Then Return Nothing

            Dim allPatterns() As String = searchPattern.Split(";"c)
            Dim files As New List(Of String)

            For i As Integer = 0 To allPatterns.Length - 1
                Dim listing() As String = System.IO.Directory.GetFiles(path, allPatterns(i), searchOption)
                For j As Integer = 0 To listing.Length - 1
                    ' Keeps only paths that contain a dot after the first character and whose file
                    ' name matches the pattern under VB Like, ignoring case as the search does on
                    ' Windows. This also rejects the longer-extension matches that
                    ' Directory.GetFiles returns for three-letter extensions. Results follow
                    ' pattern order.
                    If listing(j).LastIndexOf(".", System.StringComparison.CurrentCultureIgnoreCase) > 0 AndAlso _
                        (System.IO.Path.GetFileName(listing(j)).ToLower() Like allPatterns(i).ToLower()) Then
                        If returnFullPath Then
                            files.Add(listing(j))
                        Else
                            files.Add(System.IO.Path.GetFileName(listing(j)))
                        End If
                    End If
                Next
            Next

            ' put the list in the collection & return
            Return files

        End Function

        ' =============================================================================
        ' GET FILES SORTED BY DATE
        ' Returns a list of files given a path, sorted by date
        ' =============================================================================
        Friend Shared Function GetFilesSortedByDate(ByVal path As String, ByVal searchPattern As String, Optional ByVal returnFullPath As Boolean = False, Optional ByVal searchOption As System.IO.SearchOption = System.IO.SearchOption.AllDirectories) As List(Of String)

            ' A missing directory gives Nothing, as GetFiles does.
            If Not System.IO.Directory.Exists(path) Then Return Nothing

            Dim stringList As New List(Of String)
            Dim fileList As New List(Of GetFilesSortedByDateContainer)
            Dim returnList As New List(Of String)

            stringList = GetFiles(path, searchPattern, True, searchOption)

            For i As Integer = 0 To stringList.Count - 1
                ' FileInfo resolves a bare file name against the current directory, so creation
                ' times are read from full paths, and bare names are handed back when asked for.
                fileList.Add(New GetFilesSortedByDateContainer(If(returnFullPath, stringList(i), System.IO.Path.GetFileName(stringList(i))), New System.IO.FileInfo(stringList(i)).CreationTime))
            Next

            ' Ascending order, oldest first. List.Sort is not stable, so files with identical
            ' creation times may come back in any order.
            fileList.Sort()

            For Each item As GetFilesSortedByDateContainer In fileList
                returnList.Add(item.Filename)
            Next

            Return returnList

        End Function

        ' =============================================================================
        ' GET DIRECTORIES
        ' Returns a list of directories given a path
        ' =============================================================================
        Friend Shared Function GetDirectories(ByVal path As String) As List(Of String)
            ' Defaults are full paths, every name ("*"), and the top level only.
            Return GetDirectories(path, True, "*", System.IO.SearchOption.TopDirectoryOnly)
        End Function
        Friend Shared Function GetDirectories(ByVal path As String, ByVal returnFullPath As Boolean) As List(Of String)
            Return GetDirectories(path, returnFullPath, "*", System.IO.SearchOption.TopDirectoryOnly)
        End Function
        Friend Shared Function GetDirectories(ByVal path As String, ByVal returnFullPath As Boolean, ByVal searchPattern As String) As List(Of String)
            Return GetDirectories(path, returnFullPath, searchPattern, System.IO.SearchOption.TopDirectoryOnly)
        End Function
        Friend Shared Function GetDirectories(ByVal path As String, ByVal returnFullPath As Boolean, ByVal searchPattern As String, ByVal searchOption As System.IO.SearchOption) As List(Of String)

            ' Nothing is returned both for a missing directory and when the listing fails, for
            ' example on access denied. Nothing therefore does not mean "no subdirectories".
            If Not System.IO.Directory.Exists(path) Then Return Nothing

            Dim allPatterns() As String = New String() {""}
            Dim allSubdirs() As String = allPatterns
            Dim directories As New List(Of String)

            Try
                allSubdirs = System.IO.Directory.GetDirectories(path, searchPattern, searchOption)
            Catch ex As Exception
                Return Nothing
            End Try

            For Each subdir As String In allSubdirs
                ' When returnFullPath is False, only the last segment of each subdirectory is
                ' kept, so "C:\Comics\Batman" becomes "Batman".
                If returnFullPath Then
                    If Not directories.Contains(subdir) Then directories.Add(subdir)
                Else
                    If Not directories.Contains(subdir) Then directories.Add(GetLastPath(subdir))
                End If
            Next

            Return directories

        End Function

        ' =============================================================================
        ' REMOVE READ-ONLY ATTRIBUTE
        ' Removes the read-only attribute of all files in the path.  This is a "best
        ' attempt" and thus any errors that occur should be ignored.
        ' =============================================================================
        Friend Shared Sub RemoveReadOnlyAttribute(ByVal path As String)

            ' Only top-level files are touched. Setting Normal also clears every other attribute,
            ' such as Hidden and Archive. The listing is outside the Try, so a missing directory
            ' throws, while a failure inside the loop stops it silently and leaves the later files
            ' read-only.
            If path.Length = 0 Then Exit Sub

            Dim files() As String = System.IO.Directory.GetFiles(path)
            If files.Length = 0 Then Exit Sub

            Try
                For i As Integer = 0 To files.Length - 1
                    Dim info As New System.IO.FileInfo(files(i))
                    If info.IsReadOnly Then info.Attributes = System.IO.FileAttributes.Normal
                    info = Nothing
                Next
            Catch ex As Exception
            End Try

        End Sub

        ' =============================================================================
        ' DELETE ALL FILES IN PATH
        ' Recursively goes through a directory, deleting all files and subdirectories.  It makes no
        ' attempt to delete the directory itself.
        ' =============================================================================
        Friend Shared Sub DeleteAllFilesInDirectory(ByVal path As String)

            ' An empty or missing path returns without doing anything.
            If path.Length = 0 Then Exit Sub
            If Not DirectoryExists(path) Then Exit Sub

            Dim dirs() As String = System.IO.Directory.GetDirectories(path)
            Dim files() As String = System.IO.Directory.GetFiles(path)

            ' One Try covers both loops, so the first failure silently skips every remaining
            ' subdirectory and file.
            Try

                ' Subdirectories are passed to Delete, which calls back into this method before
                ' removing them. Nested directories are therefore removed as well, not only files.
                For Each subdir As String In dirs
                    ' the directory has ReadOnly set, the subsequent directories/files
                    ' may not have it set (as was my case with Microsoft's Project Gallery
                    ' .dll files, leaving an empty directory and files).  So if the main directory
                    ' has ReadOnly set, make sure it's removed so that all other subdirectories/files
                    ' can be deleted
                    Dim dirinfo As New System.IO.DirectoryInfo(subdir)
                    If (dirinfo.Attributes And System.IO.FileAttributes.ReadOnly) <> 0 Then dirinfo.Attributes = System.IO.FileAttributes.Normal
                    dirinfo = Nothing
                    Delete(subdir)
                Next

                For Each file As String In files
                    Dim fileInfo As New System.IO.FileInfo(file)
                    ' File deletion fails on read-only files, so the flag is cleared first.
                    If (fileInfo.Attributes And System.IO.FileAttributes.ReadOnly) <> 0 Then fileInfo.Attributes = System.IO.FileAttributes.Normal
                    fileInfo = Nothing
                    IO.DeleteFile(file)
                Next

            Catch ex As Exception
            End Try

        End Sub

        ' =============================================================================
        ' DELETE
        ' Removes a path and all nested paths & files.  Makes no attempt to see
        ' if a file is locked or in-use.
        ' =============================================================================
        Friend Shared Function Delete(ByVal path As String) As Boolean

            Try
                ' A missing path counts as success. The contents are cleared first so that
                ' read-only entries, which would make the recursive Directory.Delete fail, have
                ' their flag removed. Any exception returns False.
                If DirectoryExists(path) Then
                    DeleteAllFilesInDirectory(path)
                    System.IO.Directory.Delete(path, True)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ' =============================================================================
        ' DELETE TO RECYCLE BIN
        ' Removes a path & supbath & files, and sends to recycle bin.  Makes no 
        ' attempt to see if a file is locked or in-use.
        ' =============================================================================
        Friend Shared Function DeleteToRecycleBin(ByVal path As String) As Boolean

            Try
                If DirectoryExists(path) Then
                    ' OnlyErrorDialogs may show an error dialog to the user.
                    ' UICancelOption.DoNothing means a cancel there does not throw, so the method
                    ' still returns True. A missing path also returns True.
                    My.Computer.FileSystem.DeleteDirectory(path, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ' =============================================================================
        ' RECURSE DIRECTORY
        ' Recursively scans a directory, returning all files
        ' =============================================================================
        Friend Class RecurseDirectoryInfo

            Friend Name As String

            ''' <summary>
            ''' Raised once per subdirectory, before that subdirectory is scanned. Handlers run
            ''' synchronously on the scanning thread, so a slow handler slows the whole scan.
            ''' </summary>
            Friend Event ScannedDirectory(ByVal name As String)
            Friend Sub EventScannedDirectory(ByVal name As String)
                RaiseEvent ScannedDirectory(name)
            End Sub

        End Class
        Friend Shared Function RecurseDirectory(ByVal path As String, ByVal callBack As Path.RecurseDirectoryInfo) As List(Of String)
            Return RecurseDirectory(path, callBack, "*.*")
        End Function
        Friend Shared Function RecurseDirectory(ByVal path As String, ByVal callBack As Path.RecurseDirectoryInfo, ByVal searchPattern As String) As List(Of String)

            ' The capacity of 1024 only avoids early regrowth. ProcessDirectory appends into this
            ' same list and returns it.
            Dim result As New List(Of String)(1024)
            result = ProcessDirectory(path, result, searchPattern, callBack)

            Return result

        End Function

        ' =============================================================================
        ' PROCESS DIRECTORY
        ' =============================================================================
        Private Shared Function ProcessDirectory(ByVal path As String, ByVal entries As List(Of String), ByVal searchPattern As String, ByVal callback As Path.RecurseDirectoryInfo) As List(Of String)

            ' A missing path returns the list unchanged.
            If Not IO.DirectoryExists(path) Then Return entries

            Dim files() As String

            Try
                files = System.IO.Directory.GetFiles(path, searchPattern)
            Catch ex As Exception
                ' most probably an unauthorized directory access
                ' just return whatever we've got so far
                Return entries
            End Try

            ' The scan is depth-first: a directory's own files are added before anything from its
            ' subdirectories.
            For Each file As String In files
                entries.Add(file)
            Next

            ' This listing is not guarded, so a failure here reaches the caller. The pattern
            ' filters files only, and every subdirectory is entered.
            Dim dirs() As String = System.IO.Directory.GetDirectories(path)

            For Each dir As String In dirs
                If Not callback Is Nothing Then
                    callback.EventScannedDirectory(dir)
                End If
                ' The recursive result is not needed because the same list instance is filled in
                ' place.
                ProcessDirectory(dir, entries, searchPattern, callback)
            Next

            Return entries

        End Function

        ' =============================================================================
        ' RECURSE DIRECTORY FOR DIRECTORIES
        ' Recursively scans a directory, returning all directories
        ' =============================================================================
        Friend Shared Function RecurseDirectoryForDirectories(ByVal path As String, ByVal callback As Path.RecurseDirectoryInfo, Optional ByVal searchPattern As String = "*.*") As List(Of String)

            Dim result As New List(Of String)
            result = ProcessDirectoryForDirectories(path, result, searchPattern, callback)

            Return result

        End Function

        ' =============================================================================
        ' PROCESS DIRECTORY FOR DIRECTORIES
        ' =============================================================================
        Private Shared Function ProcessDirectoryForDirectories(ByVal path As String, ByVal entries As List(Of String), ByVal searchPattern As String, ByVal callBack As Path.RecurseDirectoryInfo) As List(Of String)

            Dim subdirs() As String

            Try
                subdirs = System.IO.Directory.GetDirectories(path)
            Catch ex As Exception
                ' if the directory is unauthorized, no sense in returning all
                ' subdirectories.  Just carry on
                Return entries
            End Try

            For Each subdir As String In subdirs
                If Not callBack Is Nothing Then
                    callBack.EventScannedDirectory(subdir)
                End If
                ProcessDirectoryForDirectories(subdir, entries, searchPattern, callBack)
                ' Each subdirectory is added after its own descendants, so deeper directories come
                ' earlier in the list. The starting path itself is never included.
                entries.Add(subdir)
            Next

            Return entries

        End Function

        Private Sub New()
        End Sub

    End Class

End Namespace
