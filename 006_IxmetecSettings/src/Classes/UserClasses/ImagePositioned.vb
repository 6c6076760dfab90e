' Wraps a single ImagePosition in a class with a read/write Value property; the field starts as
' TopLeft, the zero member.
Imports System.Xml.Serialization
Imports Ixmetec.Settings.Enumeration

Namespace Classes.UserClasses
Public Class ImagePositioned

    Private _Position As ImagePosition


#Region "Properties"

    Public Property Value() As ImagePosition
        Get
            Return _Position
        End Get
        Set(ByVal value As ImagePosition)
            _Position = value
        End Set
    End Property

#End Region

End Class
End Namespace
