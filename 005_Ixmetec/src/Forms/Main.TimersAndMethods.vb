' Drives the main comics window: menu and label click handlers, timers for update checks,
' scheduled downloads, tray-icon flashing and startup tasks, and helpers that fill the comic list,
' map hotkeys, hide or show the window and download earlier strips. Shared flags on Comics.Update,
' Comics.Download and Comics.ArchiveBrowser tell each timer whether a check, catch-up or download
' is already under way, so the timers skip work instead of overlapping it. Catching up runs in
' order: CatchUp sets IsCatchingUp and clears the stored web version, DownloadPreviousComic starts
' a background thread on the selected item, and doDownloadPreviousComicItem resolves the previous
' strip, downloads it and records it as the new web version. Many handlers reuse menu logic
' through PerformClick rather than calling it directly.
Imports System.Threading
Imports VellaZa.Libraries

Namespace Forms

Partial Class Main
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Controls"

#End Region

#Region "Events"

#Region "Context Menu: Comics"

    ''' <summary>
    ''' Flags every selected definition as downloaded-but-unread and refreshes its list icon.
    ''' Virtual or lost entries, whose Tag is not a Definition, are skipped.
    ''' </summary>
    Private Sub ctxComics_Advanced_MarkAsUnreadDownloaded_Click(sender As Object, e As EventArgs) Handles ctxComics_Advanced_MarkAsUnreadDownloaded.Click

        If lvwComics.SelectedItems.Count = 0 Then Exit Sub

        Dim selectedComic As Comic.Definition = Nothing
        For Each item As ListViewItem In lvwComics.SelectedItems
            If TypeOf item.Tag Is Comic.Definition Then
                selectedComic = item.Tag
                If selectedComic IsNot Nothing Then
                    selectedComic.IsDownloadedNew = True
                    [Common].Gui.SetListviewItemImage(item, False)
                End If
            End If
        Next
        ' Versions are saved once, after the loop, through the parent of the last definition
        ' handled. If the selection held no definitions, nothing is saved.
        If selectedComic IsNot Nothing Then selectedComic.Parent.SaveVersions()
    End Sub

    ''' <summary>
    ''' Sends the current comic's whole archive folder to the recycle bin after a confirmation that
    ''' shows strip count and disk use. It exits quietly when no comic is current or the folder does
    ''' not exist.
    ''' </summary>
    Private Sub ctxComics_Advanced_RemoveArchive_Click(sender As Object, e As EventArgs) Handles ctxComics_Advanced_RemoveArchive.Click
        If Comics.Comic.CurrentComic Is Nothing Then Exit Sub

        Dim ComicArchivePath As String = IO.Path.Combine([Common].Settings.Main.ArchivePath, Comics.Comic.CurrentComic.NameOsFriendly)
        If Not Helpers.Path.DirectoryExists(ComicArchivePath) Then Exit Sub

        ' GetFiles may give Nothing. An empty list is used instead, so the prompt shows 0 strips
        ' rather than failing on Count.
        Dim files As List(Of String) = Helpers.Path.GetFiles(ComicArchivePath, Helpers.Imaging.SupportedFormats, True, System.IO.SearchOption.AllDirectories)
        If files Is Nothing Then files = New List(Of String)

        ' The size is integer-divided by 1024 for the KB figure. For example, 1,572,864 becomes
        ' 1,536, and anything under 1024 shows as 0.
        Dim Message As String = String.Format("Comic: {0}" & vbNewLine & "Total Strips: {1}" & vbNewLine & "Used Diskspace: {2} KB" & vbNewLine & vbNewLine & "Are you sure you want to remove this entire comic's archive?" & vbNewLine & "It will be placed in the recycle bin for later recovery, if required.", Comics.Comic.CurrentComic.Name, files.Count.ToString("N0"), (Helpers.Path.GetSize(ComicArchivePath, Helpers.Imaging.SupportedFormats, System.IO.SearchOption.AllDirectories) \ 1024).ToString("N0"))
        If MessageBox.Show(Message, "Remove Comic", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' Remove Comic Archive

        If Helpers.Path.DeleteToRecycleBin(ComicArchivePath) Then
            ' Emptying the stored version and saving it makes the comic look never-downloaded.
            ' Calling the selection handler directly then redraws the panel for the now-missing
            ' archive.
            If Comics.Comic.CurrentComic IsNot Nothing Then Comics.Comic.CurrentComic.Version = ""
            Comics.Comic.Service.SaveVersions()
            Me.lvwComics_SelectedIndexChanged(Nothing, Nothing)
        Else
            MessageBox.Show("There was an error removing the comic archive.", "Remove Comic", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Both report items hand the whole reporting job to ReportComics and differ only in the report
    ''' type.
    ''' </summary>
    Private Sub ctxComics_Report_Ended_Click(sender As Object, e As EventArgs) Handles ctxComics_Report_Ended.Click
        Comics.Comic.ReportComics(Enumeration.ReportType.Ended)
    End Sub

    Private Sub ctxComics_Report_NotWorking_Click(sender As Object, e As EventArgs) Handles ctxComics_Report_NotWorking.Click
        Comics.Comic.ReportComics(Enumeration.ReportType.NotWorking)
    End Sub

#End Region

#Region "Context Menu: ComicImage"

    Private Sub ctxComicImage_ViewPublisher_Click(sender As Object, e As EventArgs) Handles ctxComicImage_ViewPublisher.Click
        ' Both view items act on the selected definition and open a browser only when the URL is
        ' non-empty.
        Dim selectedComic As Comic.Definition = [Common].Gui.GetSelectedComic
        If selectedComic Is Nothing Then Exit Sub
        If selectedComic.PublisherUrl.Length > 0 Then Helpers.General.LaunchBrowser(selectedComic.PublisherUrl)
        Exit Sub
    End Sub

    Private Sub ctxComicImage_ViewWebPage_Click(sender As Object, e As EventArgs) Handles ctxComicImage_ViewWebPage.Click
        Dim selectedComic As Comic.Definition = [Common].Gui.GetSelectedComic
        If selectedComic Is Nothing Then Exit Sub
        If selectedComic.LatestComicUrl.Length > 0 Then Helpers.General.LaunchBrowser(selectedComic.LatestComicUrl)
        Exit Sub
    End Sub

    Private Sub ctxComicImage_ViewAltText_Click(sender As Object, e As EventArgs) Handles ctxComicImage_ViewAltText.Click
        ' labAltText.Tag holds the raw alt text for the shown strip. Nothing means the strip has
        ' none, so no box appears.
        If labAltText.Tag IsNot Nothing Then MessageBox.Show(DirectCast(labAltText.Tag, String), "Alt-Text", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ctxAltText_CopyToClipboard_Click(sender As Object, e As EventArgs) Handles ctxAltText_CopyToClipboard.Click
        Try
            ' Clearing first means stale content is not left on the clipboard if SetText then
            ' fails. A locked clipboard, or a Nothing or empty Tag, which SetText rejects, ends up
            ' in the error box.
            Clipboard.Clear()
            Clipboard.SetText(DirectCast(labAltText.Tag, String))
        Catch ex As Exception
            MessageBox.Show("There was a problem accessing the clipboard. Please try again." & vbNewLine & vbNewLine & "    Error: " & ex.Message, "Alt-Text: Copy to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub panelContainer_DoubleClick(sender As Object, e As EventArgs) Handles panelContainer.DoubleClick
        ' Double-clicking the image area reuses the Clear Comic menu action.
        mnuEdit_ClearComicImage.PerformClick()
    End Sub

    Private Sub labHeader_Click(sender As Object, e As EventArgs) Handles labHeader.Click
        ' Clicking either splash label dismisses the splash.
        [Common].Gui.SplashText(Nothing, Nothing, Enumeration.SplashTextType.Hide)
    End Sub

    Private Sub labBody_Click(sender As Object, e As EventArgs) Handles labBody.Click
        [Common].Gui.SplashText(Nothing, Nothing, Enumeration.SplashTextType.Hide)
    End Sub

    Private Sub labDownload_Click(sender As Object, e As EventArgs) Handles labDownload.Click
        ' Clicking the progress label or bar hides the progress panel.
        [Common].Gui.SetProgressDisplayPanel(False)
    End Sub

    Private Sub prgDownload_Click(sender As Object, e As EventArgs) Handles prgDownload.Click
        [Common].Gui.SetProgressDisplayPanel(False)
    End Sub

    ''' <summary>
    ''' Esc closes the documentation text box, which sits inside panelContainer in place of the
    ''' comic picture.
    ''' </summary>
    Private Sub txtDocumentation_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDocumentation.KeyPress
        ' Esc
        If e.KeyChar = Chr(Keys.Escape) Then
            Dim editor As TextBox = sender

            panelContainer.Controls.Remove(editor)
            picComic.Visible = True
            ' The picture is raised only when it holds an image. With no image, whatever else is
            ' in the panel stays on top.
            If picComic.Image IsNot Nothing Then picComic.BringToFront()

            editor.Dispose()
            ' Cleared as Help > Documentation does, so the next press shows it again.
            txtDocumentation = Nothing
        End If
    End Sub

    Private Sub labAltText_MouseEnter(sender As Object, e As EventArgs) Handles labAltText.MouseEnter
        If labAltText.Tag Is Nothing Then Exit Sub
        ' A label treats a single & as a mnemonic marker, so " & " is doubled to display
        ' literally. For example, "Cats & Dogs" becomes "Cats && Dogs".
        labAltText.Text = DirectCast(labAltText.Tag, String).Replace(" & ", " && ")
    End Sub

    Private Sub labAltText_MouseLeave(sender As Object, e As EventArgs) Handles labAltText.MouseLeave
        ' Restores the placeholder, so the alt text is visible only while hovering.
        labAltText.Text = "Hover here for the Alt text to this comic"
    End Sub

    Private Sub labAltText_Click(sender As Object, e As EventArgs) Handles labAltText.Click
        ' This undoes the doubling before display, because a message box shows && literally. If
        ' the Tag is Nothing, the placeholder text is shown.
        MessageBox.Show(labAltText.Text.Replace(" && ", " & "), "Alt-Title Text", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Every X miliseconds (depending on preferences) perform a check of known comic websites to check for version differences to what the app currently has stored
    Private Sub tmrComicUpdateCheck_Tick(sender As Object, e As EventArgs) Handles tmrComicUpdateCheck.Tick
        ' This avoids overlapping checks.
        If Not Comics.Update.IsCheckingForUpdates AndAlso Not Comics.ArchiveBrowser.IsDownloadingWebArchive Then
            ' Marks the check as timer-started and then reuses the Check for Updates menu handler.
            Comics.Update.IsAutoComicUpdateCheck = True
            mnuComics_CheckForUpdates.PerformClick()
        Else
            [Common].Logging.Add(Enumeration.LogType.Information, "A previous comics update check appears to be in-progress. Aborting new check. Interval is " & [Common].Settings.Main.ComicUpdateCheckInterval.ToString & " seconds.")
        End If
    End Sub

    ''' <summary>
    ''' Current tray-icon frame, either 0 or 1. It persists between ticks of
    ''' tmrComicUpdatesAvailable.
    ''' </summary>
    Private SystrayIconState As Integer
    Private Sub tmrComicUpdatesAvailable_Tick(sender As Object, e As EventArgs) Handles tmrComicUpdatesAvailable.Tick
        ' Each tick draws only one frame. Something else must re-enable the timer for the icon to
        ' keep alternating.
        tmrComicUpdatesAvailable.Enabled = False
        ' Tray icons are not switched on MacOSX, matching ToggleWindow's early exit there.
        If [Common].Settings.OsPlatform = Enumeration.OsPlatform.MacOSX Then Exit Sub

        ' Flips 0 to 1 and anything else to 0, so the state stays within 0 and 1.
        Select Case SystrayIconState
            Case 0
                SystrayIconState = 1
            Case Else
                SystrayIconState = 0
        End Select

        ' SystrayIconState alternates 0, 1, 0 and is cast straight to SystrayIcon. This relies on
        ' that enum having members with the values 0 and 1.
        [Common].Gui.DisplaySystrayIcon(CType(SystrayIconState, Enumeration.SystrayIcon), True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Starts Download All Unread when the clock's short time string equals one of the
    ''' comma-separated scheduled times.
    ''' </summary>
    Private Sub tmrScheduledDownloading_Tick(sender As Object, e As EventArgs) Handles tmrScheduledDownloading.Tick
        ' An empty or missing schedule turns scheduled updates off rather than leaving the timer
        ' with nothing to match.
        If [Common].Settings.Main.ScheduledUpdateTime Is Nothing OrElse ([Common].Settings.Main.ScheduledUpdateTime.Length = 0) Then
            [Common].Settings.Main.ScheduledUpdates = False
            Exit Sub
        End If

        ' Any running catch-up, update check, bulk download or single download defers the schedule
        ' to a later tick.
        If Comics.Update.IsCatchingUp Then Exit Sub
        If Comics.Update.IsCheckingForUpdates Then Exit Sub
        If Comics.Update.IsDownloadingAllUnread Then Exit Sub
        If Comics.Download.IsDownloadingComic Then Exit Sub

        ' Each entry must match DateTime.Now.ToShortTimeString exactly, in the current culture's
        ' format and with no spaces. With "07:30,19:00", a tick at 07:30 fires and stores "07:30"
        ' in LastCheckedTime. Further ticks in that minute skip it, and 19:00 differs, so it fires
        ' in turn.
        For Each time As String In [Common].Settings.Main.ScheduledUpdateTime.Split(CChar(","))
            If DateTime.Now.ToShortTimeString = time Then
                If LastCheckedTime <> time Then
                    LastCheckedTime = time
                    [Common].Logging.Add(Enumeration.LogType.Debug, "Automatic scheduled downloading has been triggered for " & time & ".")
                    mnuComics_DownloadAllUnread.PerformClick()
                    ' Only one scheduled time is acted on per tick.
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' One-shot timer that runs the startup checks once and then stays disabled.
    ''' </summary>
    Private Sub tmrStartupUpdateChecks_Tick(sender As Object, e As EventArgs) Handles tmrStartupUpdateChecks.Tick
        tmrStartupUpdateChecks.Enabled = False

        ' Lets pending window messages, such as the first paint, run before possibly slow update
        ' checks begin.
        Application.DoEvents()

        ' Check for application update
        If [Common].Settings.Main.CheckForApplicationUpdate Then Helpers.Update.CheckForUpdate(True, True)

        ' Check for new comics
        If [Common].Settings.Main.CheckForNewComics Then mnuComics_CheckForUpdates.PerformClick()
        tmrStartupUpdateChecks.Enabled = False
    End Sub

    ''' <summary>
    ''' One-shot timer that hides the window shortly after start. ToggleWindow picks hide because
    ''' the menu text still reads "Hide Window".
    ''' </summary>
    Private Sub tmrMinimiseOnStartup_Tick(sender As Object, e As EventArgs) Handles tmrMinimiseOnStartup.Tick
        tmrMinimiseOnStartup.Enabled = False
        ToggleWindow()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' The list is built in three passes. First come database definitions filtered by category.
    ''' Next come virtual comics from the ComicsVirtual INI file, except in DefaultComics. Last come
    ''' archive folders not tied to any definition. BeginUpdate and EndUpdate wrap the passes so the
    ''' list repaints once.
    ''' </summary>
    Friend Sub DisplayComics(category As Enumeration.ComicsCategory)
        lvwComics.BeginUpdate()
        lvwComics.Items.Clear()

        ' ForceAdd starts False and is reset after each add. Definitions that match no case, or a
        ' category value outside these cases, are left out.
        Dim ForceAdd As Boolean
        For Each comicEntry As Comic.Definition In Comics.Comic.Service.Database.Definitions
            Dim item As New ListViewItem(comicEntry.Name) With {.Tag = comicEntry}

            Select Case category
                Case Enumeration.ComicsCategory.AllComics
                    ForceAdd = True
                Case Enumeration.ComicsCategory.DefaultComics
                    If Not comicEntry.IsCustom Then ForceAdd = True
                Case Enumeration.ComicsCategory.MyFavouriteComics
                    If comicEntry.IsFavourite Then ForceAdd = True
                Case Enumeration.ComicsCategory.MyComics
                    If comicEntry.IsCustom Then ForceAdd = True
                Case Enumeration.ComicsCategory.EditorPicks
                    ' Editor picks are marked by a "*" anywhere in the definition's Data string.
                    If comicEntry.Data.Contains("*") Then ForceAdd = True
                Case Enumeration.ComicsCategory.RatingEveryone
                    If comicEntry.Rating = VellaZa.Libraries.Comic.Rating.Everyone Then ForceAdd = True
                Case Enumeration.ComicsCategory.RatingTeen
                    If comicEntry.Rating = VellaZa.Libraries.Comic.Rating.Teen Then ForceAdd = True
                Case Enumeration.ComicsCategory.RatingAdult
                    If comicEntry.Rating = VellaZa.Libraries.Comic.Rating.Adult Then ForceAdd = True
            End Select

            If ForceAdd Then
                lvwComics.Items.Add(item)
                [Common].Gui.SetListviewItemImage(item, False)
                ForceAdd = False
            End If
        Next

        If category <> Enumeration.ComicsCategory.DefaultComics Then
            ' Each INI section name is a virtual comic's name. Sections with an empty or missing
            ' Path value are ignored.
            Dim VirtualComics As List(Of String) = Helpers.INI.GetSectionNames([Common].Locations.File.ComicsVirtual)
            If VirtualComics IsNot Nothing AndAlso VirtualComics.Count > 0 Then
                For Each itemKey As String In VirtualComics
                    Dim itemPath As String = Helpers.INI.ReadString(itemKey, "Path", "", [Common].Locations.File.ComicsVirtual)
                    If itemPath IsNot Nothing AndAlso itemPath.Length > 0 Then
                        Dim virtualComic As New Types.VirtualComic(itemKey, itemPath) With {.VirtualType = Comics.Comic.GetVirtualComicType(itemKey)}

                        Dim item As New ListViewItem(itemKey) With {.Tag = virtualComic}
                        ' Bottom grouping appends. Otherwise each entry is inserted at index 0, so
                        ' sections A, B, C end up listed C, B, A above the definitions.
                        If [Common].Settings.Main.VirtualComicSorting = Enumeration.VirtualGrouping.Bottom Then
                            lvwComics.Items.Add(item)
                        Else
                            lvwComics.Items.Insert(0, item)
                        End If
                        [Common].Gui.SetListviewItemImage(item, False)
                    End If
                Next
            End If
        End If

        ' Archive folders whose name matches no definition's folder name (case-insensitive) are
        ' listed as lost comics. This happens in every category.
        Dim LostFoundArchives As List(Of String) = Helpers.Path.GetDirectories([Common].Locations.Path.ComicsArchive, True)
        If LostFoundArchives IsNot Nothing Then
            Dim knownComic As Comic.Definition
            Dim Existing As Boolean
            For Each folder As String In LostFoundArchives
                Existing = False
                For Each knownComic In Comics.Comic.Service.Database.Definitions
                    ' Every definition is compared, with no early exit. The names are lower-cased,
                    ' so "Foo" and "foo" count as the same folder.
                    If knownComic.NameOsFriendly.ToLower = Helpers.Path.GetLastPath(folder).ToLower Then Existing = True
                Next

                If Not Existing Then
                    Dim lostComic As New Types.VirtualComic(Helpers.Path.GetLastPath(folder), folder)
                    Dim item As New ListViewItem(lostComic.Name) With {.Tag = lostComic}
                    If [Common].Settings.Main.VirtualComicSorting = Enumeration.VirtualGrouping.Bottom Then
                        lvwComics.Items.Add(item)
                    Else
                        lvwComics.Items.Insert(0, item)
                    End If
                    [Common].Gui.SetListviewItemImage(item, False)
                Else
                    Existing = False
                End If
            Next
        End If

        ' Download All Unread is enabled only when the list holds something.
        mnuComics_DownloadAllUnread.Enabled = (lvwComics.Items.Count > 0)
        If lvwComics.Items.Count > 0 Then
            ' Selecting and focusing the first item lets the selection handler load that comic. An
            ' empty list clears the image through the Clear Comic action.
            lvwComics.Items(0).Selected = (lvwComics.Items.Count > 0)
            lvwComics.Items(0).Focused = (lvwComics.Items.Count > 0)
        Else
            [Common].Forms.Main.mnuEdit_ClearComicImage.PerformClick()
        End If
        ' Sizes the comic column to its longest name after all three passes have run.
        colComics_Comic.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvwComics.EndUpdate()
    End Sub

    ' Handles the actions that are perform by the keyboard when pressing certain keys from within the Main form
    Private Sub PerformKeyboardAction(key As Keys)
        ' Escape, Space, F12 and Delete each look up their own action setting and share the same
        ' five actions. Other keys, or unmatched settings, do nothing.
        Select Case key
            Case Keys.Escape
                Select Case [Common].Settings.Main.KeyEscape
                    Case Enumeration.Action.ViewNextNewComic
                        ' Next-new prefers comics whose new strip is not yet downloaded, passing
                        ' the auto-download preference. It falls back to comics already downloaded
                        ' but unread.
                        If Comics.Comic.HasUndownloadedComic Then
                            Comics.Comic.SelectNextNewComic([Common].Settings.Main.AutoDownloadOnViewNextNewComic)
                        Else
                            Comics.Comic.SelectNextNewUnreadComic()
                        End If
                    Case Enumeration.Action.ViewComicWebsite
                        ctxComicImage_ViewWebPage.PerformClick()
                    Case Enumeration.Action.ClearComic
                        mnuEdit_ClearComicImage.PerformClick()
                    Case Enumeration.Action.Minimise
                        ToggleWindow()
                    Case Enumeration.Action.[Exit]
                        mnuFile_Exit.PerformClick()
                End Select
            Case Keys.Space
                Select Case [Common].Settings.Main.KeySpace
                    Case Enumeration.Action.ViewNextNewComic
                        If Comics.Comic.HasUndownloadedComic Then
                            Comics.Comic.SelectNextNewComic([Common].Settings.Main.AutoDownloadOnViewNextNewComic)
                        Else
                            Comics.Comic.SelectNextNewUnreadComic()
                        End If
                    Case Enumeration.Action.ViewComicWebsite
                        ctxComicImage_ViewWebPage.PerformClick()
                    Case Enumeration.Action.ClearComic
                        mnuEdit_ClearComicImage.PerformClick()
                    Case Enumeration.Action.Minimise
                        ToggleWindow()
                    Case Enumeration.Action.[Exit]
                        mnuFile_Exit.PerformClick()
                End Select
            Case Keys.F12
                Select Case [Common].Settings.Main.KeyF12
                    Case Enumeration.Action.ViewNextNewComic
                        If Comics.Comic.HasUndownloadedComic Then
                            Comics.Comic.SelectNextNewComic([Common].Settings.Main.AutoDownloadOnViewNextNewComic)
                        Else
                            Comics.Comic.SelectNextNewUnreadComic()
                        End If
                    Case Enumeration.Action.ViewComicWebsite
                        ctxComicImage_ViewWebPage.PerformClick()
                    Case Enumeration.Action.ClearComic
                        mnuEdit_ClearComicImage.PerformClick()
                    Case Enumeration.Action.Minimise
                        ToggleWindow()
                    Case Enumeration.Action.[Exit]
                        mnuFile_Exit.PerformClick()
                End Select
            Case Keys.Delete
                Select Case [Common].Settings.Main.KeyDelete
                    Case Enumeration.Action.ViewNextNewComic
                        If Comics.Comic.HasUndownloadedComic Then
                            Comics.Comic.SelectNextNewComic([Common].Settings.Main.AutoDownloadOnViewNextNewComic)
                        Else
                            Comics.Comic.SelectNextNewUnreadComic()
                        End If
                    Case Enumeration.Action.ViewComicWebsite
                        ctxComicImage_ViewWebPage.PerformClick()
                    Case Enumeration.Action.ClearComic
                        mnuEdit_ClearComicImage.PerformClick()
                    Case Enumeration.Action.Minimise
                        ToggleWindow()
                    Case Enumeration.Action.[Exit]
                        mnuFile_Exit.PerformClick()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Window visibility is tracked by the tray menu caption: "Hide Window" means it is currently
    ''' shown. Changing those strings, here or in the designer, changes which branch runs.
    ''' </summary>
    Private Sub ToggleWindow()
        If [Common].Settings.OsPlatform = Enumeration.OsPlatform.MacOSX Then Exit Sub

        If ctxSystray_ToggleWindow.Text = "Hide Window" Then
            ' Minimise
            ctxSystray_ToggleWindow.Text = "Show Window"
            WindowState = FormWindowState.Minimized

            [Common].Gui.IsHidden = True

            ' The form is hidden from the taskbar only when a tray icon exists to restore it.
            ' Otherwise it is just minimised. The comic can be cleared on hide only in the tray
            ' case.
            If [Common].Settings.Main.ShowTrayIcon Then
                Me.Hide()
                If [Common].Settings.Main.ClearComicOnHide Then mnuEdit_ClearComicImage.PerformClick()
            End If
        Else
            ' Maximise
            ctxSystray_ToggleWindow.Text = "Hide Window"
            Me.Show()

            ' Restores to maximised if the app was fullscreen, otherwise to normal size.
            If [Common].Gui.IsFullscreen Then
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Normal
            End If

            [Common].Gui.IsHidden = False

            ' Showing the window puts the tray icon back to the standard image.
            [Common].Gui.DisplaySystrayIcon(Enumeration.SystrayIcon.Comical, False)

            lvwComics.Focus()
        End If
    End Sub

#Region "User Interaction"

    Private Sub SetMouseCursor()
        ' Shows the move cursor over the picture while the mouse button is held.
        If IsMouseDown Then
            picComic.Cursor = Cursors.SizeAll
        Else
            picComic.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region "Splash Text"

    Private Sub RepositionSplash()
        ' Centres the information box over Panel2, with a 1-pixel left nudge and a vertical offset
        ' of half the menu height plus 2. For example, Left 200, Panel2 width 600 and box width
        ' 300 give 200+(300−150)−1 = 349. A menu height of 24, Panel2 height 400 and box height
        ' 100 give Top 12+150+2 = 164.
        graInformation.Left = CInt(SplitContainer.Panel2.Left + (((SplitContainer.Panel2.Width / 2) - (graInformation.Width / 2))) - 1)
        graInformation.Top = CInt(MenuStrip.Height / 2 + ((SplitContainer.Panel2.Height / 2) - (graInformation.Height / 2)) + 2)
        graInformation.BringToFront()
    End Sub

#End Region

    ''' <summary>
    ''' The function name serves as the counter, starting at 0. Only Definition items with IsNew set
    ''' are counted; virtual entries never are.
    ''' </summary>
    Private Function GetUnreadComicsCount() As Integer
        For Each item As ListViewItem In lvwComics.Items
            If TypeOf item.Tag Is Comic.Definition AndAlso CType(item.Tag, Comic.Definition).IsNew Then GetUnreadComicsCount += 1
        Next
    End Function

    Private Sub PowerModeChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs)
        ' Reuses the update-check tick on resume, so the same overlap guard applies.
        If [Common].Settings.Main.CheckForUpdatesOnPowerResume AndAlso e.Mode = Microsoft.Win32.PowerModes.Resume Then tmrComicUpdateCheck_Tick(Nothing, Nothing)
    End Sub

    Private Sub picDonate_Click(sender As Object, e As EventArgs) Handles picDonate.Click
        mnuHelp_Donate.PerformClick()
    End Sub

    Private Sub labDonate_Click(sender As Object, e As EventArgs) Handles labDonate.Click
        mnuHelp_Donate.PerformClick()
    End Sub

    ''' <summary>
    ''' Begins walking backwards through the current comic's strips. IsCatchingUp also blocks
    ''' scheduled downloads until the walk ends.
    ''' </summary>
    Friend Sub CatchUp()
        If Comics.Comic.CurrentComic Is Nothing Then Exit Sub

        ' The category box stays disabled so the list is not rebuilt under the running download.
        ' The worker re-enables it on its exit paths.
        cboCategory.Enabled = False

        Comics.Update.IsCatchingUp = True
        ' The exists counter starts from zero for this catch-up run.
        Comics.Update.CatchingUpExistsCount = 0

        ' Clear the current web version so that it is treated as "new"
        Dim comicVersion As Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)
        If comicVersion IsNot Nothing Then comicVersion.ComicWebVersion = Nothing

        DownloadPreviousComic()
    End Sub

    Private Sub DownloadPreviousComic()
        If lvwComics.SelectedItems.Count = 0 Then Exit Sub

        ' The selected item is read on the UI thread and passed to the worker. The background
        ' thread keeps the form responsive and does not hold the process open on exit.
        prgDownload.Style = ProgressBarStyle.Marquee
        [Common].Gui.SetProgressDisplayPanel(True, "Checking...")

        Dim lvItem As ListViewItem = lvwComics.SelectedItems(0)

        Dim DownloadThread As New Thread(AddressOf doDownloadPreviousComicItem) With {.Name = "Comic Downloader"}
        DownloadThread.IsBackground = True
        DownloadThread.Start(lvItem)
    End Sub
    ''' <summary>
    ''' Runs on the "Comic Downloader" thread. Each early exit clears IsCatchingUp and re-enables
    ''' the category box, except the archive-finished path.
    ''' </summary>
    Private Sub doDownloadPreviousComicItem(lvItem As ListViewItem)
        Dim comicVersion As Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)
        ' No stored version means no strip has ever been fetched, so there is no starting point to
        ' walk back from.
        If comicVersion Is Nothing Then
            [Common].Gui.SetProgressDisplayPanel(False, "Done")
            [Common].Gui.SplashText("Notice", "Please download at least one strip for this comic by double-clicking on its name within the comics listing to the left." & "||" & "Once done, previous comics can then be downloaded.", Enumeration.SplashTextType.Information)
            If Comics.ArchiveBrowser.IsDownloadingWebArchive Then Comics.ArchiveBrowser.StopAutomatedPreviousComicDownload()
            Comics.Update.IsCatchingUp = False
            [Common].Gui.EnableComboBox(cboCategory, True)
            Exit Sub
        End If

        Dim previousComic As Comic.Definition.ComicItem = Comics.Comic.CurrentComic.GetPreviousComicUrl(comicVersion.ComicWebVersion)
        ' A missing item or empty image URL is treated as a parse failure and stops any automated
        ' archive run.
        If previousComic Is Nothing OrElse previousComic.ImageUrl Is Nothing OrElse previousComic.ImageUrl.Length = 0 Then
            [Common].Gui.SetProgressDisplayPanel(False, "Done")
            [Common].Gui.SplashText("Comic Parse Error", "There was an error while attempting to get the previous comic." & "||" & "The attribute for the Previous entry probably isn't matching anything or the ComicImage attribute has run into something unexpected that it is failing to match.", Enumeration.SplashTextType.Fatal)
            System.Media.SystemSounds.Exclamation.Play()
            If Comics.ArchiveBrowser.IsDownloadingWebArchive Then Comics.ArchiveBrowser.StopAutomatedPreviousComicDownload()
            Comics.Update.IsCatchingUp = False
            [Common].Gui.EnableComboBox(cboCategory, True)
            Exit Sub
        End If

        ' During an archive download, the first repeat of an already-saved URL only sets the retry
        ' flag and still downloads. A second repeat ends the run as complete.
        If Comics.ArchiveBrowser.IsDownloadingWebArchive AndAlso Comics.ArchiveBrowser.HaveAlreadyDownloadedThisComic(previousComic.ImageUrl) Then
            If Not Comics.ArchiveBrowser.IsDownloadingWebArchiveDoneRetryCheck Then
                Comics.ArchiveBrowser.IsDownloadingWebArchiveDoneRetryCheck = True
            Else
                [Common].Gui.SplashText("Archive Downloaded", "It appears that all previous strips for the selected comic have been downloaded." & "||" & "If you think that there are more comics to download and Ixmetec ended prematurely, then you can try downloading previous comics again.", Enumeration.SplashTextType.Success)
                If [Common].Forms.ArchiveBrowser IsNot Nothing Then Comics.ArchiveBrowser.StopAutomatedPreviousComicDownload()
                Comics.ArchiveBrowser.FinishedDownloadingArchive()
                System.Media.SystemSounds.Asterisk.Play()
                Exit Sub
            End If
        End If

        Dim DownloadParams As New Comics.Download.ComicDownloadParameters(lvItem, previousComic)
        Comics.Download.DownloadSelectedComic(DownloadParams)
        ' Storing where this strip came from makes the next call fetch the strip before it.
        comicVersion.ComicWebVersion = previousComic.DownloadedFrom
    End Sub

    ''' <summary>
    ''' Same setup as DownloadPreviousComic, but starts the worker that fetches the following strip.
    ''' </summary>
    Private Sub DownloadNextComic()
        If lvwComics.SelectedItems.Count = 0 Then Exit Sub

        prgDownload.Style = ProgressBarStyle.Marquee
        [Common].Gui.SetProgressDisplayPanel(True, "Checking...")

        Dim lvItem As ListViewItem = lvwComics.SelectedItems(0)

        Dim DownloadThread As New Thread(AddressOf doDownloadNextComicItem) With {.Name = "Comic Downloader"}
        DownloadThread.IsBackground = True
        DownloadThread.Start(lvItem)
    End Sub

#End Region

End Class

End Namespace
