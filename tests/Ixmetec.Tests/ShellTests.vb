Imports Ixmetec

''' <summary>
''' The main window's secondary windows and shell: Settings, Log, News, the definitions reload and
''' the user's keyboard shortcuts.
''' </summary>
Public Class ShellTests
    Implements IDisposable

    ''' <summary>
    ''' Reading TestHome.Folder in a field initializer runs before any test method, so the per-user
    ''' folder is set before the program's locations are first read; the databases written below go
    ''' into it.
    ''' </summary>
    Private ReadOnly home As String = TestHome.Folder

    ''' <summary>Closes what a test left open, also when it failed, and drops the user files it wrote.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each window is closed only while its shared reference is set, so a test that never
        ' opened it, or left it cleared as the Log test does, passes through here.
        If Common.Forms.Log IsNot Nothing Then Common.Forms.Log.Close()
        If Common.Forms.Main IsNot Nothing Then Common.Forms.Main.Close()
        ' File.Delete does not throw for a file that is absent, so tests that wrote no user
        ' settings or comics still get through Dispose.
        File.Delete(Common.Locations.File.SettingsUser)
        File.Delete(Common.Locations.File.ComicsUser)
    End Sub

    ''' <summary>The main window as Startup.Main opens it, with these settings and a one-comic database.</summary>
    Private Function OpenMain(Optional settings As String = "") As Forms.Main
        ' Both online checks are turned off ahead of the caller's fragment, so opening the window
        ' never reaches the network; settings is raw XML placed inside the root element.
        File.WriteAllText(Common.Locations.File.Settings, "<Settings><CheckForApplicationUpdate>false</CheckForApplicationUpdate><CheckForNewComics>false</CheckForNewComics>" & settings & "</Settings>")
        ' Aiming the shipped database at the test folder gives the window one definition, Default
        ' One, which the Log test later reads as Definitions(0).
        Common.Locations.File.ComicsOriginal = Path.Combine(home, "Comics.xml")
        File.WriteAllText(Common.Locations.File.ComicsOriginal, "<Comics Name=""Test"" Version=""1""><Definitions><Definition Name=""Default One"" LatestComicUrl=""http://127.0.0.1:9/"" ComicImage=""png"" Rating=""Everyone"" /></Definitions></Comics>")
        ' Settings are loaded before the window is built, so the new window reads this file's
        ' values and not those a previous test left in memory.
        Common.Settings.Load()
        Common.Forms.Main = New Forms.Main()
        Common.Forms.Main.Show()
        ' Pumps the messages Show queued, so the tests look at a window that has finished loading.
        Application.DoEvents()
        Return Common.Forms.Main
    End Function

    ''' <summary>Runs action, handing each window it opens to the next step (closing any extra); returns their captions.</summary>
    Private Shared Function Driving(action As Action, ParamArray steps() As Action(Of Form)) As List(Of String)
        ' seen keeps every window already handed out, so a window that stays open across several
        ' ticks goes to one step only.
        Dim seen As New List(Of Form), captions As New List(Of String)
        ' Ticks fire only while something pumps messages; action is expected to block in a modal
        ' window, whose loop runs the ticks, until that window closes.
        Using timer As New Timer() With {.Interval = 50, .Enabled = True}
            AddHandler timer.Tick, Sub()
                                       ' Only visible forms other than the main window and not yet
                                       ' seen qualify; one window is taken per tick, the first in
                                       ' OpenForms order.
                                       Dim window As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f IsNot Forms.Main AndAlso f.Visible AndAlso Not seen.Contains(f))
                                       If window Is Nothing Then Return
                                       seen.Add(window)
                                       ' Captions are recorded in the order windows are found;
                                       ' with steps A and B, the first window goes to A, the
                                       ' second to B, a third is just closed, and all three
                                       ' captions are returned.
                                       captions.Add(window.Text)
                                       ' Run from the message loop, so a box the step opens is answered by a later tick.
                                       window.BeginInvoke(If(seen.Count <= steps.Length, steps(seen.Count - 1), Sub(extra As Form) extra.Close()), window)
                                   End Sub
            ' When a modal action returns, its windows have closed and their steps have run, so
            ' the timer can be disposed and the captions returned.
            action()
        End Using
        Return captions
    End Function

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it as if OK were pressed; used for message boxes
    ''' whose answer does not matter.
    ''' </summary>
    Private Shared ReadOnly Answer As Action(Of Form) = Sub(box) box.DialogResult = DialogResult.OK

    ''' <summary>The grid row of the named setting.</summary>
    Private Shared Function Row(grid As PropertyGrid, label As String) As GridItem
        ' Climbs from the selected item to the root, so the search covers the whole grid whatever
        ' row is selected now.
        Dim root As GridItem = grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        ' Depth-first: an item whose label matches is returned, otherwise the first match among
        ' its children, so categories are searched through; Nothing if no row matches. The lambda
        ' can call itself because it runs only after find is assigned.
        Dim find As Func(Of GridItem, GridItem) = Function(item) If(item.Label = label, item, item.GridItems.Cast(Of GridItem).Select(find).FirstOrDefault(Function(found) found IsNot Nothing))
        Return find(root)
    End Function

    <Fact>
    Public Sub SettingsWindowSavesAndAppliesAChangedSetting()
        ' Zoom controls start on; the test relies on the setting's default being off, so the reset
        ' below hides them.
        Dim main As Forms.Main = OpenMain("<ShowZoomControls>true</ShowZoomControls>")
        Assert.True(main.mnuZoomIn.Available)

        Dim captions = Driving(Sub() main.mnuTools_Settings.PerformClick(),
                               Sub(window)
                                   Dim grid As PropertyGrid = DirectCast(window, Forms.Settings).prpSettings
                                   grid.SelectedGridItem = Row(grid, "ShowZoomControls")
                                   ' Returns the selected row to its default value, as the grid's
                                   ' reset command would.
                                   grid.ResetSelectedProperty()
                                   ' The button is clicked inside the step, so the window is
                                   ' handled from the message loop rather than from Driving's
                                   ' timer.
                                   DirectCast(window, Forms.Settings).graBottom.Button1.PerformClick()
                               End Sub)

        Assert.Equal({"Settings"}, captions)
        Assert.False(main.mnuZoomIn.Available)
        ' A setting back at its default is not written to the file, so the saved XML no longer
        ' names it.
        Assert.DoesNotContain("ShowZoomControls", File.ReadAllText(Common.Locations.File.Settings))
    End Sub

    <Fact>
    Public Sub ArchivePathPickedInItsDialogIsSaved()
        OpenMain()
        ' CreateDirectory returns the folder's info, so FullName is the absolute path expected in
        ' the saved file.
        Dim picked As String = Directory.CreateDirectory(Path.Combine(home, "picked")).FullName
        Driving(Sub() Common.Forms.Main.mnuTools_Settings.PerformClick(),
                               Sub(window)
                                   Dim settings = DirectCast(window, Forms.Settings)
                                   settings.prpSettings.SelectedGridItem = Row(settings.prpSettings, "ArchivePath")
                                   ' With the ArchivePath row selected, the next window Driving
                                   ' finds is handled by the second step as the folder dialog.
                                   settings.graBottom.Button1.PerformClick()
                               End Sub,
                               Sub(folderDialog)
                                   ' The step receives only the dialog form, so the Settings
                                   ' window is found through OpenForms to set the path on its
                                   ' dlgFolder before OK is given.
                                   Application.OpenForms.OfType(Of Forms.Settings).First.dlgFolder.SelectedPath = picked
                                   folderDialog.DialogResult = DialogResult.OK
                               End Sub)
        Assert.Contains(picked, File.ReadAllText(Common.Locations.File.Settings))
    End Sub

    ''' <summary>
    ''' A missing archive path keeps the Settings window open; one that is not writable turns
    ''' archiving off when the settings are applied.
    ''' </summary>
    <Fact>
    Public Sub ArchivePathThatIsMissingOrNotWritableIsRefused()
        Dim main As Forms.Main = OpenMain()
        Dim stillOpen As Boolean
        Dim captions = Driving(Sub() main.mnuTools_Settings.PerformClick(),
                               Sub(window)
                                   ' The setting is changed in Common.Settings.Main directly, not
                                   ' through the grid; clicking the button checks the new value.
                                   Common.Settings.Main.ArchivePath = Path.Combine(home, "missing")
                                   DirectCast(window, Forms.Settings).graBottom.Button1.PerformClick()
                                   ' Read between the two clicks: the missing folder must leave
                                   ' Settings open after its Archive Path box is answered on a
                                   ' later tick.
                                   stillOpen = window.Visible
                                   ' The program's own archive folder lets the second click close
                                   ' the window, so Driving can return.
                                   Common.Settings.Main.ArchivePath = Common.Locations.Path.ComicsArchive
                                   DirectCast(window, Forms.Settings).graBottom.Button1.PerformClick()
                               End Sub, Answer)
        Assert.Equal({"Settings", "Archive Path"}, captions)
        Assert.True(stillOpen)

        ' Set after Settings closed and applied directly, so the writability check in
        ' Settings.Apply is the one exercised; the test expects this path not to be writable.
        Common.Settings.Main.ArchivePath = "/proc"
        ' Apply shows one Archive Comics box, answered OK, and then archiving is expected to be
        ' switched to None.
        Assert.Equal({"Archive Comics"}, Driving(Sub() Common.Settings.Apply(), Answer))
        Assert.Equal(Enumeration.ArchiveComicsType.None, Common.Settings.Main.ArchiveComics)
    End Sub

    <Fact>
    Public Sub LogWindowShowsEachEntryWithItsIconAndSavesTheLog()
        OpenMain()
        ' Cleared first, so the rows checked and the entries saved below are only these three.
        Common.Logging.Clear()
        Common.Logging.Add(Enumeration.LogType.Tip, "A tip.")
        ' An entry with no arguments; its row has empty text, so the filter below drops it, yet it
        ' is still the second of the three saved entries.
        Common.Logging.Add()
        Common.Logging.Add(Enumeration.LogType.Warning, "A warning.")
        Common.Forms.ShowLog()
        ' Of the three rows, the two with text are kept, so two are expected.
        Dim shown = Common.Forms.Log.lvwLog.Items.Cast(Of ListViewItem).Where(Function(i) i.Text.Length > 0).ToList()
        Assert.Equal(2, shown.Count)
        ' The image key is passed as the message, so a failing row names the icon that is missing
        ' from the image list.
        Assert.All(shown, Sub(i) Assert.True(Common.Forms.Log.imlImages.Images.ContainsKey(i.ImageKey), i.ImageKey))

        ' The comic library's Started begins a fresh developer trace, named and detailed by its definition.
        Common.Forms.Log.tabMain.SelectedTab = Common.Forms.Log.tabMain_Developers
        ' A RedirectUrls entry comes first so the next assertion shows that Started begins a new
        ' trace: afterwards only Started is listed.
        Comics.Comic.Service.RaiseEvent_DeveloperLog(VellaZa.Libraries.Comic.DevelopersLogType.RedirectUrls, New List(Of String))
        Comics.Comic.Service.RaiseEvent_DeveloperLog(VellaZa.Libraries.Comic.DevelopersLogType.Started, Comics.Comic.Service.Database.Definitions(0))
        Assert.Equal("Default One", Common.Forms.Log.labDevelopers_ComicDefinition.Text)
        Assert.Equal({"Started"}, Common.Forms.Log.lvwDevelopers_Methods.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.StartsWith("Name: Default One", Common.Forms.Log.tvwDevelopers_Details.Nodes(0).Text)
        Comics.Comic.Service.RaiseEvent_DeveloperLog(VellaZa.Libraries.Comic.DevelopersLogType.ComicDefinitions, New List(Of String) From {"Default One"})
        ' Clearing the selection first leaves the second row, the ComicDefinitions entry, as the
        ' only one selected, and the tree then shows its detail.
        Common.Forms.Log.lvwDevelopers_Methods.SelectedItems.Clear()
        Common.Forms.Log.lvwDevelopers_Methods.Items(1).Selected = True
        Assert.Equal("Default One", Common.Forms.Log.tvwDevelopers_Details.Nodes(0).Text)
        ' A failed preview tells its error instead of showing the earlier preview again.
        Using earlier As New Bitmap(4, 4)
            ' A stale preview is put on disk so the test can see that it is not shown again after
            ' the download fails.
            earlier.Save(Common.Locations.File.DeveloperPreview, Imaging.ImageFormat.Png)
        End Using
        ' The selected node holds the address the preview downloads from; the test expects that
        ' download to fail.
        Common.Forms.Log.tvwDevelopers_Details.SelectedNode = Common.Forms.Log.tvwDevelopers_Details.Nodes.Add("[1]: http://127.0.0.1:9/strip.png")
        ' Enabled by hand because PerformClick does nothing on a disabled item.
        Common.Forms.Log.ctxDevelopers_Preview.Enabled = True
        Common.Forms.Log.ctxDevelopers_Preview.PerformClick()
        ' The preview runs on a BackgroundWorker; pumping messages until it is idle lets its
        ' completion handler update the label on this thread.
        While Common.Forms.Log.bkgPreview.IsBusy
            Application.DoEvents()
        End While
        Assert.StartsWith("Error during download", Common.Forms.Log.labDevelopers_ImagePreview.Text)
        Assert.Null(Common.Forms.Log.picDevelopers_ImagePreview.Image)
        ' Calling ShowLog while the window is open is expected to close it and clear
        ' Common.Forms.Log.
        Common.Forms.ShowLog()
        Assert.Null(Common.Forms.Log)
        ' An entry that arrives once the window has closed is kept for the next time.
        Common.Logging.DeveloperLog(VellaZa.Libraries.Comic.DevelopersLogType.Started, Comics.Comic.Service.Database.Definitions(0))

        Dim saved As String = Path.Combine(home, "Ixmetec Log.txt")
        ' Save reports success as True; the file is read back line by line below.
        Assert.True(Common.Logging.Save(saved))
        Dim lines As String() = File.ReadAllLines(saved)
        Assert.Equal(New String("="c, 87), lines(0))
        ' Each entry line is a tab, the entry's long time, a tab and its text; Log(0) is the tip
        ' added first.
        Assert.Equal(vbTab & Common.Logging.Log(0).Time.ToLongTimeString & vbTab & "A tip.", lines(1))
        Assert.Equal(New String("="c, 87), lines(4))
        Assert.Equal("3 Entries", lines(5).Trim())
        ' Saving to a folder path fails, and Save reports it by returning False instead of
        ' throwing.
        Assert.False(Common.Logging.Save(home))
    End Sub

    <Fact>
    Public Sub ShortcutInSettingsUserRunsItsActionOnlyWithItsModifiers()
        ' The user file binds Control+F9 to ToggleFullscreen; it is written before the window is
        ' created.
        File.WriteAllText(Common.Locations.File.SettingsUser, "<User><Input><Items><InputItem Key=""F9"" ModifierControl=""true"" Action=""ToggleFullscreen"" /></Items></Input></User>")
        Dim main As Forms.Main = OpenMain()
        ' The handler is called directly, so no focus or key message is needed; F9 alone must not
        ' match a binding that asks for Control.
        main.lvwComics_KeyUp(main.lvwComics, New KeyEventArgs(Keys.F9))
        Assert.False(Common.Gui.IsFullscreen)
        ' KeyEventArgs takes the combined key data, so the Control bit here is read as the Control
        ' modifier.
        main.lvwComics_KeyUp(main.lvwComics, New KeyEventArgs(Keys.F9 Or Keys.Control))
        Assert.True(Common.Gui.IsFullscreen)
        ' Escape leaves full screen, and the comic's title comes back to the menu bar.
        main.lvwComics_KeyUp(main.lvwComics, New KeyEventArgs(Keys.Escape))
        Assert.False(Common.Gui.IsFullscreen)
        Assert.True(main.mnuComicTitle.Available)
    End Sub

    ''' <summary>Reload lists what the user file holds now; a file that fails to load is reported.</summary>
    <Fact>
    Public Sub ReloadListsNewUserDefinitionsAndReportsAFileThatFailsToLoad()
        ' Removed first so the window opens with no user definitions left behind by another test.
        File.Delete(Common.Locations.File.ComicsUser)
        Dim main As Forms.Main = OpenMain()
        File.WriteAllText(Common.Locations.File.ComicsUser, "<Comics><Definitions><Definition Name=""Added Later"" LatestComicUrl=""http://127.0.0.1:9/"" ComicImage=""png"" /></Definitions></Comics>")
        ' Reload rereads the user file while the window stays open, so a definition written
        ' afterwards appears in the list.
        main.mnuComics_Definitions_Reload.PerformClick()
        Assert.Contains("Added Later", main.lvwComics.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        ' The document is cut short, so it cannot be parsed and this reload fails.
        File.WriteAllText(Common.Locations.File.ComicsUser, "<Comics><Definitions>")
        ' The failure shows one Reload Definitions box, and the list keeps the definitions loaded
        ' before it.
        Assert.Equal({"Reload Definitions"}, Driving(Sub() main.mnuComics_Definitions_Reload.PerformClick(), Answer))
        Assert.Contains("Added Later", main.lvwComics.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub NewsWindowTellsWhenTheDatabaseFailedToLoad()
        ' A service whose file does not exist makes Load return False; the window below reads that
        ' state from Comics.Comic.Service.
        Comics.Comic.Service = New VellaZa.Libraries.Comic.Comics(Path.Combine(home, "missing.xml"), Nothing, Nothing)
        Assert.False(Comics.Comic.Service.Load())
        Using news As New Forms.Database
            news.Show()
            ' The leading spaces are part of the label's text, so the comparison keeps them.
            Assert.StartsWith("    A comics database has not been loaded", news.labInformation.Text)
        End Using
    End Sub

End Class
