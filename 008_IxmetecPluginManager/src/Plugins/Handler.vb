Namespace Plugins
Friend Class Handler

    ''' <summary>
    ''' The plugins found in the Plugins folder by the last Initialise.
    ''' </summary>
    Friend Shared Property Core As PluginCore.Core

    ''' <summary>
    ''' Scans the Plugins folder beside the program afresh.
    ''' </summary>
    Friend Shared Sub Initialise()
        Core = New PluginCore.Core(Common.Locations.Path.Plugins)
        Core.Scan()
    End Sub

    ''' <summary>
    ''' Fills the main window's list with the scanned plugins. Each row's Tag is its Container; a plugin
    ''' without a small image shows the NoLogo image.
    ''' </summary>
    Friend Shared Sub Display()
        Dim main As Forms.Main = Common.Forms.Main
        main.lvwPlugins.BeginUpdate()
        main.lvwPlugins.Items.Clear()
        ' Clearing the list drops any selection, so the details and delete button follow.
        main.SelectedPlugin = Nothing
        For Each pc As PluginCore.Container In Core.List
            Dim info As PluginCore.PluginInformation = pc.IPlugin.Information
            Dim imageKey As String = "NoLogo"
            If info.Plugin.SmallImage IsNot Nothing Then
                imageKey = pc.Filename
                If Not main.imlImages.Images.ContainsKey(imageKey) Then main.imlImages.Images.Add(imageKey, info.Plugin.SmallImage)
            End If

            Dim lvi As New ListViewItem(info.Plugin.Name, imageKey) With {.Tag = pc}
            lvi.SubItems.Add(info.Plugin.Version.ToString)
            lvi.SubItems.Add(info.Author.Name)
            lvi.SubItems.Add(info.Plugin.Description)
            main.lvwPlugins.Items.Add(lvi)
        Next
        main.lvwPlugins.EndUpdate()
    End Sub

End Class
End Namespace
