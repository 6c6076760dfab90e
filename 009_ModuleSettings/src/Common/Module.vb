Namespace Common
''' <summary>
''' The module's name, set by the Startup attribute.
''' </summary>
Class [Module]

    Friend Shared Property Name() As String

End Class
End Namespace
