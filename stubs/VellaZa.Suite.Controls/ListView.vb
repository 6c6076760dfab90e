' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' its list view, with the one member that the parts set.
Public Class ListView
    Inherits System.Windows.Forms.ListView

    ''' <summary>The colour of every other row; the designers set Color.Empty, which leaves every row in the list's own colour.</summary>
    Public Property AlternateLineColor As Color = Color.Empty

End Class
