' Exposes the log viewer to the host as a plugin: the host reads Information for metadata, calls
' Initialize to store its services on Core and build the GUI, and calls Dispose to have Core
' remove it.
Imports Ixmetec.PluginCore
Imports Plugin.LogViewer.Core

Public Class Plugin
    Implements IPlugin

    Friend Const PluginName As String = "Log Viewer"

#Region " IPlugin "
    Public ReadOnly Property Information() As PluginInformation Implements IPlugin.Information
        Get
            ' Each read of the property builds a new PluginInformation object.
            Dim pi As New PluginInformation(PluginName, My.Application.Info.Version, My.Resources.document_time16, My.Resources.document_time32, _
                "View Ixmetec's internal logging information.", "http://software.example/?id=ixmetec")

            pi.Plugin.Guid = "7F53C835-0764-4824-A5B7-E45E7EACC7FA"
            pi.Author.Name = "Sample Author"
            pi.Author.Email = "author@mail.example"
            pi.Author.Website = "http://www.author-site.example"

            Return pi
        End Get
    End Property

    Public Function Initialize(ByVal services As Services) As InitialiseResult Implements IPlugin.Initialize
        ' Stored first, so Core already holds the host services when SetupGui runs; its result
        ' goes straight back to the host.
        Core.Services = services
        Return Core.SetupGui()
    End Function

    Public Sub Dispose() Implements IPlugin.Dispose
        Core.RemoveGui()
    End Sub
#End Region

End Class
