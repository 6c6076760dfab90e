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
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabMain_Startup = New System.Windows.Forms.TabPage()
        Me.chkStartup_StartWithWindows = New System.Windows.Forms.CheckBox()
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase = New System.Windows.Forms.CheckBox()
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates = New System.Windows.Forms.CheckBox()
        Me.chkStartup_CheckForComicUpdates = New System.Windows.Forms.CheckBox()
        Me.chkStartup_StartMinimised = New System.Windows.Forms.CheckBox()
        Me.chkStartup_DoNotDisplayActiveComicImage = New System.Windows.Forms.CheckBox()
        Me.chkStartup_ShowSplash = New System.Windows.Forms.CheckBox()
        Me.tabMain_Interface = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboInterface_ComicImagePosition = New System.Windows.Forms.ComboBox()
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide = New System.Windows.Forms.CheckBox()
        Me.chkInterface_ShowAltTextOnComicImageHover = New System.Windows.Forms.CheckBox()
        Me.chkInterface_ShowInSystemTray_ShowNotifications = New System.Windows.Forms.CheckBox()
        Me.chkInterface_ShowInSystemTray = New System.Windows.Forms.CheckBox()
        Me.tabMain_Comics = New System.Windows.Forms.TabPage()
        Me.cboComics_UpdateCheckType = New System.Windows.Forms.ComboBox()
        Me.labComics_UpdateCheckType = New System.Windows.Forms.Label()
        Me.cboComics_VirtualComicsPlacement = New System.Windows.Forms.ComboBox()
        Me.labComics_VirtualComicsPlacement = New System.Windows.Forms.Label()
        Me.chkComics_CheckForComicUpdatesOnPowerResume = New System.Windows.Forms.CheckBox()
        Me.numComics_CheckForComicUpdates = New System.Windows.Forms.NumericUpDown()
        Me.labComics_CheckForComicUpdates2 = New System.Windows.Forms.Label()
        Me.labComics_CheckForComicUpdates1 = New System.Windows.Forms.Label()
        Me.tabMain_Archival = New System.Windows.Forms.TabPage()
        Me.cmdArchival_Location = New System.Windows.Forms.Button()
        Me.txtArchival_Location = New System.Windows.Forms.TextBox()
        Me.labArchival_Location = New System.Windows.Forms.Label()
        Me.cboArchival_ArchiveComicsType = New System.Windows.Forms.ComboBox()
        Me.labArchival_ArchiveComicsType = New System.Windows.Forms.Label()
        Me.tabMain_Input = New System.Windows.Forms.TabPage()
        Me.grpInput_Description = New System.Windows.Forms.GroupBox()
        Me.labInput_Description = New System.Windows.Forms.Label()
        Me.labInput_Action = New System.Windows.Forms.Label()
        Me.chkInput_Modifiers_AltKey = New System.Windows.Forms.CheckBox()
        Me.chkInput_Modifiers_ControlKey = New System.Windows.Forms.CheckBox()
        Me.chkInput_Modifiers_ShiftKey = New System.Windows.Forms.CheckBox()
        Me.labInput_Modifiers = New System.Windows.Forms.Label()
        Me.cboInput_Key = New System.Windows.Forms.ComboBox()
        Me.labInput_Key = New System.Windows.Forms.Label()
        Me.cmdInput_RemoveShortcuts = New System.Windows.Forms.Button()
        Me.cmdInput_AddShortcut = New System.Windows.Forms.Button()
        Me.lvwInput_Shortcuts = New VellaZa.Suite.Controls.ListView()
        Me.lvwInput_Shortcuts_Keys = New System.Windows.Forms.ColumnHeader()
        Me.lvwInput_Shortcuts_Action = New System.Windows.Forms.ColumnHeader()
        Me.cboInput_Action = New VellaZa.Suite.Controls.ComboBoxEx()
        Me.tabMain_Network = New System.Windows.Forms.TabPage()
        Me.numNetwork_UpdateCheckingThreads = New System.Windows.Forms.NumericUpDown()
        Me.labNetwork_UpdateCheckingThreads2 = New System.Windows.Forms.Label()
        Me.labNetwork_UpdateCheckingThreads1 = New System.Windows.Forms.Label()
        Me.tabMain_Advanced = New System.Windows.Forms.TabPage()
        Me.prpAdvanced_Settings = New System.Windows.Forms.PropertyGrid()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.graBottom = New VellaZa.Suite.Controls.GradientPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.graTop = New VellaZa.Suite.Controls.GradientPanel()
        Me.tabMain.SuspendLayout()
        Me.tabMain_Startup.SuspendLayout()
        Me.tabMain_Interface.SuspendLayout()
        Me.tabMain_Comics.SuspendLayout()
        CType(Me.numComics_CheckForComicUpdates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain_Archival.SuspendLayout()
        Me.tabMain_Input.SuspendLayout()
        Me.grpInput_Description.SuspendLayout()
        Me.tabMain_Network.SuspendLayout()
        CType(Me.numNetwork_UpdateCheckingThreads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain_Advanced.SuspendLayout()
        Me.graBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabMain_Startup)
        Me.tabMain.Controls.Add(Me.tabMain_Interface)
        Me.tabMain.Controls.Add(Me.tabMain_Comics)
        Me.tabMain.Controls.Add(Me.tabMain_Archival)
        Me.tabMain.Controls.Add(Me.tabMain_Input)
        Me.tabMain.Controls.Add(Me.tabMain_Network)
        Me.tabMain.Controls.Add(Me.tabMain_Advanced)
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(5, 70)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(625, 276)
        Me.tabMain.TabIndex = 2
        '
        'tabMain_Startup
        '
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_StartWithWindows)
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase)
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_CheckForApplicationAndDatabaseUpdates)
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_CheckForComicUpdates)
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_StartMinimised)
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_DoNotDisplayActiveComicImage)
        Me.tabMain_Startup.Controls.Add(Me.chkStartup_ShowSplash)
        Me.tabMain_Startup.ImageKey = "gear_run.png"
        Me.tabMain_Startup.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Startup.Name = "tabMain_Startup"
        Me.tabMain_Startup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Startup.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Startup.TabIndex = 0
        Me.tabMain_Startup.Text = "Startup"
        Me.tabMain_Startup.UseVisualStyleBackColor = True
        '
        'chkStartup_StartWithWindows
        '
        Me.chkStartup_StartWithWindows.AutoSize = True
        Me.chkStartup_StartWithWindows.Location = New System.Drawing.Point(14, 13)
        Me.chkStartup_StartWithWindows.Name = "chkStartup_StartWithWindows"
        Me.chkStartup_StartWithWindows.Size = New System.Drawing.Size(123, 17)
        Me.chkStartup_StartWithWindows.TabIndex = 4
        Me.chkStartup_StartWithWindows.Text = "Start with Windows."
        Me.ToolTip.SetToolTip(Me.chkStartup_StartWithWindows, "Start Ixmetec when the system starts (Windows only)")
        Me.chkStartup_StartWithWindows.UseVisualStyleBackColor = True
        '
        'chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase
        '
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.AutoSize = True
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Enabled = False
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Location = New System.Drawing.Point(32, 151)
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Name = "chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase"
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Size = New System.Drawing.Size(378, 17)
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.TabIndex = 3
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.Text = "Automatically download and install comics database if an update is found."
        Me.ToolTip.SetToolTip(Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase, "Automatically install any found Ixmetec or comic database updates when Ixmetec start" & _
        "s")
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase.UseVisualStyleBackColor = True
        '
        'chkStartup_CheckForApplicationAndDatabaseUpdates
        '
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.AutoSize = True
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.Location = New System.Drawing.Point(14, 128)
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.Name = "chkStartup_CheckForApplicationAndDatabaseUpdates"
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.Size = New System.Drawing.Size(275, 17)
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.TabIndex = 2
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.Text = "Check for application and comics database updates."
        Me.ToolTip.SetToolTip(Me.chkStartup_CheckForApplicationAndDatabaseUpdates, "Check for any Ixmetec or comic database updates when Ixmetec starts")
        Me.chkStartup_CheckForApplicationAndDatabaseUpdates.UseVisualStyleBackColor = True
        '
        'chkStartup_CheckForComicUpdates
        '
        Me.chkStartup_CheckForComicUpdates.AutoSize = True
        Me.chkStartup_CheckForComicUpdates.Location = New System.Drawing.Point(14, 105)
        Me.chkStartup_CheckForComicUpdates.Name = "chkStartup_CheckForComicUpdates"
        Me.chkStartup_CheckForComicUpdates.Size = New System.Drawing.Size(332, 17)
        Me.chkStartup_CheckForComicUpdates.TabIndex = 1
        Me.chkStartup_CheckForComicUpdates.Text = "Check for any updated comics in the currently active comics list."
        Me.ToolTip.SetToolTip(Me.chkStartup_CheckForComicUpdates, "Immediately check for any updated comics when Ixmetec starts")
        Me.chkStartup_CheckForComicUpdates.UseVisualStyleBackColor = True
        '
        'chkStartup_StartMinimised
        '
        Me.chkStartup_StartMinimised.AutoSize = True
        Me.chkStartup_StartMinimised.Location = New System.Drawing.Point(14, 36)
        Me.chkStartup_StartMinimised.Name = "chkStartup_StartMinimised"
        Me.chkStartup_StartMinimised.Size = New System.Drawing.Size(515, 17)
        Me.chkStartup_StartMinimised.TabIndex = 0
        Me.chkStartup_StartMinimised.Text = "Start minimised to the taskbar, or to the system tray if Interface - Minimise to " & _
            "System Tray is enabled."
        Me.ToolTip.SetToolTip(Me.chkStartup_StartMinimised, "Hide the Ixmetec window if Ixmetec starts with thet system so it doesn't get in the " & _
        "way")
        Me.chkStartup_StartMinimised.UseVisualStyleBackColor = True
        '
        'chkStartup_DoNotDisplayActiveComicImage
        '
        Me.chkStartup_DoNotDisplayActiveComicImage.AutoSize = True
        Me.chkStartup_DoNotDisplayActiveComicImage.Location = New System.Drawing.Point(14, 82)
        Me.chkStartup_DoNotDisplayActiveComicImage.Name = "chkStartup_DoNotDisplayActiveComicImage"
        Me.chkStartup_DoNotDisplayActiveComicImage.Size = New System.Drawing.Size(259, 17)
        Me.chkStartup_DoNotDisplayActiveComicImage.TabIndex = 5
        Me.chkStartup_DoNotDisplayActiveComicImage.Text = "Don't display comic image for the selected comic."
        Me.ToolTip.SetToolTip(Me.chkStartup_DoNotDisplayActiveComicImage, "Prevents unnecessary directory and file scanning at startup")
        Me.chkStartup_DoNotDisplayActiveComicImage.UseVisualStyleBackColor = True
        '
        'chkStartup_ShowSplash
        '
        Me.chkStartup_ShowSplash.AutoSize = True
        Me.chkStartup_ShowSplash.Enabled = False
        Me.chkStartup_ShowSplash.Location = New System.Drawing.Point(14, 59)
        Me.chkStartup_ShowSplash.Name = "chkStartup_ShowSplash"
        Me.chkStartup_ShowSplash.Size = New System.Drawing.Size(183, 17)
        Me.chkStartup_ShowSplash.TabIndex = 6
        Me.chkStartup_ShowSplash.Text = "Show the startup splash banner."
        Me.ToolTip.SetToolTip(Me.chkStartup_ShowSplash, "Shows you the current loading status of Ixmetec while it starts")
        Me.chkStartup_ShowSplash.UseVisualStyleBackColor = True
        '
        'tabMain_Interface
        '
        Me.tabMain_Interface.Controls.Add(Me.Label3)
        Me.tabMain_Interface.Controls.Add(Me.Label2)
        Me.tabMain_Interface.Controls.Add(Me.cboInterface_ComicImagePosition)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_ShowInSystemTray_ClearImageOnHide)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_ShowAltTextOnComicImageHover)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_ShowInSystemTray_ShowNotifications)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_ShowInSystemTray)
        Me.tabMain_Interface.ImageKey = "desktop.png"
        Me.tabMain_Interface.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Interface.Name = "tabMain_Interface"
        Me.tabMain_Interface.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Interface.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Interface.TabIndex = 1
        Me.tabMain_Interface.Text = "Interface"
        Me.tabMain_Interface.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(266, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "of the comic image container."
        Me.ToolTip.SetToolTip(Me.Label3, "Location to align the comic image within the Ixmetec image pane")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Place comic image in the"
        Me.ToolTip.SetToolTip(Me.Label2, "Location to align the comic image within the Ixmetec image pane")
        '
        'cboInterface_ComicImagePosition
        '
        Me.cboInterface_ComicImagePosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInterface_ComicImagePosition.FormattingEnabled = True
        Me.cboInterface_ComicImagePosition.Location = New System.Drawing.Point(155, 113)
        Me.cboInterface_ComicImagePosition.Name = "cboInterface_ComicImagePosition"
        Me.cboInterface_ComicImagePosition.Size = New System.Drawing.Size(104, 21)
        Me.cboInterface_ComicImagePosition.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.cboInterface_ComicImagePosition, "Location to align the comic image within the Ixmetec image pane")
        '
        'chkInterface_ShowInSystemTray_ClearImageOnHide
        '
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.AutoSize = True
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.Location = New System.Drawing.Point(32, 59)
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.Name = "chkInterface_ShowInSystemTray_ClearImageOnHide"
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.Size = New System.Drawing.Size(413, 17)
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.TabIndex = 7
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.Text = "Clear comic image (if displayed) when application is minimised to the system tray" & _
            "."
        Me.ToolTip.SetToolTip(Me.chkInterface_ShowInSystemTray_ClearImageOnHide, "Frees up the memory used by the currently displaying comic image")
        Me.chkInterface_ShowInSystemTray_ClearImageOnHide.UseVisualStyleBackColor = True
        '
        'chkInterface_ShowAltTextOnComicImageHover
        '
        Me.chkInterface_ShowAltTextOnComicImageHover.AutoSize = True
        Me.chkInterface_ShowAltTextOnComicImageHover.Location = New System.Drawing.Point(14, 82)
        Me.chkInterface_ShowAltTextOnComicImageHover.Name = "chkInterface_ShowAltTextOnComicImageHover"
        Me.chkInterface_ShowAltTextOnComicImageHover.Size = New System.Drawing.Size(345, 17)
        Me.chkInterface_ShowAltTextOnComicImageHover.TabIndex = 6
        Me.chkInterface_ShowAltTextOnComicImageHover.Text = "Show comic alt-text (if available) when hovering over comic image."
        Me.ToolTip.SetToolTip(Me.chkInterface_ShowAltTextOnComicImageHover, "Disable the displaying of the alt-text on mouse-over if it gets in your way when " & _
        "resting the cursor on the comic image")
        Me.chkInterface_ShowAltTextOnComicImageHover.UseVisualStyleBackColor = True
        '
        'chkInterface_ShowInSystemTray_ShowNotifications
        '
        Me.chkInterface_ShowInSystemTray_ShowNotifications.AutoSize = True
        Me.chkInterface_ShowInSystemTray_ShowNotifications.Enabled = False
        Me.chkInterface_ShowInSystemTray_ShowNotifications.Location = New System.Drawing.Point(32, 36)
        Me.chkInterface_ShowInSystemTray_ShowNotifications.Name = "chkInterface_ShowInSystemTray_ShowNotifications"
        Me.chkInterface_ShowInSystemTray_ShowNotifications.Size = New System.Drawing.Size(171, 17)
        Me.chkInterface_ShowInSystemTray_ShowNotifications.TabIndex = 5
        Me.chkInterface_ShowInSystemTray_ShowNotifications.Text = "Show application notifications."
        Me.ToolTip.SetToolTip(Me.chkInterface_ShowInSystemTray_ShowNotifications, "Show any notifications while Ixmetec is hidden to the system tray that it thinks y" & _
        "ou will be interested in")
        Me.chkInterface_ShowInSystemTray_ShowNotifications.UseVisualStyleBackColor = True
        '
        'chkInterface_ShowInSystemTray
        '
        Me.chkInterface_ShowInSystemTray.AutoSize = True
        Me.chkInterface_ShowInSystemTray.Location = New System.Drawing.Point(14, 13)
        Me.chkInterface_ShowInSystemTray.Name = "chkInterface_ShowInSystemTray"
        Me.chkInterface_ShowInSystemTray.Size = New System.Drawing.Size(299, 17)
        Me.chkInterface_ShowInSystemTray.TabIndex = 4
        Me.chkInterface_ShowInSystemTray.Text = "Show application icon in the system tray. (Windows only)"
        Me.ToolTip.SetToolTip(Me.chkInterface_ShowInSystemTray, "Display the Ixmetec icon in the systemtray so you can easily access the application")
        Me.chkInterface_ShowInSystemTray.UseVisualStyleBackColor = True
        '
        'tabMain_Comics
        '
        Me.tabMain_Comics.Controls.Add(Me.cboComics_UpdateCheckType)
        Me.tabMain_Comics.Controls.Add(Me.labComics_UpdateCheckType)
        Me.tabMain_Comics.Controls.Add(Me.cboComics_VirtualComicsPlacement)
        Me.tabMain_Comics.Controls.Add(Me.labComics_VirtualComicsPlacement)
        Me.tabMain_Comics.Controls.Add(Me.chkComics_CheckForComicUpdatesOnPowerResume)
        Me.tabMain_Comics.Controls.Add(Me.numComics_CheckForComicUpdates)
        Me.tabMain_Comics.Controls.Add(Me.labComics_CheckForComicUpdates2)
        Me.tabMain_Comics.Controls.Add(Me.labComics_CheckForComicUpdates1)
        Me.tabMain_Comics.ImageKey = "film.png"
        Me.tabMain_Comics.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Comics.Name = "tabMain_Comics"
        Me.tabMain_Comics.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Comics.TabIndex = 2
        Me.tabMain_Comics.Text = "Comics"
        Me.tabMain_Comics.UseVisualStyleBackColor = True
        '
        'cboComics_UpdateCheckType
        '
        Me.cboComics_UpdateCheckType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComics_UpdateCheckType.FormattingEnabled = True
        Me.cboComics_UpdateCheckType.Location = New System.Drawing.Point(294, 44)
        Me.cboComics_UpdateCheckType.Name = "cboComics_UpdateCheckType"
        Me.cboComics_UpdateCheckType.Size = New System.Drawing.Size(113, 21)
        Me.cboComics_UpdateCheckType.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.cboComics_UpdateCheckType, "Prevent any unnecessary network usage")
        '
        'labComics_UpdateCheckType
        '
        Me.labComics_UpdateCheckType.AutoSize = True
        Me.labComics_UpdateCheckType.Location = New System.Drawing.Point(16, 48)
        Me.labComics_UpdateCheckType.Name = "labComics_UpdateCheckType"
        Me.labComics_UpdateCheckType.Size = New System.Drawing.Size(215, 13)
        Me.labComics_UpdateCheckType.TabIndex = 17
        Me.labComics_UpdateCheckType.Text = "Only check for updates for comics that are:"
        '
        'cboComics_VirtualComicsPlacement
        '
        Me.cboComics_VirtualComicsPlacement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComics_VirtualComicsPlacement.FormattingEnabled = True
        Me.cboComics_VirtualComicsPlacement.Location = New System.Drawing.Point(294, 71)
        Me.cboComics_VirtualComicsPlacement.Name = "cboComics_VirtualComicsPlacement"
        Me.cboComics_VirtualComicsPlacement.Size = New System.Drawing.Size(113, 21)
        Me.cboComics_VirtualComicsPlacement.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.cboComics_VirtualComicsPlacement, "Where to place Virtual Comics within the main comics listing")
        '
        'labComics_VirtualComicsPlacement
        '
        Me.labComics_VirtualComicsPlacement.AutoSize = True
        Me.labComics_VirtualComicsPlacement.Location = New System.Drawing.Point(16, 74)
        Me.labComics_VirtualComicsPlacement.Name = "labComics_VirtualComicsPlacement"
        Me.labComics_VirtualComicsPlacement.Size = New System.Drawing.Size(265, 13)
        Me.labComics_VirtualComicsPlacement.TabIndex = 15
        Me.labComics_VirtualComicsPlacement.Text = "Placement of virtual comics within the main comics list:"
        '
        'chkComics_CheckForComicUpdatesOnPowerResume
        '
        Me.chkComics_CheckForComicUpdatesOnPowerResume.AutoSize = True
        Me.chkComics_CheckForComicUpdatesOnPowerResume.Location = New System.Drawing.Point(19, 100)
        Me.chkComics_CheckForComicUpdatesOnPowerResume.Name = "chkComics_CheckForComicUpdatesOnPowerResume"
        Me.chkComics_CheckForComicUpdatesOnPowerResume.Size = New System.Drawing.Size(368, 17)
        Me.chkComics_CheckForComicUpdatesOnPowerResume.TabIndex = 4
        Me.chkComics_CheckForComicUpdatesOnPowerResume.Text = "Peform an update check when the system wakes from a sleeping state."
        Me.ToolTip.SetToolTip(Me.chkComics_CheckForComicUpdatesOnPowerResume, "This may not work correctly on all systems")
        Me.chkComics_CheckForComicUpdatesOnPowerResume.UseVisualStyleBackColor = True
        '
        'numComics_CheckForComicUpdates
        '
        Me.numComics_CheckForComicUpdates.Location = New System.Drawing.Point(294, 16)
        Me.numComics_CheckForComicUpdates.Maximum = New Decimal(New Integer() {10080, 0, 0, 0})
        Me.numComics_CheckForComicUpdates.Name = "numComics_CheckForComicUpdates"
        Me.numComics_CheckForComicUpdates.Size = New System.Drawing.Size(60, 21)
        Me.numComics_CheckForComicUpdates.TabIndex = 3
        Me.numComics_CheckForComicUpdates.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.numComics_CheckForComicUpdates, "How often to check for comic strip updates, in minutes")
        '
        'labComics_CheckForComicUpdates2
        '
        Me.labComics_CheckForComicUpdates2.AutoSize = True
        Me.labComics_CheckForComicUpdates2.Location = New System.Drawing.Point(361, 18)
        Me.labComics_CheckForComicUpdates2.Name = "labComics_CheckForComicUpdates2"
        Me.labComics_CheckForComicUpdates2.Size = New System.Drawing.Size(114, 13)
        Me.labComics_CheckForComicUpdates2.TabIndex = 2
        Me.labComics_CheckForComicUpdates2.Text = "minutes. (0 to disable)"
        Me.ToolTip.SetToolTip(Me.labComics_CheckForComicUpdates2, "How often to check for comic strip updates, in minutes")
        '
        'labComics_CheckForComicUpdates1
        '
        Me.labComics_CheckForComicUpdates1.AutoSize = True
        Me.labComics_CheckForComicUpdates1.Location = New System.Drawing.Point(16, 18)
        Me.labComics_CheckForComicUpdates1.Name = "labComics_CheckForComicUpdates1"
        Me.labComics_CheckForComicUpdates1.Size = New System.Drawing.Size(273, 13)
        Me.labComics_CheckForComicUpdates1.TabIndex = 0
        Me.labComics_CheckForComicUpdates1.Text = "Check for updates to comics within the comics list every"
        Me.ToolTip.SetToolTip(Me.labComics_CheckForComicUpdates1, "How often to check for comic strip updates, in minutes")
        '
        'tabMain_Archival
        '
        Me.tabMain_Archival.Controls.Add(Me.cmdArchival_Location)
        Me.tabMain_Archival.Controls.Add(Me.txtArchival_Location)
        Me.tabMain_Archival.Controls.Add(Me.labArchival_Location)
        Me.tabMain_Archival.Controls.Add(Me.cboArchival_ArchiveComicsType)
        Me.tabMain_Archival.Controls.Add(Me.labArchival_ArchiveComicsType)
        Me.tabMain_Archival.ImageKey = "folder_preferences.png"
        Me.tabMain_Archival.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Archival.Name = "tabMain_Archival"
        Me.tabMain_Archival.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Archival.TabIndex = 3
        Me.tabMain_Archival.Text = "Archival"
        Me.tabMain_Archival.UseVisualStyleBackColor = True
        '
        'cmdArchival_Location
        '
        Me.cmdArchival_Location.Image = My.Resources.Resources.folder
        Me.cmdArchival_Location.Location = New System.Drawing.Point(577, 41)
        Me.cmdArchival_Location.Name = "cmdArchival_Location"
        Me.cmdArchival_Location.Size = New System.Drawing.Size(28, 25)
        Me.cmdArchival_Location.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.cmdArchival_Location, "Select the location to save comics to disk via a folder browser dialog...")
        Me.cmdArchival_Location.UseVisualStyleBackColor = True
        '
        'txtArchival_Location
        '
        Me.txtArchival_Location.Location = New System.Drawing.Point(327, 43)
        Me.txtArchival_Location.Name = "txtArchival_Location"
        Me.txtArchival_Location.Size = New System.Drawing.Size(247, 21)
        Me.txtArchival_Location.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.txtArchival_Location, "Leave blank to disable")
        '
        'labArchival_Location
        '
        Me.labArchival_Location.AutoSize = True
        Me.labArchival_Location.Location = New System.Drawing.Point(15, 46)
        Me.labArchival_Location.Name = "labArchival_Location"
        Me.labArchival_Location.Size = New System.Drawing.Size(310, 13)
        Me.labArchival_Location.TabIndex = 10
        Me.labArchival_Location.Text = "Location of where downloaded and archived comics are placed:"
        Me.ToolTip.SetToolTip(Me.labArchival_Location, "Leave blank to disable")
        '
        'cboArchival_ArchiveComicsType
        '
        Me.cboArchival_ArchiveComicsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArchival_ArchiveComicsType.FormattingEnabled = True
        Me.cboArchival_ArchiveComicsType.Location = New System.Drawing.Point(327, 12)
        Me.cboArchival_ArchiveComicsType.Name = "cboArchival_ArchiveComicsType"
        Me.cboArchival_ArchiveComicsType.Size = New System.Drawing.Size(247, 21)
        Me.cboArchival_ArchiveComicsType.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.cboArchival_ArchiveComicsType, "Determine which comic types should be saved to disk")
        '
        'labArchival_ArchiveComicsType
        '
        Me.labArchival_ArchiveComicsType.AutoSize = True
        Me.labArchival_ArchiveComicsType.Location = New System.Drawing.Point(15, 16)
        Me.labArchival_ArchiveComicsType.Name = "labArchival_ArchiveComicsType"
        Me.labArchival_ArchiveComicsType.Size = New System.Drawing.Size(291, 13)
        Me.labArchival_ArchiveComicsType.TabIndex = 0
        Me.labArchival_ArchiveComicsType.Text = "Comics which should be archived to disk when downloaded:"
        Me.ToolTip.SetToolTip(Me.labArchival_ArchiveComicsType, "Determine which comic types should be saved to disk")
        '
        'tabMain_Input
        '
        Me.tabMain_Input.Controls.Add(Me.grpInput_Description)
        Me.tabMain_Input.Controls.Add(Me.labInput_Action)
        Me.tabMain_Input.Controls.Add(Me.chkInput_Modifiers_AltKey)
        Me.tabMain_Input.Controls.Add(Me.chkInput_Modifiers_ControlKey)
        Me.tabMain_Input.Controls.Add(Me.chkInput_Modifiers_ShiftKey)
        Me.tabMain_Input.Controls.Add(Me.labInput_Modifiers)
        Me.tabMain_Input.Controls.Add(Me.cboInput_Key)
        Me.tabMain_Input.Controls.Add(Me.labInput_Key)
        Me.tabMain_Input.Controls.Add(Me.cmdInput_RemoveShortcuts)
        Me.tabMain_Input.Controls.Add(Me.cmdInput_AddShortcut)
        Me.tabMain_Input.Controls.Add(Me.lvwInput_Shortcuts)
        Me.tabMain_Input.Controls.Add(Me.cboInput_Action)
        Me.tabMain_Input.ImageKey = "keyboard_key.png"
        Me.tabMain_Input.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Input.Name = "tabMain_Input"
        Me.tabMain_Input.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Input.TabIndex = 4
        Me.tabMain_Input.Text = "Input"
        Me.tabMain_Input.UseVisualStyleBackColor = True
        '
        'grpInput_Description
        '
        Me.grpInput_Description.Controls.Add(Me.labInput_Description)
        Me.grpInput_Description.Location = New System.Drawing.Point(343, 121)
        Me.grpInput_Description.Name = "grpInput_Description"
        Me.grpInput_Description.Size = New System.Drawing.Size(262, 100)
        Me.grpInput_Description.TabIndex = 11
        Me.grpInput_Description.TabStop = False
        Me.grpInput_Description.Text = "Action Description"
        Me.ToolTip.SetToolTip(Me.grpInput_Description, "A description of what the selected action does")
        '
        'labInput_Description
        '
        Me.labInput_Description.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.labInput_Description.Location = New System.Drawing.Point(8, 17)
        Me.labInput_Description.Name = "labInput_Description"
        Me.labInput_Description.Size = New System.Drawing.Size(247, 75)
        Me.labInput_Description.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.labInput_Description, "A description of what the selected action does")
        '
        'labInput_Action
        '
        Me.labInput_Action.AutoSize = True
        Me.labInput_Action.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInput_Action.Location = New System.Drawing.Point(356, 82)
        Me.labInput_Action.Name = "labInput_Action"
        Me.labInput_Action.Size = New System.Drawing.Size(43, 13)
        Me.labInput_Action.TabIndex = 9
        Me.labInput_Action.Text = "Action"
        Me.ToolTip.SetToolTip(Me.labInput_Action, "The action to perform when the shortcut is invoked")
        '
        'chkInput_Modifiers_AltKey
        '
        Me.chkInput_Modifiers_AltKey.AutoSize = True
        Me.chkInput_Modifiers_AltKey.Enabled = False
        Me.chkInput_Modifiers_AltKey.Location = New System.Drawing.Point(561, 48)
        Me.chkInput_Modifiers_AltKey.Name = "chkInput_Modifiers_AltKey"
        Me.chkInput_Modifiers_AltKey.Size = New System.Drawing.Size(39, 17)
        Me.chkInput_Modifiers_AltKey.TabIndex = 8
        Me.chkInput_Modifiers_AltKey.Text = "Alt"
        Me.ToolTip.SetToolTip(Me.chkInput_Modifiers_AltKey, "The ALT modifier key")
        Me.chkInput_Modifiers_AltKey.UseVisualStyleBackColor = True
        '
        'chkInput_Modifiers_ControlKey
        '
        Me.chkInput_Modifiers_ControlKey.AutoSize = True
        Me.chkInput_Modifiers_ControlKey.Enabled = False
        Me.chkInput_Modifiers_ControlKey.Location = New System.Drawing.Point(471, 48)
        Me.chkInput_Modifiers_ControlKey.Name = "chkInput_Modifiers_ControlKey"
        Me.chkInput_Modifiers_ControlKey.Size = New System.Drawing.Size(61, 17)
        Me.chkInput_Modifiers_ControlKey.TabIndex = 7
        Me.chkInput_Modifiers_ControlKey.Text = "Control"
        Me.ToolTip.SetToolTip(Me.chkInput_Modifiers_ControlKey, "The CONTROL (CTRL) modifier key")
        Me.chkInput_Modifiers_ControlKey.UseVisualStyleBackColor = True
        '
        'chkInput_Modifiers_ShiftKey
        '
        Me.chkInput_Modifiers_ShiftKey.AutoSize = True
        Me.chkInput_Modifiers_ShiftKey.Enabled = False
        Me.chkInput_Modifiers_ShiftKey.Location = New System.Drawing.Point(405, 48)
        Me.chkInput_Modifiers_ShiftKey.Name = "chkInput_Modifiers_ShiftKey"
        Me.chkInput_Modifiers_ShiftKey.Size = New System.Drawing.Size(48, 17)
        Me.chkInput_Modifiers_ShiftKey.TabIndex = 6
        Me.chkInput_Modifiers_ShiftKey.Text = "Shift"
        Me.ToolTip.SetToolTip(Me.chkInput_Modifiers_ShiftKey, "The SHIFT modifier key")
        Me.chkInput_Modifiers_ShiftKey.UseVisualStyleBackColor = True
        '
        'labInput_Modifiers
        '
        Me.labInput_Modifiers.AutoSize = True
        Me.labInput_Modifiers.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInput_Modifiers.Location = New System.Drawing.Point(340, 50)
        Me.labInput_Modifiers.Name = "labInput_Modifiers"
        Me.labInput_Modifiers.Size = New System.Drawing.Size(59, 13)
        Me.labInput_Modifiers.TabIndex = 5
        Me.labInput_Modifiers.Text = "Modifiers"
        Me.ToolTip.SetToolTip(Me.labInput_Modifiers, "The modifier key(s) that should be held down when pressing the main Key to invoke " & _
        "the shortcut action")
        '
        'cboInput_Key
        '
        Me.cboInput_Key.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInput_Key.Enabled = False
        Me.cboInput_Key.FormattingEnabled = True
        Me.cboInput_Key.Location = New System.Drawing.Point(405, 14)
        Me.cboInput_Key.Name = "cboInput_Key"
        Me.cboInput_Key.Size = New System.Drawing.Size(200, 21)
        Me.cboInput_Key.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.cboInput_Key, "The key to invoke the shortcut")
        '
        'labInput_Key
        '
        Me.labInput_Key.AutoSize = True
        Me.labInput_Key.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInput_Key.Location = New System.Drawing.Point(371, 17)
        Me.labInput_Key.Name = "labInput_Key"
        Me.labInput_Key.Size = New System.Drawing.Size(28, 13)
        Me.labInput_Key.TabIndex = 3
        Me.labInput_Key.Text = "Key"
        Me.ToolTip.SetToolTip(Me.labInput_Key, "The key to invoke the shortcut")
        '
        'cmdInput_RemoveShortcuts
        '
        Me.cmdInput_RemoveShortcuts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdInput_RemoveShortcuts.Location = New System.Drawing.Point(227, 222)
        Me.cmdInput_RemoveShortcuts.Name = "cmdInput_RemoveShortcuts"
        Me.cmdInput_RemoveShortcuts.Size = New System.Drawing.Size(107, 24)
        Me.cmdInput_RemoveShortcuts.TabIndex = 2
        Me.cmdInput_RemoveShortcuts.Text = "Remove Selected"
        Me.ToolTip.SetToolTip(Me.cmdInput_RemoveShortcuts, "Remove the selected shortcut(s)")
        Me.cmdInput_RemoveShortcuts.UseVisualStyleBackColor = True
        '
        'cmdInput_AddShortcut
        '
        Me.cmdInput_AddShortcut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdInput_AddShortcut.Location = New System.Drawing.Point(2, 222)
        Me.cmdInput_AddShortcut.Name = "cmdInput_AddShortcut"
        Me.cmdInput_AddShortcut.Size = New System.Drawing.Size(107, 24)
        Me.cmdInput_AddShortcut.TabIndex = 1
        Me.cmdInput_AddShortcut.Text = "Add Shortcut"
        Me.ToolTip.SetToolTip(Me.cmdInput_AddShortcut, "Add a new shortcut...")
        Me.cmdInput_AddShortcut.UseVisualStyleBackColor = True
        '
        'lvwInput_Shortcuts
        '
        Me.lvwInput_Shortcuts.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwInput_Shortcuts.CheckBoxes = True
        Me.lvwInput_Shortcuts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwInput_Shortcuts_Keys, Me.lvwInput_Shortcuts_Action})
        Me.lvwInput_Shortcuts.FullRowSelect = True
        Me.lvwInput_Shortcuts.GridLines = True
        Me.lvwInput_Shortcuts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInput_Shortcuts.HideSelection = False
        Me.lvwInput_Shortcuts.Location = New System.Drawing.Point(3, 3)
        Me.lvwInput_Shortcuts.Name = "lvwInput_Shortcuts"
        Me.lvwInput_Shortcuts.Size = New System.Drawing.Size(330, 216)
        Me.lvwInput_Shortcuts.TabIndex = 0
        Me.lvwInput_Shortcuts.UseCompatibleStateImageBehavior = False
        Me.lvwInput_Shortcuts.View = System.Windows.Forms.View.Details
        '
        'lvwInput_Shortcuts_Keys
        '
        Me.lvwInput_Shortcuts_Keys.Text = "Keys"
        Me.lvwInput_Shortcuts_Keys.Width = 150
        '
        'lvwInput_Shortcuts_Action
        '
        Me.lvwInput_Shortcuts_Action.Text = "Action"
        Me.lvwInput_Shortcuts_Action.Width = 155
        '
        'cboInput_Action
        '
        Me.cboInput_Action.BackColor = System.Drawing.SystemColors.Control
        Me.cboInput_Action.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboInput_Action.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboInput_Action.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboInput_Action.DropDownHeight = 200
        Me.cboInput_Action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInput_Action.Enabled = False
        Me.cboInput_Action.FormattingEnabled = True
        Me.cboInput_Action.IntegralHeight = False
        Me.cboInput_Action.Location = New System.Drawing.Point(405, 79)
        Me.cboInput_Action.Name = "cboInput_Action"
        Me.cboInput_Action.SelectedIndexEx = -1
        Me.cboInput_Action.Size = New System.Drawing.Size(200, 22)
        Me.cboInput_Action.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.cboInput_Action, "The action to perform when the shortcut is invoked")
        '
        'tabMain_Network
        '
        Me.tabMain_Network.Controls.Add(Me.numNetwork_UpdateCheckingThreads)
        Me.tabMain_Network.Controls.Add(Me.labNetwork_UpdateCheckingThreads2)
        Me.tabMain_Network.Controls.Add(Me.labNetwork_UpdateCheckingThreads1)
        Me.tabMain_Network.ImageKey = "plug_lan.png"
        Me.tabMain_Network.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Network.Name = "tabMain_Network"
        Me.tabMain_Network.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Network.TabIndex = 5
        Me.tabMain_Network.Text = "Network"
        Me.tabMain_Network.UseVisualStyleBackColor = True
        '
        'numNetwork_UpdateCheckingThreads
        '
        Me.numNetwork_UpdateCheckingThreads.Location = New System.Drawing.Point(44, 14)
        Me.numNetwork_UpdateCheckingThreads.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.numNetwork_UpdateCheckingThreads.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNetwork_UpdateCheckingThreads.Name = "numNetwork_UpdateCheckingThreads"
        Me.numNetwork_UpdateCheckingThreads.Size = New System.Drawing.Size(60, 21)
        Me.numNetwork_UpdateCheckingThreads.TabIndex = 13
        Me.numNetwork_UpdateCheckingThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.numNetwork_UpdateCheckingThreads, "The number of threads (sub-processes) to use; a large number will increase the mem" & _
        "ory & CPU usage and delay when initially checking for comic updates")
        Me.numNetwork_UpdateCheckingThreads.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labNetwork_UpdateCheckingThreads2
        '
        Me.labNetwork_UpdateCheckingThreads2.AutoSize = True
        Me.labNetwork_UpdateCheckingThreads2.Location = New System.Drawing.Point(110, 16)
        Me.labNetwork_UpdateCheckingThreads2.Name = "labNetwork_UpdateCheckingThreads2"
        Me.labNetwork_UpdateCheckingThreads2.Size = New System.Drawing.Size(270, 13)
        Me.labNetwork_UpdateCheckingThreads2.TabIndex = 12
        Me.labNetwork_UpdateCheckingThreads2.Text = "thread(s) when checking for updates to the comics list."
        Me.ToolTip.SetToolTip(Me.labNetwork_UpdateCheckingThreads2, "The number of threads (sub-processes) to use; a large number will increase the mem" & _
        "ory & CPU usage and delay when initially checking for comic updates")
        '
        'labNetwork_UpdateCheckingThreads1
        '
        Me.labNetwork_UpdateCheckingThreads1.AutoSize = True
        Me.labNetwork_UpdateCheckingThreads1.Location = New System.Drawing.Point(15, 16)
        Me.labNetwork_UpdateCheckingThreads1.Name = "labNetwork_UpdateCheckingThreads1"
        Me.labNetwork_UpdateCheckingThreads1.Size = New System.Drawing.Size(25, 13)
        Me.labNetwork_UpdateCheckingThreads1.TabIndex = 11
        Me.labNetwork_UpdateCheckingThreads1.Text = "Use"
        Me.ToolTip.SetToolTip(Me.labNetwork_UpdateCheckingThreads1, "The number of threads (sub-processes) to use; a large number will increase the mem" & _
        "ory & CPU usage and delay when initially checking for comic updates")
        '
        'tabMain_Advanced
        '
        Me.tabMain_Advanced.Controls.Add(Me.prpAdvanced_Settings)
        Me.tabMain_Advanced.ImageKey = "control_panel.png"
        Me.tabMain_Advanced.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Advanced.Name = "tabMain_Advanced"
        Me.tabMain_Advanced.Size = New System.Drawing.Size(617, 249)
        Me.tabMain_Advanced.TabIndex = 6
        Me.tabMain_Advanced.Text = "Advanced"
        Me.tabMain_Advanced.UseVisualStyleBackColor = True
        '
        'prpAdvanced_Settings
        '
        Me.prpAdvanced_Settings.Location = New System.Drawing.Point(0, 2)
        Me.prpAdvanced_Settings.Name = "prpAdvanced_Settings"
        Me.prpAdvanced_Settings.Size = New System.Drawing.Size(615, 246)
        Me.prpAdvanced_Settings.TabIndex = 0
        Me.prpAdvanced_Settings.ToolbarVisible = False
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "gear_run.png")
        Me.imlImages.Images.SetKeyName(1, "desktop.png")
        Me.imlImages.Images.SetKeyName(2, "film.png")
        Me.imlImages.Images.SetKeyName(3, "folder_preferences.png")
        Me.imlImages.Images.SetKeyName(4, "keyboard_key.png")
        Me.imlImages.Images.SetKeyName(5, "plug_lan.png")
        Me.imlImages.Images.SetKeyName(6, "control_panel.png")
        '
        'graBottom
        '
        Me.graBottom.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBottom.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBottom.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.Top
        Me.graBottom.Button1Text = "Cancel"
        Me.graBottom.Button2Text = "Save"
        Me.graBottom.Controls.Add(Me.Label1)
        Me.graBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graBottom.EndColor = System.Drawing.Color.White
        Me.graBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.graBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBottom.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graBottom.Location = New System.Drawing.Point(0, 350)
        Me.graBottom.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBottom.Name = "graBottom"
        Me.graBottom.Size = New System.Drawing.Size(633, 37)
        Me.graBottom.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBottom.TabIndex = 1
        Me.graBottom.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBottom.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(269, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Hover over a control for information on what it does..."
        '
        'graTop
        '
        Me.graTop.Body = "Modify how Ixmetec looks and functions."
        Me.graTop.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graTop.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graTop.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.Bottom
        Me.graTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.graTop.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graTop.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.graTop.HighlightAlpha = 255
        Me.graTop.HighlightBottom = 6
        Me.graTop.Image = My.Resources.Resources.preferences
        Me.graTop.ImageOffset = New System.Drawing.Point(14, 9)
        Me.graTop.Location = New System.Drawing.Point(0, 0)
        Me.graTop.MiddleColor = System.Drawing.Color.LightSteelBlue
        Me.graTop.Name = "graTop"
        Me.graTop.OverlayColour = System.Drawing.Color.Transparent
        Me.graTop.Size = New System.Drawing.Size(633, 65)
        Me.graTop.TabIndex = 0
        Me.graTop.TextColor = System.Drawing.Color.DimGray
        Me.graTop.Title = "Settings"
        Me.graTop.TitleBodyOffset = New System.Drawing.Point(74, 16)
        Me.graTop.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graTop.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 387)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.graBottom)
        Me.Controls.Add(Me.graTop)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ixmetec : Settings"
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_Startup.ResumeLayout(False)
        Me.tabMain_Startup.PerformLayout()
        Me.tabMain_Interface.ResumeLayout(False)
        Me.tabMain_Interface.PerformLayout()
        Me.tabMain_Comics.ResumeLayout(False)
        Me.tabMain_Comics.PerformLayout()
        CType(Me.numComics_CheckForComicUpdates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain_Archival.ResumeLayout(False)
        Me.tabMain_Archival.PerformLayout()
        Me.tabMain_Input.ResumeLayout(False)
        Me.tabMain_Input.PerformLayout()
        Me.grpInput_Description.ResumeLayout(False)
        Me.tabMain_Network.ResumeLayout(False)
        Me.tabMain_Network.PerformLayout()
        CType(Me.numNetwork_UpdateCheckingThreads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain_Advanced.ResumeLayout(False)
        Me.graBottom.ResumeLayout(False)
        Me.graBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graTop As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graBottom As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabMain_Startup As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Interface As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Comics As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Archival As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Input As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Network As System.Windows.Forms.TabPage
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkStartup_StartMinimised As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartup_CheckForApplicationAndDatabaseUpdates_AutoDownloadAndInstallDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartup_CheckForApplicationAndDatabaseUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartup_CheckForComicUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents tabMain_Advanced As System.Windows.Forms.TabPage
    Friend WithEvents prpAdvanced_Settings As System.Windows.Forms.PropertyGrid
    Friend WithEvents chkStartup_StartWithWindows As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartup_DoNotDisplayActiveComicImage As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterface_ShowInSystemTray_ShowNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterface_ShowInSystemTray As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterface_ShowAltTextOnComicImageHover As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterface_ShowInSystemTray_ClearImageOnHide As System.Windows.Forms.CheckBox
    Friend WithEvents cboInterface_ComicImagePosition As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numComics_CheckForComicUpdates As System.Windows.Forms.NumericUpDown
    Friend WithEvents labComics_CheckForComicUpdates2 As System.Windows.Forms.Label
    Friend WithEvents labComics_CheckForComicUpdates1 As System.Windows.Forms.Label
    Friend WithEvents chkComics_CheckForComicUpdatesOnPowerResume As System.Windows.Forms.CheckBox
    Friend WithEvents cboArchival_ArchiveComicsType As System.Windows.Forms.ComboBox
    Friend WithEvents labArchival_ArchiveComicsType As System.Windows.Forms.Label
    Friend WithEvents cmdArchival_Location As System.Windows.Forms.Button
    Friend WithEvents txtArchival_Location As System.Windows.Forms.TextBox
    Friend WithEvents labArchival_Location As System.Windows.Forms.Label
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cboComics_VirtualComicsPlacement As System.Windows.Forms.ComboBox
    Friend WithEvents labComics_VirtualComicsPlacement As System.Windows.Forms.Label
    Friend WithEvents numNetwork_UpdateCheckingThreads As System.Windows.Forms.NumericUpDown
    Friend WithEvents labNetwork_UpdateCheckingThreads2 As System.Windows.Forms.Label
    Friend WithEvents labNetwork_UpdateCheckingThreads1 As System.Windows.Forms.Label
    Friend WithEvents lvwInput_Shortcuts As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwInput_Shortcuts_Keys As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwInput_Shortcuts_Action As System.Windows.Forms.ColumnHeader
    Friend WithEvents labInput_Action As System.Windows.Forms.Label
    Friend WithEvents chkInput_Modifiers_AltKey As System.Windows.Forms.CheckBox
    Friend WithEvents chkInput_Modifiers_ControlKey As System.Windows.Forms.CheckBox
    Friend WithEvents chkInput_Modifiers_ShiftKey As System.Windows.Forms.CheckBox
    Friend WithEvents labInput_Modifiers As System.Windows.Forms.Label
    Friend WithEvents cboInput_Key As System.Windows.Forms.ComboBox
    Friend WithEvents labInput_Key As System.Windows.Forms.Label
    Friend WithEvents cmdInput_RemoveShortcuts As System.Windows.Forms.Button
    Friend WithEvents cmdInput_AddShortcut As System.Windows.Forms.Button
    Friend WithEvents cboComics_UpdateCheckType As System.Windows.Forms.ComboBox
    Friend WithEvents labComics_UpdateCheckType As System.Windows.Forms.Label
    Friend WithEvents grpInput_Description As System.Windows.Forms.GroupBox
    Friend WithEvents labInput_Description As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboInput_Action As VellaZa.Suite.Controls.ComboBoxEx
    Friend WithEvents chkStartup_ShowSplash As System.Windows.Forms.CheckBox
End Class
End Namespace
