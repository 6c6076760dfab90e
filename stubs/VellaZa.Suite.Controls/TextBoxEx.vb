' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' a text box that shows EmptyString in EmptyColor while nothing is typed in it.
Public Class TextBoxEx
    Inherits TextBox

    Public Property EmptyString As String = ""
    Public Property EmptyColor As Color = SystemColors.GrayText

    ''' <summary>True while the box holds nothing but EmptyString (or nothing at all).</summary>
    Public ReadOnly Property IsEmpty As Boolean
        Get
            Return Text.Length = 0 OrElse Text = EmptyString
        End Get
    End Property

    Protected Overrides Sub OnEnter(e As EventArgs)
        If IsEmpty Then
            Text = ""
            ForeColor = SystemColors.WindowText
        End If
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)
        If Text.Length = 0 Then
            Text = EmptyString
            ForeColor = EmptyColor
        End If
    End Sub

End Class
