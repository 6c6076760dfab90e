<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelSuggest = New VellaZa.Suite.Controls.GradientPanel
        Me.txtComicName = New System.Windows.Forms.TextBox
        Me.txtComicWebsiteUrl = New System.Windows.Forms.TextBox
        Me.lnkComicName = New System.Windows.Forms.LinkLabel
        Me.lnkComments = New System.Windows.Forms.LinkLabel
        Me.lnkComicWebsiteUrl = New System.Windows.Forms.LinkLabel
        Me.txtComments = New VellaZa.Suite.Controls.TextBoxEx
        Me.panelCheckingServer = New VellaZa.Suite.Controls.GradientPanel
        Me.graBottom = New VellaZa.Suite.Controls.GradientPanel
        Me.graTop = New VellaZa.Suite.Controls.GradientPanel
        Me.panelSuggest.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelSuggest
        '
        Me.panelSuggest.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.panelSuggest.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.panelSuggest.Controls.Add(Me.txtComicName)
        Me.panelSuggest.Controls.Add(Me.txtComicWebsiteUrl)
        Me.panelSuggest.Controls.Add(Me.lnkComicName)
        Me.panelSuggest.Controls.Add(Me.lnkComments)
        Me.panelSuggest.Controls.Add(Me.lnkComicWebsiteUrl)
        Me.panelSuggest.Controls.Add(Me.txtComments)
        Me.panelSuggest.Controls.Add(Me.panelCheckingServer)
        Me.panelSuggest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSuggest.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.panelSuggest.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.panelSuggest.LeftColor = System.Drawing.SystemColors.Control
        Me.panelSuggest.Location = New System.Drawing.Point(0, 65)
        Me.panelSuggest.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.panelSuggest.Name = "panelSuggest"
        Me.panelSuggest.RightColor = System.Drawing.SystemColors.ControlLightLight
        Me.panelSuggest.Size = New System.Drawing.Size(465, 191)
        Me.panelSuggest.TabIndex = 11
        Me.panelSuggest.TextColor = System.Drawing.Color.Black
        Me.panelSuggest.TextString = ""
        Me.panelSuggest.TitleBodyOffsetX = 74
        Me.panelSuggest.TitleBodyOffsetY = 10
        Me.panelSuggest.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.panelSuggest.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'txtComicName
        '
        Me.txtComicName.Location = New System.Drawing.Point(90, 11)
        Me.txtComicName.MaxLength = 128
        Me.txtComicName.Name = "txtComicName"
        Me.txtComicName.Size = New System.Drawing.Size(363, 21)
        Me.txtComicName.TabIndex = 0
        '
        'txtComicWebsiteUrl
        '
        Me.txtComicWebsiteUrl.Location = New System.Drawing.Point(90, 38)
        Me.txtComicWebsiteUrl.MaxLength = 255
        Me.txtComicWebsiteUrl.Name = "txtComicWebsiteUrl"
        Me.txtComicWebsiteUrl.Size = New System.Drawing.Size(363, 21)
        Me.txtComicWebsiteUrl.TabIndex = 1
        '
        'lnkComicName
        '
        Me.lnkComicName.AutoSize = True
        Me.lnkComicName.BackColor = System.Drawing.Color.Transparent
        Me.lnkComicName.Location = New System.Drawing.Point(7, 14)
        Me.lnkComicName.Name = "lnkComicName"
        Me.lnkComicName.Size = New System.Drawing.Size(78, 13)
        Me.lnkComicName.TabIndex = 3
        Me.lnkComicName.TabStop = True
        Me.lnkComicName.Text = "Name of Comic"
        '
        'lnkComments
        '
        Me.lnkComments.AutoSize = True
        Me.lnkComments.BackColor = System.Drawing.Color.Transparent
        Me.lnkComments.Location = New System.Drawing.Point(28, 67)
        Me.lnkComments.Name = "lnkComments"
        Me.lnkComments.Size = New System.Drawing.Size(57, 13)
        Me.lnkComments.TabIndex = 5
        Me.lnkComments.TabStop = True
        Me.lnkComments.Text = "Comments"
        '
        'lnkComicWebsiteUrl
        '
        Me.lnkComicWebsiteUrl.AutoSize = True
        Me.lnkComicWebsiteUrl.BackColor = System.Drawing.Color.Transparent
        Me.lnkComicWebsiteUrl.Location = New System.Drawing.Point(23, 41)
        Me.lnkComicWebsiteUrl.Name = "lnkComicWebsiteUrl"
        Me.lnkComicWebsiteUrl.Size = New System.Drawing.Size(62, 13)
        Me.lnkComicWebsiteUrl.TabIndex = 4
        Me.lnkComicWebsiteUrl.TabStop = True
        Me.lnkComicWebsiteUrl.Text = "Website Url"
        '
        'txtComments
        '
        Me.txtComments.EmptyColor = System.Drawing.SystemColors.ControlDark
        Me.txtComments.EmptyString = "[enter any optional comments here]"
        Me.txtComments.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.txtComments.Location = New System.Drawing.Point(90, 65)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(363, 115)
        Me.txtComments.TabIndex = 2
        Me.txtComments.Text = "[enter any optional comments here]"
        '
        'panelCheckingServer
        '
        Me.panelCheckingServer.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.panelCheckingServer.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.panelCheckingServer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCheckingServer.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.panelCheckingServer.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.panelCheckingServer.LeftColor = System.Drawing.SystemColors.ControlLight
        Me.panelCheckingServer.Location = New System.Drawing.Point(0, 0)
        Me.panelCheckingServer.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.panelCheckingServer.Name = "panelCheckingServer"
        Me.panelCheckingServer.RightColor = System.Drawing.SystemColors.ControlLightLight
        Me.panelCheckingServer.Size = New System.Drawing.Size(465, 191)
        Me.panelCheckingServer.TabIndex = 11
        Me.panelCheckingServer.TextColor = System.Drawing.Color.Black
        Me.panelCheckingServer.TextString = ""
        Me.panelCheckingServer.TitleBodyOffsetX = 74
        Me.panelCheckingServer.TitleBodyOffsetY = 10
        Me.panelCheckingServer.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.panelCheckingServer.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'graBottom
        '
        Me.graBottom.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBottom.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBottom.Button1Text = "Close"
        Me.graBottom.Button2Text = "Suggest"
        Me.graBottom.DisplayTopBorder = True
        Me.graBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBottom.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.graBottom.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.graBottom.LeftColor = System.Drawing.SystemColors.Control
        Me.graBottom.Location = New System.Drawing.Point(0, 256)
        Me.graBottom.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBottom.Name = "graBottom"
        Me.graBottom.RightColor = System.Drawing.SystemColors.ControlLightLight
        Me.graBottom.Size = New System.Drawing.Size(465, 37)
        Me.graBottom.TabIndex = 0
        Me.graBottom.TextColor = System.Drawing.Color.Black
        Me.graBottom.TextString = ""
        Me.graBottom.TitleBodyOffsetX = 74
        Me.graBottom.TitleBodyOffsetY = 10
        Me.graBottom.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graBottom.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'graTop
        '
        Me.graTop.Body = "Suggest a comic for inclusion within the Ixmetec database."
        Me.graTop.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graTop.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graTop.DisplayBottomBorder = True
        Me.graTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.graTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graTop.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.graTop.HighlightAlpha = 255
        Me.graTop.HighlightBottom = 7
        Me.graTop.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.graTop.Image = Global.SuggestComic.My.Resources.Resources.hand_present_film
        Me.graTop.ImageOffsetX = 16
        Me.graTop.LeftColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.graTop.Location = New System.Drawing.Point(0, 0)
        Me.graTop.MiddleColor = System.Drawing.Color.Silver
        Me.graTop.Name = "graTop"
        Me.graTop.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Light
        Me.graTop.RightColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.graTop.Size = New System.Drawing.Size(465, 65)
        Me.graTop.TabIndex = 0
        Me.graTop.TextColor = System.Drawing.Color.Black
        Me.graTop.TextString = ""
        Me.graTop.Title = "Suggest Comic"
        Me.graTop.TitleBodyOffsetX = 74
        Me.graTop.TitleBodyOffsetY = 15
        Me.graTop.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graTop.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 293)
        Me.Controls.Add(Me.panelSuggest)
        Me.Controls.Add(Me.graBottom)
        Me.Controls.Add(Me.graTop)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Suggest Comic"
        Me.panelSuggest.ResumeLayout(False)
        Me.panelSuggest.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graTop As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graBottom As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents txtComicName As System.Windows.Forms.TextBox
    Friend WithEvents lnkComicName As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkComicWebsiteUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkComments As System.Windows.Forms.LinkLabel
    Friend WithEvents txtComicWebsiteUrl As System.Windows.Forms.TextBox
    Friend WithEvents panelSuggest As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents panelCheckingServer As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents txtComments As VellaZa.Suite.Controls.TextBoxEx
End Class
