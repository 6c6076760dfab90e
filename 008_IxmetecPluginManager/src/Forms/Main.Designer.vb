Imports VellaZa.Suite.Controls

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.graBottom = New VellaZa.Suite.Controls.GradientPanel
        Me.lvwPlugins = New VellaZa.Suite.Controls.ListView
        Me.lvwPlugins_Plugin = New System.Windows.Forms.ColumnHeader
        Me.lvwPlugins_Version = New System.Windows.Forms.ColumnHeader
        Me.lvwPlugins_Author = New System.Windows.Forms.ColumnHeader
        Me.lvwPlugins_Description = New System.Windows.Forms.ColumnHeader
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.lvwPluginDetails = New VellaZa.Suite.Controls.ListView
        Me.lvwPluginDetails_Name = New System.Windows.Forms.ColumnHeader
        Me.lvwPluginDetails_Value = New System.Windows.Forms.ColumnHeader
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbrMain = New System.Windows.Forms.ToolStrip
        Me.tbrMain_InstallNewPlugin = New System.Windows.Forms.ToolStripButton
        Me.tbrMain_DeletedSelectedPlugins = New System.Windows.Forms.ToolStripButton
        Me.tbrMain_PluginDetails = New System.Windows.Forms.ToolStripButton
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.Separator1 = New VellaZa.Suite.Controls.Separator
        Me.graTop = New VellaZa.Suite.Controls.GradientPanel
        Me.tbrMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'graBottom
        '
        Me.graBottom.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBottom.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBottom.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.Top
        Me.graBottom.Button1Text = "Close"
        Me.graBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graBottom.EndColor = System.Drawing.Color.White
        Me.graBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.graBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBottom.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graBottom.Location = New System.Drawing.Point(0, 458)
        Me.graBottom.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBottom.Name = "graBottom"
        Me.graBottom.Size = New System.Drawing.Size(628, 37)
        Me.graBottom.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBottom.TabIndex = 1
        Me.graBottom.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBottom.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lvwPlugins
        '
        Me.lvwPlugins.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwPlugins.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwPlugins_Plugin, Me.lvwPlugins_Version, Me.lvwPlugins_Author, Me.lvwPlugins_Description})
        Me.lvwPlugins.FullRowSelect = True
        Me.lvwPlugins.GridLines = True
        Me.lvwPlugins.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPlugins.Location = New System.Drawing.Point(7, 75)
        Me.lvwPlugins.Name = "lvwPlugins"
        Me.lvwPlugins.ShowItemToolTips = True
        Me.lvwPlugins.Size = New System.Drawing.Size(614, 164)
        Me.lvwPlugins.SmallImageList = Me.imlImages
        Me.lvwPlugins.TabIndex = 2
        Me.lvwPlugins.UseCompatibleStateImageBehavior = False
        Me.lvwPlugins.View = System.Windows.Forms.View.Details
        '
        'lvwPlugins_Plugin
        '
        Me.lvwPlugins_Plugin.Text = "Plugin"
        Me.lvwPlugins_Plugin.Width = 157
        '
        'lvwPlugins_Version
        '
        Me.lvwPlugins_Version.Text = "Version"
        Me.lvwPlugins_Version.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvwPlugins_Version.Width = 70
        '
        'lvwPlugins_Author
        '
        Me.lvwPlugins_Author.Text = "Author"
        Me.lvwPlugins_Author.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvwPlugins_Author.Width = 110
        '
        'lvwPlugins_Description
        '
        Me.lvwPlugins_Description.Text = "Description"
        Me.lvwPlugins_Description.Width = 256
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "NoLogo")
        '
        'lvwPluginDetails
        '
        Me.lvwPluginDetails.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwPluginDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwPluginDetails_Name, Me.lvwPluginDetails_Value})
        Me.lvwPluginDetails.FullRowSelect = True
        Me.lvwPluginDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwPluginDetails.Location = New System.Drawing.Point(7, 277)
        Me.lvwPluginDetails.MultiSelect = False
        Me.lvwPluginDetails.Name = "lvwPluginDetails"
        Me.lvwPluginDetails.Size = New System.Drawing.Size(614, 174)
        Me.lvwPluginDetails.TabIndex = 0
        Me.lvwPluginDetails.UseCompatibleStateImageBehavior = False
        Me.lvwPluginDetails.View = System.Windows.Forms.View.Details
        Me.lvwPluginDetails.Visible = False
        '
        'lvwPluginDetails_Name
        '
        Me.lvwPluginDetails_Name.Text = "Name"
        Me.lvwPluginDetails_Name.Width = 212
        '
        'lvwPluginDetails_Value
        '
        Me.lvwPluginDetails_Value.Text = "Value"
        Me.lvwPluginDetails_Value.Width = 359
        '
        'tbrMain
        '
        Me.tbrMain.AutoSize = False
        Me.tbrMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_InstallNewPlugin, Me.tbrMain_DeletedSelectedPlugins, Me.tbrMain_PluginDetails})
        Me.tbrMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tbrMain.Location = New System.Drawing.Point(7, 240)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(615, 25)
        Me.tbrMain.TabIndex = 4
        '
        'tbrMain_InstallNewPlugin
        '
        Me.tbrMain_InstallNewPlugin.Image = Global.Ixmetec.PluginManager.My.Resources.Resources.plug_add
        Me.tbrMain_InstallNewPlugin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_InstallNewPlugin.Name = "tbrMain_InstallNewPlugin"
        Me.tbrMain_InstallNewPlugin.Size = New System.Drawing.Size(122, 22)
        Me.tbrMain_InstallNewPlugin.Text = "Install New Plugin"
        Me.tbrMain_InstallNewPlugin.ToolTipText = "Install a new plugin from disk..."
        '
        'tbrMain_DeletedSelectedPlugins
        '
        Me.tbrMain_DeletedSelectedPlugins.Enabled = False
        Me.tbrMain_DeletedSelectedPlugins.Image = Global.Ixmetec.PluginManager.My.Resources.Resources.plug_delete
        Me.tbrMain_DeletedSelectedPlugins.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_DeletedSelectedPlugins.Name = "tbrMain_DeletedSelectedPlugins"
        Me.tbrMain_DeletedSelectedPlugins.Size = New System.Drawing.Size(157, 22)
        Me.tbrMain_DeletedSelectedPlugins.Text = "Delete Selected Plugin(s)"
        Me.tbrMain_DeletedSelectedPlugins.ToolTipText = "Delete the selected plugins from disk..."
        '
        'tbrMain_PluginDetails
        '
        Me.tbrMain_PluginDetails.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMain_PluginDetails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_PluginDetails.Image = Global.Ixmetec.PluginManager.My.Resources.Resources.navigate_down
        Me.tbrMain_PluginDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_PluginDetails.Name = "tbrMain_PluginDetails"
        Me.tbrMain_PluginDetails.Size = New System.Drawing.Size(23, 22)
        Me.tbrMain_PluginDetails.Text = "Plugin Details..."
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(7, 269)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.SeparatorAlignment = VellaZa.Suite.Controls.Separator.AlignmentFlag.CenterMiddle
        Me.Separator1.SeparatorStyle = VellaZa.Suite.Controls.Separator.StyleFlag.Etched
        Me.Separator1.Size = New System.Drawing.Size(614, 2)
        Me.Separator1.TabIndex = 5
        '
        'graTop
        '
        Me.graTop.Body = "Manage the available Ixmetec plugins below."
        Me.graTop.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graTop.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graTop.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.Bottom
        Me.graTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.graTop.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graTop.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graTop.Image = Global.Ixmetec.PluginManager.My.Resources.Resources.plug
        Me.graTop.ImageOffset = New System.Drawing.Point(14, 0)
        Me.graTop.Location = New System.Drawing.Point(0, 0)
        Me.graTop.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graTop.Name = "graTop"
        Me.graTop.Size = New System.Drawing.Size(628, 69)
        Me.graTop.TabIndex = 0
        Me.graTop.TextColor = System.Drawing.Color.DimGray
        Me.graTop.Title = "Plugin Manager"
        Me.graTop.TitleBodyOffset = New System.Drawing.Point(86, 17)
        Me.graTop.TitleColor = System.Drawing.Color.Black
        Me.graTop.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(628, 495)
        Me.Controls.Add(Me.graBottom)
        Me.Controls.Add(Me.lvwPluginDetails)
        Me.Controls.Add(Me.lvwPlugins)
        Me.Controls.Add(Me.graTop)
        Me.Controls.Add(Me.tbrMain)
        Me.Controls.Add(Me.Separator1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plugin Manager"
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graTop As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graBottom As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents lvwPlugins As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwPlugins_Plugin As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPlugins_Version As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPlugins_Author As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPlugins_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tbrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrMain_InstallNewPlugin As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_DeletedSelectedPlugins As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvwPluginDetails As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwPluginDetails_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPluginDetails_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents Separator1 As VellaZa.Suite.Controls.Separator
    Friend WithEvents tbrMain_PluginDetails As System.Windows.Forms.ToolStripButton
End Class
End Namespace
