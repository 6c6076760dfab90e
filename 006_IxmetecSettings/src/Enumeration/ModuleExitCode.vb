' Five exit codes numbered from zero, so an unassigned value reads as Unspecified.
Namespace Enumeration
Public Enum ModuleExitCode
    Unspecified
    LaunchError
    ReloadSettings
    SettingsCancelled
    SaveSettings
End Enum
End Namespace
