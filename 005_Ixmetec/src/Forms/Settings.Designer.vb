Namespace Forms
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class Settings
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
            Me.prpSettings = New System.Windows.Forms.PropertyGrid()
            Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
            Me.graBottom = New VellaZa.Suite.Controls.GradientPanel()
            Me.chkStartWithWindows = New System.Windows.Forms.CheckBox()
            Me.lnkResetToDefaults = New System.Windows.Forms.LinkLabel()
            Me.graTop = New VellaZa.Suite.Controls.GradientPanel()
            Me.graBottom.SuspendLayout()
            Me.SuspendLayout()
            '
            'prpSettings
            '
            Me.prpSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.prpSettings.Location = New System.Drawing.Point(7, 69)
            Me.prpSettings.Name = "prpSettings"
            Me.prpSettings.Size = New System.Drawing.Size(563, 322)
            Me.prpSettings.TabIndex = 1
            Me.prpSettings.ToolbarVisible = False
            '
            'graBottom
            '
            Me.graBottom.Body = ""
            Me.graBottom.BorderColor = System.Drawing.Color.Black
            Me.graBottom.BorderHighlight = System.Drawing.SystemColors.ControlDark
            Me.graBottom.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
            Me.graBottom.Button1Text = "Close"
            Me.graBottom.Controls.Add(Me.chkStartWithWindows)
            Me.graBottom.Controls.Add(Me.lnkResetToDefaults)
            Me.graBottom.DisplayTopBorder = True
            Me.graBottom.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.graBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.graBottom.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
            Me.graBottom.HorizontalAlignment = System.Drawing.StringAlignment.Center
            Me.graBottom.Image = Nothing
            Me.graBottom.ImageOffsetX = 14
            Me.graBottom.ImageOffsetY = 11
            Me.graBottom.LeftColor = System.Drawing.SystemColors.ControlLightLight
            Me.graBottom.Location = New System.Drawing.Point(0, 398)
            Me.graBottom.MiddleColor = System.Drawing.SystemColors.AppWorkspace
            Me.graBottom.Name = "graBottom"
            Me.graBottom.RightColor = System.Drawing.SystemColors.Control
            Me.graBottom.Size = New System.Drawing.Size(577, 37)
            Me.graBottom.TabIndex = 2
            Me.graBottom.Text3D = False
            Me.graBottom.TextColor = System.Drawing.Color.Black
            Me.graBottom.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
            Me.graBottom.TextString = ""
            Me.graBottom.Title = ""
            Me.graBottom.TitleBodyOffsetX = 74
            Me.graBottom.TitleBodyOffsetY = 10
            Me.graBottom.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
            Me.graBottom.VerticalAlignment = System.Drawing.StringAlignment.Center
            '
            'chkStartWithWindows
            '
            Me.chkStartWithWindows.AutoSize = True
            Me.chkStartWithWindows.BackColor = System.Drawing.Color.Transparent
            Me.chkStartWithWindows.Location = New System.Drawing.Point(9, 12)
            Me.chkStartWithWindows.Name = "chkStartWithWindows"
            Me.chkStartWithWindows.Size = New System.Drawing.Size(158, 17)
            Me.chkStartWithWindows.TabIndex = 4
            Me.chkStartWithWindows.Text = "Start Ixmetec with Windows"
            Me.chkStartWithWindows.UseVisualStyleBackColor = False
            '
            'lnkResetToDefaults
            '
            Me.lnkResetToDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lnkResetToDefaults.AutoSize = True
            Me.lnkResetToDefaults.BackColor = System.Drawing.Color.Transparent
            Me.lnkResetToDefaults.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
            Me.lnkResetToDefaults.Location = New System.Drawing.Point(394, 12)
            Me.lnkResetToDefaults.Name = "lnkResetToDefaults"
            Me.lnkResetToDefaults.Size = New System.Drawing.Size(91, 13)
            Me.lnkResetToDefaults.TabIndex = 5
            Me.lnkResetToDefaults.TabStop = True
            Me.lnkResetToDefaults.Text = "Reset to Defaults"
            '
            'graTop
            '
            Me.graTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.graTop.Body = "Modify Ixmetec's settings using this area."
            Me.graTop.BorderColor = System.Drawing.Color.Black
            Me.graTop.BorderHighlight = System.Drawing.SystemColors.ControlDark
            Me.graTop.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
            Me.graTop.DisplayBottomBorder = True
            Me.graTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.graTop.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
            Me.graTop.HighlightBottom = 5
            Me.graTop.HorizontalAlignment = System.Drawing.StringAlignment.Center
            Me.graTop.Image = Global.Ixmetec.My.Resources.Resources.preferences48
            Me.graTop.ImageOffsetX = 14
            Me.graTop.ImageOffsetY = 9
            Me.graTop.LeftColor = System.Drawing.SystemColors.ControlLightLight
            Me.graTop.Location = New System.Drawing.Point(-2, -2)
            Me.graTop.MiddleColor = System.Drawing.SystemColors.ActiveCaption
            Me.graTop.Name = "graTop"
            Me.graTop.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Banner
            Me.graTop.RightColor = System.Drawing.SystemColors.ControlLightLight
            Me.graTop.Size = New System.Drawing.Size(594, 65)
            Me.graTop.TabIndex = 0
            Me.graTop.Text3D = False
            Me.graTop.TextColor = System.Drawing.Color.Black
            Me.graTop.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
            Me.graTop.TextString = ""
            Me.graTop.Title = "Settings"
            Me.graTop.TitleBodyOffsetX = 74
            Me.graTop.TitleBodyOffsetY = 15
            Me.graTop.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
            Me.graTop.VerticalAlignment = System.Drawing.StringAlignment.Center
            '
            'Settings
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(577, 435)
            Me.Controls.Add(Me.graBottom)
            Me.Controls.Add(Me.prpSettings)
            Me.Controls.Add(Me.graTop)
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "Settings"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Settings"
            Me.graBottom.ResumeLayout(False)
            Me.graBottom.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents graTop As VellaZa.Suite.Controls.GradientPanel
        Friend WithEvents prpSettings As System.Windows.Forms.PropertyGrid
        Friend WithEvents graBottom As VellaZa.Suite.Controls.GradientPanel
        Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
        Friend WithEvents chkStartWithWindows As System.Windows.Forms.CheckBox
        Friend WithEvents lnkResetToDefaults As System.Windows.Forms.LinkLabel
        Private WithEvents tmrForceRepaintForLinux As System.Windows.Forms.Timer
    End Class
End Namespace
