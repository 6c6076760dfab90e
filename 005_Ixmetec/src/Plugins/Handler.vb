' Hosts the plugin system. DoSetup creates the shared Core over the plugins folder and the
' Services object, scans for plugins, and then fills Services with paths, main-window controls,
' settings, the comic archive and the OS platform. The Initialise methods pass that same Services
' object to the plugins of one type each, and DisposePlugins disposes the whole list. DoSetup must
' run first, since the other methods use Core and Services. It must also run after the main form
' exists, because it reads controls from Common.Forms.Main.
Imports Ixmetec.PluginCore

Imports Ixmetec.Common

Namespace Plugins
Friend Class Handler

    Friend Shared Property Core As PluginCore.Core
    Friend Shared Property Services As PluginCore.Services

    Friend Shared Sub DoSetup()
        ' Initialise the two key components
        Core = New PluginCore.Core(Common.Locations.Path.Plugins)
        Services = New PluginCore.Services(Common.Logging.Main, Common.Logging.Plugins)

        ' Scan for plugins
        Core.Scan()

        ' Setup the services' value
        Services.Locations.Paths.Ixmetec = Common.Locations.Path.Application
        Services.Locations.Paths.Settings = Common.Locations.Path.ApplicationData

        ' Stores the category item that is selected at the moment DoSetup runs.
        Services.Gui.ComicsCategory = Common.Forms.Main.cboCategory.SelectedItem
        Services.Gui.ComicsList = Common.Forms.Main.lvwComics
        Services.Gui.ComicStripViewer = Common.Forms.Main.picComic
        Services.Gui.MainForm = Common.Forms.Main
        Services.Gui.Menu = Common.Forms.Main.MenuStrip

        Services.Settings.System = Common.Settings.System
        Services.Settings.User = Common.Settings.User

        Services.Comic.Archive = Comics.Archive.List

        Services.System.OperatingSystem = Common.Settings.OsPlatform
    End Sub

    ''' <summary>Initialises the list with standard plugins.</summary>
    Friend Shared Sub InitialiseStandardPlugins()
        ' Initialise all standard plugins
        Dim status As String
        Dim result As Integer
        Dim entryType As General.Logging.LogType
        ' Only Standard plugins start here; Shutdown plugins start in InitialiseShutdownPlugins.
        For Each plugin In Core.List
            If (plugin.IPlugin.Information.Plugin.Type = PluginCore.PluginType.Standard) Then
                ' Every result, failures included, is logged at Debug level.
                entryType = General.Logging.LogType.Debug
                ' The returned value is converted to an Integer and compared with the
                ' InitialiseResult values, so an unexpected value is still logged: 7 gives "Plugin
                ' returned unknown initialisation result: 7."
                result = CInt(plugin.IPlugin.Initialize(Services))
                Select Case result
                    Case PluginCore.InitialiseResult.Successful : status = "Plugin initialised."
                    Case PluginCore.InitialiseResult.Failed : status = "Plugin failed to initialise."
                    Case Else : status = "Plugin returned unknown initialisation result: " + result.ToString() & "."
                End Select
                Services.Logging.AddEntry(entryType, plugin.IPlugin.Information.Plugin.Name, status)
            End If
        Next
    End Sub

    Friend Shared Sub InitialiseShutdownPlugins()
        ' Initialise all shutdown plugins
        For Each plugin In Core.List
            ' Shutdown plugins get the same Services object, but their result is neither checked
            ' nor logged.
            If plugin.IPlugin.Information.Plugin.Type = PluginCore.PluginType.Shutdown Then plugin.IPlugin.Initialize(Services)
        Next
    End Sub

    Friend Shared Sub DisposePlugins()
        ' Dispose all plugins
        For Each plugin In Core.List
            ' Disposes every listed plugin, whatever its type and whether or not it was
            ' initialised.
            plugin.IPlugin.Dispose()
        Next
    End Sub

End Class
End Namespace
