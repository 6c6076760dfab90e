''' <summary>
''' Standard is the first member, so it is the default value.
''' </summary>
Public Enum PluginType
    ''' <summary>
    ''' A standard plugin.
    ''' </summary>
    Standard
    ''' <summary>
    ''' A plugin which is executed before Ixmetec shuts down.
    ''' </summary>
    Shutdown
End Enum
