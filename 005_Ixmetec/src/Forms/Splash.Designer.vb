Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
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
        Me.graBkg = New VellaZa.Suite.Controls.GradientPanel()
        Me.sepSeparator = New VellaZa.Suite.Controls.Separator()
        Me.graBkg.SuspendLayout()
        Me.SuspendLayout()
        '
        'graBkg
        '
        Me.graBkg.Body = "Loading"
        Me.graBkg.BodyOffset = New System.Drawing.Point(80, -20)
        Me.graBkg.BorderColor = System.Drawing.Color.DimGray
        Me.graBkg.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBkg.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBkg.BorderStyle = VellaZa.Suite.Controls.GradientPanel.BorderFlags.Dotted
        Me.graBkg.Controls.Add(Me.sepSeparator)
        Me.graBkg.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.graBkg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graBkg.EndColor = System.Drawing.Color.White
        Me.graBkg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBkg.ForeColor = System.Drawing.Color.DimGray
        Me.graBkg.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graBkg.HighlightAlpha = 255
        Me.graBkg.HighlightBottom = 5
        Me.graBkg.ImageOffset = New System.Drawing.Point(14, 7)
        Me.graBkg.Location = New System.Drawing.Point(0, 0)
        Me.graBkg.MiddleColor = System.Drawing.Color.Lavender
        Me.graBkg.Name = "graBkg"
        Me.graBkg.Size = New System.Drawing.Size(257, 44)
        Me.graBkg.StartColor = System.Drawing.Color.Gainsboro
        Me.graBkg.TabIndex = 0
        Me.graBkg.Title = "Ixmetec"
        Me.graBkg.TitleBodyOffset = New System.Drawing.Point(13, 13)
        Me.graBkg.TitleColor = System.Drawing.SystemColors.ControlDarkDark
        Me.graBkg.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'sepSeparator
        '
        Me.sepSeparator.BackColor = System.Drawing.Color.Transparent
        Me.sepSeparator.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepSeparator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepSeparator.Location = New System.Drawing.Point(90, 6)
        Me.sepSeparator.Name = "sepSeparator"
        Me.sepSeparator.SeparatorAlignment = VellaZa.Suite.Controls.Separator.AlignmentFlag.Right
        Me.sepSeparator.SeparatorStyle = VellaZa.Suite.Controls.Separator.StyleFlag.Top_Right_in_3D
        Me.sepSeparator.Size = New System.Drawing.Size(5, 32)
        Me.sepSeparator.TabIndex = 4
        '
        'Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 44)
        Me.ControlBox = False
        Me.Controls.Add(Me.graBkg)
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Splash"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.graBkg.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graBkg As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents sepSeparator As VellaZa.Suite.Controls.Separator

End Class
End Namespace
