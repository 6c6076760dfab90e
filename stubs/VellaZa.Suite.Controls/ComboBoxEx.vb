' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' a drop-down list of items with an image and a value (Data), which raises SelectedItemChanged
' with the newly selected item.
Public Class ComboBoxEx
    Inherits ComboBox

    ''' <summary>What every item of the list holds: the value it stands for.</summary>
    Public MustInherit Class ComboBoxExBaseItem
        Public Property Data As Object
    End Class

    Public Class ComboBoxExItem
        Inherits ComboBoxExBaseItem

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Sub New(text As String, image As Image)
            Me.Text = text
            Me.Image = image
        End Sub

        Public Property Text As String
        Public Property Image As Image

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class SelectedItemChangedEventArgs
        Inherits EventArgs

        Public Sub New(newItem As ComboBoxExBaseItem)
            Me.NewItem = newItem
        End Sub

        Public ReadOnly Property NewItem As ComboBoxExBaseItem
    End Class

    ''' <summary>Raised when an item becomes the selected one.</summary>
    Public Event SelectedItemChanged As EventHandler(Of SelectedItemChangedEventArgs)

    Private Shared ReadOnly _transparentImage As Image = New Bitmap(16, 16)

    Public Property DropDownBackStartColor As Color = SystemColors.Window
    Public Property DropDownBackEndColor As Color = SystemColors.Window

    ''' <summary>A blank 16x16 image, for items that have no picture of their own.</summary>
    Public ReadOnly Property TransparentImage As Image
        Get
            Return _transparentImage
        End Get
    End Property

    Public Property SelectedIndexEx As Integer
        Get
            Return SelectedIndex
        End Get
        Set(value As Integer)
            SelectedIndex = value
        End Set
    End Property

    Public Property SelectedItemEx As ComboBoxExBaseItem
        Get
            Return TryCast(SelectedItem, ComboBoxExBaseItem)
        End Get
        Set(value As ComboBoxExBaseItem)
            SelectedItem = value
        End Set
    End Property

    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        If SelectedItemEx IsNot Nothing Then RaiseEvent SelectedItemChanged(Me, New SelectedItemChangedEventArgs(SelectedItemEx))
    End Sub

    Protected Overrides Sub OnMeasureItem(e As MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)
        e.ItemHeight = 18
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        If (e.State And DrawItemState.Selected) <> 0 OrElse e.Bounds.Width <= 0 OrElse e.Bounds.Height <= 0 Then
            e.DrawBackground()
        Else
            Using brush As New LinearGradientBrush(e.Bounds, DropDownBackStartColor, DropDownBackEndColor, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(brush, e.Bounds)
            End Using
        End If
        If e.Index < 0 OrElse e.Index >= Items.Count Then Return
        Dim item As ComboBoxExItem = TryCast(Items(e.Index), ComboBoxExItem)
        ImageComboBox.DrawImageAndText(e, If(item Is Nothing, Nothing, item.Image), Items(e.Index).ToString())
    End Sub

End Class
