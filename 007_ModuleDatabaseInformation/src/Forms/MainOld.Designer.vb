Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainOld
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
        Me.panelInformation = New System.Windows.Forms.Panel()
        Me.labInformation = New System.Windows.Forms.Label()
        Me.labBody = New System.Windows.Forms.Label()
        Me.labTitle = New System.Windows.Forms.Label()
        Me.graBkg.SuspendLayout()
        Me.panelInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'graBkg
        '
        Me.graBkg.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBkg.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBkg.BorderStyle = VellaZa.Suite.Controls.GradientPanel.BorderFlags.Raised
        Me.graBkg.Controls.Add(Me.panelInformation)
        Me.graBkg.Controls.Add(Me.labBody)
        Me.graBkg.Controls.Add(Me.labTitle)
        Me.graBkg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graBkg.EndColor = System.Drawing.SystemColors.ControlLight
        Me.graBkg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBkg.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graBkg.Location = New System.Drawing.Point(0, 0)
        Me.graBkg.MiddleColor = System.Drawing.SystemColors.AppWorkspace
        Me.graBkg.Name = "graBkg"
        Me.graBkg.Size = New System.Drawing.Size(599, 425)
        Me.graBkg.StartColor = System.Drawing.SystemColors.ControlLightLight
        Me.graBkg.TabIndex = 0
        Me.graBkg.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBkg.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'panelInformation
        '
        Me.panelInformation.AutoScroll = True
        Me.panelInformation.BackColor = System.Drawing.Color.Transparent
        Me.panelInformation.Controls.Add(Me.labInformation)
        Me.panelInformation.Location = New System.Drawing.Point(26, 56)
        Me.panelInformation.Name = "panelInformation"
        Me.panelInformation.Size = New System.Drawing.Size(545, 341)
        Me.panelInformation.TabIndex = 6
        '
        'labInformation
        '
        Me.labInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.labInformation.Location = New System.Drawing.Point(0, 0)
        Me.labInformation.Name = "labInformation"
        Me.labInformation.Size = New System.Drawing.Size(545, 13)
        Me.labInformation.TabIndex = 0
        Me.labInformation.Text = "News."
        '
        'labBody
        '
        Me.labBody.AutoSize = True
        Me.labBody.BackColor = System.Drawing.Color.Transparent
        Me.labBody.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.labBody.Location = New System.Drawing.Point(23, 33)
        Me.labBody.Name = "labBody"
        Me.labBody.Size = New System.Drawing.Size(507, 13)
        Me.labBody.TabIndex = 5
        Me.labBody.Text = "The Ixmetec comics database has been updated. Additional information on this updat" & _
            "e is provided below."
        '
        'labTitle
        '
        Me.labTitle.AutoSize = True
        Me.labTitle.BackColor = System.Drawing.Color.Transparent
        Me.labTitle.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitle.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labTitle.Location = New System.Drawing.Point(9, 9)
        Me.labTitle.Name = "labTitle"
        Me.labTitle.Size = New System.Drawing.Size(154, 23)
        Me.labTitle.TabIndex = 4
        Me.labTitle.Text = "Database Update"
        '
        'MainOld
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 425)
        Me.ControlBox = False
        Me.Controls.Add(Me.graBkg)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MainOld"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database"
        Me.TopMost = True
        Me.graBkg.ResumeLayout(False)
        Me.graBkg.PerformLayout()
        Me.panelInformation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graBkg As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents labBody As System.Windows.Forms.Label
    Friend WithEvents labTitle As System.Windows.Forms.Label
    Friend WithEvents panelInformation As System.Windows.Forms.Panel
    Friend WithEvents labInformation As System.Windows.Forms.Label
End Class
End Namespace
