''' <summary>
''' The system the program runs on. The values match the main program's own OsPlatform, which is
''' assigned to this one; NotSet is the plug-in services' value until the program sets it.
''' </summary>
Public Enum OsPlatform
    NotSet = -1
    Windows = 0
    Linux = 1
    MacOSX = 2
End Enum
