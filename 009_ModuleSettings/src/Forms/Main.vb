' Runs the settings dialog. It loads the user and system settings from their files, fills each
' drop-down with the names and integer values of an enumeration, then copies the loaded values
' into the controls. Most edits stay in the controls until the save button, which checks the
' archive folder, copies the control values back into the settings objects, writes both files and
' sets the module exit code before closing. Shortcut rows are different: each row's Tag holds the
' shortcut object itself, so the editors below the list change it at once, guarded by UserFired.
' Start-with-Windows is kept in the registry and is only written when its checkbox differs from
' the state read at load.
Imports VellaZa.Suite.Controls
Imports Ixmetec.Settings.Enumeration
Imports Ixmetec.General
Imports Ixmetec.General.Utility

Namespace Forms
Friend Class Main

    ''' <summary>
    ''' Set by LoadSettings, which Main_Load calls before anything reads these, so they are Nothing
    ''' until then. SaveSettings writes whatever state the two objects hold at that moment.
    ''' </summary>
    Private Property SettingsUser As Ixmetec.Settings.User
    Private Property SettingsSystem As Ixmetec.Settings.System
    ' this just stores the current state of whether Ixmetec starts with Windows so we don't need to
    ' keep accessing the system registry
    Private Property InitialStartWithWindowsState As Boolean

    ''' <summary>
    ''' Guard for the shortcut editor handlers. While it is False they return at once, so code that
    ''' fills the editors does not write those values back into SelectedInputItem. It starts False
    ''' as a Boolean default, so handlers raised while the form loads are ignored.
    ''' </summary>
    Private Property UserFired As Boolean


    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The window icon is built from a handle to the bitmap resource, because the resource is
        ' an image and not an icon.
        Icon = System.Drawing.Icon.FromHandle(My.Resources.preferences_32.GetHicon)

        ' the save button is the default button so emphasize it...
        graBottom.Button2.Font = New Font(Font, FontStyle.Bold)

        ' this should be called at all time here as it is not cached...
        InitialStartWithWindowsState = Win32.Registry.Common.DoesStartWithWindows("Ixmetec")

        ' PopulateFields must run before DisplaySettings, which picks each combo's selection by
        ' searching the items PopulateFields added; with empty combos nothing would be selected.
        PopulateFields()
        ' LoadSettings must come before the archive path check below, because SettingsUser is
        ' Nothing until it runs.
        LoadSettings()

        ' An empty stored path is replaced in memory by an "Archive" folder under the application
        ' data path, so the text box and the later writability check get a real folder. It is only
        ' persisted if the user saves.
        If SettingsUser.Archival.ArchivePath.Length = 0 Then
            SettingsUser.Archival.ArchivePath = System.IO.Path.Combine(Common.Locations.Path.ApplicationData, "Archive")
        End If

        ' DisplaySettings runs while UserFired is still False, so any shortcut editor events it
        ' causes are ignored.
        DisplaySettings()

        ' setting this to true at start up will fire some events, which is wrong...
        UserFired = True

    End Sub

    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Clears the shared form reference on every close, whether the form closes through save,
        ' cancel or the window's close box.
        Common.Forms.Main = Nothing

    End Sub


#Region "General settings..."

    Private Sub chkStartup_CheckForApplicationAndDatabaseUpdates_CheckedChanged(sender As Object, e As EventArgs) _
        Handles chkStartup_CheckForApplicationAndDatabaseUpdates.CheckedChanged

        ' The auto-install option only makes sense when update checks are on, so its checkbox
        ' follows that state. This handler does not test UserFired, so it also runs when
        ' DisplaySettings changes the check state.
        chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Enabled = _
            chkStartup_CheckForApplicationAndDatabaseUpdates.Checked

    End Sub

#End Region


#Region "Archival settings..."

    Private Sub cmdArchival_Location_Click(sender As Object, e As EventArgs) Handles cmdArchival_Location.Click

        dlgFolder.Description = _
            "Select the folder that you would like to contain archived comics; " & _
            "multiple directories will be created within the root of the selected folder. " & _
            "Please note that this folder can get quite large if you archive a lot of comics."

        ' The current path is used as the dialog's starting folder; with an empty box the dialog
        ' keeps its own default.
        If txtArchival_Location.TextLength > 0 Then dlgFolder.SelectedPath = txtArchival_Location.Text

        ' Only OK replaces the text, so cancelling the dialog keeps the old path. The chosen
        ' folder is not tested here; AreSettingsValid checks it on save.
        If dlgFolder.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtArchival_Location.Text = dlgFolder.SelectedPath
        End If

    End Sub

#End Region


#Region "Input settings..."

    ''' <summary>
    ''' The InputItem behind the first selected shortcut row, or Nothing when no row is selected.
    ''' Each editor handler returns early while it is Nothing, so this is what keeps them from
    ''' touching the list when there is no selection.
    ''' </summary>
    Private Property SelectedInputItem As Input.InputItem

    Private Sub lvwInput_Shortcuts_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles lvwInput_Shortcuts.SelectedIndexChanged

        ' With several rows selected, only the first one is loaded into the editors and changed by
        ' them.
        Dim bHasSelection As Boolean = lvwInput_Shortcuts.SelectedItems.Count > 0

        If bHasSelection Then
            SelectedInputItem = DirectCast(lvwInput_Shortcuts.SelectedItems(0).Tag, Input.InputItem)
        Else
            SelectedInputItem = Nothing
        End If

        ' The description depends only on SelectedInputItem, so it is refreshed before the editors
        ' are filled.
        DisplayActionDescription()

        ' The checkbox and combo assignments below raise their changed events. With UserFired
        ' False those handlers return at once instead of writing the same values back and
        ' rewriting the row text.
        UserFired = False

        ' enable/disable the UI controls based on whether a shortcut is selected
        cboInput_Key.Enabled = bHasSelection
        ' The editors are disabled when nothing is selected, so the user cannot change values that
        ' have no shortcut to go to.
        chkInput_Modifiers_ShiftKey.Enabled = bHasSelection
        chkInput_Modifiers_ControlKey.Enabled = bHasSelection
        chkInput_Modifiers_AltKey.Enabled = bHasSelection
        cboInput_Action.Enabled = bHasSelection

        If bHasSelection Then

            chkInput_Modifiers_ShiftKey.Checked = SelectedInputItem.ModifierShift
            chkInput_Modifiers_ControlKey.Checked = SelectedInputItem.ModifierControl
            chkInput_Modifiers_AltKey.Checked = SelectedInputItem.ModifierAlt

            ' ... display the selected key and action to do
            For Each keyEntry As Ixmetec.General.Collections.NameValueIntegerPair In cboInput_Key.Items

                ' The key combo holds name/value pairs, so the match is on the integer value of
                ' the item's Keys value. The loop stops at the first match, so if two entries
                ' share a value the earlier one is shown. With no match the combo keeps its
                ' previous selection.
                If keyEntry.Value = CInt(SelectedInputItem.Key) Then

                    cboInput_Key.SelectedItem = keyEntry
                    Exit For

                End If

            Next

            For Each actionEntry As ComboBoxEx.ComboBoxExBaseItem In cboInput_Action.Items

                ' Action entries wrap their name/value pair in the item's Data, so the pair is
                ' unwrapped before its value is compared with the action.
                If DirectCast(actionEntry.Data, Ixmetec.General.Collections.NameValueIntegerPair).Value = CInt(SelectedInputItem.Action) Then

                    cboInput_Action.SelectedItemEx = actionEntry
                    Exit For

                End If

            Next

        End If

        ' From here on, changes to the editors come from the user and are written into
        ' SelectedInputItem.
        UserFired = True

    End Sub

    Private Sub cmdInput_AddShortcut_Click(sender As Object, e As EventArgs) Handles cmdInput_AddShortcut.Click

        ' A new InputItem with its default key and action. It lives only in the list row's Tag
        ' until ApplySettings copies the rows into SettingsUser.
        Dim oInputItem As New Input.InputItem

        ' The row is checked, so ApplySettings saves the new shortcut as enabled. The Tag keeps
        ' the object itself, so later editor changes reach it.
        Dim oListViewItem As New ListViewItem(oInputItem.Key.ToString) With {.Checked = True, .Tag = oInputItem}

        With oListViewItem
            .SubItems.Add(oInputItem.Action.ToString)
        End With

        With lvwInput_Shortcuts

            .BeginUpdate()
            ' only the new item stays selected, so the editors below load it rather than an older one
            .SelectedItems.Clear()
            ' add the item to the list view
            .Items.Add(oListViewItem)
            ' Selecting the row raises SelectedIndexChanged, which makes this object
            ' SelectedInputItem, enables the editors and fills them from its default values.
            oListViewItem.Selected = True
            oListViewItem.Focused = True
            ' ensure the item is visible
            oListViewItem.EnsureVisible()
            ' setup the item in the UI so it can be modified
            .EndUpdate()

        End With

    End Sub

    Private Sub cmdInput_RemoveShortcuts_Click(sender As Object, e As EventArgs) Handles cmdInput_RemoveShortcuts.Click

        ' remove the shortcut

        For iPointer As Integer = lvwInput_Shortcuts.Items.Count - 1 To 0 Step -1

            ' The loop walks backwards so that removing a row does not shift rows not yet visited.
            ' For example, with rows 0 to 3 and row 2 selected, removing 2 moves row 3 down, but
            ' row 3 has already been checked.
            If lvwInput_Shortcuts.Items(iPointer).Selected Then lvwInput_Shortcuts.Items(iPointer).Remove()

        Next

    End Sub

    ''' <summary>
    ''' Every editor handler follows the same pattern: skip when no shortcut is selected or the
    ''' change came from code, then update the object and the row text.
    ''' </summary>
    Private Sub cboInput_Key_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboInput_Key.SelectedIndexChanged

        ' Changed key value...

        If SelectedInputItem Is Nothing Then Exit Sub

        ' This return matters when lvwInput_Shortcuts_SelectedIndexChanged or PopulateFields
        ' changes the selection from code.
        If Not UserFired Then Exit Sub

        ' set the key modified in the shortcut object
        SelectedInputItem.Key = CType(DirectCast(cboInput_Key.SelectedItem, Ixmetec.General.Collections.NameValueIntegerPair).Value, Keys)

        ' set the shortcut item display text
        lvwInput_Shortcuts.SelectedItems(0).SubItems(0).Text = SelectedInputItem.ToString()

    End Sub

    ''' <summary>
    ''' Each modifier checkbox sets one flag on the object. The first column is then rewritten from
    ''' the object's ToString, the same text DisplaySettings shows.
    ''' </summary>
    Private Sub chkInput_Modifiers_ShiftKey_CheckedChanged(sender As Object, e As EventArgs) Handles chkInput_Modifiers_ShiftKey.CheckedChanged

        ' Changed the shift modifier value...

        If SelectedInputItem Is Nothing Then Exit Sub

        If Not UserFired Then Exit Sub

        ' set the modifier modified in the shortcut object
        SelectedInputItem.ModifierShift = chkInput_Modifiers_ShiftKey.Checked

        ' set the shortcut item display text
        lvwInput_Shortcuts.SelectedItems(0).Text = SelectedInputItem.ToString()

    End Sub

    Private Sub chkInput_Modifiers_ControlKey_CheckedChanged(sender As Object, e As EventArgs) Handles chkInput_Modifiers_ControlKey.CheckedChanged

        ' Changed the control modifier value...

        If SelectedInputItem Is Nothing Then Exit Sub

        If Not UserFired Then Exit Sub

        ' set the modifier modified in the shortcut object
        SelectedInputItem.ModifierControl = chkInput_Modifiers_ControlKey.Checked

        ' set the shortcut item display text
        lvwInput_Shortcuts.SelectedItems(0).Text = SelectedInputItem.ToString()

    End Sub

    Private Sub chkInput_Modifiers_AltKey_CheckedChanged(sender As Object, e As EventArgs) Handles chkInput_Modifiers_AltKey.CheckedChanged

        ' Changed the alt modifier value...

        If SelectedInputItem Is Nothing Then Exit Sub

        If Not UserFired Then Exit Sub

        ' set the modifier modified in the shortcut object
        SelectedInputItem.ModifierAlt = chkInput_Modifiers_AltKey.Checked

        ' set the shortcut item display text
        lvwInput_Shortcuts.SelectedItems(0).Text = SelectedInputItem.ToString()

    End Sub

    Private Sub cboInput_Action_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboInput_Action.SelectedIndexChanged

        ' Changed the action value...

        If SelectedInputItem Is Nothing Then Exit Sub

        If Not UserFired Then Exit Sub

        ' set the action modified in the shortcut object
        SelectedInputItem.Action = CType(DirectCast(DirectCast(cboInput_Action.SelectedItem, ComboBoxEx.ComboBoxExItem).Data, Ixmetec.General.Collections.NameValueIntegerPair).Value, Input.InputAction)

        ' set the shortcut item display text
        lvwInput_Shortcuts.SelectedItems(0).SubItems(1).Text = SelectedInputItem.Action.ToString()

        ' A new action needs its own description, which is why only this editor refreshes the
        ' label.
        DisplayActionDescription()

    End Sub

#End Region


#Region "Button actions..."

    ''' <summary>
    ''' Save button. The order is required: validate first so a bad archive folder stops everything;
    ''' apply before save so the files get the control values; set the exit code before Close.
    ''' </summary>
    Private Sub graBottom_Button2Clicked(sender As Object, e As EventArgs) Handles graBottom.Button2Clicked

        ' check the user hasn't specified an invalid choice...
        If AreSettingsValid() Then

            ApplySettings()
            SaveSettings()

            ' The exit code is shared on Startup, where code outside this form can read it after
            ' the dialog closes.
            Startup.ExitCode = ModuleExitCode.SaveSettings

            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Cancel closes without ApplySettings or SaveSettings, so nothing is written. Shortcut edits
    ''' and changes in the property grid have already changed the objects in memory, but only on
    ''' save do they reach disk.
    ''' </summary>
    Private Sub graBottom_Button1Clicked(sender As Object, e As EventArgs) Handles graBottom.Button1Clicked

        Me.Close()

    End Sub

#End Region


#Region "Helper methods..."

    ''' <summary>
    ''' Fills the description label from SelectedInputItem's action. The label is cleared when
    ''' nothing is selected.
    ''' </summary>
    Private Sub DisplayActionDescription()

        ' Displays the currently selected action's desription.

        Dim sDescription As String

        If SelectedInputItem Is Nothing Then
            labInput_Description.Text = ""
            Exit Sub
        End If

        ' Each known action has fixed text. Actions with no case here, including any added to the
        ' enumeration later, fall to Case Else.
        Select Case SelectedInputItem.Action

            Case Input.InputAction.None
                sDescription = "No action is performed."

            Case Input.InputAction.CloseComic
                sDescription = "Clears the current comic image (if showing) and displays the Welcome screen."

            Case Input.InputAction.DeleteComic
                sDescription = "Ixmetec will prompt and then delete the selected comic image strip from disk to the recycle bin."

            Case Input.InputAction.DownloadComic
                sDescription = "The latest comic strip for the active comic will be downloaded."

            Case Input.InputAction.Exit
                sDescription = "Completely shuts down and exists Ixmetec so it is no longer running."

            Case Input.InputAction.HideApplication
                sDescription = "Minimises Ixmetec to the system tray."

            Case Input.InputAction.LocateComic
                sDescription = "If the active comic has an on-disk archive, its folder will be opened within Windows Explorer."

            Case Input.InputAction.ReloadComicsDatabase
                sDescription = "The comic definitions database is reloaded from disk; typically required if it has been manually edited."

            Case Input.InputAction.RenameComic
                sDescription = "The active comic strip on-disk is prompted for renaming."

            Case Input.InputAction.ToggleFullscreen
                sDescription = "Enters or exits full-screen comic viewing mode."

            Case Input.InputAction.VisitComicOnline
                sDescription = "Launches the active comic's website in the system default's web browser."

            Case Input.InputAction.ViewFirstComicStrip
                sDescription = "Views the first comic image strip for the active comic, if archived on disk."

            Case Input.InputAction.ViewLastComicStrip
                sDescription = "Views the last comic image strip for the active comic, if archived on disk."

            Case Input.InputAction.ViewNextComicStrip
                sDescription = "Views the next comic image strip for the active comic, if archived on disk."

            Case Input.InputAction.ViewNextNewComic
                sDescription = "Views the next new (unread) comic within the comics list."

            Case Input.InputAction.ViewPreviousComicStrip
                sDescription = "Views the previous comic image strip for the active comic, if archived on disk."

            Case Else
                sDescription = "Description not available."

        End Select

        ' A "|" in a description becomes a line break, which lets a description span several lines
        ' in the label.
        labInput_Description.Text = sDescription.Replace("|", vbNewLine)

    End Sub

#End Region


#Region "Load and save settings into the fields..."

    ''' <summary>
    ''' Fills each drop-down with one entry per value of an enumeration. Each entry pairs the enum
    ''' member's name with its integer value, so the other methods match and convert selections by
    ''' that integer. The combos are cleared first, so calling this again does not duplicate
    ''' entries.
    ''' </summary>
    Friend Sub PopulateFields()

        ' Populate the fields in the UI.

        Dim aValues As Array

        ' ...populate the state of where comic images should be placed on-screen
        cboInterface_ComicImagePosition.BeginUpdate()
        cboInterface_ComicImagePosition.Items.Clear()
        aValues = [Enum].GetValues(GetType(ImagePosition))
        Dim oImagePosition As Ixmetec.General.Collections.NameValueIntegerPair
        Dim iImagePosition As Integer
        ' Each boxed enum value from GetValues is converted to Integer by the loop variable.
        ' GetName then turns that integer back into the member's name.
        For Each iImagePosition In aValues
            oImagePosition = New Ixmetec.General.Collections.NameValueIntegerPair([Enum].GetName(GetType(ImagePosition), iImagePosition), iImagePosition)
            cboInterface_ComicImagePosition.Items.Add(oImagePosition)
        Next
        cboInterface_ComicImagePosition.EndUpdate()

        ' ...populate the state of the user's update check type
        cboComics_UpdateCheckType.BeginUpdate()
        cboComics_UpdateCheckType.Items.Clear()
        aValues = [Enum].GetValues(GetType(UpdateCheckType))
        Dim oUpdateCheckType As Ixmetec.General.Collections.NameValueIntegerPair
        Dim iUpdateCheckType As Integer
        For Each iUpdateCheckType In aValues
            oUpdateCheckType = New Ixmetec.General.Collections.NameValueIntegerPair([Enum].GetName(GetType(UpdateCheckType), iUpdateCheckType), iUpdateCheckType)
            cboComics_UpdateCheckType.Items.Add(oUpdateCheckType)
        Next
        cboComics_UpdateCheckType.EndUpdate()

        ' ...populate the type of Virtual Comics placement
        cboComics_VirtualComicsPlacement.BeginUpdate()
        cboComics_VirtualComicsPlacement.Items.Clear()
        aValues = [Enum].GetValues(GetType(VirtualComicsPlacement))
        Dim oVirtualComicsPlacement As Ixmetec.General.Collections.NameValueIntegerPair
        Dim iVirtualComicsPlacement As Integer
        For Each iVirtualComicsPlacement In aValues
            oVirtualComicsPlacement =
                New Ixmetec.General.Collections.NameValueIntegerPair([Enum].GetName(GetType(VirtualComicsPlacement), iVirtualComicsPlacement), iVirtualComicsPlacement)
            cboComics_VirtualComicsPlacement.Items.Add(oVirtualComicsPlacement)
        Next
        cboComics_VirtualComicsPlacement.EndUpdate()

        ' ...populate the state of whether comics should be archived
        cboArchival_ArchiveComicsType.BeginUpdate()
        cboArchival_ArchiveComicsType.Items.Clear()
        aValues = [Enum].GetValues(GetType(ArchiveComicsType))
        Dim oArchiveComics As Ixmetec.General.Collections.NameValueIntegerPair
        Dim iArchiveComicsType As Integer
        For Each iArchiveComicsType In aValues
            oArchiveComics = New Ixmetec.General.Collections.NameValueIntegerPair([Enum].GetName(GetType(ArchiveComicsType), iArchiveComicsType), iArchiveComicsType)
            cboArchival_ArchiveComicsType.Items.Add(oArchiveComics)
        Next
        cboArchival_ArchiveComicsType.EndUpdate()

        ' ...populate the keyboard input for shortcut keys
        cboInput_Key.BeginUpdate()
        cboInput_Key.Items.Clear()
        ' GetValues on Keys returns every key code, so the key combo lists them all. For example,
        ' Keys.A gives the pair ("A", 65), and a shortcut whose Key is 65 selects that entry.
        aValues = [Enum].GetValues(GetType(Keys))
        Dim oKeys As Ixmetec.General.Collections.NameValueIntegerPair
        Dim iKeys As Integer
        For Each iKeys In aValues
            oKeys = New Ixmetec.General.Collections.NameValueIntegerPair([Enum].GetName(GetType(Keys), iKeys), iKeys)
            cboInput_Key.Items.Add(oKeys)
        Next
        cboInput_Key.EndUpdate()

        ' ...populate the input actions
        cboInput_Action.BeginUpdate()
        cboInput_Action.Items.Clear()
        aValues = [Enum].GetValues(GetType(Input.InputAction))
        Dim oInputAction As Ixmetec.General.Collections.NameValueIntegerPair
        Dim iAction As Integer
        Dim oComboBoxExItem As ComboBoxEx.ComboBoxExItem
        For Each iAction In aValues
            oInputAction = New Ixmetec.General.Collections.NameValueIntegerPair([Enum].GetName(GetType(Input.InputAction), iAction), iAction)

            ' The entry shows the pair's text, and Data keeps the pair so that the action handlers
            ' and the selection loop can read the integer back.
            oComboBoxExItem = New ComboBoxEx.ComboBoxExItem(oInputAction.ToString()) With {.Data = oInputAction}

            ' The integer is compared with the action members so that selected actions get an
            ' icon.
            Select Case iAction

                Case Input.InputAction.ViewFirstComicStrip
                    oComboBoxExItem.Image = My.Resources.navigate_beginning

                Case Input.InputAction.ViewPreviousComicStrip
                    oComboBoxExItem.Image = My.Resources.navigate_left

                Case Input.InputAction.ViewNextComicStrip
                    oComboBoxExItem.Image = My.Resources.navigate_right

                Case Input.InputAction.ViewLastComicStrip
                    oComboBoxExItem.Image = My.Resources.navigate_end

                Case Input.InputAction.LocateComic
                    oComboBoxExItem.Image = My.Resources.folder

                Case Input.InputAction.CloseComic
                    oComboBoxExItem.Image = My.Resources.selection

                Case Input.InputAction.ToggleFullscreen
                    oComboBoxExItem.Image = My.Resources.fit_to_size

                Case Input.InputAction.ReloadComicsDatabase
                    oComboBoxExItem.Image = My.Resources.redo

                Case Input.InputAction.Exit
                    oComboBoxExItem.Image = My.Resources._exit

                Case Input.InputAction.DeleteComic
                    oComboBoxExItem.Image = My.Resources.delete

                Case Input.InputAction.VisitComicOnline
                    oComboBoxExItem.Image = My.Resources.earth2

                Case Else
                    ' pad out the missing icon so the text still displays correctly indented
                    oComboBoxExItem.Image = cboInput_Action.TransparentImage

            End Select

            ' Every entry, with or without its own icon, is added in GetValues order.
            cboInput_Action.Items.Add(oComboBoxExItem)

        Next
        cboInput_Action.EndUpdate()

    End Sub

    ''' <summary>
    ''' Loads both settings objects from their fixed file locations. Every later method uses these
    ''' objects, so this must run first.
    ''' </summary>
    Friend Sub LoadSettings()

        ' Loads the local member's value with the user settings that were saved to disk.

        ' initialise variable members so we don't need to read the objects every time we want these values...
        SettingsUser = Ixmetec.Settings.User.Load(Common.Locations.File.SettingsUser)
        SettingsSystem = Ixmetec.Settings.System.Load(Common.Locations.File.SettingsSystem)

    End Sub

    ''' <summary>
    ''' Writes both objects back to disk. It has no effect on the controls, so ApplySettings must
    ''' run before it for edits to be saved.
    ''' </summary>
    Friend Sub SaveSettings()

        ' Serialise the settings to disk

        ' output the user settings...
        SettingsUser.Save()

        ' output the system settings...
        SettingsSystem.Save()

    End Sub

    ''' <summary>
    ''' Copies the settings objects into the controls. Each combo is set by finding the entry whose
    ''' integer value equals the stored enum value; if none matches, that combo keeps no selection.
    ''' </summary>
    Friend Sub DisplaySettings()

        ' Puts the saved settings into the controls so the user can modify them...

        ' set some general settings..

        chkStartup_StartWithWindows.Checked = InitialStartWithWindowsState
        chkStartup_StartMinimised.Checked = SettingsUser.Startup.StartMinimised
        chkStartup_ShowSplash.Checked = SettingsUser.Startup.ShowSplash
        chkStartup_DoNotDisplayActiveComicImage.Checked = SettingsUser.Startup.DoNotShowActiveComicImage
        chkStartup_CheckForComicUpdates.Checked = SettingsUser.Startup.CheckForNewComics
        chkStartup_CheckForApplicationAndDatabaseUpdates.Checked = SettingsUser.Startup.CheckForApplicationAndComicDatabaseUpdates
        chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Checked = SettingsUser.Startup.AutoInstallNewComicsDatabase

        ' interface settings
        chkInterface_ShowInSystemTray.Checked = SettingsUser.Interface.ShowTrayIcon
        chkInterface_ShowInSystemTray_ShowNotifications.Checked = SettingsUser.Interface.ShowTrayNotifications
        chkInterface_ShowInSystemTray_ClearImageOnHide.Checked = SettingsUser.Interface.ClearComicOnHide
        chkInterface_ShowAltTextOnComicImageHover.Checked = SettingsUser.Interface.ShowAltTextOnImageHover

        ' image position
        For Each oImagePosition As Ixmetec.General.Collections.NameValueIntegerPair In cboInterface_ComicImagePosition.Items
            ' ComicImagePosition is compared as an integer because the combo items are name/value
            ' pairs, not enum values.
            If oImagePosition.Value = CInt(SettingsUser.Interface.ComicImagePosition) Then
                cboInterface_ComicImagePosition.SelectedItem = oImagePosition
                Exit For
            End If
        Next

        ' comics
        numComics_CheckForComicUpdates.Value = SettingsUser.Comics.ComicUpdateCheckInterval
        ' The numeric boxes take the stored integers directly.
        chkComics_CheckForComicUpdatesOnPowerResume.Checked = SettingsUser.Comics.CheckForUpdatesOnPowerResume
        For Each oUpdateCheckType As Ixmetec.General.Collections.NameValueIntegerPair In cboComics_UpdateCheckType.Items
            If oUpdateCheckType.Value = CInt(SettingsUser.Comics.UpdateCheckType) Then
                cboComics_UpdateCheckType.SelectedItem = oUpdateCheckType
                Exit For
            End If
        Next
        For Each oVirtualComicsPlacement As Ixmetec.General.Collections.NameValueIntegerPair In cboComics_VirtualComicsPlacement.Items
            If oVirtualComicsPlacement.Value = CInt(SettingsUser.Comics.VirtualComicPlacement) Then
                cboComics_VirtualComicsPlacement.SelectedItem = oVirtualComicsPlacement
                Exit For
            End If
        Next

        ' archival
        txtArchival_Location.Text = SettingsUser.Archival.ArchivePath
        ' The archive path is shown as stored, or as the default that Main_Load set when it was
        ' empty.
        For Each oArchiveComicsType As Ixmetec.General.Collections.NameValueIntegerPair In cboArchival_ArchiveComicsType.Items
            If oArchiveComicsType.Value = CInt(SettingsUser.Archival.ArchiveComicsType) Then
                cboArchival_ArchiveComicsType.SelectedItem = oArchiveComicsType
                Exit For
            End If
        Next

        ' network
        numNetwork_UpdateCheckingThreads.Value = SettingsUser.Network.UpdateCheckerThreads

        ' input
        lvwInput_Shortcuts.BeginUpdate()
        lvwInput_Shortcuts.Items.Clear()
        ' Each row's Tag is the InputItem object from SettingsUser.Input.Items itself, so the
        ' editors change those same objects. The checkbox shows the item's Enabled flag.
        For Each shortcut As Input.InputItem In SettingsUser.Input.Items

            ' The first column is the shortcut's ToString text; the second column, added next, is
            ' its action name.
            Dim oListViewItem As New ListViewItem(shortcut.ToString()) With {.Checked = shortcut.Enabled, .Tag = shortcut}

            oListViewItem.SubItems.Add(shortcut.Action.ToString)

            lvwInput_Shortcuts.Items.Add(oListViewItem)

        Next
        lvwInput_Shortcuts.EndUpdate()

        ' advanced
        '
        ' this is the real proxy here - not a copy; while SettingsUser contains
        ' the settings loaded from disk, the actual hard work is done here !
        prpAdvanced_Settings.SelectedObject = SettingsUser.Advanced

    End Sub

    ''' <summary>
    ''' Copies the control values back into SettingsUser. The registry call runs only when the
    ''' checkbox differs from the state read at load and the platform is a Windows family. Because
    ''' of AndAlso, StartWithWindows is not called otherwise. The application path and the
    ''' "-minimised" argument are passed to it, and a False result shows a warning without stopping
    ''' the other settings.
    ''' </summary>
    Friend Sub ApplySettings()

        ' Set the user settings to the values selected in the controls so they can be saved to disk.

        ' don't modify the registry unless we need to...
        If Not InitialStartWithWindowsState = chkStartup_StartWithWindows.Checked AndAlso _
            (Environment.OSVersion.Platform = PlatformID.Win32NT Or _
             Environment.OSVersion.Platform = PlatformID.Win32S Or _
             Environment.OSVersion.Platform = PlatformID.Win32Windows Or _
             Environment.OSVersion.Platform = PlatformID.WinCE) AndAlso _
            Not Win32.Registry.Common.StartWithWindows("Ixmetec", _
                                                       Common.Locations.File.Application, _
                                                       "-minimised", _
                                                       chkStartup_StartWithWindows.Checked) Then

            ' Only the registry step fails here. The rest of ApplySettings still runs, and the
            ' save still goes ahead.
            MessageBox.Show("That was an error accessing the registry. Ixmetec may not have the required permissions.", _
                                "Start with Windows", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

        End If

        ' set the general user choices...
        SettingsUser.Startup.StartMinimised = chkStartup_StartMinimised.Checked
        SettingsUser.Startup.ShowSplash = chkStartup_ShowSplash.Checked
        SettingsUser.Startup.DoNotShowActiveComicImage = chkStartup_DoNotDisplayActiveComicImage.Checked
        SettingsUser.Startup.CheckForNewComics = chkStartup_CheckForComicUpdates.Checked
        SettingsUser.Startup.CheckForApplicationAndComicDatabaseUpdates = chkStartup_CheckForApplicationAndDatabaseUpdates.Checked
        SettingsUser.Startup.AutoInstallNewComicsDatabase = chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Checked

        ' interface settings
        SettingsUser.Interface.ShowTrayIcon = chkInterface_ShowInSystemTray.Checked
        SettingsUser.Interface.ShowTrayNotifications = chkInterface_ShowInSystemTray_ShowNotifications.Checked
        SettingsUser.Interface.ClearComicOnHide = chkInterface_ShowInSystemTray_ClearImageOnHide.Checked
        SettingsUser.Interface.ShowAltTextOnImageHover = chkInterface_ShowAltTextOnComicImageHover.Checked
        ' Each combo's selected pair is converted from its integer value back to the matching enum
        ' type.
        SettingsUser.Interface.ComicImagePosition = _
            CType(DirectCast(cboInterface_ComicImagePosition.SelectedItem, Ixmetec.General.Collections.NameValueIntegerPair).Value, ImagePosition)

        ' comics
        SettingsUser.Comics.ComicUpdateCheckInterval = CInt(numComics_CheckForComicUpdates.Value)
        SettingsUser.Comics.CheckForUpdatesOnPowerResume = chkComics_CheckForComicUpdatesOnPowerResume.Checked
        SettingsUser.Comics.UpdateCheckType = _
            CType(DirectCast(cboComics_UpdateCheckType.SelectedItem, Ixmetec.General.Collections.NameValueIntegerPair).Value, UpdateCheckType)
        SettingsUser.Comics.VirtualComicPlacement = _
            CType(DirectCast(cboComics_VirtualComicsPlacement.SelectedItem, Ixmetec.General.Collections.NameValueIntegerPair).Value, VirtualComicsPlacement)

        ' archival
        SettingsUser.Archival.ArchivePath = txtArchival_Location.Text
        SettingsUser.Archival.ArchiveComicsType = _
            CType(DirectCast(cboArchival_ArchiveComicsType.SelectedItem, Ixmetec.General.Collections.NameValueIntegerPair).Value, ArchiveComicsType)

        ' network settings
        SettingsUser.Network.UpdateCheckerThreads = CInt(numNetwork_UpdateCheckingThreads.Value)

        ' input
        SettingsUser.Input.Items.Clear()
        ' The stored list is rebuilt from the list view rows in their current order. Removed rows
        ' drop out and new rows are added. Each object's Enabled flag is taken from its row
        ' checkbox first, because unlike the other fields that flag is only changed here.
        Dim listItem As ListViewItem
        For Each listItem In lvwInput_Shortcuts.Items
            DirectCast(listItem.Tag, Input.InputItem).Enabled = listItem.Checked
            SettingsUser.Input.Items.Add(DirectCast(listItem.Tag, Input.InputItem))
        Next

        ' advanced
        '
        ' intentionally empty - SettingsUser.Advanced is a proxy object...

    End Sub

    ''' <summary>
    ''' Checks the settings before anything is applied or saved. Only the archive folder in the text
    ''' box is tested, and that happens before ApplySettings copies it into SettingsUser.
    ''' </summary>
    Friend Function AreSettingsValid() As Boolean

        ' Checks the settings are valid before saving

        ' ...check the the archival directory is writable
        If Not Ixmetec.General.Utility.IO.Directory.IsWritable(txtArchival_Location.Text, "Ixmetec.Settings") Then

            ' On failure the user is taken to the Archival tab with the path box focused. The
            ' False result stops the save handler from applying, saving or closing.
            MessageBox.Show("The Archival->Location of archived comics does not appear to be writeable." & vbNewLine & vbNewLine & _
                            "You will be taken to the Archival tab so a writeable directory can be selected.", _
                            "Invalid Setting", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

            tabMain.SelectedTab = tabMain_Archival
            txtArchival_Location.Focus()

            Return False

        End If

        Return True

    End Function

#End Region

End Class
End Namespace
