' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' a drop-down list whose items (ImageComboItem) show an image before their text, or a line
' when they are separators.
Public Class ImageComboBox
    Inherits ComboBox

    Public Sub New()
        DrawMode = DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDownList
        ItemHeight = 18
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index < 0 OrElse e.Index >= Items.Count Then Return
        Dim item As ImageComboItem = TryCast(Items(e.Index), ImageComboItem)
        If item IsNot Nothing AndAlso item.IsSeperator Then
            Dim middle As Integer = e.Bounds.Top + e.Bounds.Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, e.Bounds.Left + 2, middle, e.Bounds.Right - 2, middle)
        Else
            DrawImageAndText(e, If(item Is Nothing, Nothing, item.Image), Items(e.Index).ToString())
        End If
    End Sub

    ''' <summary>Draws an item's 16x16 image and, after it, its text.</summary>
    Friend Shared Sub DrawImageAndText(e As DrawItemEventArgs, image As Image, text As String)
        Dim bounds As Rectangle = e.Bounds
        If image IsNot Nothing Then e.Graphics.DrawImage(image, bounds.Left + 2, bounds.Top + (bounds.Height - 16) \ 2, 16, 16)
        TextRenderer.DrawText(e.Graphics, text, e.Font, New Rectangle(bounds.Left + 22, bounds.Top, bounds.Width - 22, bounds.Height), e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
    End Sub

End Class

''' <summary>An item of an ImageComboBox.</summary>
Public Class ImageComboItem

    Public Sub New(text As String)
        Me.Text = text
    End Sub

    Public Property Text As String
    Public Property Image As Image
    Public Property IsSeperator As Boolean

    Public Overrides Function ToString() As String
        Return Text
    End Function

End Class
