Namespace Logging
''' <summary>
''' The kind of a log entry. The names are the image keys that the log viewers look up.
''' </summary>
Public Enum LogType
    Information
    Warning
    Fatal
    Debug
End Enum
End Namespace
