Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Log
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Log))
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.lnkCopyToClipboard = New System.Windows.Forms.LinkLabel
        Me.lvwLog = New System.Windows.Forms.ListView
        Me.colLog_Time = New System.Windows.Forms.ColumnHeader
        Me.colLog_Text = New System.Windows.Forms.ColumnHeader
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabMain_Log = New System.Windows.Forms.TabPage
        Me.lnkLog_Clear = New System.Windows.Forms.LinkLabel
        Me.lnkLog_Save = New System.Windows.Forms.LinkLabel
        Me.tabMain_Developers = New System.Windows.Forms.TabPage
        Me.graDevelopers_Preview = New VellaZa.Suite.Controls.GradientPanel
        Me.picDevelopers_ImagePreview = New System.Windows.Forms.PictureBox
        Me.labDevelopers_ImagePreview = New System.Windows.Forms.Label
        Me.lnkDevelopers_Refresh = New System.Windows.Forms.LinkLabel
        Me.labDevelopers_ComicDefinition = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tvwDevelopers_Details = New System.Windows.Forms.TreeView
        Me.ctxDevelopers_Details = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxDevelopers_Preview = New System.Windows.Forms.ToolStripMenuItem
        Me.lvwDevelopers_Methods = New System.Windows.Forms.ListView
        Me.colDevelopers_Methods_Name = New System.Windows.Forms.ColumnHeader
        Me.bkgPreview = New System.ComponentModel.BackgroundWorker
        Me.tabMain.SuspendLayout()
        Me.tabMain_Log.SuspendLayout()
        Me.tabMain_Developers.SuspendLayout()
        Me.graDevelopers_Preview.SuspendLayout()
        CType(Me.picDevelopers_ImagePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxDevelopers_Details.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "Information")
        Me.imlImages.Images.SetKeyName(1, "Question")
        Me.imlImages.Images.SetKeyName(2, "Warning")
        Me.imlImages.Images.SetKeyName(3, "Fatal")
        Me.imlImages.Images.SetKeyName(4, "Log")
        Me.imlImages.Images.SetKeyName(5, "Developers")
        Me.imlImages.Images.SetKeyName(6, "Debug")
        Me.imlImages.Images.SetKeyName(7, "Tip")
        '
        'lnkCopyToClipboard
        '
        Me.lnkCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkCopyToClipboard.AutoSize = True
        Me.lnkCopyToClipboard.BackColor = System.Drawing.Color.Transparent
        Me.lnkCopyToClipboard.Location = New System.Drawing.Point(-1, 396)
        Me.lnkCopyToClipboard.Name = "lnkCopyToClipboard"
        Me.lnkCopyToClipboard.Size = New System.Drawing.Size(93, 13)
        Me.lnkCopyToClipboard.TabIndex = 6
        Me.lnkCopyToClipboard.TabStop = True
        Me.lnkCopyToClipboard.Text = "Copy to Clipboard"
        '
        'lvwLog
        '
        Me.lvwLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLog_Time, Me.colLog_Text})
        Me.lvwLog.FullRowSelect = True
        Me.lvwLog.GridLines = True
        Me.lvwLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLog.Location = New System.Drawing.Point(2, 6)
        Me.lvwLog.Name = "lvwLog"
        Me.lvwLog.Size = New System.Drawing.Size(707, 385)
        Me.lvwLog.SmallImageList = Me.imlImages
        Me.lvwLog.TabIndex = 0
        Me.lvwLog.UseCompatibleStateImageBehavior = False
        Me.lvwLog.View = System.Windows.Forms.View.Details
        '
        'colLog_Time
        '
        Me.colLog_Time.Text = "Time"
        Me.colLog_Time.Width = 77
        '
        'colLog_Text
        '
        Me.colLog_Text.Text = "Logged Event"
        Me.colLog_Text.Width = 572
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabMain_Log)
        Me.tabMain.Controls.Add(Me.tabMain_Developers)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(721, 443)
        Me.tabMain.TabIndex = 7
        '
        'tabMain_Log
        '
        Me.tabMain_Log.Controls.Add(Me.lnkLog_Clear)
        Me.tabMain_Log.Controls.Add(Me.lnkLog_Save)
        Me.tabMain_Log.Controls.Add(Me.lvwLog)
        Me.tabMain_Log.Controls.Add(Me.lnkCopyToClipboard)
        Me.tabMain_Log.ImageKey = "Log"
        Me.tabMain_Log.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Log.Name = "tabMain_Log"
        Me.tabMain_Log.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Log.Size = New System.Drawing.Size(713, 416)
        Me.tabMain_Log.TabIndex = 0
        Me.tabMain_Log.Text = "Log"
        Me.tabMain_Log.UseVisualStyleBackColor = True
        '
        'lnkLog_Clear
        '
        Me.lnkLog_Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkLog_Clear.AutoSize = True
        Me.lnkLog_Clear.BackColor = System.Drawing.Color.Transparent
        Me.lnkLog_Clear.Location = New System.Drawing.Point(677, 396)
        Me.lnkLog_Clear.Name = "lnkLog_Clear"
        Me.lnkLog_Clear.Size = New System.Drawing.Size(32, 13)
        Me.lnkLog_Clear.TabIndex = 9
        Me.lnkLog_Clear.TabStop = True
        Me.lnkLog_Clear.Text = "Clear"
        '
        'lnkLog_Save
        '
        Me.lnkLog_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkLog_Save.AutoSize = True
        Me.lnkLog_Save.BackColor = System.Drawing.Color.Transparent
        Me.lnkLog_Save.Location = New System.Drawing.Point(640, 396)
        Me.lnkLog_Save.Name = "lnkLog_Save"
        Me.lnkLog_Save.Size = New System.Drawing.Size(31, 13)
        Me.lnkLog_Save.TabIndex = 8
        Me.lnkLog_Save.TabStop = True
        Me.lnkLog_Save.Text = "Save"
        '
        'tabMain_Developers
        '
        Me.tabMain_Developers.Controls.Add(Me.graDevelopers_Preview)
        Me.tabMain_Developers.Controls.Add(Me.lnkDevelopers_Refresh)
        Me.tabMain_Developers.Controls.Add(Me.labDevelopers_ComicDefinition)
        Me.tabMain_Developers.Controls.Add(Me.Label1)
        Me.tabMain_Developers.Controls.Add(Me.tvwDevelopers_Details)
        Me.tabMain_Developers.Controls.Add(Me.lvwDevelopers_Methods)
        Me.tabMain_Developers.ImageKey = "Developers"
        Me.tabMain_Developers.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Developers.Name = "tabMain_Developers"
        Me.tabMain_Developers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Developers.Size = New System.Drawing.Size(713, 416)
        Me.tabMain_Developers.TabIndex = 1
        Me.tabMain_Developers.Text = "Developers"
        Me.tabMain_Developers.UseVisualStyleBackColor = True
        '
        'graDevelopers_Preview
        '
        Me.graDevelopers_Preview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graDevelopers_Preview.AutoScroll = True
        Me.graDevelopers_Preview.Body = ""
        Me.graDevelopers_Preview.BorderColor = System.Drawing.SystemColors.GrayText
        Me.graDevelopers_Preview.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graDevelopers_Preview.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graDevelopers_Preview.BorderStyle = VellaZa.Suite.Controls.GradientPanel.BorderFlags.[Single]
        Me.graDevelopers_Preview.Controls.Add(Me.picDevelopers_ImagePreview)
        Me.graDevelopers_Preview.Controls.Add(Me.labDevelopers_ImagePreview)
        Me.graDevelopers_Preview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graDevelopers_Preview.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graDevelopers_Preview.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.graDevelopers_Preview.Image = Nothing
        Me.graDevelopers_Preview.ImageOffsetX = 14
        Me.graDevelopers_Preview.ImageOffsetY = 11
        Me.graDevelopers_Preview.LeftColor = System.Drawing.SystemColors.ControlLightLight
        Me.graDevelopers_Preview.Location = New System.Drawing.Point(179, 312)
        Me.graDevelopers_Preview.MiddleColor = System.Drawing.SystemColors.AppWorkspace
        Me.graDevelopers_Preview.Name = "graDevelopers_Preview"
        Me.graDevelopers_Preview.RightColor = System.Drawing.SystemColors.Control
        Me.graDevelopers_Preview.Size = New System.Drawing.Size(530, 101)
        Me.graDevelopers_Preview.TabIndex = 5
        Me.graDevelopers_Preview.Text3D = False
        Me.graDevelopers_Preview.TextColor = System.Drawing.Color.Black
        Me.graDevelopers_Preview.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.graDevelopers_Preview.TextString = ""
        Me.graDevelopers_Preview.Title = ""
        Me.graDevelopers_Preview.TitleBodyOffsetX = 74
        Me.graDevelopers_Preview.TitleBodyOffsetY = 10
        Me.graDevelopers_Preview.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graDevelopers_Preview.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'picDevelopers_ImagePreview
        '
        Me.picDevelopers_ImagePreview.Location = New System.Drawing.Point(3, 3)
        Me.picDevelopers_ImagePreview.Name = "picDevelopers_ImagePreview"
        Me.picDevelopers_ImagePreview.Size = New System.Drawing.Size(64, 64)
        Me.picDevelopers_ImagePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDevelopers_ImagePreview.TabIndex = 4
        Me.picDevelopers_ImagePreview.TabStop = False
        '
        'labDevelopers_ImagePreview
        '
        Me.labDevelopers_ImagePreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labDevelopers_ImagePreview.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.labDevelopers_ImagePreview.Location = New System.Drawing.Point(3, 3)
        Me.labDevelopers_ImagePreview.Name = "labDevelopers_ImagePreview"
        Me.labDevelopers_ImagePreview.Size = New System.Drawing.Size(524, 95)
        Me.labDevelopers_ImagePreview.TabIndex = 5
        Me.labDevelopers_ImagePreview.Text = "Image previews are displayed within this preview panel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right-click an item above"
        Me.labDevelopers_ImagePreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkDevelopers_Refresh
        '
        Me.lnkDevelopers_Refresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkDevelopers_Refresh.AutoSize = True
        Me.lnkDevelopers_Refresh.Location = New System.Drawing.Point(665, 6)
        Me.lnkDevelopers_Refresh.Name = "lnkDevelopers_Refresh"
        Me.lnkDevelopers_Refresh.Size = New System.Drawing.Size(45, 13)
        Me.lnkDevelopers_Refresh.TabIndex = 4
        Me.lnkDevelopers_Refresh.TabStop = True
        Me.lnkDevelopers_Refresh.Text = "Refresh"
        '
        'labDevelopers_ComicDefinition
        '
        Me.labDevelopers_ComicDefinition.AutoSize = True
        Me.labDevelopers_ComicDefinition.Location = New System.Drawing.Point(277, 6)
        Me.labDevelopers_ComicDefinition.Name = "labDevelopers_ComicDefinition"
        Me.labDevelopers_ComicDefinition.Size = New System.Drawing.Size(337, 13)
        Me.labDevelopers_ComicDefinition.TabIndex = 3
        Me.labDevelopers_ComicDefinition.Text = "<download a comic while this window is open for debug information>"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(176, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Comic Definition:"
        '
        'tvwDevelopers_Details
        '
        Me.tvwDevelopers_Details.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwDevelopers_Details.ContextMenuStrip = Me.ctxDevelopers_Details
        Me.tvwDevelopers_Details.Location = New System.Drawing.Point(179, 22)
        Me.tvwDevelopers_Details.Name = "tvwDevelopers_Details"
        Me.tvwDevelopers_Details.Size = New System.Drawing.Size(530, 285)
        Me.tvwDevelopers_Details.TabIndex = 1
        '
        'ctxDevelopers_Details
        '
        Me.ctxDevelopers_Details.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxDevelopers_Preview})
        Me.ctxDevelopers_Details.Name = "ctxDevelopers_Details"
        Me.ctxDevelopers_Details.Size = New System.Drawing.Size(116, 26)
        '
        'ctxDevelopers_Preview
        '
        Me.ctxDevelopers_Preview.Image = My.Resources.Resources.magnifying_glass
        Me.ctxDevelopers_Preview.Name = "ctxDevelopers_Preview"
        Me.ctxDevelopers_Preview.Size = New System.Drawing.Size(115, 22)
        Me.ctxDevelopers_Preview.Text = "Preview"
        '
        'lvwDevelopers_Methods
        '
        Me.lvwDevelopers_Methods.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvwDevelopers_Methods.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDevelopers_Methods_Name})
        Me.lvwDevelopers_Methods.FullRowSelect = True
        Me.lvwDevelopers_Methods.GridLines = True
        Me.lvwDevelopers_Methods.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwDevelopers_Methods.Location = New System.Drawing.Point(2, 6)
        Me.lvwDevelopers_Methods.Name = "lvwDevelopers_Methods"
        Me.lvwDevelopers_Methods.Size = New System.Drawing.Size(172, 407)
        Me.lvwDevelopers_Methods.TabIndex = 0
        Me.lvwDevelopers_Methods.UseCompatibleStateImageBehavior = False
        Me.lvwDevelopers_Methods.View = System.Windows.Forms.View.Details
        '
        'colDevelopers_Methods_Name
        '
        Me.colDevelopers_Methods_Name.Text = "Method"
        Me.colDevelopers_Methods_Name.Width = 149
        '
        'Log
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 443)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.Name = "Log"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Log"
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_Log.ResumeLayout(False)
        Me.tabMain_Log.PerformLayout()
        Me.tabMain_Developers.ResumeLayout(False)
        Me.tabMain_Developers.PerformLayout()
        Me.graDevelopers_Preview.ResumeLayout(False)
        Me.graDevelopers_Preview.PerformLayout()
        CType(Me.picDevelopers_ImagePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxDevelopers_Details.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwLog As System.Windows.Forms.ListView
    Friend WithEvents colLog_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLog_Text As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents lnkCopyToClipboard As System.Windows.Forms.LinkLabel
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabMain_Log As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Developers As System.Windows.Forms.TabPage
    Friend WithEvents lnkLog_Clear As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLog_Save As System.Windows.Forms.LinkLabel
    Friend WithEvents tvwDevelopers_Details As System.Windows.Forms.TreeView
    Friend WithEvents lvwDevelopers_Methods As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labDevelopers_ComicDefinition As System.Windows.Forms.Label
    Friend WithEvents lnkDevelopers_Refresh As System.Windows.Forms.LinkLabel
    Friend WithEvents colDevelopers_Methods_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents graDevelopers_Preview As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents labDevelopers_ImagePreview As System.Windows.Forms.Label
    Friend WithEvents picDevelopers_ImagePreview As System.Windows.Forms.PictureBox
    Friend WithEvents ctxDevelopers_Details As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxDevelopers_Preview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bkgPreview As System.ComponentModel.BackgroundWorker
End Class
End Namespace
