' Builds fixed paths once, as shared properties: Path holds the program's startup folder and a
' subfolder of the per-user roaming application data folder, and File joins those folders with
' file names. File's initializers read Path, so each File value is computed when File is first
' used, and later changes to Path do not change it.
Namespace Common
Class Locations

#Region "Classes"

    Friend Class Path

#Region "Variables"

        Friend Shared Property Application As String = System.Windows.Forms.Application.StartupPath
        Friend Shared Property ApplicationData As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Comical")

#End Region

    End Class

    Friend Class File

#Region "Variables"

        ''' <summary>
        ''' The executable path is expected beside this module, in the startup folder.
        ''' </summary>
        Friend Shared Property Application As String = IO.Path.Combine(Locations.Path.Application, "Ixmetec.exe")
        Friend Shared Property SettingsUser As String = IO.Path.Combine(Locations.Path.ApplicationData, "SettingsUser.xml")
        Friend Shared Property SettingsSystem As String = IO.Path.Combine(Locations.Path.ApplicationData, "SettingsSystem.xml")
        ''' <summary>
        ''' The catalogue file the Database Information window loads on open. Built from the per-user application
        ''' data folder above.
        ''' </summary>
        Friend Shared Property Comics As String = IO.Path.Combine(Locations.Path.ApplicationData, "Comics.xml")

#End Region

    End Class

#End Region

End Class
End Namespace
