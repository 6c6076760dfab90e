''' <summary>
''' Tests the plugin core against Plugin.LogViewer.dll, which is built beside the test assembly. The
''' tests scan a folder, load that plugin through Core.GetSupportedPlugin, and run its Initialize
''' and Dispose against a Services object whose menu and main form the test builds by hand. Another
''' test drives the plugin manager window while its installer copies the plugin into a per-instance
''' temp folder and deletes it again. Application.OpenForms and the manager's plugin path are shared
''' static state, so the tests that open forms close them before they end.
''' </summary>
Public Class PluginTests
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "IxmetecPluginTests", Guid.NewGuid().ToString("N"))).FullName
    ''' <summary>
    ''' Shared because it only names the built plugin; the tests copy or load that file but never
    ''' write to it.
    ''' </summary>
    Private Shared ReadOnly builtPlugin As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugin.LogViewer.dll")

    <Fact>
    Public Sub ScanListsPluginsAndSkipsFilesThatAreNone()
        File.Copy(builtPlugin, Path.Combine(folder, "Plugin.LogViewer.dll"))
        File.WriteAllText(Path.Combine(folder, "Plugin.Broken.dll"), "not an assembly")
        ' The assembly that defines LogItem is a real .NET assembly but not a plugin, so the scan
        ' has to pass over it, just as it passes over the text file posing as a DLL.
        File.Copy(GetType(LogItem).Assembly.Location, Path.Combine(folder, "Plugin.General.dll"))

        Dim core As New Core(folder)
        core.Scan()

        ' Only the log viewer is listed out of the three .dll files; the other two are turned away
        ' by GetSupportedPlugin returning Nothing, not by an exception.
        Dim pc = Assert.Single(core.List)
        Assert.Equal(Path.Combine(folder, "Plugin.LogViewer.dll"), pc.Filename)
        Assert.Equal("Log Viewer", pc.IPlugin.Information.Plugin.Name)
        Assert.Equal(PluginType.Standard, pc.IPlugin.Information.Plugin.Type)
        Assert.Null(Core.GetSupportedPlugin(Path.Combine(folder, "Plugin.Broken.dll")))
        Assert.Null(Core.GetSupportedPlugin(Path.Combine(folder, "Plugin.General.dll")))
    End Sub

    <Fact>
    Public Sub LogViewerAddsItsEntryToToolsAndShowsTheFilteredLog()
        Dim mainLog As New List(Of LogItem) From {New LogItem With {.Text = "Started."}, New LogItem With {.Type = LogType.Warning, .Text = "Slow."}}
        Dim services As New Services(mainLog, New List(Of LogItem))
        ' The Settings... entry already present shows where the plugin puts its own entries and
        ' what Dispose must leave behind.
        Dim mnuTools As New ToolStripMenuItem("Tools") With {.Name = "mnuTools"}
        mnuTools.DropDownItems.Add("Settings...")
        services.Gui.Menu = New MenuStrip
        services.Gui.Menu.Items.Add(mnuTools)
        services.Gui.MainForm = New Form
        services.Gui.MainForm.Controls.Add(services.Gui.Menu)
        services.Gui.MainForm.Show()
        Dim plugin = Core.GetSupportedPlugin(builtPlugin).IPlugin

        Assert.Equal(InitialiseResult.Successful, plugin.Initialize(services))
        ' The plugin inserts its entry and a separator above Settings..., which moves down to
        ' index 2.
        Assert.Equal("Display Logs...", mnuTools.DropDownItems(0).Text)
        Assert.IsType(Of ToolStripSeparator)(mnuTools.DropDownItems(1))

        mnuTools.DropDownItems(0).PerformClick()
        ' The click opens the viewer without blocking, so it can be found among the open forms by
        ' its title.
        Dim viewer As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Log Viewer")
        Dim list = DirectCast(viewer.Controls.Find("lvwLogs_Main", True)(0), ListView)
        Assert.Equal(2, list.Items.Count)
        ' Index 3 of the filter box leaves only the warning; the list is rebuilt as the selection
        ' changes, with the message in the second column.
        DirectCast(viewer.Controls.Find("cboMain_Filtering", True)(0), ComboBox).SelectedIndex = 3
        Assert.Equal("Slow.", list.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
        viewer.Close()

        plugin.Dispose()
        ' Dispose has to remove both the entry and the separator it added, leaving only the
        ' original item.
        Assert.Equal("Settings...", Assert.Single(mnuTools.DropDownItems.Cast(Of ToolStripItem)).Text)
        services.Gui.MainForm.Close()
    End Sub

    <Fact>
    Public Sub LogViewerFailsAndWarnsWithoutAToolsMenu()
        Dim pluginLog As New List(Of LogItem)
        Dim services As New Services(New List(Of LogItem), pluginLog)
        ' The menu strip has no Tools item at all. Initialize reports Failed and logs a warning to
        ' the plugin log, the second list given to Services, instead of throwing.
        services.Gui.Menu = New MenuStrip

        Assert.Equal(InitialiseResult.Failed, Core.GetSupportedPlugin(builtPlugin).IPlugin.Initialize(services))
        Dim entry = Assert.Single(services.Logging.Plugins)
        Assert.Equal(LogType.Warning, entry.Type)
        Assert.Contains("Tools menu", entry.Text)
    End Sub

    <Fact>
    Public Sub PluginManagerInstallsAndDeletesPlugins()
        ' The manager reads its plugin folder from this shared setting; pointing it at this test's
        ' folder keeps the install and the delete inside it.
        Ixmetec.PluginManager.Common.Locations.Path.Plugins = Path.Combine(folder, "Plugins")
        Dim manager As New Ixmetec.PluginManager.Forms.Main
        manager.Show()
        Assert.Empty(manager.lvwPlugins.Items)

        ' The manager window is already open, and its list picks up the install without being
        ' refreshed by the test.
        Ixmetec.PluginManager.Plugins.Installer.InstallUnsignedPlugin(Core.GetSupportedPlugin(builtPlugin))
        Dim installed As String = Path.Combine(folder, "Plugins", "Plugin.LogViewer.dll")
        Assert.True(File.Exists(installed))
        Dim row = Assert.Single(manager.lvwPlugins.Items.Cast(Of ListViewItem))
        ' The plugin name is the row's text and the author is in SubItems(2); the column between
        ' them is not checked.
        Assert.Equal({"Log Viewer", "Sample Author"}, {row.Text, row.SubItems(2).Text})
        row.Selected = True
        Assert.True(manager.tbrMain_DeletedSelectedPlugins.Enabled)

        ' Each row's Tag carries the plugin's Container, which is what DeletePlugins takes.
        Ixmetec.PluginManager.Plugins.Installer.DeletePlugins(New List(Of Container) From {DirectCast(row.Tag, Container)})
        Assert.False(File.Exists(installed))
        Assert.Empty(manager.lvwPlugins.Items)
        ' Once the list is empty, the delete button is disabled again.
        Assert.False(manager.tbrMain_DeletedSelectedPlugins.Enabled)
        manager.Close()
    End Sub
End Class
