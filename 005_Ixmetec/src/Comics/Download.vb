' Downloads one selected comic on a background thread and then brings the UI and shared download
' state back in line with the result. DownloadSelectedComic sets busy indicators and flags, then
' starts doDownloadSelectedComic, which runs the download, decides whether the result is archived,
' updates images and alt text, and drives the catch-up, web-archive and all-unread download
' chains. Progress arrives through the single shared DownloadProgressCallBack object, whose event
' handlers marshal onto the main form's thread. The Cancel flag on that object is the only channel
' by which a stop request reaches the download result.
Imports System.Net
Imports System.Threading
Imports VellaZa.Libraries.Comic
Imports VellaZa.Libraries.Comic.Utility

Namespace Comics
    Friend Class Download

        Private Delegate Sub DownloadSelectedComicCB(ByVal parameters As ComicDownloadParameters)
        ''' <summary>
        ''' Carries the list item whose Tag holds the comic Definition, plus an optional ComicItem
        ''' that is handed to Definition.Download. With the one-argument constructor it stays
        ''' Nothing.
        ''' </summary>
        Friend Class ComicDownloadParameters
            Public Sub New(ByVal listViewItem As ListViewItem, ByVal comicItem As Definition.ComicItem)
                Me.ListviewItem = listViewItem
                Me.ComicItem = comicItem
            End Sub
            Public Sub New(ByVal listViewItem As ListViewItem)
                Me.ListviewItem = listViewItem
            End Sub
            Friend Property ListviewItem As ListViewItem
            Friend Property ComicItem As Definition.ComicItem
        End Class
        ''' <summary>
        ''' Runs on the calling thread and only prepares the UI and flags. The download itself runs
        ''' on the new thread, so this returns at once. Clearing StopPressed here stops an earlier
        ''' stop request from cancelling this download through the progress handler.
        ''' </summary>
        Friend Shared Sub DownloadSelectedComic(ByVal parameters As ComicDownloadParameters)
            Common.Gui.SetNetworkOperation(True, True)
            Common.Gui.SetProgressBarStyle(ProgressBarStyle.Marquee)
            IsDownloadingComic = True
            Update.StopPressed = False

            ' Run comic downloading on a separate thread.
            threadDownloadComic = New Thread(AddressOf doDownloadSelectedComic)
            threadDownloadComic.Name = "Comic Downloader"
            ' A background thread does not keep the process alive if the main form closes
            ' mid-download.
            threadDownloadComic.IsBackground = True
            threadDownloadComic.Start(parameters)
        End Sub
        ''' <summary>
        ''' Worker body. Whether the download succeeds or fails, the reset steps after the Try
        ''' always run. Only after them come archive processing, read marking and chain
        ''' continuation, all keyed on whether comicItem is still set.
        ''' </summary>
        Private Shared Sub doDownloadSelectedComic(ByVal parameters As ComicDownloadParameters)
            Dim successful As Boolean
            Common.Gui.SetProgressDisplayPanel(True)
            Application.DoEvents()
            Dim comicDef As Definition = parameters.ListviewItem.Tag
            Dim comicItem As Definition.ComicItem = Nothing
            Try
                ' A list item with no Definition in its Tag skips the download entirely, leaving
                ' comicItem Nothing, so the later steps take the not-downloaded path.
                If Not comicDef Is Nothing Then
                    Common.Gui.SetListviewItemImage(parameters.ListviewItem, Enumeration.ListviewItemImage.Download, True)
                    Common.Gui.SetFormCursor(Common.Forms.Main, Cursors.WaitCursor)
                    Dim archivePath As String = Nothing
                    ' The archive path is built only in All mode, or in Favourites mode for a
                    ' favourite comic. Otherwise Nothing is passed, and Download decides where the
                    ' file goes.
                    If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.All Or (Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.Favourites AndAlso comicDef.IsFavourite) Then archivePath = IO.Path.Combine(Common.Settings.Main.ArchivePath, comicDef.NameOsFriendly)
                    comicItem = comicDef.Download(Download.DownloadProgressCallBack, archivePath, parameters.ComicItem)
                    ' Cancel is read after Download returns. A cancelled download has its file
                    ' deleted and its result dropped, so it is treated exactly like a failure
                    ' below.
                    If DownloadProgressCallBack.Cancel Then
                        Common.Logging.Add(Enumeration.LogType.Information, "The download of " & comicDef.Name & " was aborted by the user.")
                        Helpers.IO.DeleteFile(comicItem.DownloadedFile)
                        comicItem = Nothing
                    End If
                    ' The image and list refresh is skipped while the comic is inside a positive
                    ' cache duration. With a CacheDuration of 0 it always runs.
                    If comicDef.Parent.Settings.CacheDuration <= 0 OrElse Not comicDef.WithinCacheTimeout Then
                        If comicItem IsNot Nothing Then
                            If Update.IsDownloadingAllUnread Then comicDef.IsDownloadedNew = True
                            ' An existing comic gets its image loaded from the downloaded file,
                            ' while a new one has its version data saved instead.
                            If comicDef.AlreadyExists Then comicItem.Image = Imaging.LoadImage(comicItem.DownloadedFile, Nothing) Else Comic.Service.SaveVersions()
                            If Not Comic.CurrentComic Is Nothing AndAlso Comic.CurrentComic.Name = comicDef.Name Then
                                Common.Gui.SetComicImage(comicItem)
                            End If
                        End If
                        Common.Gui.SetListviewItemImage(parameters.ListviewItem, False)
                    End If
                End If
            Catch ex As Exception
                ' On any failure, the error is logged and the download counts as failed; the
                ' displayed image is cleared only if this comic is still on screen. The reset steps
                ' after the Try still run.
                Common.Logging.Add(Enumeration.LogType.Fatal, "The download of " & comicDef.Name & " failed: " & ex.Message)
                comicItem = Nothing
                If Not Comic.CurrentComic Is Nothing AndAlso Comic.CurrentComic.Name = comicDef.Name Then Common.Gui.SetComicImage(Nothing)
            End Try
            Common.Gui.SetListviewItemImage(parameters.ListviewItem, False)
            Common.Gui.SetFormCursor(Common.Forms.Main, Cursors.Default)
            Common.Gui.SetNetworkOperation(False, False)
            Common.Gui.SetProgress(False, 0, 0)
            IsDownloadingComic = False
            ' Archive post-processing needs a non-cancelled result with archiving switched on. In
            ' Favourites mode the comic must also be a favourite; in All mode any comic qualifies.
            ' Passing this test marks the download as successful.
            If Not comicItem Is Nothing AndAlso _
               Not Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.None AndAlso _
               Not comicItem Is Nothing AndAlso _
               Not DownloadProgressCallBack.Cancel AndAlso _
               (
                    Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.All OrElse Common.Settings.Main.ArchiveComics <> Enumeration.ArchiveComicsType.Favourites OrElse comicDef.IsFavourite
               ) Then
                successful = True
                Common.Gui.SplashText("Checking Comic Image", "Ixmetec is now checking to see if this image is unique within this comic's archive...", Enumeration.SplashTextType.Hide)
                If Not Comic.CurrentComic Is Nothing AndAlso Comic.CurrentComic.Name = comicDef.Name Then
                    Archive.Scan(comicDef.NameOsFriendly, False)
                    Archive.Display(comicItem.DownloadedFile)
                End If
                ' Title text is saved as alt text keyed by the file name without extension. For
                ' the comic on screen it is shown and saved to its directory at once; otherwise it
                ' is queued against the downloaded file.
                If comicItem.TitleText.Length > 0 Then
                    Dim comicFilename As String = IO.Path.GetFileNameWithoutExtension(comicItem.DownloadedFile)
                    Dim dir As String = IO.Path.GetDirectoryName(comicItem.DownloadedFile)
                    If Not Comic.CurrentComic Is Nothing AndAlso Comic.CurrentComic.Name = comicDef.Name Then
                        Dim altItem As New Types.AltItem
                        altItem.AltText = comicItem.TitleText
                        altItem.ComicFilename = comicFilename
                        Common.Gui.DisplayComicAltText(altItem)
                        Comic.SetAltText(comicFilename, comicItem.TitleText)
                        Comic.SaveAltText(dir)
                    Else
                        Comic.AddAltTextForNonSelectedComic(comicItem.DownloadedFile, comicItem.TitleText)
                    End If
                End If
            End If
            If Not comicItem Is Nothing Then
                Common.Gui.UpdateComicDownloadedState(True)
                ' Already-existing comics are marked read, except while a web archive is being
                ' downloaded.
                If comicDef.AlreadyExists And Not ArchiveBrowser.IsDownloadingWebArchive Then
                    comicDef.MarkAsRead()
                    Common.Gui.SetListviewItemImage(parameters.ListviewItem, False)
                    Comic.Service.SaveVersions()
                End If
                ' A download that did not qualify for archiving leaves its file to the clean-up
                ' queue.
                If Not successful Then Common.Locations.AddToCleanUpQueue(comicItem.DownloadedFile)
                Dim catchUpComplete As Boolean = False
                ' Each already-existing comic downloaded during catch-up raises the count. With a
                ' CatchUpCount of 3, the third one ends catch-up, resets the count and re-enables
                ' the category box.
                If Update.IsCatchingUp Then
                    If comicDef.AlreadyExists Then
                        Update.CatchingUpExistsCount += 1
                        If Update.CatchingUpExistsCount = Common.Settings.Main.CatchUpCount Then
                            Common.Gui.SplashText("Catch-Up Complete", "You have caught up with any previous missing comics.||Please note that this only downloads any missing comics until it finds a comic you already have.||Use Download Entire Back Catalogue instead to download ALL previous missing comics.", Enumeration.SplashTextType.Success)
                            Update.CatchingUpExistsCount = 0
                            Update.IsCatchingUp = False
                            Common.Gui.EnableComboBox(Common.Forms.Main.cboCategory, True)
                            catchUpComplete = True
                        End If
                    End If
                End If
                ' The chain continues with the previous comic unless catch-up has just completed.
                If Not catchUpComplete AndAlso (ArchiveBrowser.IsDownloadingWebArchive Or Update.IsCatchingUp) Then ArchiveBrowser.AutomatedPreviousComicDownloaded()
            Else
                Common.Gui.UpdateComicDownloadedState(False)
            End If
            ' After each non-cancelled download during an all-unread run, the next new comic is
            ' selected, keeping the run going.
            If Not DownloadProgressCallBack.Cancel AndAlso Update.IsDownloadingAllUnread Then DownloadAllUnreadComics()
        End Sub
        ''' <summary>
        ''' Locks the category box and sets the all-unread flag before selecting the next new comic,
        ''' so the download that follows knows it belongs to the run.
        ''' </summary>
        Friend Shared Sub DownloadAllUnreadComics()
            Common.Gui.EnableComboBox(Common.Forms.Main.cboCategory, False)
            Update.IsDownloadingAllUnread = True
            Comic.SelectNextNewComic(True)
        End Sub

        ''' <summary>
        ''' Raised from the download thread. Invoke blocks that thread until the UI has set up the
        ''' progress bar, whose maximum is the response's ContentLength.
        ''' </summary>
        Friend Shared Sub DownloadProgressCallBack_DownloadStarting(ByVal url As Uri, ByVal localFileName As String, ByVal webResponse As WebResponse) Handles DownloadProgressCallBack.DownloadStarting
            If Common.Forms.Main.InvokeRequired Then
                Dim d As New DownloadProgressCallBack_DownloadStartingCB(AddressOf DownloadProgressCallBack_DownloadStarting)
                Common.Forms.Main.Invoke(d, url, localFileName, webResponse)
            Else
                Common.Gui.SetNetworkOperation(True, True)
                Common.Gui.SetProgress(True, CType(webResponse.ContentLength, Integer), 0)
            End If
        End Sub
        Private Delegate Sub DownloadProgressCallBack_DownloadStartingCB(ByVal url As Uri, ByVal localFileName As String, ByVal webResponse As WebResponse)

        Friend Shared Sub DownloadProgressCallBack_DownloadPercentage(ByVal definition As Definition, ByVal uri As Uri, ByVal localFileName As String, ByVal bytesRead As Long) Handles DownloadProgressCallBack.DownloadPercentage
            If Common.Forms.Main.InvokeRequired Then
                Dim d As New DownloadProgressCallBack_DownloadPercentageCB(AddressOf DownloadProgressCallBack_DownloadPercentage)
                Common.Forms.Main.Invoke(d, definition, uri, localFileName, bytesRead)
            Else
                ' A ProgressBar throws if Value goes above Maximum, so reads past the announced
                ' length leave the bar where it is.
                If bytesRead <= Common.Forms.Main.prgDownload.Maximum Then Common.Forms.Main.prgDownload.Value = bytesRead
                ' Turns a stop request into a download cancel, which doDownloadSelectedComic
                ' checks when Download returns.
                If Update.StopPressed Then DownloadProgressCallBack.Cancel = True
            End If
        End Sub
        Private Delegate Sub DownloadProgressCallBack_DownloadPercentageCB(ByVal definition As Definition, ByVal uri As Uri, ByVal localFileName As String, ByVal bytesRead As Long)

        ''' <summary>
        ''' Holds the most recently started download thread.
        ''' </summary>
        Friend Shared Property threadDownloadComic As Thread
        ''' <summary>
        ''' Set before the thread starts and cleared by the worker once its UI reset is done, before
        ''' archive and chain handling.
        ''' </summary>
        Friend Shared Property IsDownloadingComic As Boolean
        ''' <summary>
        ''' One callback object is shared by every download. WithEvents connects it to the two
        ''' Handles methods above, and its Cancel flag carries over between downloads.
        ''' </summary>
        Friend Shared WithEvents DownloadProgressCallBack As New Definition.DownloadFileInfo

    End Class
End Namespace
