Namespace Forms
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.graTop = New VellaZa.Suite.Controls.GradientPanel()
        Me.graBottom = New VellaZa.Suite.Controls.GradientPanel()
        Me.tabLogs = New System.Windows.Forms.TabControl()
        Me.tabLogs_Main = New System.Windows.Forms.TabPage()
        Me.cmdMain_CopyToClipboard = New System.Windows.Forms.Button()
        Me.cmdMain_Save = New System.Windows.Forms.Button()
        Me.cboMain_Filtering = New VellaZa.Suite.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvwLogs_Main = New VellaZa.Suite.Controls.ListView()
        Me.lvwLogs_Main_Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLogs_Main_Event = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlLogType = New System.Windows.Forms.ImageList(Me.components)
        Me.tabMain_Plugins = New System.Windows.Forms.TabPage()
        Me.cmdPlugins_CopyToClipboard = New System.Windows.Forms.Button()
        Me.cmdPlugins_Save = New System.Windows.Forms.Button()
        Me.cboPlugins_Filter = New VellaZa.Suite.Controls.ComboBoxEx()
        Me.labPlugins_Filter = New System.Windows.Forms.Label()
        Me.lvwLogs_Plugins = New VellaZa.Suite.Controls.ListView()
        Me.lvwLogs_Plugins_Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLogs_Plugins_Plugin = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLogs_Plugins_Event = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabLogs.SuspendLayout()
        Me.tabLogs_Main.SuspendLayout()
        Me.tabMain_Plugins.SuspendLayout()
        Me.SuspendLayout()
        '
        'graTop
        '
        Me.graTop.Body = "View the information Ixmetec and its plugins have logged this session."
        Me.graTop.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graTop.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graTop.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.BottomBorder
        Me.graTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.graTop.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graTop.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graTop.Image = My.Resources.Resources.document_time48
        Me.graTop.Location = New System.Drawing.Point(0, 0)
        Me.graTop.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graTop.Name = "graTop"
        Me.graTop.Size = New System.Drawing.Size(644, 69)
        Me.graTop.TabIndex = 0
        Me.graTop.Title = "Log Viewer"
        Me.graTop.TitleBodyOffset = New System.Drawing.Point(74, 16)
        Me.graTop.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graTop.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'graBottom
        '
        Me.graBottom.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBottom.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBottom.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.TopBorder
        Me.graBottom.Button1Text = "Close"
        Me.graBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graBottom.EndColor = System.Drawing.Color.White
        Me.graBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.graBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBottom.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graBottom.Location = New System.Drawing.Point(0, 369)
        Me.graBottom.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBottom.Name = "graBottom"
        Me.graBottom.Size = New System.Drawing.Size(644, 37)
        Me.graBottom.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBottom.TabIndex = 1
        Me.graBottom.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBottom.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'tabLogs
        '
        Me.tabLogs.Controls.Add(Me.tabLogs_Main)
        Me.tabLogs.Controls.Add(Me.tabMain_Plugins)
        Me.tabLogs.ImageList = Me.imlImages
        Me.tabLogs.Location = New System.Drawing.Point(5, 74)
        Me.tabLogs.Name = "tabLogs"
        Me.tabLogs.SelectedIndex = 0
        Me.tabLogs.Size = New System.Drawing.Size(636, 291)
        Me.tabLogs.TabIndex = 2
        '
        'tabLogs_Main
        '
        Me.tabLogs_Main.Controls.Add(Me.cmdMain_CopyToClipboard)
        Me.tabLogs_Main.Controls.Add(Me.cmdMain_Save)
        Me.tabLogs_Main.Controls.Add(Me.cboMain_Filtering)
        Me.tabLogs_Main.Controls.Add(Me.Label1)
        Me.tabLogs_Main.Controls.Add(Me.lvwLogs_Main)
        Me.tabLogs_Main.ImageKey = "application.png"
        Me.tabLogs_Main.Location = New System.Drawing.Point(4, 23)
        Me.tabLogs_Main.Name = "tabLogs_Main"
        Me.tabLogs_Main.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLogs_Main.Size = New System.Drawing.Size(628, 264)
        Me.tabLogs_Main.TabIndex = 0
        Me.tabLogs_Main.Text = "Main"
        Me.tabLogs_Main.UseVisualStyleBackColor = True
        '
        'cmdMain_CopyToClipboard
        '
        Me.cmdMain_CopyToClipboard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMain_CopyToClipboard.Location = New System.Drawing.Point(88, 240)
        Me.cmdMain_CopyToClipboard.Name = "cmdMain_CopyToClipboard"
        Me.cmdMain_CopyToClipboard.Size = New System.Drawing.Size(137, 23)
        Me.cmdMain_CopyToClipboard.TabIndex = 5
        Me.cmdMain_CopyToClipboard.Text = "Copy to Clipboard"
        Me.cmdMain_CopyToClipboard.UseVisualStyleBackColor = True
        '
        'cmdMain_Save
        '
        Me.cmdMain_Save.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMain_Save.Location = New System.Drawing.Point(0, 240)
        Me.cmdMain_Save.Name = "cmdMain_Save"
        Me.cmdMain_Save.Size = New System.Drawing.Size(87, 23)
        Me.cmdMain_Save.TabIndex = 4
        Me.cmdMain_Save.Text = "Save"
        Me.cmdMain_Save.UseVisualStyleBackColor = True
        '
        'cboMain_Filtering
        '
        Me.cboMain_Filtering.BackColor = System.Drawing.SystemColors.Control
        Me.cboMain_Filtering.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboMain_Filtering.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboMain_Filtering.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboMain_Filtering.DropDownHeight = 200
        Me.cboMain_Filtering.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMain_Filtering.FormattingEnabled = True
        Me.cboMain_Filtering.IntegralHeight = False
        Me.cboMain_Filtering.Location = New System.Drawing.Point(504, 241)
        Me.cboMain_Filtering.Name = "cboMain_Filtering"
        Me.cboMain_Filtering.SelectedIndexEx = -1
        Me.cboMain_Filtering.Size = New System.Drawing.Size(121, 22)
        Me.cboMain_Filtering.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(469, 244)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Filter"
        '
        'lvwLogs_Main
        '
        Me.lvwLogs_Main.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwLogs_Main.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwLogs_Main_Time, Me.lvwLogs_Main_Event})
        Me.lvwLogs_Main.FullRowSelect = True
        Me.lvwLogs_Main.GridLines = True
        Me.lvwLogs_Main.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLogs_Main.Location = New System.Drawing.Point(1, 3)
        Me.lvwLogs_Main.Name = "lvwLogs_Main"
        Me.lvwLogs_Main.ShowItemToolTips = True
        Me.lvwLogs_Main.Size = New System.Drawing.Size(624, 235)
        Me.lvwLogs_Main.SmallImageList = Me.imlLogType
        Me.lvwLogs_Main.TabIndex = 0
        Me.lvwLogs_Main.UseCompatibleStateImageBehavior = False
        Me.lvwLogs_Main.View = System.Windows.Forms.View.Details
        '
        'lvwLogs_Main_Time
        '
        Me.lvwLogs_Main_Time.Text = "Time"
        Me.lvwLogs_Main_Time.Width = 84
        '
        'lvwLogs_Main_Event
        '
        Me.lvwLogs_Main_Event.Text = "Event"
        Me.lvwLogs_Main_Event.Width = 518
        '
        'imlLogType
        '
        Me.imlLogType.ImageStream = CType(resources.GetObject("imlLogType.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlLogType.TransparentColor = System.Drawing.Color.Transparent
        Me.imlLogType.Images.SetKeyName(0, "Information")
        Me.imlLogType.Images.SetKeyName(1, "Warning")
        Me.imlLogType.Images.SetKeyName(2, "Fatal")
        Me.imlLogType.Images.SetKeyName(3, "Debug")
        '
        'tabMain_Plugins
        '
        Me.tabMain_Plugins.Controls.Add(Me.cmdPlugins_CopyToClipboard)
        Me.tabMain_Plugins.Controls.Add(Me.cmdPlugins_Save)
        Me.tabMain_Plugins.Controls.Add(Me.cboPlugins_Filter)
        Me.tabMain_Plugins.Controls.Add(Me.labPlugins_Filter)
        Me.tabMain_Plugins.Controls.Add(Me.lvwLogs_Plugins)
        Me.tabMain_Plugins.ImageKey = "plug.png"
        Me.tabMain_Plugins.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Plugins.Name = "tabMain_Plugins"
        Me.tabMain_Plugins.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Plugins.Size = New System.Drawing.Size(628, 264)
        Me.tabMain_Plugins.TabIndex = 1
        Me.tabMain_Plugins.Text = "Plugins"
        Me.tabMain_Plugins.UseVisualStyleBackColor = True
        '
        'cmdPlugins_CopyToClipboard
        '
        Me.cmdPlugins_CopyToClipboard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPlugins_CopyToClipboard.Location = New System.Drawing.Point(88, 240)
        Me.cmdPlugins_CopyToClipboard.Name = "cmdPlugins_CopyToClipboard"
        Me.cmdPlugins_CopyToClipboard.Size = New System.Drawing.Size(137, 23)
        Me.cmdPlugins_CopyToClipboard.TabIndex = 10
        Me.cmdPlugins_CopyToClipboard.Text = "Copy to Clipboard"
        Me.cmdPlugins_CopyToClipboard.UseVisualStyleBackColor = True
        '
        'cmdPlugins_Save
        '
        Me.cmdPlugins_Save.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPlugins_Save.Location = New System.Drawing.Point(0, 240)
        Me.cmdPlugins_Save.Name = "cmdPlugins_Save"
        Me.cmdPlugins_Save.Size = New System.Drawing.Size(87, 23)
        Me.cmdPlugins_Save.TabIndex = 9
        Me.cmdPlugins_Save.Text = "Save"
        Me.cmdPlugins_Save.UseVisualStyleBackColor = True
        '
        'cboPlugins_Filter
        '
        Me.cboPlugins_Filter.BackColor = System.Drawing.SystemColors.Control
        Me.cboPlugins_Filter.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboPlugins_Filter.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboPlugins_Filter.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboPlugins_Filter.DropDownHeight = 200
        Me.cboPlugins_Filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlugins_Filter.FormattingEnabled = True
        Me.cboPlugins_Filter.IntegralHeight = False
        Me.cboPlugins_Filter.Location = New System.Drawing.Point(504, 241)
        Me.cboPlugins_Filter.Name = "cboPlugins_Filter"
        Me.cboPlugins_Filter.SelectedIndexEx = -1
        Me.cboPlugins_Filter.Size = New System.Drawing.Size(121, 22)
        Me.cboPlugins_Filter.TabIndex = 8
        '
        'labPlugins_Filter
        '
        Me.labPlugins_Filter.AutoSize = True
        Me.labPlugins_Filter.Location = New System.Drawing.Point(469, 244)
        Me.labPlugins_Filter.Name = "labPlugins_Filter"
        Me.labPlugins_Filter.Size = New System.Drawing.Size(31, 13)
        Me.labPlugins_Filter.TabIndex = 7
        Me.labPlugins_Filter.Text = "Filter"
        '
        'lvwLogs_Plugins
        '
        Me.lvwLogs_Plugins.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwLogs_Plugins.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwLogs_Plugins_Time, Me.lvwLogs_Plugins_Plugin, Me.lvwLogs_Plugins_Event})
        Me.lvwLogs_Plugins.FullRowSelect = True
        Me.lvwLogs_Plugins.GridLines = True
        Me.lvwLogs_Plugins.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLogs_Plugins.Location = New System.Drawing.Point(1, 3)
        Me.lvwLogs_Plugins.Name = "lvwLogs_Plugins"
        Me.lvwLogs_Plugins.ShowItemToolTips = True
        Me.lvwLogs_Plugins.Size = New System.Drawing.Size(624, 235)
        Me.lvwLogs_Plugins.SmallImageList = Me.imlLogType
        Me.lvwLogs_Plugins.TabIndex = 6
        Me.lvwLogs_Plugins.UseCompatibleStateImageBehavior = False
        Me.lvwLogs_Plugins.View = System.Windows.Forms.View.Details
        '
        'lvwLogs_Plugins_Time
        '
        Me.lvwLogs_Plugins_Time.Text = "Time"
        Me.lvwLogs_Plugins_Time.Width = 84
        '
        'lvwLogs_Plugins_Plugin
        '
        Me.lvwLogs_Plugins_Plugin.Text = "Plugin"
        Me.lvwLogs_Plugins_Plugin.Width = 129
        '
        'lvwLogs_Plugins_Event
        '
        Me.lvwLogs_Plugins_Event.Text = "Event"
        Me.lvwLogs_Plugins_Event.Width = 389
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "application.png")
        Me.imlImages.Images.SetKeyName(1, "plug.png")
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 406)
        Me.Controls.Add(Me.tabLogs)
        Me.Controls.Add(Me.graBottom)
        Me.Controls.Add(Me.graTop)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Log Viewer"
        Me.tabLogs.ResumeLayout(False)
        Me.tabLogs_Main.ResumeLayout(False)
        Me.tabLogs_Main.PerformLayout()
        Me.tabMain_Plugins.ResumeLayout(False)
        Me.tabMain_Plugins.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents graTop As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graBottom As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents tabLogs As System.Windows.Forms.TabControl
    Friend WithEvents tabLogs_Main As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Plugins As System.Windows.Forms.TabPage
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents lvwLogs_Main As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwLogs_Main_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLogs_Main_Event As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlLogType As System.Windows.Forms.ImageList
    Friend WithEvents cboMain_Filtering As VellaZa.Suite.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdMain_CopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents cmdMain_Save As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdPlugins_CopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents cmdPlugins_Save As System.Windows.Forms.Button
    Friend WithEvents cboPlugins_Filter As VellaZa.Suite.Controls.ComboBoxEx
    Friend WithEvents labPlugins_Filter As System.Windows.Forms.Label
    Friend WithEvents lvwLogs_Plugins As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwLogs_Plugins_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLogs_Plugins_Event As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLogs_Plugins_Plugin As System.Windows.Forms.ColumnHeader
End Class
End Namespace
