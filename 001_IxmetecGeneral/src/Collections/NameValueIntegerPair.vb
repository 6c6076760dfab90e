' Holds a string name with an integer value for lists.
Namespace Collections
Public Class NameValueIntegerPair
    Public Property Name As String
    Public Property Value As Integer
    Public Sub New()

    End Sub
    Public Sub New(ByVal name As String, ByVal value As Integer)
        Me.Name = name
        Me.Value = value
    End Sub
    ''' <summary>
    ''' Display text is the name alone; the number never shows.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function
End Class
End Namespace
