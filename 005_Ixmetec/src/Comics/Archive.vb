Imports Ixmetec.Common
Imports Ixmetec.Common.Gui
Imports Ixmetec.Common.Forms
Imports VellaZa.Libraries.Comic
Imports System.IO.Path
Imports Ixmetec.Enumeration

Namespace Comics
''' <summary>
''' Shared state for archive navigation. List is Nothing when there is no archive to browse, and the
''' navigation methods test for that before using it.
''' </summary>
Class Archive

    Friend Shared Property List As New List(Of String)
    Friend Shared Property CurrentFilename As String

    Private Delegate Sub DisplayCB(fileName As String)
    Private Delegate Sub SetNavigationControlsCB(first As Boolean, previous As Boolean, _
                                         [next] As Boolean, last As Boolean)

    ''' <summary>
    ''' Scans the archive path for a specific comic and updates the archive list 
    ''' </summary>
    ''' <param name="comicName">The name of the comic to scan.</param>
    ''' <param name="preselectBookmark">A value indicating whether any stored bookmark should be selected.</param>
    Friend Shared Sub Scan(comicName As String, preselectBookmark As Boolean)

        ' Each comic's strips live in a folder named after the comic under the configured archive
        ' path.
        Dim comicArchivePath As String = Combine(Common.Settings.Main.ArchivePath, comicName)

        ' Get a listing files for comicName
        If Comic.CurrentComic IsNot Nothing AndAlso Comic.CurrentComic.Name = comicName Then

            ' Only the comic currently open is rescanned. For any other name, List keeps its
            ' previous contents.
            List = Helpers.Path.GetFilesSortedByDate(comicArchivePath, Helpers.Imaging.SupportedFormats, _
                                                   True, _
                                                   IO.SearchOption.AllDirectories)

            ' An empty folder becomes Nothing so the navigation methods treat it the same as
            ' having no archive.
            If List IsNot Nothing AndAlso List.Count = 0 Then List = Nothing


            ' After the reset above this holds for both an empty and a non-empty folder, so alt
            ' text is loaded either way.
            If List Is Nothing OrElse (List IsNot Nothing AndAlso List.Count > 0) Then
                Comic.LoadAltText(comicArchivePath)
            End If

            ' If no stored version is found, BookmarkedFilename keeps whatever value it already
            ' had.
            Dim storedVersion As Version = Comic.Service.GetVersionByName(Comic.CurrentComic.Name)

            If storedVersion IsNot Nothing Then
                ' Get the current version for bookmark and deleted references
                ArchiveBrowser.BookmarkedFilename = storedVersion.BookmarkedStrip

            End If

        End If

        ' This runs even when comicName is not the current comic, so the browser shows the list as
        ' it stands.
        ArchiveBrowser.Display(preselectBookmark)

    End Sub

    ''' <summary>
    ''' Handles the display of the first comic in the archive list.
    ''' </summary>
    Friend Shared Sub DisplayFirstComic()
        If List Is Nothing Then Return
        DisplayComicFromArchive(0)
    End Sub

    ''' <summary>
    ''' Handles the display of the last comic in the archive list.
    ''' </summary>
    Friend Shared Sub DisplayLastComic()
        If List Is Nothing Then Return
        DisplayComicFromArchive(List.Count - 1)
    End Sub

    ''' <summary>
    ''' Handles the display of the previous comic in the archive list.
    ''' </summary>
    Friend Shared Sub DisplayPrevious()
        If List Is Nothing Then Return
        ' From the first strip this passes -1, which DisplayComicFromArchive turns into the last
        ' strip.
        DisplayComicFromArchive(List.IndexOf(CurrentFilename) - 1)
    End Sub

    ''' <summary>
    ''' Handles the display of the next comic in the archive list.
    ''' </summary>        
    Friend Shared Sub DisplayNext()
        If List Is Nothing Then Return
        ' From the last strip this passes List.Count, which is ignored. If CurrentFilename is not
        ' listed, -1 + 1 shows the first strip.
        DisplayComicFromArchive(List.IndexOf(CurrentFilename) + 1)
    End Sub

    ''' <summary>
    ''' Handles the display of a specific comic in the archive list.
    ''' </summary>
    ''' <param name="fileName">The path and file name to display.</param>
    Friend Shared Sub DisplayComic(fileName As String)
        ' A file name that is not in the list gives -1, so the last strip is shown.
        DisplayComicFromArchive(List.IndexOf(fileName))
    End Sub


    Friend Shared Sub Scan(virtualComic As Types.VirtualComic)
        ' This listing is not sorted by date, unlike the one for a named comic.
        List = Helpers.Path.GetFiles(virtualComic.Directory, Helpers.Imaging.SupportedFormats,
                                    True,
                                    IO.SearchOption.AllDirectories)
        Comic.LoadAltText(virtualComic.Directory)
        ' Shows the archive browser (if it's not closed)
        ArchiveBrowser.Display(True)

    End Sub
    ''' <remarks>This method will clear the current archive list when called</remarks>
    Friend Shared Sub Scan()
        ' Reset the archive list
        List = Nothing
        ' Display(False) lets the browser react to the cleared list.
        ArchiveBrowser.Display(False)
    End Sub

    ''' <summary>
    ''' Handles the display of a specific comic in the archive list.
    ''' </summary>
    ''' <param name="index">The index of the comic in the archive list to display.</param>
    Friend Shared Sub DisplayComic(index As Integer)
        DisplayComicFromArchive(index)
    End Sub

    ''' <summary>
    ''' Displays a comic from the archive using the passed index.
    ''' </summary>
    Private Shared Sub DisplayComicFromArchive(index As Integer)

        ' A negative index means the last strip. Indices past the end are ignored.
        If List.Count = 0 Then
            'NOP
            Return
        ElseIf index < 0 Then
            DisplayLastComic()
            Return
        ElseIf index > List.Count - 1 Then
            'NOP
            Return
        End If

        Dim newFilename As String = List(index)

        ' The file may have been removed since the scan, so it is checked before loading.
        If Helpers.IO.FileExists(newFilename) Then

            Display(newFilename)
            SetComicImageByFilename(newFilename)

            ' The splash is hidden only once an image was actually set.
            If Main.picComic.Image IsNot Nothing Then SplashText(Nothing, Nothing, SplashTextType.Hide)

        Else
            SplashText("Comic Not Found",
                              "The " & IO.Path.GetFileName(newFilename) &
                              " comic was not found. It may have been renamed, moved, or deleted." & _
                              "||Press refresh (F5) to ensure you are working with the latest archive listing.",
                              SplashTextType.Fatal)
        End If


    End Sub

    ''' <summary>
    ''' Handles the display of a comic on the main form.  This should be called and should not be used to
    ''' set the value of CurrentFilename as other functions and methods are accessing the listing by its
    ''' current value.  Changed lately, but needed to make a note of this.
    ''' </summary>
    ''' <param name="fileName">The path and file name of the comic to display.</param>
    Friend Shared Sub Display(fileName As String)

        ' The following is for controls on the main form (used by threads not on the UI)
        If Main.InvokeRequired Then
            ' BeginInvoke queues the call on the UI thread and returns without waiting for it.
            Main.BeginInvoke(New DisplayCB(AddressOf Display), fileName)
            Return
        End If

        ' This is set first because DisplayPrevious and DisplayNext locate the current strip by
        ' this value.
        CurrentFilename = fileName
        Comic.CurrentFilename = fileName

        ' Control the navigation elements of the form based on the current archive list
        If List Is Nothing Then
            ' Release mnu text
            Main.mnuArchiveIndicator.Text = ""
            SetNavigationControls(False, False, False, False)
            ' Release current image
            SetComicImage(Nothing)
            ' Release current comic alt text
            DisplayComicAltText(Nothing)

            ' With no list, the image, alt text and indicator are all cleared.
            ArchiveBrowser.Display(False)

            Return
        End If


        Dim archiveIndex As Integer = List.IndexOf(fileName)
        Dim lastComic As Integer = List.Count - 1

        ' Control navigation now
        If List Is Nothing OrElse List.Count <= 1 OrElse List.IndexOf(fileName) < 0 Then
            ' There is either no comic or only one comic
            SetNavigationControls(False, False, False, False)

            ' A file that is not in the list is shown as 1 of 1 with navigation disabled.
            Main.mnuArchiveIndicator.Text = GetArchiveIndicatorText(0, 1, fileName)

            Return
        End If

        Main.mnuArchiveIndicator.Text = GetArchiveIndicatorText(archiveIndex, List.Count, fileName)

        ' For example, with 5 strips, index 0 enables next and last, indices 1 to 3 enable all
        ' four, and index 4 enables first and previous.
        If archiveIndex = 0 Then
            SetNavigationControls(False, False, True, True)

        ElseIf archiveIndex > 0 AndAlso archiveIndex < lastComic Then
            SetNavigationControls(True, True, True, True)

        ElseIf archiveIndex = lastComic Then
            SetNavigationControls(True, True, False, False)

        End If


    End Sub

    ''' <summary>
    ''' Renames a specific comic in the <see cref="List">Archive List</see>
    ''' </summary>
    ''' <param name="oldPathAndFilename">The full path (directory and file name) of the current comic.</param>
    ''' <param name="newName">The new name of the file (without the path).</param>
    ''' <returns>Returns the full path and new file name.</returns>
    Friend Shared Function RenameFilename(oldPathAndFilename As String, newName As String) As String
        ' The lookup uses the full path. A path that is not listed returns Nothing and nothing is
        ' renamed.
        Dim archiveIndex As Integer = List.IndexOf(oldPathAndFilename)

        If archiveIndex < 0 Then Return Nothing

        Dim listedPath As String = List(archiveIndex)
        Dim newPathAndFilename As String

        If Not listedPath Is Nothing AndAlso listedPath.Length > 0 Then

            Try
                ' Rename current comic
                My.Computer.FileSystem.RenameFile(CurrentFilename, newName)
                ' Update filename reference
                List(archiveIndex) = Combine(GetDirectoryName(oldPathAndFilename), newName)
                ' This keeps CurrentFilename matching the list entry so later IndexOf lookups
                ' still find the renamed strip.
                CurrentFilename = List(archiveIndex)

                newPathAndFilename = List(archiveIndex)

            Catch ex As Exception
                SplashText("Error Renaming Comic",
                                  "There was an error renaming the selected comic." & vbCrLf & vbCrLf & _
                                  "  Full Path: " & CurrentFilename & vbCrLf & _
                                  "  New Name: " & newName & "  Error: " & ex.Message,
                                  SplashTextType.Fatal)
                ' On failure the list entry and CurrentFilename are left unchanged.
                Return Nothing
            End Try
        Else
            Return Nothing
        End If

        Return newPathAndFilename

    End Function

    ''' <summary>
    ''' Sets the availability of the Archive Navigation Controls
    ''' </summary>
    ''' <param name="first">A value indicating whether the first comic button should be enabled.</param>
    ''' <param name="previous">A value indicating whether the previous comic button should be enabled.</param>
    ''' <param name="next">A value indicating whether the next comic button should be enabled.</param>
    ''' <param name="last">A value indicating whether the last comic button should be enabled.</param>
    Friend Shared Sub SetNavigationControls(first As Boolean, previous As Boolean, _
                                        [next] As Boolean, last As Boolean)

        ' The following is for controls on the main form (used by threads not on the UI)
        If Main.InvokeRequired Then
            ' The arguments are packed into an object array so BeginInvoke can pass them to the
            ' delegate.
            Main.BeginInvoke(New SetNavigationControlsCB(AddressOf SetNavigationControls),
                              New Object() {first, previous, [next], last})
            Return
        End If

        Main.mnuGoFirst.Enabled = first
        Main.mnuGoPrevious.Enabled = previous
        Main.mnuGoNext.Enabled = [next]
        Main.mnuGoLast.Enabled = last

    End Sub


End Class
End Namespace
