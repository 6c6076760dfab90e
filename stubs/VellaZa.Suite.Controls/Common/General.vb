' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' places a form at a named place of its screen's working area, kept off its edges by a margin.
Namespace Common

    Public NotInheritable Class General

        Public Enum FormPosition
            MiddleLeft
        End Enum

        ''' <summary>The room kept between the form and the edges of the working area.</summary>
        Public Class Margin
            Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
                Me.Left = left
                Me.Top = top
                Me.Right = right
                Me.Bottom = bottom
            End Sub

            Public ReadOnly Property Left As Integer
            Public ReadOnly Property Top As Integer
            Public ReadOnly Property Right As Integer
            Public ReadOnly Property Bottom As Integer
        End Class

        Private Sub New()
        End Sub

        Public Shared Sub PositionForm(form As Form, position As FormPosition, edges As Margin)
            Dim area As Rectangle = Screen.FromControl(form).WorkingArea
            form.StartPosition = FormStartPosition.Manual
            Select Case position
                Case FormPosition.MiddleLeft
                    form.Location = New Point(area.Left + edges.Left, area.Top + edges.Top + (area.Height - edges.Top - edges.Bottom - form.Height) \ 2)
            End Select
        End Sub

    End Class

End Namespace
