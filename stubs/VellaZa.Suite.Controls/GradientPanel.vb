' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' a panel that paints a gradient with an image, a title, a body and a line of text, draws its
' borders, and holds two buttons (Button1 on the right, Button2 to its left) that raise
' Button1Clicked and Button2Clicked. Only the members that the parts set or call are here.
Public Class GradientPanel
    Inherits Panel

    Public Enum BorderFlags
        None = 0
        [Single] = 1
        Dotted = 2
        Raised = 3
    End Enum

    <Flags()>
    Public Enum BordersFlag
        None = 0
        Top = 1
        Bottom = 2
        TopBorder = Top
        BottomBorder = Bottom
    End Enum

    Public Enum GradientStyle
        Light
        Banner
    End Enum

    Public Event Button1Clicked As EventHandler
    Public Event Button2Clicked As EventHandler

    Private ReadOnly _button1 As New Button With {.Size = New Size(75, 23), .Visible = False}
    Private ReadOnly _button2 As New Button With {.Size = New Size(75, 23), .Visible = False}
    Private _startColor As Color = SystemColors.ControlLightLight
    Private _middleColor As Color = Color.Empty
    Private _endColor As Color = SystemColors.Control
    Private _title As String = ""
    Private _body As String = ""
    Private _image As Image

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Controls.Add(_button1)
        Controls.Add(_button2)
        AddHandler _button1.Click, Sub(sender, e) RaiseEvent Button1Clicked(Me, e)
        AddHandler _button2.Click, Sub(sender, e) RaiseEvent Button2Clicked(Me, e)
    End Sub

#Region "Buttons"
    Public ReadOnly Property Button1 As Button
        Get
            Return _button1
        End Get
    End Property

    Public ReadOnly Property Button2 As Button
        Get
            Return _button2
        End Get
    End Property

    ''' <summary>A button shows once it has a text.</summary>
    Public Property Button1Text As String
        Get
            Return _button1.Text
        End Get
        Set(value As String)
            _button1.Text = value
            _button1.Visible = Not String.IsNullOrEmpty(value)
        End Set
    End Property

    Public Property Button2Text As String
        Get
            Return _button2.Text
        End Get
        Set(value As String)
            _button2.Text = value
            _button2.Visible = Not String.IsNullOrEmpty(value)
        End Set
    End Property

    Public Property FlatStyle As FlatStyle
        Get
            Return _button1.FlatStyle
        End Get
        Set(value As FlatStyle)
            _button1.FlatStyle = value
            _button2.FlatStyle = value
        End Set
    End Property

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        _button1.Location = New Point(ClientSize.Width - _button1.Width - 8, (ClientSize.Height - _button1.Height) \ 2)
        _button2.Location = New Point(_button1.Left - _button2.Width - 6, _button1.Top)
    End Sub
#End Region

#Region "Gradient"
    Public Property StartColor As Color
        Get
            Return _startColor
        End Get
        Set(value As Color)
            _startColor = value
            Invalidate()
        End Set
    End Property

    Public Property MiddleColor As Color
        Get
            Return _middleColor
        End Get
        Set(value As Color)
            _middleColor = value
            Invalidate()
        End Set
    End Property

    Public Property EndColor As Color
        Get
            Return _endColor
        End Get
        Set(value As Color)
            _endColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The earlier name of StartColor.</summary>
    Public Property LeftColor As Color
        Get
            Return StartColor
        End Get
        Set(value As Color)
            StartColor = value
        End Set
    End Property

    ''' <summary>The earlier name of EndColor.</summary>
    Public Property RightColor As Color
        Get
            Return EndColor
        End Get
        Set(value As Color)
            EndColor = value
        End Set
    End Property

    Public Property GradientDirection As LinearGradientMode = LinearGradientMode.Vertical
    Public Property PanelStyle As GradientStyle
    Public Property OverlayColour As Color = Color.Transparent
    Public Property HighlightAlpha As Integer
    Public Property HighlightBottom As Integer
#End Region

#Region "Borders"
    Public Shadows Property BorderStyle As BorderFlags
    Public Property BorderColor As Color = SystemColors.ControlDark
    Public Property Borders As BordersFlag
    Public Property BorderHighlight As Color = SystemColors.ControlDark
    Public Property BorderLowlight As Color = SystemColors.ControlLightLight

    Public Property DisplayTopBorder As Boolean
        Get
            Return (Borders And BordersFlag.Top) <> 0
        End Get
        Set(value As Boolean)
            Borders = If(value, Borders Or BordersFlag.Top, Borders And Not BordersFlag.Top)
        End Set
    End Property

    Public Property DisplayBottomBorder As Boolean
        Get
            Return (Borders And BordersFlag.Bottom) <> 0
        End Get
        Set(value As Boolean)
            Borders = If(value, Borders Or BordersFlag.Bottom, Borders And Not BordersFlag.Bottom)
        End Set
    End Property
#End Region

#Region "Image and text"
    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            _image = value
            Invalidate()
        End Set
    End Property

    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value
            Invalidate()
        End Set
    End Property

    Public Property Body As String
        Get
            Return _body
        End Get
        Set(value As String)
            _body = value
            Invalidate()
        End Set
    End Property

    Public Property ImageOffset As Point
    ''' <summary>Where the title starts; the body follows below it.</summary>
    Public Property TitleBodyOffset As Point
    ''' <summary>Moves the body from its place below the title.</summary>
    Public Property BodyOffset As Point
    Public Property TitleFont As Font = New Font("Arial", 12.0!, FontStyle.Bold)
    Public Property TitleColor As Color = SystemColors.ControlText
    ''' <summary>The colour of the body and of TextString; ForeColor when empty.</summary>
    Public Property TextColor As Color = Color.Empty
    ''' <summary>A text drawn over the whole panel at HorizontalAlignment and VerticalAlignment.</summary>
    Public Property TextString As String = ""
    Public Property HorizontalAlignment As StringAlignment = StringAlignment.Center
    Public Property VerticalAlignment As StringAlignment = StringAlignment.Center
    Public Property Text3D As Boolean
    Public Property TextRenderingHint As System.Drawing.Text.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault

    Public Property ImageOffsetX As Integer
        Get
            Return ImageOffset.X
        End Get
        Set(value As Integer)
            ImageOffset = New Point(value, ImageOffset.Y)
        End Set
    End Property

    Public Property ImageOffsetY As Integer
        Get
            Return ImageOffset.Y
        End Get
        Set(value As Integer)
            ImageOffset = New Point(ImageOffset.X, value)
        End Set
    End Property

    Public Property TitleBodyOffsetX As Integer
        Get
            Return TitleBodyOffset.X
        End Get
        Set(value As Integer)
            TitleBodyOffset = New Point(value, TitleBodyOffset.Y)
        End Set
    End Property

    Public Property TitleBodyOffsetY As Integer
        Get
            Return TitleBodyOffset.Y
        End Get
        Set(value As Integer)
            TitleBodyOffset = New Point(TitleBodyOffset.X, value)
        End Set
    End Property
#End Region

#Region "Painting"
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        Dim area As Rectangle = ClientRectangle
        If area.Width <= 0 OrElse area.Height <= 0 Then Return

        Using brush As New LinearGradientBrush(area, StartColor, EndColor, GradientDirection)
            If Not MiddleColor.IsEmpty Then
                brush.InterpolationColors = New ColorBlend() With {.Colors = {StartColor, MiddleColor, EndColor}, .Positions = {0.0F, 0.5F, 1.0F}}
            End If
            e.Graphics.FillRectangle(brush, area)
        End Using
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim textColour As Color = If(TextColor.IsEmpty, ForeColor, TextColor)
        g.TextRenderingHint = TextRenderingHint

        If Image IsNot Nothing Then g.DrawImage(Image, ImageOffset.X, ImageOffset.Y, Image.Width, Image.Height)

        Dim bodyTop As Integer = TitleBodyOffset.Y
        If Not String.IsNullOrEmpty(Title) Then
            DrawText(g, Title, TitleFont, TitleColor, New Rectangle(TitleBodyOffset.X, TitleBodyOffset.Y, ClientSize.Width - TitleBodyOffset.X, ClientSize.Height - TitleBodyOffset.Y), Nothing)
            bodyTop += TitleFont.Height + 2
        End If
        Dim bodyLeft As Integer = TitleBodyOffset.X + BodyOffset.X
        bodyTop += BodyOffset.Y
        DrawText(g, Body, Font, textColour, New Rectangle(bodyLeft, bodyTop, ClientSize.Width - bodyLeft - 8, ClientSize.Height - bodyTop), Nothing)

        Using format As New StringFormat() With {.Alignment = HorizontalAlignment, .LineAlignment = VerticalAlignment}
            DrawText(g, TextString, Font, textColour, ClientRectangle, format)
        End Using

        Dim right As Integer = ClientSize.Width - 1, bottom As Integer = ClientSize.Height - 1
        If (Borders And BordersFlag.Top) <> 0 Then
            Using dark As New Pen(BorderHighlight), light As New Pen(BorderLowlight)
                g.DrawLine(dark, 0, 0, right, 0)
                g.DrawLine(light, 0, 1, right, 1)
            End Using
        End If
        If (Borders And BordersFlag.Bottom) <> 0 Then
            Using dark As New Pen(BorderHighlight), light As New Pen(BorderLowlight)
                g.DrawLine(dark, 0, bottom - 1, right, bottom - 1)
                g.DrawLine(light, 0, bottom, right, bottom)
            End Using
        End If

        Select Case BorderStyle
            Case BorderFlags.Single, BorderFlags.Dotted
                Using pen As New Pen(BorderColor) With {.DashStyle = If(BorderStyle = BorderFlags.Dotted, DashStyle.Dot, DashStyle.Solid)}
                    g.DrawRectangle(pen, 0, 0, right, bottom)
                End Using
            Case BorderFlags.Raised
                ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Raised)
        End Select
    End Sub

    Private Shared Sub DrawText(g As Graphics, text As String, font As Font, colour As Color, bounds As Rectangle, format As StringFormat)
        If String.IsNullOrEmpty(text) OrElse bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return
        Using brush As New SolidBrush(colour)
            g.DrawString(text, font, brush, bounds, If(format, StringFormat.GenericDefault))
        End Using
    End Sub
#End Region

End Class
