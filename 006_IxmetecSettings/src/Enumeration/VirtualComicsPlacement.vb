' Three placements, Top, Bottom and Mix; Top is zero and therefore the default.
Namespace Enumeration
Public Enum VirtualComicsPlacement
    Top
    Bottom
    Mix
End Enum
End Namespace
