Namespace Plugins
Friend Class Installer

    ''' <summary>
    ''' Copies the plugin's file into the Plugins folder, over one of the same name, and lists the
    ''' plugins again.
    ''' </summary>
    Friend Shared Sub InstallUnsignedPlugin(ByVal pc As PluginCore.Container)
        Try
            Directory.CreateDirectory(Common.Locations.Path.Plugins)
            File.Copy(pc.Filename, Path.Combine(Common.Locations.Path.Plugins, Path.GetFileName(pc.Filename)), True)
        Catch ex As Exception
            MessageBox.Show("There was a problem trying to install the plugin." & vbNewLine & vbNewLine & "    File: " & pc.Filename & vbNewLine & "    Error: " & ex.Message, "Install New Plugin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Handler.Initialise()
        Handler.Display()
    End Sub

    ''' <summary>
    ''' Deletes the plugins' files from disk and lists the plugins again.
    ''' </summary>
    Friend Shared Sub DeletePlugins(ByVal plugins As List(Of PluginCore.Container))
        For Each pc As PluginCore.Container In plugins
            Try
                File.Delete(pc.Filename)
            Catch ex As Exception
                MessageBox.Show("There was a problem trying to delete the plugin." & vbNewLine & vbNewLine & "    File: " & pc.Filename & vbNewLine & "    Error: " & ex.Message, "Delete Selected Plugin(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
        Handler.Initialise()
        Handler.Display()
    End Sub

End Class
End Namespace
