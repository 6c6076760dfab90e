' Keeps the archive browser window's list of saved comic strips and its web-archive toolbar in
' step with the current comic, using shared members that act on the forms held in Common.Forms.
' Display rebuilds the list from Archive.List, styles and can select the bookmarked strip, and
' then calls DisplayStripsCount. SetActiveComicFilename later moves the selection, relying on the
' list items being in the same order as Archive.List. Calls made from worker threads are passed to
' the UI thread before any control is touched. Sorting works by rewriting file timestamps, and a
' shared set of image URLs lets automated previous-strip downloads notice repeats.
Option Strict On
Option Explicit On

Imports VellaZa.Suite.Controls
Imports VellaZa.Libraries

Namespace Comics
    Friend Class ArchiveBrowser

        ''' <summary>
        ''' Delegate types used to re-enter the matching methods on the UI thread when they are
        ''' called from another thread.
        ''' </summary>
        Private Delegate Sub AutomatedPreviousComicDownloadedCB()
        Private Delegate Sub DisplayCB(ByVal preselectBookmark As Boolean)
        Private Delegate Sub StopAutomatedPreviousComicDownloadCB()

        Friend Shared Property IsDownloadingWebArchive As Boolean
        Friend Shared Property IsDownloadingWebArchiveDoneRetryCheck As Boolean
        ''' <summary>
        ''' Image URLs already recorded by HaveAlreadyDownloadedThisComic. It is shared by every
        ''' caller and keeps growing until ClearPreviousWebComicImageUrls empties it.
        ''' </summary>
        Private Shared Property PreviousWebComicImageUrls As New List(Of String)
        Friend Shared Property BookmarkedFilename As String
        Friend Shared Property BookmarkedFont As Font
        Friend Shared Property BookmarkedFontColour As Color = SystemColors.HotTrack

#Region "Methods for the lvwComics version of the ""list's"

        ''' <summary>
        ''' Uses BeginInvoke when called off the UI thread, so such a call returns before the list
        ''' has been rebuilt. Callers on the UI thread get the update straight away.
        ''' </summary>
        Friend Shared Sub Display(ByVal preselectBookmark As Boolean)
            If (Common.Forms.ArchiveBrowser Is Nothing) Then Exit Sub

            If Common.Forms.ArchiveBrowser.InvokeRequired Then
                Dim callback As New DisplayCB(AddressOf Display)
                Common.Forms.ArchiveBrowser.BeginInvoke(callback, preselectBookmark)
                Exit Sub
            End If

            '   Get the Bookmarked Strip
            Dim version As VellaZa.Libraries.Comic.Version = Nothing
            ' version stays Nothing when no comic is current or the service has no version under
            ' its name, and that skips the toolbar setup below.
            If Comic.CurrentComic IsNot Nothing Then version = Comic.Service.GetVersionByName(Comic.CurrentComic.Name)

            If version IsNot Nothing Then
                '   Show/Hide the web archive toolbar
                Common.Forms.ArchiveBrowser.tbrWebArchive.Visible = Comic.CurrentComic.PreviousRedirectUrl.Length > 0 Or _
                                                                    Comic.CurrentComic.NextRedirectUrl.Length > 0 Or _
                                                                    Comic.CurrentComic.PreviousComicUrl.Length > 0 Or _
                                                                    Comic.CurrentComic.NextComicUrl.Length > 0
                '   Setup detailed web information
                If version.ComicWebVersion IsNot Nothing AndAlso version.ComicWebVersion.Length > 0 Then
                    ' Shows only the last path segment, so "a/strip42.html" displays as
                    ' "strip42.html". A value ending in a separator, such as "a/b/", gives an
                    ' empty name, and the full value is shown instead.
                    Dim status As String = System.IO.Path.GetFileName(version.ComicWebVersion)
                    If status Is Nothing OrElse status.Length = 0 Then status = version.ComicWebVersion
                    Common.Forms.ArchiveBrowser.tbrWebArchive_Current.Text = status
                    Common.Forms.ArchiveBrowser.tbrWebArchive_Reset.Enabled = True
                Else
                    Common.Forms.ArchiveBrowser.tbrWebArchive_Current.Text = "<none>"
                    Common.Forms.ArchiveBrowser.tbrWebArchive_Reset.Enabled = False
                End If
            End If

            ' When a comic is current, this rule sets the toolbar's final visibility. It is hidden
            ' when archiving is off, when archiving is limited to favourites and this comic is not
            ' one, or when the comic has no previous URL of either kind.
            If Comic.CurrentComic IsNot Nothing Then
                Dim showWebArchive As Boolean = True
                If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.None Then showWebArchive = False
                If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.Favourites AndAlso Comic.CurrentComic.IsFavourite = False Then showWebArchive = False
                If Comic.CurrentComic.PreviousRedirectUrl.Length = 0 AndAlso Comic.CurrentComic.PreviousComicUrl.Length = 0 Then showWebArchive = False
                Common.Forms.ArchiveBrowser.tbrWebArchive.Visible = showWebArchive
            End If

            '   Add the files from the current comic

            If Archive.List Is Nothing Then
                '   no comics to display
                Common.Forms.ArchiveBrowser.lvwComics.Items.Clear()
                Common.Forms.ArchiveBrowser.tbrMain_Delete.Enabled = False
                Common.Forms.ArchiveBrowser.tbrMain_OpenContainingFolder.Enabled = False
                Common.Forms.ArchiveBrowser.tbrMain_Sort.Enabled = False
                Common.Forms.ArchiveBrowser.tbrMain_Bookmark.Enabled = False
                Common.Forms.ArchiveBrowser.tbrMain_BookmarkFind.Enabled = False
                Common.Forms.ArchiveBrowser.tbrMain_Items.Text = ""
            Else
                '   load comics...
                Common.Forms.ArchiveBrowser.lvwComics.BeginUpdate()
                Common.Forms.ArchiveBrowser.lvwComics.Items.Clear()

                Dim selectItem As System.Windows.Forms.ListViewItem = Nothing
                For Each filename As String In Archive.List
                    ' The item shows the bare name, and the full path goes in Tag.
                    ' SetActiveComicFilename and the bookmark selection read the path back from
                    ' Tag.
                    Dim item As New System.Windows.Forms.ListViewItem(System.IO.Path.GetFileNameWithoutExtension(filename))
                    item.Tag = filename

                    ' The match is an exact, case-sensitive string comparison with the full path.
                    ' If the path appeared more than once, the last matching item would be the one
                    ' selected.
                    If version IsNot Nothing AndAlso version.BookmarkedStrip IsNot Nothing AndAlso version.BookmarkedStrip = filename Then
                        '   The bookmark for this comic
                        item.Font = BookmarkedFont
                        item.ForeColor = BookmarkedFontColour
                        BookmarkedFilename = filename
                        selectItem = item
                    End If

                    '   Add to listview
                    Common.Forms.ArchiveBrowser.lvwComics.Items.Add(item)
                Next

                '   Select bookmark
                If preselectBookmark Then
                    If selectItem IsNot Nothing Then
                        Archive.CurrentFilename = CStr(selectItem.Tag)
                        Common.Forms.ArchiveBrowser.lvwComics.SelectedItems.Clear()
                        selectItem.Selected = True
                        selectItem.Focused = True
                        selectItem.EnsureVisible()
                    End If
                End If

                ' Bookmark-find is enabled whenever the bookmarked strip is in the list, even when
                ' preselectBookmark is False.
                Common.Forms.ArchiveBrowser.tbrMain_BookmarkFind.Enabled = selectItem IsNot Nothing

                Common.Forms.ArchiveBrowser.lvwComics.EndUpdate()

                DisplayStripsCount()
            End If
        End Sub

        Friend Shared Sub DisplayStripsCount()
            ' Hides the count when the list is empty. Case 0 then leaves the old text as it is,
            ' because the label is not visible. Archive.List must not be Nothing here, and Display
            ' calls this only after checking that.
            Common.Forms.ArchiveBrowser.tbrMain_Items.Visible = (Archive.List.Count > 0)
            Select Case Archive.List.Count
                Case 0 : Exit Sub
                ' "N0" adds group separators, so 1234 reads "1,234 strips" in an English culture,
                ' while exactly one strip reads "1 strip".
                Case 1 : Common.Forms.ArchiveBrowser.tbrMain_Items.Text = Archive.List.Count.ToString("N0") & " strip"
                Case Else : Common.Forms.ArchiveBrowser.tbrMain_Items.Text = Archive.List.Count.ToString("N0") & " strips"
            End Select
        End Sub

        Friend Shared Sub SelectBookmarkedComic()
        End Sub

        Friend Shared Sub SetActiveComicFilename(ByVal fileName As String)
            If (Common.Forms.ArchiveBrowser Is Nothing) Then Exit Sub
            If (Common.Forms.ArchiveBrowser.lvwComics.Items.Count = 0) Then Exit Sub
            If (fileName Is Nothing) Then Exit Sub

            If Archive.List IsNot Nothing Then
                ' The index into Archive.List is used directly as the list view index. This holds
                ' because Display adds one item for each filename, in list order.
                Dim selectIndex As Integer = Archive.List.IndexOf(fileName)
                If selectIndex = -1 Then Exit Sub        '   Stops Exception: Argument exception if the File is not in the List
                ' Guards against a list view that has not been rebuilt since Archive.List grew.
                If (selectIndex >= Common.Forms.ArchiveBrowser.lvwComics.Items.Count) Then Exit Sub

                ' While the selection changes here, anything that reads UserFired during the
                ' resulting selection events sees False. It is set back to True afterwards.
                Common.Forms.ArchiveBrowser.UserFired = False
                Common.Forms.ArchiveBrowser.lvwComics.SelectedItems.Clear()
                Common.Forms.ArchiveBrowser.lvwComics.Items(selectIndex).Selected = True
                Common.Forms.ArchiveBrowser.lvwComics.Items(selectIndex).Focused = True
                Common.Forms.ArchiveBrowser.lvwComics.Items(selectIndex).EnsureVisible()
                Common.Forms.ArchiveBrowser.UserFired = True
            End If
        End Sub

#End Region

        Friend Shared Sub RenameComic(ByVal oldName As String, ByVal newName As String)
            If newName Is Nothing Then Exit Sub
            If newName.Length = 0 Then Exit Sub

            ' The comparison ignores case, so a rename that only changes letter case does nothing.
            If oldName.ToLower = newName.ToLower Then Exit Sub

            Common.Forms.Main.UserIsRenamingComic = True

            ' Keeps the current file's extension. "strip 5" with a current "a.png" becomes "strip
            ' 5.png", and so does "strip 5.jpg". Text after another dot stays, so "Vol.2" becomes
            ' "Vol.2.png".
            If Not Helpers.Imaging.SupportedFormats.Split(";"c).Contains("*" & System.IO.Path.GetExtension(newName).ToLower) Then newName &= "."
            newName = System.IO.Path.ChangeExtension(newName, System.IO.Path.GetExtension(Archive.CurrentFilename))
            ' RenameFilename returns the new full path on success and Nothing on failure. The
            ' Nothing case is the one that shows the error box.
            Dim filename As String = Archive.RenameFilename(Archive.CurrentFilename, newName)
            If filename IsNot Nothing Then
                ' The indicator is built from the renamed file's new position in Archive.List, so
                ' it stays correct if the rename moved the file within the list.
                Common.Forms.Main.mnuArchiveIndicator.Text = Common.Gui.GetArchiveIndicatorText(Archive.List.IndexOf(filename), Archive.List.Count, filename)

                '   Display the picture...
                Comic.CurrentFilename = filename
            Else
                MessageBox.Show("There was an error renaming the selected comic.", "Rename this Comic", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub

        Friend Shared Sub AutomatedPreviousComicDownloaded()
            ' Uses Invoke, not BeginInvoke, so a worker thread waits until the versions are saved
            ' and the next click has been handled.
            If Common.Forms.Main.InvokeRequired Then
                Dim automate As New AutomatedPreviousComicDownloadedCB(AddressOf AutomatedPreviousComicDownloaded)
                Common.Forms.Main.Invoke(automate)
                Exit Sub
            End If

            Comic.Service.SaveVersions()
            ' Clicking "previous" again starts the next download, so each finished download leads
            ' to another one. StopAutomatedPreviousComicDownload ends the chain through the
            ' archive browser's toolbar button.
            Common.Forms.Main.mnuGoWebsitePrevious.PerformClick()
        End Sub

        Friend Shared Sub StopAutomatedPreviousComicDownload()
            If (Common.Forms.ArchiveBrowser Is Nothing) Then Exit Sub

            If Common.Forms.ArchiveBrowser.InvokeRequired Then
                Dim callback As New StopAutomatedPreviousComicDownloadCB(AddressOf StopAutomatedPreviousComicDownload)
                Common.Forms.ArchiveBrowser.Invoke(callback)
                Exit Sub
            End If

            ' Goes through the button's own Click handler, so stopping follows exactly the same
            ' path as a user's click.
            Common.Forms.ArchiveBrowser.tbrWebArchive_DownloadPrevious.PerformClick()
        End Sub

        Friend Shared Sub FinishedDownloadingArchive()
            Common.Gui.SetProgressDisplayPanel(False)
        End Sub

        Friend Shared Sub SortComicsByName(ByVal path As String)
            If path Is Nothing Then Exit Sub
            If path.Length = 0 Then Exit Sub

            Dim comics As List(Of String) = Helpers.Path.GetFilesSortedByDate(path, Helpers.Imaging.SupportedFormats, True, System.IO.SearchOption.AllDirectories)
            If comics IsNot Nothing Then
                If comics.Count = 0 Then Exit Sub
                ' Example: date order "2","10","1" is natural-sorted to 1,2,10 and reversed to
                ' 10,2,1. SortComics then gives "10" the newest time and "1" the oldest, so
                ' oldest-first date order matches name order.
                comics.Sort(New Helpers.Sorting.NaturalSort)
                comics.Reverse()
                SortComics(comics)
            End If
        End Sub

        Friend Shared Sub SortReverse(ByVal path As String)
            If path Is Nothing Then Exit Sub
            If path.Length = 0 Then Exit Sub

            Dim comics As List(Of String) = Helpers.Path.GetFilesSortedByDate(path, Helpers.Imaging.SupportedFormats, True, System.IO.SearchOption.AllDirectories)
            If comics IsNot Nothing Then
                If comics.Count = 0 Then Exit Sub
                ' The file order from GetFilesSortedByDate is kept as is. The first file in that
                ' order gets the newest stamp, so the timestamps now follow that order.
                SortComics(comics)
            End If
        End Sub

        Private Shared Sub SortComics(ByVal files As List(Of String))
            Dim fi As System.IO.FileInfo = Nothing
            ' Starts from the current time and takes one hour off before each file. For files A,
            ' B, C this gives now−1h, now−2h and now−3h. Missing files are skipped and do not use
            ' up an hour.
            Dim creationTime As Date = DateTime.Now
            Dim oneHour As New TimeSpan(1, 0, 0)
            For Each fileName As String In files
                If Helpers.IO.FileExists(fileName) Then
                    fi = New System.IO.FileInfo(fileName)
                    If fi IsNot Nothing Then
                        creationTime = creationTime.Subtract(oneHour)
                        fi.CreationTime = creationTime
                        ' Mono keeps no creation time on Linux and reads it from the write time.
                        fi.LastWriteTime = creationTime
                        fi = Nothing
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Checks and records in one step: the first call for a URL adds it and returns False, and
        ''' every later call returns True until the list is cleared.
        ''' </summary>
        Friend Shared Function HaveAlreadyDownloadedThisComic(ByVal imageUrl As String) As Boolean
            If PreviousWebComicImageUrls.Contains(imageUrl) Then
                Return True
            Else
                PreviousWebComicImageUrls.Add(imageUrl)
                Return False
            End If
        End Function

        Friend Shared Sub ClearPreviousWebComicImageUrls()
            PreviousWebComicImageUrls.Clear()
        End Sub

    End Class
End Namespace
