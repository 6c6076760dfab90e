Imports Ixmetec.General.Input

Namespace Common
Class Keyboard

#Region "Input"

    ''' <summary>Handles the keyboard input.</summary>
    ''' <param name="e">A <see cref="System.Windows.Forms.KeyEventArgs"/> containing information about the pressed keys.</param>
    Friend Shared Sub HandleInput(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Every enabled item bound to the pressed key runs, so two items with the same keys both
        ' fire.
        For Each i In Settings.User.Input.Items
            ' An Action equal to its type's default value counts as unset, and the item is
            ' skipped.
            If i.Key = e.KeyCode AndAlso i.Enabled AndAlso i.Action <> Nothing Then
                ' A modifier flag only requires that key to be held. Extra held modifiers don't
                ' block a match, so Ctrl+Shift+N also triggers an item set to Ctrl+N.
                If i.ModifierShift AndAlso Not e.Shift Then Continue For
                If i.ModifierControl AndAlso Not e.Control Then Continue For
                If i.ModifierAlt AndAlso Not e.Alt Then Continue For

                PerformAction(i)
            End If
        Next
    End Sub
    Friend Shared Sub PerformAction(ByVal input As Ixmetec.General.Input.InputItem)

        Select Case input.Action
            Case InputAction.ViewNextNewComic
                ' Comics that are not downloaded yet come first, and the auto-download setting
                ' decides whether to fetch one. Otherwise it moves to the next new unread comic.
                If Comics.Comic.HasUndownloadedComic() Then
                    Comics.Comic.SelectNextNewComic(Settings.User.Input.AutoDownloadOnViewNextNewComic)
                Else
                    Comics.Comic.SelectNextNewUnreadComic()
                End If

            Case InputAction.GoPrevious
                Forms.Main.mnuGoPrevious.PerformClick()

            Case InputAction.GoNext
                Forms.Main.mnuGoNext.PerformClick()

            Case InputAction.GoFirst
                Forms.Main.mnuGoFirst.PerformClick()

            Case InputAction.GoLast
                Forms.Main.mnuGoLast.PerformClick()

            Case InputAction.Execute
                Forms.Main.ctxComicImage_ViewWebPage.PerformClick()

            Case InputAction.Open
                ' The handler is called directly with a null EventArgs, so it must not read e.
                Forms.Main.lvwComics_DoubleClick(Forms.Main.lvwComics, Nothing)

            Case InputAction.Clear
                Forms.Main.mnuEdit_ClearComicImage.PerformClick()

            Case InputAction.Rename
                ' The archive browser may not be open; these actions then do nothing.
                If Forms.ArchiveBrowser IsNot Nothing Then
                    Forms.ArchiveBrowser.tbrMain_Rename.PerformClick()
                End If

            Case InputAction.OpenContainingFolder
                If Forms.ArchiveBrowser IsNot Nothing Then
                    Forms.ArchiveBrowser.tbrMain_OpenContainingFolder.PerformClick()
                End If

            Case InputAction.Refresh
                Forms.Main.mnuComics_Definitions_Reload.PerformClick()

            Case InputAction.Delete
                If Forms.ArchiveBrowser IsNot Nothing Then
                    Forms.ArchiveBrowser.tbrMain_Delete.PerformClick()
                End If

            Case InputAction.FullScreen
                Forms.Main.mnuTools_FullScreen.PerformClick()

            Case InputAction.ShowHideApplication
                ' In full screen this key leaves full screen instead of hiding the window.
                If Gui.IsFullscreen Then
                    Forms.Main.mnuTools_FullScreen.PerformClick()
                Else
                    Forms.ToggleMainWindow()
                End If

            Case InputAction.Quit
                Forms.Main.mnuFile_Exit.PerformClick()

            ' An action with no case here shows an error box instead of being ignored silently.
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
