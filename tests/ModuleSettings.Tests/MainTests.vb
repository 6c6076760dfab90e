Imports [Module].Settings
Imports Ixmetec.General.Input

Public Class MainTests

    ''' <summary>
    ''' Each test instance gets its own GUID-named folder under the temp path, created when the
    ''' instance is built. The settings files of different tests therefore never meet.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ModuleSettingsTests", Guid.NewGuid().ToString("N"))).FullName

    ' A window loaded as the program loads it, from this test's own settings files.
    Private Function OpenMain() As Forms.Main
        ' Both settings paths are shared statics. They are set before the form is created, so its
        ' load reads and its save writes this test's folder.
        Common.Locations.File.SettingsUser = Path.Combine(folder, "SettingsUser.xml")
        Common.Locations.File.SettingsSystem = Path.Combine(folder, "SettingsSystem.xml")
        Dim form As New Forms.Main
        ' Show raises Load, which fills the tabs from the settings files.
        form.Show()
        Return form
    End Function

    ' Closes the message box a check shows, so the test goes on.
    Private Shared Function DismissDialogs() As Timer
        ' A Windows Forms Timer ticks through the UI message loop, so it also fires every 200 ms
        ' while a modal message box is pumping messages.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    ' OpenForms is copied with ToArray first, because closing a
                                    ' form changes the collection being enumerated.
                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If Not TypeOf open Is Forms.Main Then open.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    <Fact>
    Public Sub SaveWritesWhatTheTabsHoldAndTheNextStartShowsIt()
        Dim form As Forms.Main = OpenMain()
        form.chkInterface_ShowInSystemTray.Checked = False
        form.numNetwork_UpdateCheckingThreads.Value = 7
        form.txtArchival_Location.Text = folder
        form.tabMain.SelectedTab = form.tabMain_Input
        ' The new shortcut row is the one the key, modifier and action controls below then fill.
        ' The save is later asserted to hold exactly that one item.
        form.cmdInput_AddShortcut.PerformClick()
        form.cboInput_Key.SelectedItem = form.cboInput_Key.Items.Cast(Of Ixmetec.General.Collections.NameValueIntegerPair).First(Function(k) k.Name = "F5")
        form.chkInput_Modifiers_ControlKey.Checked = True
        form.cboInput_Action.SelectedItem = form.cboInput_Action.Items.Cast(Of VellaZa.Suite.Controls.ComboBoxEx.ComboBoxExItem).
            First(Function(a) a.Text = "DownloadComic")
        ' The unchecked state of the row is expected to come back after the save and reload at the
        ' end.
        form.lvwInput_Shortcuts.Items(0).Checked = False

        ' Pressing Button2 of the bottom bar saves: the asserts below expect ExitCode
        ' SaveSettings, a system file and the user file.
        form.graBottom.Button2.PerformClick()

        Assert.Equal(Ixmetec.Settings.Enumeration.ModuleExitCode.SaveSettings, Startup.ExitCode)
        Assert.True(File.Exists(Common.Locations.File.SettingsSystem))
        Dim saved As InputItem = Assert.Single(Ixmetec.Settings.User.Load(Common.Locations.File.SettingsUser).Input.Items)
        ' The saved item's ToString joins the key and its modifier, giving "F5, Ctrl".
        Assert.Equal("F5, Ctrl", saved.ToString())
        Assert.Equal(InputAction.DownloadComic, saved.Action)

        ' A second window opened on the same two paths shows what the first one wrote.
        Using again As Forms.Main = OpenMain()
            Assert.False(again.chkInterface_ShowInSystemTray.Checked)
            ' The 7D is a Decimal, because NumericUpDown.Value is Decimal.
            Assert.Equal(7D, again.numNetwork_UpdateCheckingThreads.Value)
            Assert.Equal(folder, again.txtArchival_Location.Text)
            Assert.False(Assert.Single(again.lvwInput_Shortcuts.Items.Cast(Of ListViewItem)).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SaveRefusesAnArchivePathThatCannotBeWrittenAndShowsItsTab()
        Using form As Forms.Main = OpenMain(), closer As Timer = DismissDialogs()
            ' A subfolder that was never created serves as the archive path that cannot be
            ' written.
            form.txtArchival_Location.Text = Path.Combine(folder, "missing")

            form.graBottom.Button2.PerformClick()

            ' On refusal the window stays visible and switches to the Archival tab. No user
            ' settings file is written.
            Assert.Same(form.tabMain_Archival, form.tabMain.SelectedTab)
            Assert.True(form.Visible)
            Assert.False(File.Exists(Common.Locations.File.SettingsUser))
        End Using
    End Sub

End Class
