''' <summary>
''' Interface for Ixmetec plugins
''' </summary>
Public Interface IPlugin
    ''' <summary>
    ''' Gets information associated with this plugin or its author.
    ''' </summary>
    ''' <returns>A PluginInformation object describing the plugin or its author.</returns>
    ReadOnly Property Information As PluginInformation
    ''' <summary>
    ''' <para>Initialises and executes the plugin, doing any necessary tasks.</para>
    ''' </summary>
    ''' <param name="services">A Services object.</param>
    ''' <returns>An InitialiseResult object.</returns>
    Function Initialize(services As Services) As InitialiseResult
    ''' <summary>
    ''' Cleans up before the plug-in is unloaded or disabled.
    ''' </summary>
    Sub Dispose()
End Interface

Namespace Types.Services

    Public Class Locations

        ''' <summary>
        ''' Starts as a new instance, as do Files and Tools, so none is Nothing unless replaced.
        ''' </summary>
        Public Property Paths As New PathsClass

        Public Property Files As New FilesClass

        Public Property Tools As New ToolsClass

        Public Class PathsClass

            Public Property Ixmetec As String

            Public Property Settings As String

        End Class

        Public Class FilesClass

        End Class

        Public Class ToolsClass

        End Class

    End Class

    Public Class Logging

        Private _main, _plugins As List(Of Ixmetec.General.Logging.LogItem)

        ''' <summary>
        ''' A read-only view of the live list: later entries show through, and plugins can only
        ''' append to the plugin log.
        ''' </summary>
        ReadOnly Property Main As ObjectModel.ReadOnlyCollection(Of Ixmetec.General.Logging.LogItem)
            Get
                Return _main.AsReadOnly
            End Get
        End Property

        ReadOnly Property Plugins As ObjectModel.ReadOnlyCollection(Of Ixmetec.General.Logging.LogItem)
            Get
                Return _plugins.AsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' Keeps the caller's lists, not copies, so entries added here reach the host's plugin log;
        ''' neither list may be Nothing.
        ''' </summary>
        Public Sub New(mainLogAlias As List(Of Ixmetec.General.Logging.LogItem), pluginLogAlias As List(Of Ixmetec.General.Logging.LogItem))
            _main = mainLogAlias
            _plugins = pluginLogAlias
        End Sub

        ''' <summary>
        ''' Logs the default log type with empty plugin name and text.
        ''' </summary>
        Public Sub AddEntry()
            Me.AddEntry(Nothing, "", "")
        End Sub

        Public Sub AddEntry(type As Ixmetec.General.Logging.LogType, pluginName As String, text As String)
            _plugins.Add(New Ixmetec.General.Logging.LogItem With {
                .Type = type,
                .Plugin = pluginName,
                .Text = text
                         })
        End Sub

    End Class
    Public Class Settings

        Public Property System As Ixmetec.Settings.System

        Public Property User As Ixmetec.Settings.User

    End Class

    ''' <summary>
    ''' The full XML type name keeps this class apart from other types named System when serialised.
    ''' </summary>
    <Xml.Serialization.XmlType("Ixmetec.PluginCore.Types.Services.System")>
    Public Class System

        Public Property OperatingSystem As Ixmetec.General.OsPlatform = Ixmetec.General.OsPlatform.NotSet

    End Class

End Namespace
