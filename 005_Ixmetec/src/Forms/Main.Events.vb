' Handles events for the main window: the category dropdown, the comics list, mouse actions on the
' comic picture, files dropped on the list, the splitter, and the File, Edit and Help menu items.
' Most handlers update shared state in Comics.Comic, Comics.Archive, Comics.Download,
' Comics.Update and Common.Settings, then call Gui helpers to redraw. Selecting a single comic in
' the list sets the menus, rescans that comic's archive and shows an image from it. Keys and the
' extra mouse buttons are routed to menu items through PerformClick, so each action runs through
' its menu handler. The handlers share form-level flags: UserFired, IsStartingUp,
' HasSelectedIndexChanged, UserIsRenamingComic and IsMouseDown.
Option Strict On
Option Explicit On
Option Infer On
Imports VellaZa.Suite.Controls
Imports System.IO
Imports VellaZa.Libraries
Imports Ixmetec.Common
Imports Ixmetec.Types
Imports Ixmetec.Enumeration

Namespace Forms

    Partial Friend Class Main
        Inherits System.Windows.Forms.Form

#Region " Event Handlers "
        ''' <summary>
        ''' Maps the chosen entry's text to a ComicsCategory, stores it as the current category and
        ''' in settings, then rebuilds the list. When UserFired is False the handler returns at
        ''' once, so changes made by code do not trigger a redisplay.
        ''' </summary>
        Private Sub cboCategory_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
            If Not UserFired Then Exit Sub
            If cboCategory.SelectedIndex = -1 Then Exit Sub

            Dim categoryItem As ImageComboItem = CType(cboCategory.Items(cboCategory.SelectedIndex), ImageComboItem)
            ' A separator is not a category. Setting SelectedIndex to 0 selects the first entry,
            ' which raises this event again and handles that entry normally.
            If categoryItem.IsSeperator Then
                ' Selected a seperator line
                cboCategory.SelectedIndex = 0
                Exit Sub
            End If

            ' Matching is case-insensitive because the text is lowercased first, and both
            ' spellings of favourite give the same category. Text that matches no case leaves cat
            ' at 0, and that value is cast and used as the category.
            Dim cat As Integer = 0
            Select Case categoryItem.Text.ToLower
                Case "all comics"
                    cat = ComicsCategory.AllComics
                Case "default comics"
                    cat = ComicsCategory.DefaultComics
                Case "my comics"
                    cat = ComicsCategory.MyComics
                Case "my favourite comics", "my favorite comics"
                    cat = ComicsCategory.MyFavouriteComics
                Case "imported comics"
                    cat = ComicsCategory.VirtualComics
                Case "editor's picks"
                    cat = ComicsCategory.EditorPicks
                Case "everyone comics"
                    cat = ComicsCategory.RatingEveryone
                Case "teen comics"
                    cat = ComicsCategory.RatingTeen
                Case "adult comics"
                    cat = ComicsCategory.RatingAdult
            End Select

            Comics.Comic.CurrentCategory = CType(cat, ComicsCategory)
            ' Stored as an integer so the same category can be restored from settings later.
            [Common].Settings.Main.LastSelectedCategory = CInt(Comics.Comic.CurrentCategory)
            DisplayComics(CType(cat, ComicsCategory))
        End Sub

        ''' <summary>
        ''' Toggles the view between the top of the image and further down. The AutoScrollPosition
        ''' getter returns negative offsets, so Y = 0 means the panel is at the top. Setting the
        ''' picture height asks for the bottom, and the panel limits it to its largest scroll value.
        ''' Any other position goes back to the top-left corner.
        ''' </summary>
        Private Sub picComic_DoubleClick(sender As System.Object, e As System.EventArgs) Handles picComic.DoubleClick
            Dim p As Point = panelContainer.AutoScrollPosition
            If p.Y = 0 Then
                panelContainer.AutoScrollPosition = New Point(panelContainer.AutoScrollPosition.X, picComic.Height)
            Else
                panelContainer.AutoScrollPosition = Point.Empty
            End If
        End Sub

        Private Sub picComic_MouseWheel(sender As System.Object, e As MouseEventArgs) Handles picComic.MouseWheel
            ' The getter returns Y as zero or negative, so 0 - (Y + Delta) equals the current
            ' offset minus the wheel delta. Example: scrolled 300 down (Y = -300), one notch up
            ' (Delta = 120) gives 180; one notch down (Delta = -120) gives 420.
            panelContainer.AutoScrollPosition = New Point(panelContainer.AutoScrollPosition.X, 0 - (panelContainer.AutoScrollPosition.Y + e.Delta))
        End Sub

        ''' <summary>
        ''' One-shot timer started by the selection handler. It turns itself off, then runs the
        ''' selection handler again only if a change is still pending.
        ''' </summary>
        Private Sub tmrSelectedIndexChanged_Tick(sender As Object, e As EventArgs) Handles tmrSelectedIndexChanged.Tick
            tmrSelectedIndexChanged.Enabled = False
            If HasSelectedIndexChanged Then
                lvwComics_SelectedIndexChanged(Nothing, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' A wheel turn over the list also scrolls the comic image panel, using the same arithmetic
        ''' as the picture box.
        ''' </summary>
        Private Sub lvwComics_MouseWheel(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lvwComics.MouseWheel
            picComic_MouseWheel(sender, e)
        End Sub

        ''' <summary>
        ''' Runs for every selection change and also when called directly with Nothing arguments.
        ''' Single selection sets CurrentComic for definitions, updates the menus, scans the archive
        ''' and shows an image. Zero or multiple selections clear the current comic.
        ''' </summary>
        Friend Sub lvwComics_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwComics.SelectedIndexChanged
            ' No comic to select or just showing comics for the first time, plus only if we don't need to show the active comic image at startup
            If IsStartingUp AndAlso Not Common.Settings.Main.ShowActiveComicImage Then Exit Sub
            ' Changes made by code while UserFired is False are ignored here as well.
            If Not UserFired Then Exit Sub

            ' Ensure we have a selected item within the list, otherwise delay execution as we probably still have more selected index events to occur
            If lvwComics.SelectedItems.Count = 0 AndAlso Not HasSelectedIndexChanged Then
                ' Moving the selection can raise one event with no item selected, followed by one
                ' for the new item. The timer lets the second event arrive first: it reaches the
                ' Else branch, clears the flag, and the tick then does nothing. If no later event
                ' comes, the tick calls back here with the flag still set, so the Else branch runs
                ' and the empty selection is processed.
                tmrSelectedIndexChanged.Enabled = True
                HasSelectedIndexChanged = True
                Exit Sub
            Else
                HasSelectedIndexChanged = False
            End If

            ' Repaints the list now, so the new selection is visible before the archive scan and
            ' image load below.
            lvwComics.Refresh()

            Dim li As ListViewItem
            Dim intSelectedComicItems As Integer = lvwComics.SelectedItems.Count

            ' Enabled for any selection. For a single item it is set again below according to the
            ' comic type.
            mnuComics_ThisComic_CatchUp.Enabled = (intSelectedComicItems > 0)

            ' The clearing runs only when a comic is still current. Later events with zero or
            ' several items selected therefore do not rescan or blank the image again.
            If intSelectedComicItems = 0 OrElse intSelectedComicItems > 1 Then
                If Comics.Comic.CurrentComic IsNot Nothing Then
                    Comics.Comic.CurrentComic = Nothing
                    Comics.Archive.Scan()
                    Gui.DisplayComicAltText(Nothing)
                    Gui.SetComicImage(Nothing)
                End If

            Else
                li = lvwComics.SelectedItems(0)

                ' Imported comics (VirtualComic) have no website to move through. The website
                ' Previous and Next items are hidden, catch-up and download-previous are disabled,
                ' and the archive is scanned from the VirtualComic object itself.
                If TypeOf li.Tag Is VirtualComic Then
                    Dim vc As VirtualComic = CType(li.Tag, VirtualComic)

                    Common.Forms.Main.mnuGoWebsitePrevious.Visible = False
                    Common.Forms.Main.mnuGoWebsiteNext.Visible = False
                    Common.Forms.Main.mnuComics_ThisComic_CatchUp.Enabled = False

                    Common.Forms.Main.mnuComics_ThisComic.Text = vc.Name
                    Common.Forms.Main.mnuComics_ThisComic_DownloadPrevious.Enabled = False

                    Comics.Archive.Scan(vc)

                Else
                    Dim Comic As Comic.Definition = CType(li.Tag, Comic.Definition)

                    ' Going back is possible when either the previous comic URL or the previous
                    ' redirect URL is non-empty. That one test drives the Previous item, catch-up
                    ' and download-previous. Example: an empty PreviousComicUrl with a non-empty
                    ' PreviousRedirectUrl still turns all three on. These URL strings must not be
                    ' Nothing, because .Length is read on them.
                    Common.Forms.Main.mnuGoWebsitePrevious.Visible = ((Comic.PreviousComicUrl.Length > 0) OrElse (Comic.PreviousRedirectUrl.Length > 0))
                    Common.Forms.Main.mnuGoWebsiteNext.Visible = ((Comic.NextComicUrl.Length > 0) OrElse (Comic.NextRedirectUrl.Length > 0))
                    Common.Forms.Main.mnuComics_ThisComic_CatchUp.Enabled = ((Comic.PreviousComicUrl.Length > 0) OrElse (Comic.PreviousRedirectUrl.Length > 0))
                    Common.Forms.Main.mnuComics_ThisComic_DownloadPrevious.Enabled = ((Comic.PreviousComicUrl.Length > 0) OrElse (Comic.PreviousRedirectUrl.Length > 0))

                    Common.Forms.Main.mnuComics_ThisComic.Text = Comic.Name
                    ' When catch-up is not available, the menu item stays visible but its caption
                    ' says why it is disabled.
                    If Common.Forms.Main.mnuComics_ThisComic_CatchUp.Enabled Then
                        Common.Forms.Main.mnuComics_ThisComic_CatchUp.Text = "&Catch-Up"
                    Else
                        Common.Forms.Main.mnuComics_ThisComic_CatchUp.Text = "This comic doesn't support &Catch-Up"
                    End If

                    mnuComicTitle.Text = Comic.Name

                    Comics.Comic.CurrentComic = Comic

                    ' The new-download marker is cleared the first time the comic is viewed, and
                    ' the list icon is redrawn to match.
                    If Comic.IsDownloadedNew Then
                        ' Turn new icon off
                        Comic.IsDownloadedNew = False
                        Gui.SetListviewItemImage(li, True)
                    End If

                    ' The archive is looked up by the comic's NameOsFriendly rather than by its
                    ' display name.
                    Comics.Archive.Scan(Comic.NameOsFriendly, True)
                End If

                ' After the scan, a definition shows its bookmarked file if ArchiveBrowser has
                ' one, otherwise its last archived image. An imported comic starts at its first
                ' image. An empty or missing archive list blanks the picture and the alt text.
                If Comics.Archive.List IsNot Nothing AndAlso Comics.Archive.List.Count > 0 Then
                    If TypeOf li.Tag IsNot VirtualComic Then
                        If Comics.ArchiveBrowser.BookmarkedFilename Is Nothing Then
                            Comics.Archive.DisplayLastComic()
                        Else
                            Comics.Archive.DisplayComic(Comics.ArchiveBrowser.BookmarkedFilename)
                        End If
                    Else
                        Comics.Archive.DisplayFirstComic()
                    End If
                Else
                    Comics.Archive.Display(Nothing)
                    Gui.DisplayComicAltText(Nothing)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Also reached from the Enter key. For a definition it starts a download of the selected
        ''' comic, but only when no comic download is already running. For an imported comic it
        ''' opens the comic's directory through the shell.
        ''' </summary>
        Friend Sub lvwComics_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwComics.DoubleClick
            If lvwComics.SelectedItems.Count > 0 AndAlso Not Comics.Download.IsDownloadingComic Then
                If Not TypeOf lvwComics.SelectedItems(0).Tag Is VirtualComic Then
                    Dim dlp As New Comics.Download.ComicDownloadParameters(lvwComics.SelectedItems(0))
                    Comics.Download.DownloadSelectedComic(dlp)

                Else
                    Dim vc As VirtualComic = CType(lvwComics.SelectedItems(0).Tag, VirtualComic)
                    ' If the directory no longer exists, nothing happens and no message is shown.
                    If Helpers.IO.DirectoryExists(vc.Directory) Then
                        ' Open the comic's directory folder
                        Try
                            Process.Start(vc.Directory)

                        Catch ex As Exception
                            ' Any failure from the shell launch is reported with the exception
                            ' message instead of ending the handler with an error.
                            MessageBox.Show("There seemed to be a problem trying to open the " + vc.Name + " comic's directory." + ControlChars.NewLine + ControlChars.NewLine + _
                                "    Error: " + ex.Message, "Open Comic's Directory", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End Try
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' The mouse's back and forward side buttons move through the archive the same way as the
        ''' Previous and Next menu items.
        ''' </summary>
        Private Sub lvwComics_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lvwComics.MouseUp
            Select Case e.Button
                Case Windows.Forms.MouseButtons.XButton1
                    ' Back
                    mnuGoPrevious.PerformClick()

                Case Windows.Forms.MouseButtons.XButton2
                    ' Forward
                    mnuGoNext.PerformClick()
            End Select
        End Sub

        Friend Sub lvwComics_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwComics.KeyUp
            ' The save-image handler sets this flag before showing its dialog. Exactly one key
            ' release that reaches the list is then discarded, for example the one that closed the
            ' dialog, and the flag is reset.
            If UserIsRenamingComic Then
                UserIsRenamingComic = False
                Exit Sub
            End If

            Select Case e.KeyCode
                Case Keys.F3
                    ' F3 works only while the archive browser form exists. It clicks that form's
                    ' open-folder toolbar button.
                    If Common.Forms.ArchiveBrowser IsNot Nothing Then
                        Common.Forms.ArchiveBrowser.tbrMain_OpenContainingFolder.PerformClick()
                    End If

                Case Keys.F5
                    ' Reload comic definitions
                    mnuComics_Definitions_Reload.PerformClick()

                ' Every variant depends on mnuGoPrevious being enabled. Ctrl is checked before
                ' Shift, so Ctrl+Shift+Left goes to the previous website page, not to the first
                ' image.
                Case Keys.BrowserBack, Keys.Left, Keys.OemOpenBrackets
                    ' Back
                    If mnuGoPrevious.Enabled Then
                        If e.Control Then
                            mnuGoWebsitePrevious.PerformClick()
                        ElseIf e.Shift Then
                            mnuGoFirst.PerformClick()
                        Else
                            mnuGoPrevious.PerformClick()
                        End If
                    End If

                ' Mirrors the back keys: Ctrl goes to the next website page, Shift to the last
                ' image, and no modifier to the next image. All of them depend on mnuGoNext being
                ' enabled.
                Case Keys.BrowserForward, Keys.Right, Keys.OemCloseBrackets
                    ' Forward
                    If mnuGoNext.Enabled Then
                        If e.Control Then
                            mnuGoWebsiteNext.PerformClick()
                        ElseIf e.Shift Then
                            mnuGoLast.PerformClick()
                        Else
                            mnuGoNext.PerformClick()
                        End If
                    End If

                ' Enter does the same as a double-click, which downloads the comic or opens its
                ' folder.
                Case Keys.Enter
                    lvwComics_DoubleClick(lvwComics, Nothing)

                Case Keys.Escape
                    ' Escape first leaves full screen. Otherwise it is passed on only when the
                    ' tray icon is shown; without one the key does nothing.
                    If Gui.IsFullscreen Then
                        mnuTools_FullScreen.PerformClick()
                    ElseIf [Common].Settings.Main.ShowTrayIcon Then
                        PerformKeyboardAction(Keys.Escape)
                    End If

                Case Keys.Delete
                    ' Shift+Delete deletes through the archive browser when that form exists. Any
                    ' other Delete goes to the general keyboard handler.
                    If (e.Shift) AndAlso (Common.Forms.ArchiveBrowser IsNot Nothing) Then
                        Common.Forms.ArchiveBrowser.tbrMain_Delete.PerformClick()
                    Else
                        ' Resend to our hot key event
                        PerformKeyboardAction(e.KeyCode)
                    End If

                Case Keys.B
                    ' Ctrl+B bookmarks only when the archive browser form exists. Otherwise B goes
                    ' to the general keyboard handler like any other key.
                    If (e.Control) AndAlso (Common.Forms.ArchiveBrowser IsNot Nothing) Then
                        ' Bookmark
                        Common.Forms.ArchiveBrowser.tbrMain_Bookmark.PerformClick()
                    Else
                        ' Resend to our hot key event
                        PerformKeyboardAction(e.KeyCode)
                    End If

                ' Keys with no case above are sent to both PerformKeyboardAction and
                ' Keyboard.HandleInput, so both of them see the same key.
                Case Else
                    ' Resend to our hot key event
                    PerformKeyboardAction(e.KeyCode)
                    ' The user's own shortcuts (SettingsUser.xml) for keys with no meaning above.
                    [Common].Keyboard.HandleInput(e)

            End Select
        End Sub

        Private Sub lvwComics_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwComics.DragEnter
            ' Only a file drop is accepted, and the cursor shows a copy. Any other data shows the
            ' no-drop cursor, so DragDrop can assume FileDrop data.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        ''' <summary>
        ''' CBR archives take priority. Every dropped .cbr file is imported, and strCbrFilename ends
        ''' up holding the name of the last one, without its extension. A directory is imported only
        ''' when no CBR was dropped. Example: dropping a.cbr, b.cbr and a folder imports both
        ''' archives, ignores the folder and then selects b.
        ''' </summary>
        Private Sub lvwComics_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwComics.DragDrop
            Dim droppedFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim strImportPath As String = Nothing
            Dim strCbrFilename As String = Nothing

            ' First try and import CBR archive files
            For Each Filename As String In droppedFiles
                ' The extension test lowercases the name, so ".CBR" is matched too.
                If Filename.ToLower.EndsWith(".cbr") Then
                    Helpers.Cbr.Import(Filename)
                    strCbrFilename = Path.GetFileNameWithoutExtension(Filename)
                End If
            Next

            ' No CBR files imported, so try and import a directory
            If strCbrFilename Is Nothing Then
                For Each Filename As String In droppedFiles
                    If Not Filename.ToLower.EndsWith(".cbr") AndAlso Helpers.Path.IsDirectory(Filename) Then
                        strImportPath = Filename
                        Exit For
                    End If
                Next

                ' Nothing importable was found, so the handler returns before the definitions
                ' reload.
                If strImportPath Is Nothing Then
                    MessageBox.Show("Only directories can be imported using drag and drop. To import images, please use the File menu.", "Import Directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf droppedFiles.Length > 1 Then
                    MessageBox.Show("Please note that only one directory can be imported at a time. Click on OK to continue.", "Import Directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Common.Forms.ShowImportDirectory(strImportPath)
            End If

            ' Reloads the definitions after either kind of import, so the new comics appear in the
            ' list.
            Common.Forms.Main.mnuComics_Definitions_Reload.PerformClick()

            If strCbrFilename Is Nothing Then Exit Sub

            ' FindItemWithText finds the first item whose text starts with the archive name. The
            ' selection handler is called directly so the imported comic is loaded at once, and
            ' DoEvents lets the window repaint.
            lvwComics.SelectedItems.Clear()
            Dim li As ListViewItem = lvwComics.FindItemWithText(strCbrFilename)
            If li IsNot Nothing Then
                li.EnsureVisible()
                li.Selected = True
                li.Focused = True
                lvwComics_SelectedIndexChanged(Nothing, Nothing)
                Application.DoEvents()
            End If
        End Sub
#End Region

#Region " Top Menu - Comic Events "

#Region " Main - Edit "

        ''' <summary>
        ''' Pressing the left button on the picture starts a drag: MouseMove scrolls the panel by
        ''' the distance from this point until MouseUp.
        ''' </summary>
        Private Sub picComic_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles picComic.MouseDown
            ' Only the left button starts a drag. The start point is what MouseMove measures from
            ' until the button is released.
            If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
            IsMouseDown = True
            MouseStartPoint = e.Location
            SetMouseCursor()
        End Sub

        Private Sub picComic_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles picComic.MouseMove
            If IsMouseDown Then
                ' The getter returns negative offsets, so subtracting it adds the current scroll.
                ' The new offset is the drag distance plus the current offset. Example: offset 100
                ' down (getter Y = -100), pressed at Y = 200, now at Y = 180: (200 - 180) - (-100)
                ' = 120, so dragging up by 20 scrolls 20 further down.
                panelContainer.AutoScrollPosition = New Point((MouseStartPoint.X - e.X) - panelContainer.AutoScrollPosition.X, (MouseStartPoint.Y - e.Y) - panelContainer.AutoScrollPosition.Y)
            End If
        End Sub

        Private Sub picComic_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles picComic.MouseUp
            ' Any button release ends the drag, and the cursor is set again for the not-dragging
            ' state.
            IsMouseDown = False
            SetMouseCursor()
        End Sub

        Private Sub SplitContainer_SplitterMoved(sender As System.Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer.SplitterMoved
            ' The splitter position is saved to settings, then the splash is repositioned and the
            ' image is placed again for the new panel size.
            [Common].Settings.Main.SplitterX = e.SplitX
            RepositionSplash()
            Gui.SetImagePosition()
        End Sub

        Private Sub mnuStop_Click(sender As System.Object, e As System.EventArgs) Handles mnuStop.Click
            ' Are we downloading an archive comic?
            If Comics.ArchiveBrowser.IsDownloadingWebArchive AndAlso Common.Forms.ArchiveBrowser IsNot Nothing Then
                mnuStop.Visible = False
                Common.Forms.ArchiveBrowser.tbrWebArchive_DownloadPrevious.PerformClick()

            Else
                ' Try to cancel the update process
                Comics.Update.StopPressed = True
                ' Disabled and repainted at once, so the user sees the stop was taken even while
                ' work is still running.
                mnuStop.Enabled = False
                mnuStop.Invalidate()

                ' Ends all-unread mode and turns the category dropdown back on.
                If Comics.Update.IsDownloadingAllUnread Then
                    Comics.Update.IsDownloadingAllUnread = False
                    cboCategory.Enabled = True
                End If

                ' If we're not in the process of an update, then hide the menu
                If Not Comics.Update.IsCheckingForUpdates AndAlso Not Comics.Download.IsDownloadingComic Then
                    mnuStop.Visible = False
                End If
            End If
        End Sub
#End Region

#Region " Main - Help "

        ''' <summary>
        ''' Shows details of the selected comic. It does nothing in full screen or when CurrentComic
        ''' is Nothing, whatever kind of item is selected.
        ''' </summary>
        Private Sub mnuArchiveIndicator_Click(sender As System.Object, e As System.EventArgs) Handles mnuArchiveIndicator.Click
            If Gui.IsFullscreen Then Exit Sub
            If Comics.Comic.CurrentComic Is Nothing Then Exit Sub

            If lvwComics.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select a comic from the comics list.", "Comic Information", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim Comic As VellaZa.Libraries.Comic.Definition

            Dim filesize As Long
            Dim usedSpaceMsg, filesizeMsg As String
            Dim usedSpace As Long

            Dim msg As String = ""

            ' For an imported comic, only its name, the parent of its directory and its
            ' VirtualType are shown.
            If TypeOf lvwComics.SelectedItems(0).Tag Is VirtualComic Then
                Dim vc As VirtualComic = CType(lvwComics.SelectedItems(0).Tag, VirtualComic)

                msg &= ControlChars.NewLine & vc.Name
                msg &= ControlChars.NewLine & "   Path: " & Path.GetDirectoryName(vc.Directory)
                msg &= ControlChars.NewLine & "   VirtualType: " & Path.GetFileName(vc.VirtualType.ToString)

                MessageBox.Show(msg, "Comic Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                Comic = Comics.Comic.CurrentComic
                ' Reads two sizes: the current image file, and every file in its directory and all
                ' subdirectories. Both are formatted by FormatBytes with the same format string.
                filesize = Helpers.IO.Filesize(Comics.Comic.CurrentFilename)
                usedSpace = Helpers.Path.GetSize(Path.GetDirectoryName(Comics.Comic.CurrentFilename), "*.*", SearchOption.AllDirectories)
                usedSpaceMsg = Helpers.Numeric.FormatBytes("%s%u", usedSpace)
                filesizeMsg = Helpers.Numeric.FormatBytes("%s%u", filesize)

                msg &= ControlChars.NewLine & Comic.Name
                msg &= ControlChars.NewLine & "   Path: " & Path.GetDirectoryName(Comics.Comic.CurrentFilename)
                msg &= ControlChars.NewLine & "   Filename: " & Path.GetFileName(Comics.Comic.CurrentFilename)
                msg &= ControlChars.NewLine & "   Filesize: " & filesizeMsg
                msg &= ControlChars.NewLine & "   Version: " & Comic.Version & ControlChars.NewLine

                msg &= ControlChars.NewLine & "Comic Information"
                msg &= ControlChars.NewLine & "   Rating: " & Comic.Rating.ToString
                msg &= ControlChars.NewLine & "   Genre: " & Comic.Genre.ToString
                msg &= ControlChars.NewLine & "   Language: " & Comic.Language
                msg &= ControlChars.NewLine & "   Publisher: " & Comic.PublisherUrl
                ' Archive support is reported as True when either the previous or the next
                ' redirect URL is non-empty.
                msg &= ControlChars.NewLine & "   Archive Support: " & ((Comic.PreviousRedirectUrl.Length > 0) OrElse (Comic.NextRedirectUrl.Length > 0)).ToString
                msg &= ControlChars.NewLine & "   Used Space: " & usedSpaceMsg & ControlChars.NewLine

                msg &= ControlChars.NewLine & "Comic Flags"
                msg &= ControlChars.NewLine & "   IsCustom: " & Comic.IsCustom.ToString
                msg &= ControlChars.NewLine & "   Is" & Common.Gui.Word_FavouriteInitialCap & ": " & Comic.IsFavourite.ToString
                msg &= ControlChars.NewLine & "   IsNew: " & Comic.IsNew.ToString
                msg &= ControlChars.NewLine & "   AltText: " & Comic.AltText.ToString
                msg &= ControlChars.NewLine & "   GoUpPath: " & Comic.GoUpPath.ToString
                msg &= ControlChars.NewLine & "   RedirectUrlIndex: " & Comic.RedirectUrlIndex.ToString
                msg &= ControlChars.NewLine & "   IgnoreImages: " & Comic.IgnoreImages
                msg &= ControlChars.NewLine & "   StripStrings: " & Comic.StripStrings
                msg &= ControlChars.NewLine & "   VersionMode: " & Comic.VersionMode.ToString
                msg &= ControlChars.NewLine & "   Data: " & Comic.Data
                msg &= ControlChars.NewLine & "   Notes: " & Comic.Notes

                MessageBox.Show(msg, "Comic Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' The toolbar zoom buttons reuse the Edit menu zoom items.
        ''' </summary>
        Private Sub mnuZoomIn_Click(sender As System.Object, e As System.EventArgs) Handles mnuZoomIn.Click
            mnuEdit_Zoom_In.PerformClick()
        End Sub

        Private Sub mnuZoomOut_Click(sender As System.Object, e As System.EventArgs) Handles mnuZoomOut.Click
            mnuEdit_Zoom_Out.PerformClick()
        End Sub

        ''' <summary>
        ''' Minimising to the tray runs the same code as double-clicking the tray icon.
        ''' </summary>
        Private Sub mnuMinimiseToSystay_Click(sender As System.Object, e As System.EventArgs) Handles mnuMinimiseToSystay.Click
            Systray_DoubleClick(Nothing, Nothing)
        End Sub

        Private Sub mnuFile_ImportDirectory_Click(sender As System.Object, e As System.EventArgs) Handles mnuFile_ImportDirectory.Click
            ' Browse for the directory to import into a virtual file structure that we can use to view the comics via Ixmetec
            Dim dlg As New FolderBrowserDialog
            With dlg
                ' The browser starts at the desktop. Cancel does nothing, and OK hands the chosen
                ' folder to the import window.
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Description = "Select the directory (containing images) that you would like to make browseable via Ixmetec. An options window will appear immediately after clicking OK."
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Common.Forms.ShowImportDirectory(.SelectedPath)
                End If
            End With
        End Sub

        Private Sub mnuFile_ImportImage_Click(sender As System.Object, e As System.EventArgs) Handles mnuFile_ImportImage.Click
            ' An image import needs a target comic, so a selected list item is required.
            If lvwComics.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select a comic within the comics list first. Any imported images will then be placed within that comic's archive.", "Import Images", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' If no comic is current yet, the selection handler is run to set one. That handler's
            ' UserFired and start-up checks still apply.
            If Comics.Comic.CurrentComic Is Nothing Then
                lvwComics_SelectedIndexChanged(Nothing, Nothing)
            End If

            Dim DestinationFilename As String
            Dim Filename As String
            Dim ComicName As String = ""
            Dim Path As String = ""
            Dim ImportedImages As Integer

            ' The target folder is the imported comic's Directory, or the folder holding the
            ' current comic's image file. A definition with no downloaded image file has no folder
            ' to copy into.
            If TypeOf lvwComics.SelectedItems(0).Tag Is VirtualComic Then
                ComicName = CType(lvwComics.SelectedItems(0).Tag, VirtualComic).Name
                Path = CType(lvwComics.SelectedItems(0).Tag, VirtualComic).Directory
            ElseIf TypeOf lvwComics.SelectedItems(0).Tag Is Comic.Definition Then
                ComicName = Comics.Comic.CurrentComic.Name
                Path = System.IO.Path.GetDirectoryName(Comics.Comic.CurrentFilename)
            End If

            ' An empty name or folder stops the import. The message refers to the ArchiveComics
            ' setting and to having at least one downloaded comic.
            If ComicName.Length = 0 Or (Path Is Nothing OrElse Path.Length = 0) Then
                MessageBox.Show("Please ensure ArchiveComics isn't set to None within the Settings window, and that you have downloaded at least one comic for " & Comics.Comic.CurrentComic.Name & " before attempting to import images into its archive.", "Import Images", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            DestinationFilename = ""

            ' Display error report for files we failed to import
            Dim msg As String = ""

            dlgOpen.Filter = "Supported Images (*.png;*.jpg;*.gif;*.bmp)|*.png;*.jpg;*.gif;*.bmp|All Files (*.*)|*.*"
            dlgOpen.Title = "Select the image(s) to import into " & ComicName & "'s archive ..."

            dlgOpen.Multiselect = True
            dlgOpen.RestoreDirectory = True
            If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Each chosen file is copied into the folder. A False result from CopyFile and a
                ' thrown exception are both counted as failures, and the file is added to the
                ' report list without stopping the loop.
                For Each Filename In dlgOpen.FileNames
                    Try
                        ' Imported files keep their own names and go into the comic's folder.
                        DestinationFilename = System.IO.Path.Combine(Path, System.IO.Path.GetFileName(Filename))
                        If Helpers.IO.CopyFile(Filename, DestinationFilename) Then
                            ImportedImages = ImportedImages + 1
                        Else
                            msg &= "    " & System.IO.Path.GetFileName(Filename) & ControlChars.NewLine
                        End If
                    Catch ex As Exception
                        msg &= "    " & System.IO.Path.GetFileName(Filename) & ControlChars.NewLine
                    End Try
                Next

                If msg.Length > 0 Then
                    MessageBox.Show("The following files could not be copied to " & ComicName & "'s archive folder:" & ControlChars.NewLine & _
                            ControlChars.NewLine & msg, "Import Images", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ' The list is reloaded only when at least one file was copied.
                If ImportedImages > 0 Then
                    ' Refresh the Comics list to reflect the new image count
                    mnuComics_Definitions_Reload.PerformClick()
                End If
            End If
        End Sub

        Private Sub mnuFile_SaveComicImage_Click(sender As System.Object, e As System.EventArgs) Handles mnuFile_SaveComicImage.Click
            ' The filter depends on whether the current image's format is recognised. Example: a
            ' ".jpg" result makes the first entry "*.jpg", saved as-is, followed by four
            ' recompress options, and KnownType stays True. An unrecognised format gives only the
            ' four recompress options, and KnownType is False.
            Dim DefaultExtension As String = Comic.Utility.Imaging.GetImageFormatExtension(Comics.Comic.CurrentFilename)
            Dim KnownType As Boolean = True
            If DefaultExtension IsNot Nothing Then
                DefaultExtension = "Original Format - File will be copied as-is|*" & DefaultExtension & "|PNG - File will be recompressed in this format (*.png)|*.png|JPEG - File will be recompressed in this format (*.jpg)|*.jpg|GIF - File will be recompressed in this format (*.gif)|*.gif|BMP - File will be recompressed in this format (*.bmp)|*.bmp"
            Else
                DefaultExtension = "PNG (*.png)|*.png|JPEG (*.jpg)|*.jpg|GIF (*.gif)|*.gif|BMP (*.bmp)|*.bmp"
                KnownType = False
            End If

            dlgSave.Title = "Enter the filename for the comic image..."
            ' The suggested name is Comics.Archive.CurrentFilename without its extension.
            dlgSave.FileName = System.IO.Path.GetFileNameWithoutExtension(Comics.Archive.CurrentFilename)
            dlgSave.Filter = DefaultExtension
            dlgSave.RestoreDirectory = True

            ' Set before the dialog opens, so the next key release reaching the list is ignored by
            ' its KeyUp handler.
            UserIsRenamingComic = True

            If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' SaveImage is given the dialog itself, so it can read both the chosen file name
                ' and the chosen filter, and KnownType tells it whether an original-format entry
                ' exists.
                Helpers.Imaging.SaveImage(picComic.Image, dlgSave, KnownType)
            End If
        End Sub

        Private Sub mnuFile_Exit_Click(sender As System.Object, e As System.EventArgs) Handles mnuFile_Exit.Click
            Close()
        End Sub

        Private Sub mnuEdit_Rotation_Clockwise_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_Rotation_Clockwise.Click
            ' Rotation and flips change the displayed image through Gui.RotateFlipImage, not the
            ' file on disk.
            Gui.RotateFlipImage(picComic.Image, RotateFlipType.Rotate90FlipNone)
        End Sub

        Private Sub mnuEdit_Rotation_AntiClockwise_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_Rotation_AntiClockwise.Click
            Gui.RotateFlipImage(picComic.Image, RotateFlipType.Rotate270FlipNone)
        End Sub

        Private Sub mnuEdit_Rotation_FlipHorizontal_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_Rotation_FlipHorizontal.Click
            Gui.RotateFlipImage(picComic.Image, RotateFlipType.RotateNoneFlipX)
        End Sub

        Private Sub mnuEdit_Rotation_FlipVertical_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_Rotation_FlipVertical.Click
            ' Rotate180FlipX has the same effect as RotateNoneFlipY, which is a vertical flip.
            Gui.RotateFlipImage(picComic.Image, RotateFlipType.Rotate180FlipX)
        End Sub

        Private Sub mnuEdit_Zoom_In_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_Zoom_In.Click
            ' Both zoom directions, from the toolbar or the Edit menu, go through Gui.ZoomImage.
            Gui.ZoomImage(Enumeration.Direction.In)
        End Sub

        Private Sub mnuEdit_Zoom_Out_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_Zoom_Out.Click
            Gui.ZoomImage(Enumeration.Direction.Out)
        End Sub

        Private Sub mnuEdit_CopyComicToClipboard_Click(sender As System.Object, e As System.EventArgs) Handles mnuEdit_CopyComicToClipboard.Click
            ' Clipboard errors, such as no image being shown or the clipboard being held by
            ' another process, are caught and reported instead of ending the handler with an
            ' error.
            Try
                Clipboard.Clear()
                Clipboard.SetImage(picComic.Image)
            Catch ex As Exception
                MessageBox.Show("Error copying comic to the clipboard: " & ex.Message, "Copy Comic to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub
#End Region

    End Class

End Namespace
