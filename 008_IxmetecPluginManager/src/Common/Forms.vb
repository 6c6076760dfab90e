' Keeps one shared, assembly-wide reference to the Main form.
Namespace Common
Class Forms

    Friend Shared Property Main As Global.Ixmetec.PluginManager.Forms.Main

End Class
End Namespace
