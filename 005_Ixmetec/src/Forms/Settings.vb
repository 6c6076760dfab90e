Imports Ixmetec.Common
Imports Ixmetec.Helpers
Imports System.IO
Imports System.Drawing.Imaging

Namespace Forms
    Partial Friend Class Settings

#Region "Variables"

        Private InitialStartWithWindowsState As Boolean
        ''' <summary>
        ''' Only edits made in the grid set this. The path picked through the folder dialog does
        ''' not.
        ''' </summary>
        Private SettingsChanged As Boolean
        Private SettingsReset As Boolean
        ''' <summary>
        ''' Stays False until Load has filled the grid and checkbox, so the grid handlers ignore
        ''' selection and value events raised during setup.
        ''' </summary>
        Private UserFired As Boolean

#End Region

#Region "Load Handlers"

        Private Sub Settings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Icon = Icon.FromHandle(My.Resources.preferences.GetHicon())

            ' Display properties in the property grid.
            prpSettings.SelectedObject = Common.Settings.Main

            ' See if Ixmetec is set to start with Windows.
            InitialStartWithWindowsState = Global.Ixmetec.General.Utility.Win32.Registry.Common.DoesStartWithWindows("Comical")
            ' Kept so OK writes the registry only when the checkbox differs from this starting
            ' state.
            chkStartWithWindows.Checked = InitialStartWithWindowsState

            ' Enable events in the property grid to fire.
            UserFired = True

            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Runs only on Unix. The 100 ms tick fires once after the window is shown.
                tmrForceRepaintForLinux = New System.Windows.Forms.Timer() With {.Interval = 100}
                tmrForceRepaintForLinux.Enabled = True
            End If
        End Sub

#End Region

#Region "Godfather"

        ''' <summary>
        ''' After a reset the settings file has already been deleted, so closing here skips saving
        ''' and the restart picks up defaults.
        ''' </summary>
        Private Sub graBottom_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graBottom.Button1Clicked
            If SettingsReset Then
                Me.Close()
                Return
            End If

            If Common.Settings.Main.ArchiveComics <> Enumeration.ArchiveComicsType.None Then
                ' An empty or missing archive path keeps the window open, with neither the
                ' registry nor the settings written.
                If Common.Settings.Main.ArchivePath.Length = 0 OrElse Not Helpers.IO.DirectoryExists(Common.Settings.Main.ArchivePath) Then
                    MessageBox.Show("The specified Archive Path does not exist or is not writable." & vbNewLine & "Please correct the path before continuing.", "Archive Path", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Exit Sub
                End If
            End If

            ' Update Registry with the user's selection for running Ixmetec with Windows.
            If (Environment.OSVersion.Platform = PlatformID.Win32NT Or Environment.OSVersion.Platform = PlatformID.Win32S Or Environment.OSVersion.Platform = PlatformID.Win32Windows Or Environment.OSVersion.Platform = PlatformID.WinCE) AndAlso chkStartWithWindows.Checked <> InitialStartWithWindowsState Then
                ' A registry failure only warns. Settings are still saved afterwards.
                If Not Global.Ixmetec.General.Utility.Win32.Registry.Common.StartWithWindows("Comical", Locations.File.Application, "-minimised", chkStartWithWindows.Checked) Then
                    MessageBox.Show("That was an error accessing the registry. Ixmetec may not have the required permissions.", "Start with Windows", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            ' Only save the settings if the user has set something.
            If SettingsChanged Then
                ' Save the current location of the main form using the new settings.
                Common.Settings.Main.MainWindow = New Rectangle(Common.Forms.Main.Location.X, Common.Forms.Main.Location.Y, Common.Forms.Main.Size.Width, Common.Forms.Main.Size.Height)

                ' Save runs before Apply. The definitions reload is skipped while an update check
                ' is running.
                Common.Settings.Save()
                Common.Settings.Apply()

                ' Reload all definitions.
                If Common.Forms.Main IsNot Nothing AndAlso Not Comics.Update.IsCheckingForUpdates Then Common.Forms.Main.mnuComics_Definitions_Reload.PerformClick()
            End If

            Me.Close()
        End Sub

#End Region

#Region "Select Handlers"

        Private Sub prpSettings_SelectedGridItemChanged(ByVal sender As Object, ByVal e As SelectedGridItemChangedEventArgs) Handles prpSettings.SelectedGridItemChanged
            If Not UserFired Then Exit Sub

            ' Selecting the ArchivePath row opens a folder dialog instead of editing in place.
            ' Cancel keeps the current path.
            If e.NewSelection.Label = "ArchivePath" Then
                dlgFolder.Description = "Select the folder you would like to save viewed comics under. A directory based on the viewed comic's name will automatically be created within that directory when required."
                dlgFolder.SelectedPath = Common.Settings.Main.ArchivePath

                If dlgFolder.ShowDialog(Me) = DialogResult.OK Then
                    Common.Settings.Main.ArchivePath = dlgFolder.SelectedPath
                    SettingsChanged = True
                End If

                ' Moving the selection back to the previous row lets the ArchivePath row be
                ' selected again to reopen the dialog.
                prpSettings.SelectedGridItem = e.OldSelection
            End If
        End Sub

#End Region

#Region "Value Changed"

        Private Sub prpSettings_PropertyValueChanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs) Handles prpSettings.PropertyValueChanged
            If Not UserFired Then Exit Sub

            SettingsChanged = True
        End Sub

#End Region

#Region "Reset To Defaults"

        Private Sub lnkResetToDefaults_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkResetToDefaults.LinkClicked
            If MessageBox.Show("The Settings.xml file will be placed into the recycle bin" & vbNewLine & "and Ixmetec will automatically be restarted." & _
                vbNewLine & vbNewLine & "Are you sure you want to reset the settings to their defaults?", "Reset to Defaults", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If Helpers.IO.DeleteFile(Locations.File.Settings, True) Then
                    ' Set only when the delete succeeds. On failure nothing restarts.
                    SettingsReset = True      ' Set this boolean to tell the OK button not to save the settings again.
                    ' Closing the main window saves the settings it holds: make them the defaults.
                    Common.Settings.Main = New Types.Settings
                    ' Restarted once this window has closed (an exit from within it leaves Mono running).
                    Me.Close()
                    Common.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf Application.Restart))
                Else
                    MessageBox.Show("There was an error deleting the settings file.", "Reset to Defaults", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End Sub

#End Region

#Region "Timer Events"
        Private Sub tmrForceRepaintForLinux_Tick(sender As Object, e As EventArgs) Handles tmrForceRepaintForLinux.Tick
            ' Disabled first so the repaint sequence runs only once.
            tmrForceRepaintForLinux.Enabled = False

            ' For whatever reason, Mono doesn't want to redraw the 'Start Ixmetec with Windows' checkbox
            ' until the window is resized after being shown modally. So we do that to force it to redraw.
            chkStartWithWindows.Visible = False
            Me.Refresh()
            ' Widening by 20 and shrinking back by 20 leaves the final width unchanged. DoEvents
            ' lets the wider size be processed in between.
            Me.Width += 20
            Application.DoEvents()
            Me.Refresh()
            Me.Width -= 20
        End Sub

#End Region

    End Class
End Namespace
