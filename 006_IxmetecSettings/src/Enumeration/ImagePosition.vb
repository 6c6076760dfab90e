' Nine anchors in row order, top to bottom, then FitToView last; marked serializable.
Imports System.Xml.Serialization

Namespace Enumeration
<Serializable()> Public Enum ImagePosition
    TopLeft
    TopCentre
    TopRight

    MiddleLeft
    MiddleCentre
    MiddleRight

    BottomLeft
    BottomCentre
    BottomRight

    FitToView
End Enum
End Namespace
