' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' an etched line, across the middle of the control or along its right (or bottom) edge.
Public Class Separator
    Inherits Control

    Public Enum AlignmentFlag
        Right
        CenterMiddle
    End Enum

    Public Enum StyleFlag
        Etched
        Top_Right_in_3D
    End Enum

    Public Property SeparatorAlignment As AlignmentFlag = AlignmentFlag.CenterMiddle
    Public Property SeparatorStyle As StyleFlag

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' A dark line and a light one beside it, running along the longer side.
        Dim horizontal As Boolean = Width >= Height
        Dim across As Integer = If(horizontal, Height, Width)
        Dim position As Integer = If(SeparatorAlignment = AlignmentFlag.CenterMiddle, across \ 2 - 1, across - 2)
        Using dark As New Pen(SystemColors.ControlDark), light As New Pen(SystemColors.ControlLightLight)
            If horizontal Then
                e.Graphics.DrawLine(dark, 0, position, Width - 1, position)
                e.Graphics.DrawLine(light, 0, position + 1, Width - 1, position + 1)
            Else
                e.Graphics.DrawLine(dark, position, 0, position, Height - 1)
                e.Graphics.DrawLine(light, position + 1, 0, position + 1, Height - 1)
            End If
        End Using
    End Sub

End Class
