' Handles the main window's menus, toolbar buttons, tray icon and comic-list context menu, mostly
' by passing each click to the shared Common, Comics and Helpers modules. Several handlers fire
' other items through PerformClick, so they behave exactly like the item they target: the tray
' entries reuse main menu items, and removing a virtual comic ends by clicking the reload item.
' The Tag of each selected ListViewItem decides which actions apply. A Definition supports
' favourites, read state and update checks, while a VirtualComic can only be removed. Read and
' favourite changes are saved once, after the loop over the selected items finishes.
#Region " Imports "

Imports System.IO

#End Region
Namespace Forms
Partial Friend Class Main
	Inherits System.Windows.Forms.Form

#Region "Menu Items"

#Region "File"

#Region "Edit"

	''' <summary>
	''' Wraps any image on the clipboard in a new ComicItem and shows it as the current comic. An
	''' empty clipboard gives Nothing and changes nothing. Clipboard errors are caught and ignored
	''' without any message.
	''' </summary>
	Private Sub mnuEdit_PasteImageFromClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdit_PasteImageFromClipboard.Click
		Try
			Dim image As Image = Clipboard.GetImage
			If Not image Is Nothing Then
				Common.Gui.SetComicImage(New VellaZa.Libraries.Comic.Definition.ComicItem With {.Image = image})
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Passing Nothing to SetComicImage clears the displayed comic image.
	''' </summary>
	Private Sub mnuEdit_ClearComicImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdit_ClearComicImage.Click
		Common.Gui.SetComicImage(Nothing)
	End Sub

#End Region

#End Region

#Region "Comics"

	''' <summary>
	''' Copies every row of the comic list into a separate List, so the update check works on that
	''' list rather than on the ListView's live collection.
	''' </summary>
	Private Sub mnuComics_CheckForUpdates_Click(sender As Object, e As EventArgs) Handles mnuComics_CheckForUpdates.Click
		Dim items As New List(Of ListViewItem)
		For Each item As ListViewItem In lvwComics.Items
			items.Add(item)
		Next

		Comics.Update.CheckForComicUpdates(items)
	End Sub

	''' <summary>
	''' Clicks the toolbar Stop button first, so whatever it stops ends before
	''' Comics.Update.ForceStop runs.
	''' </summary>
	Private Sub mnuComics_ForceStopUpdateCheck_Click(sender As Object, e As EventArgs) Handles mnuComics_ForceStopUpdateCheck.Click
		mnuStop.PerformClick()
		Comics.Update.ForceStop()
	End Sub

#Region "Definitions"

	''' <summary>
	''' Process.Start with a file path opens the file in the application the system associates with
	''' it. Failures, such as no associated application, are reported in a message box.
	''' </summary>
	Private Sub mnuComics_Definitions_EditDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_Definitions_EditDefault.Click
		Try
			System.Diagnostics.Process.Start(Common.Locations.File.Comics)
		Catch ex As Exception
			MessageBox.Show("There was an error while launching the default system application associated with XML files." & Environment.NewLine & Environment.NewLine & "  Error: " & ex.Message, "Edit Default Definitions", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' If the user definitions file is missing, offers to create it. Answering No returns without
	''' opening anything.
	''' </summary>
	Private Sub mnuComics_Definitions_EditUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_Definitions_EditUser.Click
		If Not Helpers.IO.FileExists(Common.Locations.File.ComicsUser) Then
			Dim msgResult As DialogResult = MessageBox.Show("The ComicsUser.xml file doesn't exist." & Environment.NewLine & Environment.NewLine & "This file contains your very own comic definitions and will never be replaced during comic database updates." & Environment.NewLine & Environment.NewLine & "Would you like Ixmetec to auto-create the file for you?", "ComicsUser.xml", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
			If msgResult = DialogResult.No Then Exit Sub

			' Creates a Comics object on the user file path and adds one example definition whose
			' last argument is a pattern for image paths ending in jpg, png or gif. It saves the
			' object to write the file, then disposes it before the file is opened below.
			Dim userComics As New VellaZa.Libraries.Comic.Comics(Common.Locations.File.ComicsUser, Nothing, Nothing)
			Dim def As New VellaZa.Libraries.Comic.Definition("!Example Comic", "http://www.test.com/", "http://www.test.com/", VellaZa.Libraries.Comic.Rating.Unknown, "/comics/.+\.(jpg|png|gif)$")
			userComics.Database.Definitions.Add(def)
			userComics.Save()
			userComics.Dispose()

			MessageBox.Show("The ComicsUser.xml file has been created. It contains an example comic definition so you can get started right away." & Environment.NewLine & Environment.NewLine & "If you need help on creating definitions, please use the Help menu to visit the Ixmetec Wiki or the forums." & Environment.NewLine & Environment.NewLine & "Ixmetec will now open the ComicsUser.xml file in the system's default text editor.", "ComicsUser.xml Created", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If

		' Reached when the file already existed or was just created.
		Try
			System.Diagnostics.Process.Start(Common.Locations.File.ComicsUser)
		Catch ex As Exception
			MessageBox.Show("There was an error while launching the default system application associated with XML files." & Environment.NewLine & Environment.NewLine & "  Error: " & ex.Message, "Edit User Definitions", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Reload is refused while an update check is running. Callers that click this item, such as
	''' virtual comic removal, then get no reload.
	''' </summary>
	Private Sub mnuComics_Definitions_Reload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_Definitions_Reload.Click
		If Comics.Update.IsCheckingForUpdates Then
			Exit Sub
		End If

		' A False result means the definition files couldn't be loaded, and the list is left as it
		' was.
		Dim result As Boolean = Comics.Comic.Service.Load

		If result Then
			' Store Currently Selected
			Dim selectedIndex As Integer = 0
			' Remembers the index of the first selected row so the selection can be restored after
			' the list is rebuilt.
			If lvwComics.SelectedItems.Count > 0 Then
				selectedIndex = lvwComics.SelectedItems(0).Index
			End If

			' Select Previous Category
			If Comics.Comic.CurrentCategory < cboCategory.Items.Count Then
				' Restores the previous category when it is still a valid index into the combo
				' box, and otherwise falls back to the first category.
				cboCategory.SelectedIndex = CType(Comics.Comic.CurrentCategory, Integer)
			Else
				cboCategory.SelectedIndex = 0
			End If
			' Calls the handler directly because setting SelectedIndex to the value it already has
			' raises no SelectedIndexChanged event, and this call is what repopulates the list.
			cboCategory_SelectedIndexChanged(cboCategory, Nothing)

			' Select Index
			If selectedIndex > 0 AndAlso selectedIndex <= lvwComics.Items.Count - 1 Then
				' Reselects only when the saved index is above zero and still inside the rebuilt
				' list. For example, a saved index of 5 in a list of 3 rows is skipped, and a
				' saved index of 0 leaves whatever selection the category refresh produced.
				lvwComics.SelectedItems.Clear()
				lvwComics.Items(selectedIndex).Selected = True
				lvwComics.Items(selectedIndex).Focused = True
				lvwComics.Items(selectedIndex).EnsureVisible()
			End If
		Else
			' Reached only when Load returned False.
			MessageBox.Show("Ixmetec wasn't able to reload the comic definition files. They may contain XML errors.", "Reload Definitions", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

#End Region

	Private Sub mnuComics_ThisComic_CatchUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_ThisComic_CatchUp.Click
		CatchUp()
	End Sub

	Private Sub mnuComics_ThisComic_DownloadPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_ThisComic_DownloadPrevious.Click
		' Opens the archive browser if it isn't open yet. The second check guards against it still
		' being Nothing after that call, and only then is its Download Previous button clicked.
		If Common.Forms.ArchiveBrowser Is Nothing Then
			Common.Forms.ShowArchiveBrowser()
		End If
		If Not Common.Forms.ArchiveBrowser Is Nothing Then
			Common.Forms.ArchiveBrowser.tbrWebArchive_DownloadPrevious.PerformClick()
		End If
	End Sub

	Private Sub mnuComics_ThisComic_ArchiveBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_ThisComic_ArchiveBrowser.Click
		' Acts exactly like the toolbar's Archive Browser button.
		mnuArchiveBrowser.PerformClick()
	End Sub


	Private Sub mnuComics_DownloadAllUnread_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_DownloadAllUnread.Click
		Comics.Download.DownloadAllUnreadComics()
	End Sub

	Private Sub mnuComics_NewsChangelog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_NewsChangelog.Click
		Common.Forms.ShowDatabase()
	End Sub

	Private Sub mnuComics_SuggestNewComic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComics_SuggestNewComic.Click
		Common.Modules.Launch(Enumeration.Module.SuggestComic)
	End Sub

#End Region

#Region "Tools"

	Private Sub mnuTools_DisplayLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTools_DisplayLog.Click
		Common.Forms.ShowLog()
	End Sub

	''' <summary>
	''' Toggles full screen. Entering saves the menu colours and window state into fields, and
	''' leaving reads them back, so the two branches must run in turn. IsFullscreen is flipped only
	''' near the end, so every test before that reads the state from before this click.
	''' </summary>
	Private Sub mnuTools_FullScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTools_FullScreen.Click
		If Not Common.Gui.IsFullscreen Then
			' Enter FS
			mnuTools_FullScreen.Text = "Exit Full Screen"
			' Saves the current menu colours so the exit branch can put them back.
			PreviousMenuBackColor = MenuStrip.BackColor
			PreviousMenuForeColor = MenuStrip.ForeColor
			MenuStrip.BackColor = Color.Black
			mnuStop.ForeColor = Color.Red
			mnuArchiveIndicator.ForeColor = Color.Lime

			picComic.BackColor = Color.Black
			panelContainer.BackColor = Color.Black

			' The archive browser is hidden while in full screen and shown again on exit.
			If Not Common.Forms.ArchiveBrowser Is Nothing Then Common.Forms.ArchiveBrowser.Hide()

			PreviousWindowState = WindowState
			FormBorderStyle = Windows.Forms.FormBorderStyle.None
			' A window that is already maximized is first set to Normal and then maximized again,
			' so the new borderless style is applied to the maximized size.
			If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal
			WindowState = FormWindowState.Maximized
		Else
			' Exit FS
			mnuTools_FullScreen.Text = "Full Screen"

			MenuStrip.BackColor = PreviousMenuBackColor
			' Both coloured buttons get back the menu strip's saved ForeColor, not their own
			' earlier colours.
			mnuStop.ForeColor = PreviousMenuForeColor
			mnuArchiveIndicator.ForeColor = PreviousMenuForeColor
			' The picture and container backgrounds were set to black on entry, and
			' UpdateBackgroundColor restores them here.
			Common.Gui.UpdateBackgroundColor()

			FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
			WindowState = PreviousWindowState

			If Not Common.Forms.ArchiveBrowser Is Nothing Then Common.Forms.ArchiveBrowser.Show()
		End If

		' Both lines read the flag before it is flipped. Entering full screen collapses Panel1 and
		' hides mnuComicTitle, and leaving shows both again.
		SplitContainer.Panel1Collapsed = Not Common.Gui.IsFullscreen
		mnuComicTitle.Visible = Common.Gui.IsFullscreen

		Common.Gui.IsFullscreen = Not Common.Gui.IsFullscreen

		' The image is repositioned only when one is shown, because the picture box has just
		' changed size.
		If Not picComic.Image Is Nothing Then
			Common.Gui.SetImagePosition()
		End If
		Common.Gui.SetWelcomeColours()
	End Sub

	Private Sub mnuTools_Settings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTools_Settings.Click
		Common.Forms.ShowSettings()
	End Sub

#End Region

#Region "Help"

	Private Sub mnuHelp_CheckForApplicationUpdates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_CheckForApplicationUpdates.Click
		' Processes pending window messages before the update check starts, such as the menu
		' closing and repainting.
		Application.DoEvents()
		Helpers.Update.CheckForUpdate(False, False)
	End Sub

	Private Sub mnuHelp_About_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_About.Click
		Common.Forms.ShowAbout()
	End Sub

	Private Sub mnuHelp_Donate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_Donate.Click
		' Opens the donation page only if the user answers Yes. Either answer changes the
		' labDonate text.
		Dim msgResult As DialogResult = MessageBox.Show("If you like this software, you are encouraged to give a donation via Paypal to the author (that's me - hello!). Would you like to donate?", "Donate", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		If msgResult = DialogResult.Yes Then
			' Launch browser with webpage
			Helpers.General.LaunchBrowser("http://www.author-site.example/donate.php")

			' Change link text
			labDonate.Text = "Yay. I'm happy now! You've made a blue pig happy! See? :o}"
		Else
			' Change link text
			labDonate.Text = "Awww. I'm crying now. You've made a blue pig cry. See? :'{"
		End If
	End Sub

#Region "On The Web"

	Private Sub mnuHelp_OnTheWeb_AuthorWebsite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_OnTheWeb_AuthorWebsite.Click
		Helpers.General.LaunchBrowser("http://www.author-site.example")
	End Sub

	Private Sub mnuHelp_OnTheWeb_AuthorTwitter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_OnTheWeb_AuthorTwitter.Click
		Helpers.General.LaunchBrowser("http://twitter.com/exampleauthor")
	End Sub

	Private Sub mnuHelp_OnTheWeb_ComicalWebsite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_OnTheWeb_ComicalWebsite.Click
		Helpers.General.LaunchBrowser("http://software.author-site.example/?id=ixmetec")
	End Sub

	Private Sub mnuHelp_OnTheWeb_Forum_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_OnTheWeb_Forum.Click
		Helpers.General.LaunchBrowser("http://software.author-site.example/?id=ixmetec&view=forum")
	End Sub

	Private Sub mnuHelp_OnTheWeb_Wiki_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_OnTheWeb_Wiki.Click
		Helpers.General.LaunchBrowser("http://software.author-site.example/?id=ixmetec&view=wiki")
	End Sub

#End Region

	''' <summary>
	''' A toggle: the first call creates and shows the documentation text box, and the next call
	''' removes and disposes it and shows the comic picture again. txtDocumentation being Nothing or
	''' not is what tells the two states apart.
	''' </summary>
	Private Sub mnuHelp_Documentation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp_Documentation.Click
		' Hide Documentation
		If txtDocumentation Is Nothing Then
			txtDocumentation = New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical, .ReadOnly = True}
		Else
			panelContainer.Controls.Remove(txtDocumentation)
			txtDocumentation.Dispose()
			txtDocumentation = Nothing

			picComic.Visible = True
			' With no image loaded, the picture box is made visible but not brought to the front.
			If picComic.Image Is Nothing Then Exit Sub
			picComic.BringToFront()
			Exit Sub
		End If

		' Load Documentation
		Try
			' The read-me text is loaded before the box is added to the panel. If loading fails,
			' the new text box stays assigned but is never shown, so the next click takes the
			' removal branch.
			txtDocumentation.Text = "[Close this documentation view by pressing the F1 or Escape key]" & Environment.NewLine & Environment.NewLine & Helpers.IO.FileToString(Common.Locations.File.ReadMe)
		Catch ex As Exception
			MessageBox.Show("There was an error loading the Ixmetec.txt file from Ixmetec's directory." & Environment.NewLine & Environment.NewLine & "  Error: " & ex.Message, "Documentation", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try

		' Change Font
		Try
			' Setting the fixed-width font is best effort, and any failure keeps the default font.
			txtDocumentation.Font = New Font("Lucida Console", 10)
		Catch ex As Exception
		End Try

		' Display Documentation
		Common.Gui.SplashText(Nothing, Nothing, Enumeration.SplashTextType.Hide)
		' The text box fills the panel and sits in front of the hidden picture box. Focus goes to
		' it, and the caret moves to the start so the top of the text is shown.
		panelContainer.Controls.Add(txtDocumentation)
		txtDocumentation.Focus()
		txtDocumentation.SelectionStart = 0
		txtDocumentation.SelectionLength = 0
		txtDocumentation.BringToFront()
		picComic.Visible = False
	End Sub

#End Region

#End Region

#Region "Menu Strip - Buttons"

#Region "Toolbar"

	''' <summary>
	''' These four buttons move through the locally archived comics, while the two website buttons
	''' below download the previous or next comic.
	''' </summary>
	Private Sub mnuGoFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGoFirst.Click
		Comics.Archive.DisplayFirstComic()
	End Sub

	Private Sub mnuGoPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGoPrevious.Click
		Comics.Archive.DisplayPrevious()
	End Sub

	Private Sub mnuGoNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGoNext.Click
		Comics.Archive.DisplayNext()
	End Sub

	Private Sub mnuGoLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGoLast.Click
		Comics.Archive.DisplayLastComic()
	End Sub

	Private Sub mnuGoWebsitePrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGoWebsitePrevious.Click
		DownloadPreviousComic()
	End Sub

	Private Sub mnuGoWebsiteNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGoWebsiteNext.Click
		DownloadNextComic()
	End Sub

	Private Sub mnuArchiveBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuArchiveBrowser.Click
		Common.Forms.ShowArchiveBrowser()
	End Sub

#End Region

#End Region


#Region "Systray"

	''' <summary>
	''' A single click on the tray icon resets it to the default Comical icon.
	''' </summary>
	Private Sub Systray_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Systray.Click
		Common.Gui.DisplaySystrayIcon(Enumeration.SystrayIcon.Comical, False)
	End Sub

	Private Sub Systray_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Systray.DoubleClick
		ToggleWindow()
	End Sub

	Private Sub Systray_BalloonTipClosed(ByVal sender As Object, ByVal e As EventArgs) Handles Systray.BalloonTipClosed
		' Set to systray's initial icon
		Common.Gui.DisplaySystrayIcon(Enumeration.SystrayIcon.Comical, False)
	End Sub

	''' <summary>
	''' Acts only while the main window is hidden. It shows the window and resets the tray icon.
	''' </summary>
	Private Sub Systray_BalloonTipClicked(ByVal sender As Object, ByVal e As EventArgs) Handles Systray.BalloonTipClicked
		If Not Me.Visible Then
			ToggleWindow()
			Common.Gui.DisplaySystrayIcon(Enumeration.SystrayIcon.Comical, False)
		End If
	End Sub

	''' <summary>
	''' These tray menu entries reuse the main menu items through PerformClick, so checking updates
	''' and exiting follow the same code paths.
	''' </summary>
	Private Sub ctxSystray_CheckForComicUpdates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxSystray_CheckForComicUpdates.Click
		mnuComics_CheckForUpdates.PerformClick()
	End Sub

	Private Sub ctxSystray_ToggleWindow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxSystray_ToggleWindow.Click
		ToggleWindow()
	End Sub

	Private Sub ctxSystray_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxSystray_Exit.Click
		mnuFile_Exit.PerformClick()
	End Sub

#End Region

#Region "Context Menu - Comics"

	''' <summary>
	''' Sets the context menu items just before it opens, based on the first selected row.
	''' comicIsDownloadedNew starts as True, so Mark As Unread Downloaded stays disabled when
	''' nothing usable is selected.
	''' </summary>
	Private Sub ctxComics_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxComics.Opening
		Dim selectedIsComic As Boolean = lvwComics.SelectedItems.Count > 0
		Dim comicIsNew As Boolean, comicIsDownloadedNew As Boolean = True, isRemovable As Boolean

		If selectedIsComic Then
			Dim item As ListViewItem = lvwComics.SelectedItems(0)

			' A Definition in the Tag makes this a normal comic. Any other Tag is handled below as
			' a removable entry.
			If TypeOf item.Tag Is VellaZa.Libraries.Comic.Definition Then
				Dim comic As VellaZa.Libraries.Comic.Definition = CType(item.Tag, VellaZa.Libraries.Comic.Definition)
				comicIsNew = comic.IsNew
				comicIsDownloadedNew = comic.IsDownloadedNew
				selectedIsComic = Not comic Is Nothing

				' The favourite item's text and icon show the action that a click would perform.
				If comic.IsFavourite Then
					ctxComics_ToggleFavourite.Text = "Unmark as " & Common.Gui.Word_FavouriteInitialCap
					ctxComics_ToggleFavourite.Image = My.Resources.heart_delete
				Else
					ctxComics_ToggleFavourite.Text = "Mark as " & Common.Gui.Word_FavouriteInitialCap
					ctxComics_ToggleFavourite.Image = My.Resources.heart_add
				End If

				If comic.IsFavourite Then
					ctxComics_Advanced_MarkAsUnreadDownloaded.Image = imlImages.Images(Enumeration.ListviewItemImage.FavouriteUpdatedDownloaded.ToString)
				Else
					ctxComics_Advanced_MarkAsUnreadDownloaded.Image = imlImages.Images(Enumeration.ListviewItemImage.UpdatedDownloaded.ToString)
				End If

				' When only favourites are archived and this comic isn't one, or archiving is off,
				' no downloaded copy is expected, so Mark As Unread Downloaded is disabled.
				If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.Favourites AndAlso comic.IsFavourite = False Then
					comicIsDownloadedNew = True
				End If

				If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.None Then
					comicIsDownloadedNew = True
				End If

				' Remove Archive is enabled only when an archive folder named after the comic's
				' NameOsFriendly exists under the archive path.
				ctxComics_Advanced_RemoveArchive.Enabled = Helpers.Path.DirectoryExists(Path.Combine(Common.Settings.Main.ArchivePath, comic.NameOsFriendly))
			Else
				' For a row that isn't a Definition, the item labels are reset, Remove is shown,
				' and every comic-only action is disabled.
				ctxComics_ToggleFavourite.Text = "Mark as " & Common.Gui.Word_FavouriteInitialCap
				ctxComics_ToggleFavourite.Enabled = False
				isRemovable = True
				selectedIsComic = False
			End If
		End If

		' selectedIsComic is now True only when a Definition is selected, so these lines enable or
		' disable the comic actions together.
		ctxComics_ToggleFavourite.Enabled = selectedIsComic
		ctxComics_Remove.Visible = isRemovable
		ctxComics_RemoveSeperator2.Visible = isRemovable

		ctxComics_CheckForUpdate.Enabled = selectedIsComic
		ctxComics_ViewWebsite.Enabled = selectedIsComic
		ctxComics_Advanced_CopyDefinitionToClipboard.Enabled = selectedIsComic
		ctxComics_Advanced_CopyForumDefinitionToClipboard.Enabled = selectedIsComic
		ctxComics_Advanced_MarkAsRead.Enabled = comicIsNew
		ctxComics_Advanced_MarkAsUnreadDownloaded.Enabled = Not comicIsDownloadedNew
		' Combines with the folder check above, so Remove Archive is disabled when no Definition
		' is selected.
		ctxComics_Advanced_RemoveArchive.Enabled = selectedIsComic AndAlso ctxComics_Advanced_RemoveArchive.Enabled
		ctxComics_Report_NotWorking.Enabled = selectedIsComic
		ctxComics_Report_Ended.Enabled = selectedIsComic
	End Sub

	''' <summary>
	''' Flips the favourite flag on every selected Definition and refreshes its row icon. Each
	''' selected row that isn't a Definition shows its own message inside the loop.
	''' </summary>
	Private Sub ctxComics_ToggleFavourite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_ToggleFavourite.Click
		If lvwComics.SelectedItems.Count = 0 Then
			Exit Sub
		End If

		Dim comic As VellaZa.Libraries.Comic.Definition = Nothing

		' Mark As Favourite/Unfavourite
		For Each item As ListViewItem In lvwComics.SelectedItems
			If TypeOf item.Tag Is VellaZa.Libraries.Comic.Definition Then
				comic = CType(item.Tag, VellaZa.Libraries.Comic.Definition)
				If Not comic Is Nothing Then
					comic.IsFavourite = Not comic.IsFavourite
					Common.Gui.SetListviewItemImage(Helpers.Update.FindListviewItemByComic(comic), False)
				End If
			Else
				MessageBox.Show("Favouriting a Virtual comic is not yet implemented.", "Why? Why do this to me?", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
		Next

		' comic is only non-Nothing if at least one Definition was toggled. The details refresh and
		' the single save then cover the whole batch.
		If Not comic Is Nothing Then
			' Calling the selection handler with Nothing arguments refreshes the details shown for
			' the selection after the toggle.
			lvwComics_SelectedIndexChanged(Nothing, Nothing)
			Comics.Comic.Service.SaveVersions()
		End If
	End Sub

	Private Sub ctxComics_CheckForUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_CheckForUpdate.Click
		Dim items As New List(Of ListViewItem)
		For Each item As ListViewItem In lvwComics.SelectedItems
			items.Add(item)
		Next

		Comics.Update.CheckForComicUpdates(items)
	End Sub

	Private Sub ctxComics_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_Remove.Click
		If lvwComics.SelectedItems.Count = 0 Then Exit Sub
		' Works only on a VirtualComic. Selections holding a Definition return here without a
		' message.
		If Not TypeOf lvwComics.SelectedItems(0).Tag Is Types.VirtualComic Then Exit Sub

		Dim virtualComic As Types.VirtualComic = CType(lvwComics.SelectedItems(0).Tag, Types.VirtualComic)

		' Set Text
		' Determine Comic Type - Link/Copy
		Dim type As Enumeration.VirtualType = Comics.Comic.GetVirtualComicType(virtualComic.Name)
		' For any type other than Link or Copy, this text stays, and answering Yes runs neither
		' case below.
		Dim msg As String = "This virtual comic is of an UNKNOWN type. Clicking YES below will have no affect."
		Select Case type
			Case Enumeration.VirtualType.Link
				msg = "This virtual comic is a link. This means the comic doesn't physically reside within Ixmetec but instead it is located elsewhere on your system and the link is merely pointing at it. You can safely remove this virtual comic from Ixmetec without the original directory being deleted."
			Case Enumeration.VirtualType.Copy
				msg = "This virtual comic ISN'T a link. This means that the comic physically resides within Ixmetec, so removing this comic will delete it from disk (and place it in the system's recycle bin)."
		End Select

		' Display Confirmation
		Dim msgResult As DialogResult = MessageBox.Show(msg & Environment.NewLine & Environment.NewLine & vbTab & virtualComic.Name.ToUpper & Environment.NewLine & Environment.NewLine & "Are you sure you want to remove this comic?", "Remove Virtual Comic", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		If msgResult = DialogResult.No Then Exit Sub

		' Remove Comic
		Select Case type
			' A Copy's directory is sent to the recycle bin. On success the row is removed and the
			' definitions are reloaded.
			Case Enumeration.VirtualType.Copy
				' [Delete Directory] (RecycleBin)
				If Helpers.IO.DeleteDirectoryToRecycleBin(virtualComic.Directory) Then
					' If success then > Remove Listview Item
					lvwComics.SelectedItems(0).Remove()

					' Reload All Comics
					Application.DoEvents()
					' DoEvents lets the row removal be processed first. The reload then rebuilds
					' the list from the definitions, and it does nothing if an update check is
					' running.
					mnuComics_Definitions_Reload.PerformClick()
				Else
					MessageBox.Show("There was a problem deleting the virtual comic's directory. Is it in-use?" & Environment.NewLine & Environment.NewLine & "  Directory: " & virtualComic.Directory, "Remove Virtual Comic - Copy", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			Case Enumeration.VirtualType.Link
				' A Link is removed by deleting its named section from the virtual comics INI
				' file. Its target directory is left in place.
				If Helpers.INI.DeleteSection(virtualComic.Name, Common.Locations.File.ComicsVirtual) Then
					' If success then > Remove Listview Item
					lvwComics.SelectedItems(0).Remove()

					' Reload All Comics
					Application.DoEvents()
					mnuComics_Definitions_Reload.PerformClick()
				Else
					MessageBox.Show("There was a problem deleting the virtual comic's link entry from within " & Path.GetFileName(Common.Locations.File.ComicsVirtual) & ".", "Remove Virtual Comic - Link", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
		End Select
	End Sub

	Private Sub ctxComics_ViewWebsite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_ViewWebsite.Click
		Dim selectedComic As VellaZa.Libraries.Comic.Definition = Common.Gui.GetSelectedComic()
		If selectedComic Is Nothing Then Exit Sub

		' An empty latest-comic URL opens nothing.
		If selectedComic.LatestComicUrl.Length > 0 Then
			Helpers.General.LaunchBrowser(selectedComic.LatestComicUrl)
		End If
	End Sub

	Private Sub ctxComics_Advanced_CopyDefinitionToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_Advanced_CopyDefinitionToClipboard.Click
		Dim selectedComic As VellaZa.Libraries.Comic.Definition = Common.Gui.GetSelectedComic()
		If selectedComic Is Nothing Then Exit Sub

		' The definition text is copied only when GetComicDefinition returns a value. The
		' clipboard is cleared first, and any clipboard error is shown in a message box.
		Dim code As String = Helpers.IO.GetComicDefinition(selectedComic)
		If Not code Is Nothing Then
			Try
				Clipboard.Clear()
				Clipboard.SetText(code)
			Catch ex As Exception
				MessageBox.Show("There was an error copying the comic's definition to the clipboard." & Environment.NewLine & Environment.NewLine & "  Error: " & ex.Message, "Copy Definition to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		End If
	End Sub

	Private Sub ctxComics_Advanced_CopyForumDefinitionToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_Advanced_CopyForumDefinitionToClipboard.Click
		Dim selectedComic As VellaZa.Libraries.Comic.Definition = Common.Gui.GetSelectedComic()
		If selectedComic Is Nothing Then Exit Sub

		' Builds forum BBCode: a comic heading, a list holding a link from the latest-comic URL to
		' the comic name, then the definition inside a code block.
		Dim code As String = "" & _
		  "[b]Comic:[/b]" & vbCrLf & _
		  "[list][url=" & selectedComic.LatestComicUrl & "]" & selectedComic.Name & "[/url][/list]" & vbCrLf & _
		  "" & vbCrLf & _
		  "[b]Definition:[/b]" & vbCrLf & _
		  "[code]" & Helpers.IO.GetComicDefinition(selectedComic) & "[/code]"

		If Not code Is Nothing Then
			Try
				Clipboard.Clear()
				Clipboard.SetText(code)
			Catch ex As Exception
				MessageBox.Show("There was an error copying the comic's forum definition to the clipboard." & Environment.NewLine & Environment.NewLine & "  Error: " & ex.Message, "Copy Forum Definition to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		End If
	End Sub

	Private Sub ctxComics_Advanced_MarkAsRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_Advanced_MarkAsRead.Click
		' When called off the UI thread, the handler posts itself back with BeginInvoke using a
		' delegate of matching signature, and the else branch runs there.
		If Common.Forms.Main.InvokeRequired Then
			Dim cacheDelegate As MarkAsReadCB = AddressOf ctxComics_Advanced_MarkAsRead_Click
			Common.Forms.Main.BeginInvoke(cacheDelegate, New Object() {sender, e})
		Else
			If lvwComics.SelectedItems.Count = 0 Then Exit Sub

			Dim comic As VellaZa.Libraries.Comic.Definition = Nothing

			' Marks each selected Definition as read and refreshes its row image. comic ends as
			' the last Definition processed.
			For Each item As ListViewItem In lvwComics.SelectedItems
				If TypeOf item.Tag Is VellaZa.Libraries.Comic.Definition Then
					comic = CType(item.Tag, VellaZa.Libraries.Comic.Definition)
					If Not comic Is Nothing Then
						comic.MarkAsRead()
						Common.Gui.SetListviewItemImage(item, False)
					End If
				End If
			Next

			' Saves once after the loop through the last processed comic's Parent, and only if at
			' least one Definition was marked.
			If Not comic Is Nothing Then
				comic.Parent.SaveVersions()
			End If
		End If
	End Sub

	Private Sub ctxComics_Advanced_MarkAsUnread_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxComics_Advanced_MarkAsUnread.Click
		' Same thread hand-off as Mark As Read above: a call off the UI thread is posted back
		' through BeginInvoke.
		If Common.Forms.Main.InvokeRequired Then
			Dim cacheDelegate As MarkAsUnreadCB = AddressOf ctxComics_Advanced_MarkAsUnread_Click
			Common.Forms.Main.BeginInvoke(cacheDelegate, New Object() {sender, e})
		Else
			If lvwComics.SelectedItems.Count = 0 Then Exit Sub

			Dim comic As VellaZa.Libraries.Comic.Definition = Nothing

			' Mirrors Mark As Read: marks each selected Definition unread, updates its row, and
			' saves once through the last one's Parent.
			For Each item As ListViewItem In lvwComics.SelectedItems
				If TypeOf item.Tag Is VellaZa.Libraries.Comic.Definition Then
					comic = CType(item.Tag, VellaZa.Libraries.Comic.Definition)
					If Not comic Is Nothing Then
						comic.MarkAsUnread()
						Common.Gui.SetListviewItemImage(item, False)
					End If
				End If
			Next

			If Not comic Is Nothing Then
				comic.Parent.SaveVersions()
			End If
		End If
	End Sub

#End Region

End Class
End Namespace
