' Turns key presses into program actions. HandleInput checks each press against the user's
' configured input items and passes every match to PerformAction. PerformAction mostly clicks the
' same menu or toolbar items a user would, so the existing click handlers do the work. Key
' bindings and the auto-download option are read from the user settings on each press. Actions
' that belong to the archive browser do nothing while that form is not open.
Imports Ixmetec.General.Input

Namespace Common
Class Keyboard

#Region "Input"

    ''' <summary>Handles the keyboard input.</summary>
    ''' <param name="e">A <see cref="System.Windows.Forms.KeyEventArgs"/> containing information about the pressed keys.</param>
    Friend Shared Sub HandleInput(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Every matching item runs, so two enabled items bound to the same key both perform their
        ' actions on one press.
        For Each item In Settings.User.Input.Items
            ' Disabled items are skipped, and so are items whose Action equals the default value
            ' of its type.
            If item.Key = e.KeyCode AndAlso item.Enabled AndAlso item.Action <> Nothing Then
                ' Only the modifiers an item requires are checked, and extra ones are not refused:
                ' an item for N with no modifiers also fires on Shift+N or Ctrl+N.
                If item.ModifierShift AndAlso Not e.Shift Then Continue For
                If item.ModifierControl AndAlso Not e.Control Then Continue For
                If item.ModifierAlt AndAlso Not e.Alt Then Continue For

                PerformAction(item)
            End If
        Next
    End Sub
    Friend Shared Sub PerformAction(ByVal input As Ixmetec.General.Input.InputItem)

        Select Case input.Action
            Case InputAction.ViewNextNewComic
                ' When some comic is still undownloaded, the next new comic is selected, and it is
                ' downloaded only if the user setting allows it; otherwise
                ' SelectNextNewUnreadComic picks the target.
                If Comics.Comic.HasUndownloadedComic() Then
                    Comics.Comic.SelectNextNewComic(Settings.User.Input.AutoDownloadOnViewNextNewComic)
                Else
                    Comics.Comic.SelectNextNewUnreadComic()
                End If

            Case InputAction.ViewPreviousComicStrip
                Forms.Main.mnuGoPrevious.PerformClick()

            Case InputAction.ViewNextComicStrip
                Forms.Main.mnuGoNext.PerformClick()

            Case InputAction.ViewFirstComicStrip
                Forms.Main.mnuGoFirst.PerformClick()

            Case InputAction.ViewLastComicStrip
                Forms.Main.mnuGoLast.PerformClick()

            Case InputAction.VisitComicOnline
                Forms.Main.ctxComicImage_ViewWebPage.PerformClick()

            Case InputAction.DownloadComic
                ' Calls the list's double-click handler directly, with Nothing as event args, so
                ' this action behaves as if the comics list were double-clicked.
                Forms.Main.lvwComics_DoubleClick(Forms.Main.lvwComics, Nothing)

            Case InputAction.CloseComic
                Forms.Main.mnuEdit_ClearComicImage.PerformClick()

            Case InputAction.RenameComic
                If Forms.ArchiveBrowser IsNot Nothing Then
                    Forms.ArchiveBrowser.tbrMain_Rename.PerformClick()
                End If

            Case InputAction.LocateComic
                If Forms.ArchiveBrowser IsNot Nothing Then
                    Forms.ArchiveBrowser.tbrMain_OpenContainingFolder.PerformClick()
                End If

            Case InputAction.ReloadComicsDatabase
                Forms.Main.mnuComics_Definitions_Reload.PerformClick()

            Case InputAction.DeleteComic
                If Forms.ArchiveBrowser IsNot Nothing Then
                    Forms.ArchiveBrowser.tbrMain_Delete.PerformClick()
                End If

            Case InputAction.ToggleFullscreen
                Forms.Main.mnuTools_FullScreen.PerformClick()

            Case InputAction.HideApplication
                ' In fullscreen this leaves fullscreen through the same menu item instead of
                ' hiding the window.
                If Gui.IsFullscreen Then
                    Forms.Main.mnuTools_FullScreen.PerformClick()
                Else
                    Forms.ToggleMainWindow()
                End If

            Case InputAction.Exit
                Forms.Main.mnuFile_Exit.PerformClick()

            ' Any action value not listed above lands here, and the message names the key and
            ' action so the binding can be traced.
            Case Else
                MessageBox.Show("Unknown Action encountered." & vbNewLine & vbNewLine & _
                                "    Input Keys: " & input.Key.ToString() & vbNewLine & _
                                "    Input Action: " & input.Action.ToString(), "Keyboard.PerformAction()", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub

#End Region

End Class
End Namespace
