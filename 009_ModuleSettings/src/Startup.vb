' An assembly-level attribute whose constructor stores the module name in Common.Module.Name. Its
' shared MakeUnique and ExitCode properties hold process-wide values; the settings form sets
' ExitCode when it saves.
Imports [Module].Settings.Forms
Imports System.Security.Permissions

<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Partial Class Startup

    Inherits Attribute

    Private Shared _MakeUnique As Boolean = True

    Public Shared Property MakeUnique() As Boolean

        Get
            Return _MakeUnique
        End Get
        Set(ByVal value As Boolean)
            _MakeUnique = value
        End Set
    End Property

    Private Shared _ExitCode As Ixmetec.Settings.Enumeration.ModuleExitCode

    Public Shared Property ExitCode() As Ixmetec.Settings.Enumeration.ModuleExitCode

        Get
            Return _ExitCode
        End Get
        Set(ByVal value As Ixmetec.Settings.Enumeration.ModuleExitCode)
            _ExitCode = value
        End Set
    End Property

    ''' <summary>
    ''' Runs when the attribute is constructed, setting the shared module name.
    ''' </summary>
    Public Sub New(ByVal ModuleName As String)

        Common.Module.Name = ModuleName

    End Sub

End Class
