' Computes the program's folder and file paths as shared properties, each built from the startup
' folder or the roaming application-data folder.
Imports System.IO
Imports System.Environment

Namespace Common
    Class Locations
        Friend Class Path
            Friend Shared Property Application As String = Windows.Forms.Application.StartupPath

            Friend Shared Property ApplicationData As String = System.IO.Path.Combine(GetFolderPath(SpecialFolder.ApplicationData), "Comical")

            ''' <summary>
            ''' Declared after Application because shared initializers run in source order.
            ''' </summary>
            Friend Shared Property Plugins As String = System.IO.Path.Combine(Application, "Plugins")

        End Class

        Friend Class File

            Friend Shared Property Settings As String = System.IO.Path.Combine(Locations.Path.ApplicationData, "PluginManager.xml")

        End Class

        Friend Class Web

        End Class
    End Class
End Namespace
