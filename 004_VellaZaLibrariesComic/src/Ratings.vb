' Fixed comic audience rating labels held as string constants.
Namespace VellaZa.Libraries.Comic
Public Class Ratings
    ''' <summary>
    ''' The stored text is "Everyone", not "All".
    ''' </summary>
    Public Const [All] As String = "Everyone"
    Public Const Teen As String = "Teen"
    Public Const Adult As String = "Adult"
End Class
End Namespace
