Namespace Common
''' <summary>
''' Holds the one running settings window, which Startup assigns before calling Application.Run.
''' </summary>
Class Forms

    Friend Shared Property Main() As Global.[Module].Settings.Forms.Main

End Class
End Namespace
