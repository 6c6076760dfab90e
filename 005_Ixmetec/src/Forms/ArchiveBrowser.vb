' A Windows Forms window that lists the archived strip files of the current comic and works
' through shared state in Comics.ArchiveBrowser, Comics.Archive and Common.Forms.Main. Load ticks
' the main menu entry, fills the list, restores the saved bounds and only then sets UserFired.
' Until then, selection changes only update toolbar buttons and do not display a comic. Toolbar
' handlers delete, rename, sort and bookmark strips, then refresh the main window through its
' lvwComics_SelectedIndexChanged handler. The web-archive button toggles between starting and
' stopping a download. Closing saves the bounds and open state and clears
' Common.Forms.ArchiveBrowser.
Imports System.IO

Namespace Forms
Friend Class ArchiveBrowser

    ''' <summary>
    ''' Stays False until Load has finished, so selection events raised while the list is being
    ''' filled skip the comic display step.
    ''' </summary>
    Private _UserFired As Boolean
    Private _selectedComic As String


    Friend Property UserFired() As Boolean
        Get
            Return Me._UserFired
        End Get
        Set(ByVal value As Boolean)
            Me._UserFired = value
        End Set
    End Property

    Public Property SelectedComic() As String
        Get
            Return Me._selectedComic
        End Get
        Set(ByVal value As String)
            Me._selectedComic = value
            ' Setting the property also passes the name to Comics.ArchiveBrowser, so the form and
            ' that module hold the same active filename.
            Comics.ArchiveBrowser.SetActiveComicFilename(value)
        End Set
    End Property


#Region "Form Methods"

#Region "Form"

    Private Sub ArchiveBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the main window's menu tick in step with this window; FormClosing clears it again.
        Common.Forms.Main.mnuArchiveBrowser.Checked = True

        ' The bold bookmark font is built once from the list's own font and kept in
        ' Comics.ArchiveBrowser, so later instances of this form reuse it.
        If Comics.ArchiveBrowser.BookmarkedFont Is Nothing Then
            Comics.ArchiveBrowser.BookmarkedFont = New Font(Me.lvwComics.Font.Name, Me.lvwComics.Font.Size, FontStyle.Bold)
        End If

        ' Runs while UserFired is still False, so any selection changes it causes only set toolbar
        ' state.
        Comics.ArchiveBrowser.Display(False)

        ' When no bookmark filename has been recorded yet, the archive's current file becomes the
        ' active filename.
        If Comics.ArchiveBrowser.BookmarkedFilename Is Nothing Then
            Comics.ArchiveBrowser.SetActiveComicFilename(Comics.Archive.CurrentFilename)
        End If

        ' A saved rectangle with zero width and zero height counts as never saved, and the
        ' designer's position and size are kept.
        If Common.Settings.Main.ArchiveBrowser.Width > 0 OrElse _
            Common.Settings.Main.ArchiveBrowser.Height > 0 Then
            Me.Location = New Point(Common.Settings.Main.ArchiveBrowser.Left, Common.Settings.Main.ArchiveBrowser.Top)
            Me.Size = New Size(Common.Settings.Main.ArchiveBrowser.Width, Common.Settings.Main.ArchiveBrowser.Height)
        End If

        Common.Settings.Main.ArchiveBrowserOpen = True
        Me.UserFired = True
    End Sub

    Private Sub ArchiveBrowser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Makes the name column fill the list, less the vertical scrollbar and a 5-pixel margin;
        ' e.g. a 300-pixel list with a 17-pixel scrollbar gives a 278-pixel column.
        Me.colComics_Name.Width = Me.lvwComics.Width - SystemInformation.VerticalScrollBarWidth - 5
    End Sub

    Private Sub ArchiveBrowser_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A user close is refused while a download runs. Answering Yes clicks the download button,
        ' which stops a running download. The close is cancelled either way, so the user must
        ' close again.
        If Comics.ArchiveBrowser.IsDownloadingWebArchive AndAlso e.CloseReason = CloseReason.UserClosing Then
            If MessageBox.Show("The Archive Browser window cannot be closed while" & _
                vbCrLf & "downloading previous comics." & vbCrLf & vbCrLf & _
                "Would you like to stop downloading?", "Archive Download In-Progress", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                Me.tbrWebArchive_DownloadPrevious.PerformClick()
            End If

            e.Cancel = True

            Exit Sub
        ElseIf Comics.ArchiveBrowser.IsDownloadingWebArchive Then
            Me.tbrWebArchive_DownloadPrevious.PerformClick()
        End If

        ' Bounds are stored only in the Normal state, so minimised or maximised geometry never
        ' replaces the saved rectangle.
        If Me.WindowState = FormWindowState.Normal Then _
            Common.Settings.Main.ArchiveBrowser = New Rectangle(Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)

        ' The open flag stays True only when the owner form is closing; a close by the user
        ' records the window as closed.
        Common.Settings.Main.ArchiveBrowserOpen = (e.CloseReason = CloseReason.FormOwnerClosing)

        ' The main form may already be gone during shutdown, so its menu is touched only if it
        ' still exists.
        If Common.Forms.Main IsNot Nothing Then _
             Common.Forms.Main.mnuArchiveBrowser.Checked = False

        Common.Forms.ArchiveBrowser = Nothing
    End Sub

#End Region
#Region "ToolStrip : Main"

    Private Sub tbrMain_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Rename.Click
        ' Renaming needs a current file. BeginEdit starts in-place editing on the first selected
        ' item, and lvwComics_AfterLabelEdit does the rename.
        If Comics.Archive.CurrentFilename Is Nothing Then Exit Sub
        If Comics.Archive.CurrentFilename.Length = 0 Then Exit Sub

        Me.lvwComics.SelectedItems(0).BeginEdit()
    End Sub

    Private Sub tbrMain_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Delete.Click
        If Me.lvwComics.SelectedItems.Count = 0 Then Exit Sub

        Dim selectedIndex As Integer
        Dim tag As String

        ' Walks from the end so removing an item does not shift the indices still to be visited.
        ' An item leaves the list and Comics.Archive.List only when its file is deleted. Because
        ' the loop descends, selectedIndex ends at the lowest deleted index.
        For i As Integer = Me.lvwComics.Items.Count - 1 To 0 Step -1
            If Me.lvwComics.Items(i).Selected = True Then
                tag = DirectCast(Me.lvwComics.Items(i).Tag, String)

                If Helpers.IO.DeleteFile(tag, True) = True Then
                    Comics.Archive.List.Remove(tag)
                    Me.lvwComics.Items(i).Remove()

                    selectedIndex = i
                End If
            End If
        Next

        'Remove bookmark
        Dim ver As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

        ' After deletion, if the bookmarked strip no longer appears in the list, the bookmark is
        ' cleared on the version entry and the Find button is disabled.
        If ver IsNot Nothing Then
            If ver.BookmarkedStrip IsNot Nothing Then
                Dim lvi As ListViewItem = Me.lvwComics.FindItemWithText(Path.GetFileNameWithoutExtension(ver.BookmarkedStrip))

                If lvi Is Nothing Then
                    Me.tbrMain_BookmarkFind.Enabled = False
                    ver.BookmarkedStrip = Nothing
                End If
            End If
        End If

        ' Selection moves to the item before the lowest deleted one; e.g. deleting items 3 and 4
        ' of six leaves 3, so item 2 is selected. When item 0 was deleted, index 0 now selects the
        ' next item. If no delete succeeded, selectedIndex is still 0.
        If selectedIndex > 0 Then selectedIndex -= 1

        ' The bounds check covers a list that the deletion has emptied.
        If selectedIndex >= 0 AndAlso _
            selectedIndex <= Me.lvwComics.Items.Count - 1 Then

            Me.lvwComics.Items(selectedIndex).Selected = True
            Me.lvwComics.Items(selectedIndex).Focused = True
            Me.lvwComics.Items(selectedIndex).EnsureVisible()
        End If

        ' An empty list leaves nothing to select, so the main window's handler is called directly
        ' with Nothing arguments to refresh its view.
        If Me.lvwComics.Items.Count = 0 Then
            Common.Forms.Main.lvwComics_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub tbrMain_OpenContainingFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_OpenContainingFolder.Click
        'This method can also be called via a keypress F3

        If Comics.Archive.CurrentFilename Is Nothing Then Exit Sub
        If Comics.Archive.CurrentFilename.Length = 0 Then Exit Sub

        Try
            ' Starting a process on a directory path opens it in the shell's folder view. Any
            ' failure is reported with the path and the error message.
            Process.Start(IO.Path.GetDirectoryName(Comics.Archive.CurrentFilename))
        Catch ex As Exception
            MessageBox.Show("There was an error trying to open this comic's containing archive folder." & _
                vbCrLf & vbCrLf & "  Path: " & IO.Path.GetDirectoryName(Comics.Archive.CurrentFilename) & _
                "  Error: " & ex.Message, "Open Containing Folder", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub tbrMain_Sort_Warning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Sort_Warning.Click
        ' Only shows the warning; no sorting happens here.
        MessageBox.Show("Ixmetec remembers the order that comic strips were downloaded in by their file date. Sorting all of the strips will result in them having their file dates modified to correspond with the selected sorting method." & vbCrLf & vbCrLf & _
            "The original file dates of the strips will be lost forever. This means that their download-order will also be lost.", "Sort Comic Strips", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub tbrMain_Sort_ByName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Sort_ByName.Click
        If Comics.Archive.CurrentFilename Is Nothing Then Exit Sub
        If Comics.Archive.CurrentFilename.Length = 0 Then Exit Sub

        If Me.lvwComics.Items.Count = 0 Then Exit Sub

        If MessageBox.Show("Ensure that you have read the warning for comic strip sorting." & vbCrLf & vbCrLf & _
                           "Are you absolutely sure you want to sort the comic strips by their name?", "Sort Comic Strips - By Name", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Sorts every strip in the current file's directory. The main handler is then called so
        ' the main window reflects the new order.
        Comics.ArchiveBrowser.SortComicsByName(Path.GetDirectoryName(Comics.Archive.CurrentFilename))

        Common.Forms.Main.lvwComics_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub tbrMain_Sort_Reverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Sort_Reverse.Click
        If Comics.Archive.CurrentFilename Is Nothing Then Exit Sub
        If Comics.Archive.CurrentFilename.Length = 0 Then Exit Sub

        If Me.lvwComics.Items.Count = 0 Then Exit Sub

        If MessageBox.Show("Ensure that you have read the warning for comic strip sorting." & vbCrLf & vbCrLf & _
                           "Are you absolutely sure you want to reverse the order of the comics?", "Sort Comic Strips - Reverse", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Reverses the strip order in the current file's directory, then refreshes the main window
        ' the same way as sorting by name.
        Comics.ArchiveBrowser.SortReverse(Path.GetDirectoryName(Comics.Archive.CurrentFilename))

        Common.Forms.Main.lvwComics_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub tbrMain_Bookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_Bookmark.Click
        If Me.lvwComics.SelectedItems.Count = 0 Then Exit Sub

        Dim item As ListViewItem
        ' The bookmark is kept on the comic's version entry, looked up by the current comic's
        ' name. Nothing happens if no entry exists.
        Dim ver As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

        If ver Is Nothing Then Exit Sub

        'Remove Previous Mark
        If ver.BookmarkedStrip IsNot Nothing AndAlso ver.BookmarkedStrip.Length > 0 Then
            ' The old bookmark's item is set back to the list's normal font and colour before the
            ' bookmark is cleared or moved.
            item = Me.lvwComics.FindItemWithText(Path.GetFileNameWithoutExtension(ver.BookmarkedStrip))

            If item IsNot Nothing Then
                item.Font = Me.lvwComics.Font
                item.ForeColor = SystemColors.WindowText
            End If
        End If

        'Are we clearing all marks, or adding a new mark?
        If Comics.ArchiveBrowser.BookmarkedFilename = Comics.Archive.CurrentFilename Then
            ' Bookmarking the strip that is already bookmarked acts as a toggle and removes the
            ' bookmark.
            Me.tbrMain_BookmarkFind.Enabled = False

            ver.BookmarkedStrip = Nothing
            Comics.ArchiveBrowser.BookmarkedFilename = Nothing

            Comics.Comic.Service.SaveVersions()
        Else
            'Add a new mark
            Comics.ArchiveBrowser.BookmarkedFilename = Comics.Archive.CurrentFilename
            ' The new bookmark is stored both in Comics.ArchiveBrowser and on the version entry.
            ver.BookmarkedStrip = Comics.ArchiveBrowser.BookmarkedFilename

            item = Me.lvwComics.FindItemWithText(Path.GetFileNameWithoutExtension(ver.BookmarkedStrip))

            ' Styling, enabling Find and saving happen only when a list item with that name is
            ' found.
            If item IsNot Nothing Then
                item.Font = Comics.ArchiveBrowser.BookmarkedFont
                item.ForeColor = Comics.ArchiveBrowser.BookmarkedFontColour
                Me.tbrMain_BookmarkFind.Enabled = True

                Comics.Comic.Service.SaveVersions()
            End If
        End If
    End Sub

    Private Sub tbrMain_BookmarkFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrMain_BookmarkFind.Click
        Dim ver As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

        If ver Is Nothing Then Exit Sub

        ' FindItemWithText returns the first item whose text begins with the given name, matched
        ' without the file extension.
        Dim item As ListViewItem = Me.lvwComics.FindItemWithText(Path.GetFileNameWithoutExtension(ver.BookmarkedStrip))

        If item Is Nothing Then Exit Sub

        ' Other selections are cleared so the bookmarked strip ends up as the only selected item.
        Me.lvwComics.SelectedItems.Clear()

        item.Selected = True
        item.Focused = True
        item.EnsureVisible()
    End Sub

#End Region
#Region "ToolStrip : Web-Archive"

    Private Sub tbrWebArchive_DownloadPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrWebArchive_DownloadPrevious.Click
        ' The same button stops a running download: flags are reset, the icon is restored and the
        ' main window's controls are enabled again.
        If Comics.ArchiveBrowser.IsDownloadingWebArchive = True Then
            Comics.ArchiveBrowser.IsDownloadingWebArchive = False
            Comics.ArchiveBrowser.IsDownloadingWebArchiveDoneRetryCheck = False

            Me.tbrWebArchive_DownloadPrevious.Image = My.Resources.navigate_left_orange_motion

            Common.Forms.Main.cboCategory.Enabled = True
            Common.Forms.Main.lvwComics.Enabled = True
            Common.Forms.Main.mnuComics.Enabled = True
            Exit Sub
        End If

        If Not Comics.Comic.CurrentComic Is Nothing Then
            ' The archive setting must allow archiving this comic: None blocks all comics, and
            ' Favourites blocks non-favourite comics.
            If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.None Then
                MessageBox.Show("ArchiveComics is currently set to None. You will need to enable comic archiving from the Settings window before you can download this comic's previous strips.", "Archiving Not Enabled", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            End If

            If Common.Settings.Main.ArchiveComics = Enumeration.ArchiveComicsType.Favourites Then
                If Comics.Comic.CurrentComic.IsFavourite = False Then
                    MessageBox.Show("You have ArchiveComics set to only archive your " & Common.Gui.Word_Favourite & " comics but the selected comic isn't a " & Common.Gui.Word_Favourite & ".", "Comic Is Not a " & Common.Gui.Word_FavouriteInitialCap, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If
            End If
        End If

        ' Without a comic there is nothing to download, unless catching up.
        If Comics.Update.IsCatchingUp = False AndAlso Comics.Comic.CurrentComic Is Nothing Then Exit Sub
        ' The confirmation appears only outside catch-up; during catch-up the download starts
        ' without asking.
        If Comics.Update.IsCatchingUp = False AndAlso _
            MessageBox.Show("Ixmetec will begin going through the " & Comics.Comic.CurrentComic.Name & " website and download any comics that are missing and add them to your local archive." & vbCrLf & vbCrLf & _
                            "Although this process can be interupted and resumed at a later time, it is highly recommended that you do not use Ixmetec during this process." & vbCrLf & vbCrLf & _
                            "IMPORTANT: Ixmetec takes a good guess at when all of the previous comics have been downloaded, but it isn't 100% guaranteed that Ixmetec won't get stuck in a download loop on the very last remaining item. Please consider monitoring the process to some degree so you can abort the loop if required." & vbCrLf & vbCrLf & _
                            "Continue with downloading?", "Download Web-archive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Image URLs collected by an earlier run are cleared before a new run starts.
        Comics.ArchiveBrowser.ClearPreviousWebComicImageUrls()

        Common.Gui.SplashText("Comic Web-Archive Download", "Ixmetec is now downloading the selected comic's archive from its website.", Enumeration.SplashTextType.Hide)

        Me.tbrWebArchive_DownloadPrevious.Image = My.Resources.sign_stop

        ' The main window's category, list and menu are disabled so the comic cannot change during
        ' the download; stopping enables them again.
        Common.Forms.Main.cboCategory.Enabled = False
        Common.Forms.Main.lvwComics.Enabled = False
        Common.Forms.Main.mnuComics.Enabled = False

        ' The downloading flag is set only outside catch-up. AutomatedPreviousComicDownloaded then
        ' starts the download steps.
        If Comics.Update.IsCatchingUp = False Then Comics.ArchiveBrowser.IsDownloadingWebArchive = True
        Comics.ArchiveBrowser.AutomatedPreviousComicDownloaded()
    End Sub

    Private Sub tbrWebArchive_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrWebArchive_Reset.Click
        If MessageBox.Show("When you use the orange navigations buttons in the main window, it " & _
                           "allows you to navigate backwards and forwards through a comic's website " & _
                           "archive." & vbCrLf & vbCrLf & _
                           "Ixmetec remembers your position across sessions; clicking on the reset " & _
                           "button will allow you to reset back to the latest comic." & vbCrLf & vbCrLf & _
                           "Would you like to reset your current position now?", _
                           "Reset Website Archive Position", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim ver As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

        If ver IsNot Nothing Then ver.ComicWebVersion = Nothing

        Me.tbrWebArchive_Current.Text = "<none>"
        Comics.Comic.Service.SaveVersions()
    End Sub

    Private Sub tbrWebArchive_Current_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbrWebArchive_Current.MouseUp
        ' A left click edits the stored web-archive position; a right click opens it in the
        ' browser. Both do nothing when no position is stored.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim ver As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

            If ver Is Nothing Then Exit Sub
            If ver.ComicWebVersion Is Nothing Then Exit Sub

            Dim result As String = VellaZa.Suite.Controls.General.InputBox("Edit Current Web-Archive Url", "Edit the current web-archive position for " & Comics.Comic.CurrentComic.Name & ". Do not continue if you don't know what this does.", ver.ComicWebVersion, VellaZa.Suite.Controls.General.InputBoxOptions.AllowEmpty Or VellaZa.Suite.Controls.General.InputBoxOptions.Large)

            ' Nothing means the input box was cancelled. AllowEmpty lets an empty string through,
            ' and that empty string is stored.
            If result Is Nothing Then Exit Sub

            ver.ComicWebVersion = result

            ' The label shows only the last path segment; e.g. comics/strip.png shows strip.png,
            ' while comics/ gives an empty name and the whole string is shown.
            Dim show As String = Path.GetFileName(result)

            If show Is Nothing OrElse show.Length = 0 Then show = result

            Me.tbrWebArchive_Current.Text = show
        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim ver As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

            If ver Is Nothing Then Exit Sub
            If ver.ComicWebVersion Is Nothing Then Exit Sub

            Helpers.General.LaunchBrowser(ver.ComicWebVersion)
        End If
    End Sub

#End Region

#Region "ListView"

    'Leave the SelectedIndexChanged and KeyUp as a silent relay to the main interface

    Private Sub lvwComics_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwComics.SelectedIndexChanged
        ' Delete, rename, sort and folder buttons are enabled only when both this list and the
        ' main window's list have a selection.
        Dim enabled As Boolean = (Common.Forms.Main.lvwComics.SelectedItems.Count > 0 AndAlso Me.lvwComics.SelectedItems.Count > 0)

        Me.tbrMain_Delete.Enabled = enabled
        Me.tbrMain_Rename.Enabled = enabled
        Me.tbrMain_Sort.Enabled = enabled
        Me.tbrMain_OpenContainingFolder.Enabled = enabled

        If enabled = True Then
            ' Bookmarking is disabled when the main list's selected item is tagged as a
            ' VirtualComic.
            Me.tbrMain_Bookmark.Enabled = Not TypeOf Common.Forms.Main.lvwComics.SelectedItems(0).Tag Is Types.VirtualComic
        Else
            Me.tbrMain_Bookmark.Enabled = False
        End If

        ' Before Load completes, only button state is updated.
        If Me.UserFired = False Then Exit Sub

        If enabled = True Then
            ' Displays the comic at the index of the first selected item; with no selection the
            ' display is cleared.
            Comics.Archive.DisplayComic(Me.lvwComics.SelectedItems(0).Index)
        Else
            Comics.Archive.Display(Nothing)
        End If
    End Sub

    Private Sub lvwComics_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwComics.KeyUp
        ' Keys are passed unchanged to the main window's handler, so both lists respond the same
        ' way.
        Common.Forms.Main.lvwComics_KeyUp(sender, e)
    End Sub

    Private Sub lvwComics_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lvwComics.AfterLabelEdit
        ' A cancelled edit (Nothing) or an empty name cancels the rename.
        If e.Label Is Nothing OrElse _
            e.Label.Length = 0 Then
            e.CancelEdit = True
            Exit Sub
        End If

        ' A name that differs only in letter case cancels the edit, so the list keeps its current
        ' label text and no rename happens.
        If e.Label.ToLower = Me.lvwComics.Items(e.Item).Text.ToLower Then
            'Leave our label name change. E.g. Leave FAKE.jpg name.
            e.CancelEdit = True
            Exit Sub
        End If

        ' The rename goes through Comics.ArchiveBrowser with the old and new item text, and the
        ' edited label is accepted.
        Comics.ArchiveBrowser.RenameComic(Me.lvwComics.Items(e.Item).Text, e.Label)
    End Sub

#End Region

#End Region

End Class

End Namespace
