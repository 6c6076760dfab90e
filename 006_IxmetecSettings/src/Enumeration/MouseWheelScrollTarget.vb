' Three wheel-scroll targets; Auto is zero and therefore the default value.
Namespace Enumeration
Public Enum MouseWheelScrollTarget
    Auto
    ComicStrip
    ComicList
End Enum
End Namespace
