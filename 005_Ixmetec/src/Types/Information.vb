' Serializable record holding a database version number, its URL and news text.
Namespace Types
<Serializable()> _
Public Class Information

    Public Property DatabaseVersion As Integer
    Public Property DatabaseUrl As String

    Public Property News As String

End Class
End Namespace
