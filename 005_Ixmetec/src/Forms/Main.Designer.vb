Namespace Forms
Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents panelMenu As System.Windows.Forms.Panel
    Friend WithEvents colComics_Comic As System.Windows.Forms.ColumnHeader
    Friend WithEvents panelContainer As System.Windows.Forms.Panel
    Friend WithEvents graInformation As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents labBody As System.Windows.Forms.Label
    Friend WithEvents labHeader As System.Windows.Forms.Label
    Friend WithEvents picComic As System.Windows.Forms.PictureBox
    Friend WithEvents ctxComics As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxComics_ToggleFavourite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_CheckForUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_CheckForApplicationUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_OnTheWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_OnTheWeb_AuthorWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_OnTheWeb_ComicalWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_OnTheWeb_Forum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools_Settings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSystray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxSystray_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxSystray_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSystray_ToggleWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_SaveComicImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuHelp_Documentation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_CopyComicToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_RemoveSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxComics_Advanced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_Advanced_CopyDefinitionToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_OnTheWeb_Wiki As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools_FullScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArchiveIndicator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComicTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile_ImportDirectory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_RemoveSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxComics_Remove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_PasteImageFromClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrComicUpdateCheck As System.Windows.Forms.Timer
    Friend WithEvents tmrComicUpdatesAvailable As System.Windows.Forms.Timer
    Friend WithEvents mnuFile_ImportImage As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_ImportImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_ImportDirectory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_SaveComicImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_CopyComicToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_PasteImageFromClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Seperator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_ClearComicImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Rotation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Rotation_Clockwise = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Rotation_AntiClockwise = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Rotation_Seperator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Rotation_FlipHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Rotation_FlipVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Zoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Zoom_In = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Zoom_Out = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_CheckForUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_ForceStopUpdateCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_DownloadAllUnread = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_Seperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuComics_ThisComic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_ThisComic_CatchUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_ThisComic_DownloadPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_ThisComic_Seperator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuComics_ThisComic_ArchiveBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_Seperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuComics_Definitions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_Definitions_EditDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_Definitions_EditUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuComics_Definitions_Reload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_NewsChangelog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComics_Seperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuComics_SuggestNewComic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools_Settings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools_DisplayLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools_Seperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTools_FullScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_Documentation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_OnTheWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_OnTheWeb_AuthorWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_OnTheWeb_AuthorTwitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_OnTheWeb_ComicalWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_OnTheWeb_Forum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_OnTheWeb_Wiki = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_Donate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_CheckForApplicationUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoWebsiteFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoWebsitePrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoWebsiteNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoWebsiteLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArchiveBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMinimiseToSystay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArchiveIndicator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComicTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.lvwComics = New VellaZa.Suite.Controls.ListView()
        Me.colComics_Comic = New System.Windows.Forms.ColumnHeader()
        Me.ctxComics = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxComics_ViewWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_RemoveSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxComics_CheckForUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_ToggleFavourite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_RemoveSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxComics_Advanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Advanced_MarkAsRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Advanced_MarkAsUnread = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Advanced_MarkAsUnreadDownloaded = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Advanced_Seperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxComics_Advanced_CopyDefinitionToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Advanced_CopyForumDefinitionToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Advanced_Seperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxComics_Advanced_RemoveArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Report = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Report_NotWorking = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_Report_Ended = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComics_RemoveSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxComics_Remove = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.cboCategory = New VellaZa.Suite.Controls.ImageComboBox()
        Me.graDownload = New VellaZa.Suite.Controls.GradientPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.labDownload = New System.Windows.Forms.Label()
        Me.prgDownload = New System.Windows.Forms.ProgressBar()
        Me.panelContainer = New System.Windows.Forms.Panel()
        Me.picComic = New System.Windows.Forms.PictureBox()
        Me.ctxComicImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxComicImage_ViewWebPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComicImage_ViewPublisher = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxComicImage_Seperator = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxComicImage_ViewAltText = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelWelcome = New VellaZa.Suite.Controls.GradientPanel()
        Me.labWelcome_Title = New System.Windows.Forms.Label()
        Me.picWelcome1 = New System.Windows.Forms.PictureBox()
        Me.picWelcome2 = New System.Windows.Forms.PictureBox()
        Me.picWelcome3 = New System.Windows.Forms.PictureBox()
        Me.picWelcome4 = New System.Windows.Forms.PictureBox()
        Me.labWelcome_Body = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.labWelcome_Legend_NewComic = New System.Windows.Forms.Label()
        Me.picWelcome_NewDownloaded = New System.Windows.Forms.PictureBox()
        Me.labWelcome_Legend_NewDownloaded = New System.Windows.Forms.Label()
        Me.picWelcome_CheckingForUpdate = New System.Windows.Forms.PictureBox()
        Me.labWelcome_Legend_CheckingForUpdate = New System.Windows.Forms.Label()
        Me.picWelcome_Downloading = New System.Windows.Forms.PictureBox()
        Me.labWelcome_Legend_Downloading = New System.Windows.Forms.Label()
        Me.picWelcome_UpdateError = New System.Windows.Forms.PictureBox()
        Me.labWelcome_Legend_Error = New System.Windows.Forms.Label()
        Me.picDonate = New System.Windows.Forms.PictureBox()
        Me.labDonate = New System.Windows.Forms.Label()
        Me.picWatermark = New System.Windows.Forms.PictureBox()
        Me.graAltText = New VellaZa.Suite.Controls.GradientPanel()
        Me.labAltText = New System.Windows.Forms.Label()
        Me.ctxAltText = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxAltText_CopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.graInformation = New VellaZa.Suite.Controls.GradientPanel()
        Me.labBody = New System.Windows.Forms.Label()
        Me.labHeader = New System.Windows.Forms.Label()
        Me.ctxSystray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxSystray_ToggleWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSystray_CheckForComicUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSystray_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxSystray_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.tmrComicUpdateCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmrComicUpdatesAvailable = New System.Windows.Forms.Timer(Me.components)
        Me.tmrScheduledDownloading = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStartupUpdateChecks = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.ctxComics.SuspendLayout()
        Me.panelMenu.SuspendLayout()
        Me.graDownload.SuspendLayout()
        Me.panelContainer.SuspendLayout()
        Me.ctxComicImage.SuspendLayout()
        Me.panelWelcome.SuspendLayout()
        Me.graAltText.SuspendLayout()
        Me.ctxAltText.SuspendLayout()
        Me.graInformation.SuspendLayout()
        Me.ctxSystray.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuComics, Me.mnuTools, Me.mnuHelp, Me.mnuGoWebsiteFirst, Me.mnuGoWebsitePrevious, Me.mnuGoFirst, Me.mnuGoPrevious, Me.mnuGoNext, Me.mnuGoLast, Me.mnuGoWebsiteNext, Me.mnuGoWebsiteLast, Me.mnuArchiveBrowser, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuStop, Me.mnuMinimiseToSystay, Me.mnuArchiveIndicator, Me.mnuComicTitle})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_ImportImage, Me.mnuFile_ImportDirectory, Me.ToolStripSeparator8, Me.mnuFile_SaveComicImage, Me.ToolStripSeparator1, Me.mnuFile_Exit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        Me.mnuFile_ImportImage.Image = Global.Ixmetec.My.Resources.Resources.photo_landscape2
        Me.mnuFile_ImportImage.Name = "mnuFile_ImportImage"
        Me.mnuFile_ImportImage.Text = "&Import Images..."
        Me.mnuFile_ImportDirectory.Image = Global.Ixmetec.My.Resources.Resources.element_into
        Me.mnuFile_ImportDirectory.Name = "mnuFile_ImportDirectory"
        Me.mnuFile_ImportDirectory.Text = "Import &Directory..."
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.mnuFile_SaveComicImage.Name = "mnuFile_SaveComicImage"
        Me.mnuFile_SaveComicImage.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFile_SaveComicImage.Text = "&Save Comic Image As..."
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.mnuFile_Exit.Image = Global.Ixmetec.My.Resources.Resources._exit
        Me.mnuFile_Exit.Name = "mnuFile_Exit"
        Me.mnuFile_Exit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit_CopyComicToClipboard, Me.mnuEdit_PasteImageFromClipboard, Me.mnuEdit_Seperator, Me.mnuEdit_ClearComicImage, Me.ToolStripSeparator4, Me.mnuEdit_Rotation, Me.mnuEdit_Zoom})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Text = "&Edit"
        Me.mnuEdit_CopyComicToClipboard.Image = Global.Ixmetec.My.Resources.Resources.copy
        Me.mnuEdit_CopyComicToClipboard.Name = "mnuEdit_CopyComicToClipboard"
        Me.mnuEdit_CopyComicToClipboard.Text = "&Copy Comic to Clipboard"
        Me.mnuEdit_PasteImageFromClipboard.Name = "mnuEdit_PasteImageFromClipboard"
        Me.mnuEdit_PasteImageFromClipboard.Text = "&Paste Image from Clipboard"
        Me.mnuEdit_Seperator.Name = "mnuEdit_Seperator"
        Me.mnuEdit_ClearComicImage.Image = Global.Ixmetec.My.Resources.Resources.delete
        Me.mnuEdit_ClearComicImage.Name = "mnuEdit_ClearComicImage"
        Me.mnuEdit_ClearComicImage.Text = "C&lear Comic Image"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.mnuEdit_Rotation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit_Rotation_Clockwise, Me.mnuEdit_Rotation_AntiClockwise, Me.mnuEdit_Rotation_Seperator, Me.mnuEdit_Rotation_FlipHorizontal, Me.mnuEdit_Rotation_FlipVertical})
        Me.mnuEdit_Rotation.Name = "mnuEdit_Rotation"
        Me.mnuEdit_Rotation.Text = "&Rotation"
        Me.mnuEdit_Rotation_Clockwise.Name = "mnuEdit_Rotation_Clockwise"
        Me.mnuEdit_Rotation_Clockwise.Text = "Rotate &Clockwise"
        Me.mnuEdit_Rotation_AntiClockwise.Name = "mnuEdit_Rotation_AntiClockwise"
        Me.mnuEdit_Rotation_AntiClockwise.Text = "Rotate &Anti-Clockwise"
        Me.mnuEdit_Rotation_Seperator.Name = "mnuEdit_Rotation_Seperator"
        Me.mnuEdit_Rotation_FlipHorizontal.Name = "mnuEdit_Rotation_FlipHorizontal"
        Me.mnuEdit_Rotation_FlipHorizontal.Text = "Flip &Horizontal"
        Me.mnuEdit_Rotation_FlipVertical.Name = "mnuEdit_Rotation_FlipVertical"
        Me.mnuEdit_Rotation_FlipVertical.Text = "Flip &Vertical"
        Me.mnuEdit_Zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit_Zoom_In, Me.mnuEdit_Zoom_Out})
        Me.mnuEdit_Zoom.Image = Global.Ixmetec.My.Resources.Resources.magnifying_glass
        Me.mnuEdit_Zoom.Name = "mnuEdit_Zoom"
        Me.mnuEdit_Zoom.Text = "&Zoom"
        Me.mnuEdit_Zoom_In.Image = Global.Ixmetec.My.Resources.Resources.zoom_in
        Me.mnuEdit_Zoom_In.Name = "mnuEdit_Zoom_In"
        Me.mnuEdit_Zoom_In.Text = "Zoom &In"
        Me.mnuEdit_Zoom_Out.Image = Global.Ixmetec.My.Resources.Resources.zoom_out
        Me.mnuEdit_Zoom_Out.Name = "mnuEdit_Zoom_Out"
        Me.mnuEdit_Zoom_Out.Text = "Zoom &Out"
        '
        'mnuComics
        '
        Me.mnuComics.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuComics_CheckForUpdates, Me.mnuComics_ForceStopUpdateCheck, Me.mnuComics_DownloadAllUnread, Me.mnuComics_Seperator1, Me.mnuComics_ThisComic, Me.mnuComics_Seperator2, Me.mnuComics_Definitions, Me.mnuComics_NewsChangelog, Me.mnuComics_Seperator3, Me.mnuComics_SuggestNewComic})
        Me.mnuComics.Name = "mnuComics"
        Me.mnuComics.Text = "&Comics"
        Me.mnuComics_CheckForUpdates.Image = Global.Ixmetec.My.Resources.Resources.refresh
        Me.mnuComics_CheckForUpdates.Name = "mnuComics_CheckForUpdates"
        Me.mnuComics_CheckForUpdates.Text = "&Check for Updates"
        Me.mnuComics_ForceStopUpdateCheck.Image = Global.Ixmetec.My.Resources.Resources.sign_stop
        Me.mnuComics_ForceStopUpdateCheck.Enabled = False
        Me.mnuComics_ForceStopUpdateCheck.Name = "mnuComics_ForceStopUpdateCheck"
        Me.mnuComics_ForceStopUpdateCheck.Text = "&Force Stop Update Check"
        Me.mnuComics_DownloadAllUnread.Name = "mnuComics_DownloadAllUnread"
        Me.mnuComics_DownloadAllUnread.Text = "&Download All Unread"
        Me.mnuComics_Seperator1.Name = "mnuComics_Seperator1"
        Me.mnuComics_ThisComic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuComics_ThisComic_CatchUp, Me.mnuComics_ThisComic_DownloadPrevious, Me.mnuComics_ThisComic_Seperator, Me.mnuComics_ThisComic_ArchiveBrowser})
        Me.mnuComics_ThisComic.Name = "mnuComics_ThisComic"
        Me.mnuComics_ThisComic.Text = "This Comic"
        Me.mnuComics_ThisComic_CatchUp.Name = "mnuComics_ThisComic_CatchUp"
        Me.mnuComics_ThisComic_CatchUp.Text = "&Catch-Up"
        Me.mnuComics_ThisComic_DownloadPrevious.Image = Global.Ixmetec.My.Resources.Resources.navigate_left_orange_motion
        Me.mnuComics_ThisComic_DownloadPrevious.Name = "mnuComics_ThisComic_DownloadPrevious"
        Me.mnuComics_ThisComic_DownloadPrevious.Text = "Download &Previous Strips"
        Me.mnuComics_ThisComic_Seperator.Name = "mnuComics_ThisComic_Seperator"
        Me.mnuComics_ThisComic_ArchiveBrowser.Image = Global.Ixmetec.My.Resources.Resources.folder_view
        Me.mnuComics_ThisComic_ArchiveBrowser.Name = "mnuComics_ThisComic_ArchiveBrowser"
        Me.mnuComics_ThisComic_ArchiveBrowser.Text = "&Archive Browser"
        Me.mnuComics_Seperator2.Name = "mnuComics_Seperator2"
        Me.mnuComics_Definitions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuComics_Definitions_EditDefault, Me.mnuComics_Definitions_EditUser, Me.ToolStripSeparator11, Me.mnuComics_Definitions_Reload})
        Me.mnuComics_Definitions.Image = Global.Ixmetec.My.Resources.Resources.document
        Me.mnuComics_Definitions.Name = "mnuComics_Definitions"
        Me.mnuComics_Definitions.Text = "De&finitions"
        Me.mnuComics_Definitions_EditDefault.Image = Global.Ixmetec.My.Resources.Resources.document
        Me.mnuComics_Definitions_EditDefault.Name = "mnuComics_Definitions_EditDefault"
        Me.mnuComics_Definitions_EditDefault.Text = "Edit &Default Definitions"
        Me.mnuComics_Definitions_EditUser.Image = Global.Ixmetec.My.Resources.Resources.user
        Me.mnuComics_Definitions_EditUser.Name = "mnuComics_Definitions_EditUser"
        Me.mnuComics_Definitions_EditUser.Text = "Edit &User Definitions"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.mnuComics_Definitions_Reload.Name = "mnuComics_Definitions_Reload"
        Me.mnuComics_Definitions_Reload.ShortcutKeyDisplayString = "F5"
        Me.mnuComics_Definitions_Reload.Text = "&Reload Definitions"
        Me.mnuComics_NewsChangelog.Name = "mnuComics_NewsChangelog"
        Me.mnuComics_NewsChangelog.Text = "&News && Changelog"
        Me.mnuComics_Seperator3.Name = "mnuComics_Seperator3"
        Me.mnuComics_SuggestNewComic.Name = "mnuComics_SuggestNewComic"
        Me.mnuComics_SuggestNewComic.Text = "&Suggest a New Comic..."
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTools_Settings, Me.mnuTools_DisplayLog, Me.mnuTools_Seperator2, Me.mnuTools_FullScreen})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        Me.mnuTools_Settings.Image = Global.Ixmetec.My.Resources.Resources.preferences
        Me.mnuTools_Settings.Name = "mnuTools_Settings"
        Me.mnuTools_Settings.Text = "&Settings..."
        Me.mnuTools_DisplayLog.Name = "mnuTools_DisplayLog"
        Me.mnuTools_DisplayLog.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuTools_DisplayLog.Text = "Display &Log"
        Me.mnuTools_Seperator2.Name = "mnuTools_Seperator2"
        Me.mnuTools_FullScreen.Image = Global.Ixmetec.My.Resources.Resources.fit_to_size
        Me.mnuTools_FullScreen.Name = "mnuTools_FullScreen"
        Me.mnuTools_FullScreen.Text = "Full Screen"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_Documentation, Me.ToolStripSeparator6, Me.mnuHelp_OnTheWeb, Me.ToolStripSeparator2, Me.mnuHelp_Donate, Me.ToolStripSeparator5, Me.mnuHelp_CheckForApplicationUpdates, Me.mnuHelp_About})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp_Documentation.Image = Global.Ixmetec.My.Resources.Resources.help
        Me.mnuHelp_Documentation.Name = "mnuHelp_Documentation"
        Me.mnuHelp_Documentation.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelp_Documentation.Text = "&Documentation"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.mnuHelp_OnTheWeb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_OnTheWeb_AuthorWebsite, Me.mnuHelp_OnTheWeb_AuthorTwitter, Me.ToolStripSeparator7, Me.mnuHelp_OnTheWeb_ComicalWebsite, Me.mnuHelp_OnTheWeb_Forum, Me.mnuHelp_OnTheWeb_Wiki})
        Me.mnuHelp_OnTheWeb.Image = Global.Ixmetec.My.Resources.Resources.earth2
        Me.mnuHelp_OnTheWeb.Name = "mnuHelp_OnTheWeb"
        Me.mnuHelp_OnTheWeb.Text = "On the &Web"
        Me.mnuHelp_OnTheWeb_AuthorWebsite.Name = "mnuHelp_OnTheWeb_AuthorWebsite"
        Me.mnuHelp_OnTheWeb_AuthorWebsite.Text = "Author's &Website"
        Me.mnuHelp_OnTheWeb_AuthorTwitter.Image = Global.Ixmetec.My.Resources.Resources._16_twitter
        Me.mnuHelp_OnTheWeb_AuthorTwitter.Name = "mnuHelp_OnTheWeb_AuthorTwitter"
        Me.mnuHelp_OnTheWeb_AuthorTwitter.Text = "Author on &Twitter"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.mnuHelp_OnTheWeb_ComicalWebsite.Name = "mnuHelp_OnTheWeb_ComicalWebsite"
        Me.mnuHelp_OnTheWeb_ComicalWebsite.Text = "Ixmetec &Website"
        Me.mnuHelp_OnTheWeb_Forum.Image = Global.Ixmetec.My.Resources.Resources.users
        Me.mnuHelp_OnTheWeb_Forum.Name = "mnuHelp_OnTheWeb_Forum"
        Me.mnuHelp_OnTheWeb_Forum.Text = "Ixmetec &Forum"
        Me.mnuHelp_OnTheWeb_Wiki.Name = "mnuHelp_OnTheWeb_Wiki"
        Me.mnuHelp_OnTheWeb_Wiki.Text = "Ixmetec W&iki"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.mnuHelp_Donate.Image = Global.Ixmetec.My.Resources.Resources.piggy_bank
        Me.mnuHelp_Donate.Name = "mnuHelp_Donate"
        Me.mnuHelp_Donate.Text = "D&onate..."
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.mnuHelp_CheckForApplicationUpdates.Image = Global.Ixmetec.My.Resources.Resources.download
        Me.mnuHelp_CheckForApplicationUpdates.Name = "mnuHelp_CheckForApplicationUpdates"
        Me.mnuHelp_CheckForApplicationUpdates.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuHelp_CheckForApplicationUpdates.Text = "Check for &Application Updates"
        Me.mnuHelp_About.Image = Global.Ixmetec.My.Resources.Resources.about
        Me.mnuHelp_About.Name = "mnuHelp_About"
        Me.mnuHelp_About.Text = "&About"
        '
        'Menu strip buttons
        '
        Me.mnuGoWebsiteFirst.Name = "mnuGoWebsiteFirst"
        Me.mnuGoWebsiteFirst.Text = "Web |<"
        Me.mnuGoWebsiteFirst.Visible = False
        Me.mnuGoWebsitePrevious.Name = "mnuGoWebsitePrevious"
        Me.mnuGoWebsitePrevious.Text = "Web <"
        Me.mnuGoWebsitePrevious.ToolTipText = "Download the previous strip from the website (Ctrl+Left)"
        Me.mnuGoFirst.Name = "mnuGoFirst"
        Me.mnuGoFirst.Text = "|<"
        Me.mnuGoFirst.ToolTipText = "First strip in the archive (Shift+Left)"
        Me.mnuGoPrevious.Name = "mnuGoPrevious"
        Me.mnuGoPrevious.Text = "<"
        Me.mnuGoPrevious.ToolTipText = "Previous strip in the archive (Left)"
        Me.mnuGoNext.Name = "mnuGoNext"
        Me.mnuGoNext.Text = ">"
        Me.mnuGoNext.ToolTipText = "Next strip in the archive (Right)"
        Me.mnuGoLast.Name = "mnuGoLast"
        Me.mnuGoLast.Text = ">|"
        Me.mnuGoLast.ToolTipText = "Last strip in the archive (Shift+Right)"
        Me.mnuGoWebsiteNext.Name = "mnuGoWebsiteNext"
        Me.mnuGoWebsiteNext.Text = "Web >"
        Me.mnuGoWebsiteNext.ToolTipText = "Download the next strip from the website (Ctrl+Right)"
        Me.mnuGoWebsiteLast.Name = "mnuGoWebsiteLast"
        Me.mnuGoWebsiteLast.Text = "Web >|"
        Me.mnuGoWebsiteLast.Visible = False
        Me.mnuArchiveBrowser.Name = "mnuArchiveBrowser"
        Me.mnuArchiveBrowser.Text = "Archive"
        Me.mnuArchiveBrowser.ToolTipText = "Archive Browser"
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.Text = "+"
        Me.mnuZoomIn.ToolTipText = "Zoom In"
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.Text = "-"
        Me.mnuZoomOut.ToolTipText = "Zoom Out"
        Me.mnuStop.Name = "mnuStop"
        Me.mnuStop.Text = "Stop"
        Me.mnuStop.Visible = False
        Me.mnuMinimiseToSystay.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuMinimiseToSystay.Name = "mnuMinimiseToSystay"
        Me.mnuMinimiseToSystay.Text = "Hide"
        Me.mnuMinimiseToSystay.ToolTipText = "Minimise to the system tray"
        Me.mnuArchiveIndicator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuArchiveIndicator.Name = "mnuArchiveIndicator"
        Me.mnuArchiveIndicator.ToolTipText = "Comic Information"
        Me.mnuComicTitle.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuComicTitle.Name = "mnuComicTitle"
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer.Name = "SplitContainer"
        Me.SplitContainer.Panel1.Controls.Add(Me.lvwComics)
        Me.SplitContainer.Panel1.Controls.Add(Me.panelMenu)
        Me.SplitContainer.Panel2.Controls.Add(Me.graDownload)
        Me.SplitContainer.Panel2.Controls.Add(Me.panelContainer)
        Me.SplitContainer.Panel2.Controls.Add(Me.graAltText)
        Me.SplitContainer.Size = New System.Drawing.Size(800, 536)
        Me.SplitContainer.SplitterDistance = 250
        Me.SplitContainer.TabIndex = 1
        '
        'lvwComics
        '
        Me.lvwComics.AllowDrop = True
        Me.lvwComics.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colComics_Comic})
        Me.lvwComics.ContextMenuStrip = Me.ctxComics
        Me.lvwComics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwComics.FullRowSelect = True
        Me.lvwComics.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwComics.HideSelection = False
        Me.lvwComics.Name = "lvwComics"
        Me.lvwComics.SmallImageList = Me.imlImages
        Me.lvwComics.TabIndex = 1
        Me.lvwComics.UseCompatibleStateImageBehavior = False
        Me.lvwComics.View = System.Windows.Forms.View.Details
        Me.colComics_Comic.Text = "Comic"
        Me.colComics_Comic.Width = 225
        '
        'ctxComics
        '
        Me.ctxComics.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxComics_ViewWebsite, Me.ctxComics_RemoveSeperator1, Me.ctxComics_CheckForUpdate, Me.ctxComics_ToggleFavourite, Me.ctxComics_RemoveSeperator3, Me.ctxComics_Advanced, Me.ctxComics_Report, Me.ctxComics_RemoveSeperator2, Me.ctxComics_Remove})
        Me.ctxComics.Name = "ctxComics"
        Me.ctxComics_ViewWebsite.Image = Global.Ixmetec.My.Resources.Resources.earth2
        Me.ctxComics_ViewWebsite.Name = "ctxComics_ViewWebsite"
        Me.ctxComics_ViewWebsite.Text = "&View Website"
        Me.ctxComics_RemoveSeperator1.Name = "ctxComics_RemoveSeperator1"
        Me.ctxComics_CheckForUpdate.Image = Global.Ixmetec.My.Resources.Resources.refresh
        Me.ctxComics_CheckForUpdate.Name = "ctxComics_CheckForUpdate"
        Me.ctxComics_CheckForUpdate.Text = "&Check for Update"
        Me.ctxComics_ToggleFavourite.Image = Global.Ixmetec.My.Resources.Resources.heart_add
        Me.ctxComics_ToggleFavourite.Name = "ctxComics_ToggleFavourite"
        Me.ctxComics_ToggleFavourite.Text = "Mark as %UFAVE%"
        Me.ctxComics_RemoveSeperator3.Name = "ctxComics_RemoveSeperator3"
        Me.ctxComics_Advanced.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxComics_Advanced_MarkAsRead, Me.ctxComics_Advanced_MarkAsUnread, Me.ctxComics_Advanced_MarkAsUnreadDownloaded, Me.ctxComics_Advanced_Seperator1, Me.ctxComics_Advanced_CopyDefinitionToClipboard, Me.ctxComics_Advanced_CopyForumDefinitionToClipboard, Me.ctxComics_Advanced_Seperator2, Me.ctxComics_Advanced_RemoveArchive})
        Me.ctxComics_Advanced.Name = "ctxComics_Advanced"
        Me.ctxComics_Advanced.Text = "&Advanced"
        Me.ctxComics_Advanced_MarkAsRead.Image = Global.Ixmetec.My.Resources.Resources.check
        Me.ctxComics_Advanced_MarkAsRead.Name = "ctxComics_Advanced_MarkAsRead"
        Me.ctxComics_Advanced_MarkAsRead.Text = "Mark as &Read"
        Me.ctxComics_Advanced_MarkAsUnread.Name = "ctxComics_Advanced_MarkAsUnread"
        Me.ctxComics_Advanced_MarkAsUnread.Text = "Mark as &Unread"
        Me.ctxComics_Advanced_MarkAsUnreadDownloaded.Name = "ctxComics_Advanced_MarkAsUnreadDownloaded"
        Me.ctxComics_Advanced_MarkAsUnreadDownloaded.Text = "Mark as Unread &Downloaded"
        Me.ctxComics_Advanced_Seperator1.Name = "ctxComics_Advanced_Seperator1"
        Me.ctxComics_Advanced_CopyDefinitionToClipboard.Image = Global.Ixmetec.My.Resources.Resources.copy
        Me.ctxComics_Advanced_CopyDefinitionToClipboard.Name = "ctxComics_Advanced_CopyDefinitionToClipboard"
        Me.ctxComics_Advanced_CopyDefinitionToClipboard.Text = "&Copy Definition to Clipboard"
        Me.ctxComics_Advanced_CopyForumDefinitionToClipboard.Image = Global.Ixmetec.My.Resources.Resources.copy1
        Me.ctxComics_Advanced_CopyForumDefinitionToClipboard.Name = "ctxComics_Advanced_CopyForumDefinitionToClipboard"
        Me.ctxComics_Advanced_CopyForumDefinitionToClipboard.Text = "Copy &Forum Definition to Clipboard"
        Me.ctxComics_Advanced_Seperator2.Name = "ctxComics_Advanced_Seperator2"
        Me.ctxComics_Advanced_RemoveArchive.Image = Global.Ixmetec.My.Resources.Resources.delete
        Me.ctxComics_Advanced_RemoveArchive.Name = "ctxComics_Advanced_RemoveArchive"
        Me.ctxComics_Advanced_RemoveArchive.Text = "Remove Comic &Archive..."
        Me.ctxComics_Report.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxComics_Report_NotWorking, Me.ctxComics_Report_Ended})
        Me.ctxComics_Report.Image = Global.Ixmetec.My.Resources.Resources.signal_flag_red
        Me.ctxComics_Report.Name = "ctxComics_Report"
        Me.ctxComics_Report.Text = "Re&port Comic"
        Me.ctxComics_Report_NotWorking.Name = "ctxComics_Report_NotWorking"
        Me.ctxComics_Report_NotWorking.Text = "&Not Working"
        Me.ctxComics_Report_Ended.Name = "ctxComics_Report_Ended"
        Me.ctxComics_Report_Ended.Text = "&Ended"
        Me.ctxComics_RemoveSeperator2.Name = "ctxComics_RemoveSeperator2"
        Me.ctxComics_Remove.Image = Global.Ixmetec.My.Resources.Resources.delete
        Me.ctxComics_Remove.Name = "ctxComics_Remove"
        Me.ctxComics_Remove.Text = "Re&move Virtual Comic..."
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "Blank")
        Me.imlImages.Images.SetKeyName(1, "Checking")
        Me.imlImages.Images.SetKeyName(2, "Download")
        Me.imlImages.Images.SetKeyName(3, "Updated")
        Me.imlImages.Images.SetKeyName(4, "UpdatedDownloaded")
        Me.imlImages.Images.SetKeyName(5, "UpdatedDownloadedNew")
        Me.imlImages.Images.SetKeyName(6, "Fail")
        Me.imlImages.Images.SetKeyName(7, "Favourite")
        Me.imlImages.Images.SetKeyName(8, "FavouriteUpdated")
        Me.imlImages.Images.SetKeyName(9, "FavouriteUpdatedDownloaded")
        Me.imlImages.Images.SetKeyName(10, "FavouriteUpdatedDownloadedNew")
        Me.imlImages.Images.SetKeyName(11, "Virtual")
        Me.imlImages.Images.SetKeyName(12, "VirtualFavourite")
        Me.imlImages.Images.SetKeyName(13, "VirtualChecking")
        Me.imlImages.Images.SetKeyName(14, "VirtualFailed")
        Me.imlImages.Images.SetKeyName(15, "FavouriteChecking")
        '
        'panelMenu
        '
        Me.panelMenu.Controls.Add(Me.cboCategory)
        Me.panelMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.panelMenu.Size = New System.Drawing.Size(250, 24)
        Me.panelMenu.TabIndex = 0
        '
        'cboCategory
        '
        Me.cboCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.TabIndex = 0
        '
        'graDownload
        '
        Me.graDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graDownload.Controls.Add(Me.PictureBox2)
        Me.graDownload.Controls.Add(Me.labDownload)
        Me.graDownload.Controls.Add(Me.prgDownload)
        Me.graDownload.DisplayTopBorder = True
        Me.graDownload.Location = New System.Drawing.Point(0, 506)
        Me.graDownload.Name = "graDownload"
        Me.graDownload.Size = New System.Drawing.Size(546, 30)
        Me.graDownload.TabIndex = 2
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = Global.Ixmetec.My.Resources.Resources.download
        Me.PictureBox2.Location = New System.Drawing.Point(8, 7)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.labDownload.AutoSize = True
        Me.labDownload.BackColor = System.Drawing.Color.Transparent
        Me.labDownload.Location = New System.Drawing.Point(30, 9)
        Me.labDownload.Name = "labDownload"
        Me.labDownload.Text = "Downloading"
        Me.prgDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgDownload.Location = New System.Drawing.Point(130, 7)
        Me.prgDownload.Name = "prgDownload"
        Me.prgDownload.Size = New System.Drawing.Size(406, 16)
        '
        'panelContainer
        '
        Me.panelContainer.AutoScroll = True
        Me.panelContainer.BackColor = System.Drawing.Color.White
        Me.panelContainer.Controls.Add(Me.picComic)
        Me.panelContainer.Controls.Add(Me.panelWelcome)
        Me.panelContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelContainer.Name = "panelContainer"
        Me.panelContainer.TabIndex = 0
        '
        'picComic
        '
        Me.picComic.ContextMenuStrip = Me.ctxComicImage
        Me.picComic.Location = New System.Drawing.Point(0, 0)
        Me.picComic.Name = "picComic"
        Me.picComic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        '
        'ctxComicImage
        '
        Me.ctxComicImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxComicImage_ViewWebPage, Me.ctxComicImage_ViewPublisher, Me.ctxComicImage_Seperator, Me.ctxComicImage_ViewAltText})
        Me.ctxComicImage.Name = "ctxComicImage"
        Me.ctxComicImage_ViewWebPage.Image = Global.Ixmetec.My.Resources.Resources.earth2
        Me.ctxComicImage_ViewWebPage.Name = "ctxComicImage_ViewWebPage"
        Me.ctxComicImage_ViewWebPage.Text = "View Comic's &Web Page"
        Me.ctxComicImage_ViewPublisher.Name = "ctxComicImage_ViewPublisher"
        Me.ctxComicImage_ViewPublisher.Text = "View &Publisher's Website"
        Me.ctxComicImage_Seperator.Name = "ctxComicImage_Seperator"
        Me.ctxComicImage_ViewAltText.Name = "ctxComicImage_ViewAltText"
        Me.ctxComicImage_ViewAltText.Text = "View &Alt-Text"
        '
        'panelWelcome
        '
        Me.panelWelcome.Controls.Add(Me.labWelcome_Title)
        Me.panelWelcome.Controls.Add(Me.picWelcome1)
        Me.panelWelcome.Controls.Add(Me.picWelcome2)
        Me.panelWelcome.Controls.Add(Me.picWelcome3)
        Me.panelWelcome.Controls.Add(Me.picWelcome4)
        Me.panelWelcome.Controls.Add(Me.labWelcome_Body)
        Me.panelWelcome.Controls.Add(Me.PictureBox1)
        Me.panelWelcome.Controls.Add(Me.labWelcome_Legend_NewComic)
        Me.panelWelcome.Controls.Add(Me.picWelcome_NewDownloaded)
        Me.panelWelcome.Controls.Add(Me.labWelcome_Legend_NewDownloaded)
        Me.panelWelcome.Controls.Add(Me.picWelcome_CheckingForUpdate)
        Me.panelWelcome.Controls.Add(Me.labWelcome_Legend_CheckingForUpdate)
        Me.panelWelcome.Controls.Add(Me.picWelcome_Downloading)
        Me.panelWelcome.Controls.Add(Me.labWelcome_Legend_Downloading)
        Me.panelWelcome.Controls.Add(Me.picWelcome_UpdateError)
        Me.panelWelcome.Controls.Add(Me.labWelcome_Legend_Error)
        Me.panelWelcome.Controls.Add(Me.picDonate)
        Me.panelWelcome.Controls.Add(Me.labDonate)
        Me.panelWelcome.Controls.Add(Me.picWatermark)
        Me.panelWelcome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelWelcome.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.panelWelcome.Name = "panelWelcome"
        Me.panelWelcome.TabIndex = 0
        Me.labWelcome_Title.AutoSize = True
        Me.labWelcome_Title.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Title.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWelcome_Title.Location = New System.Drawing.Point(12, 12)
        Me.labWelcome_Title.Name = "labWelcome_Title"
        Me.labWelcome_Title.Text = "Welcome to Ixmetec"
        Me.picWelcome1.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome1.Image = Global.Ixmetec.My.Resources.Resources.film
        Me.picWelcome1.Location = New System.Drawing.Point(16, 52)
        Me.picWelcome1.Name = "picWelcome1"
        Me.picWelcome1.Size = New System.Drawing.Size(16, 16)
        Me.picWelcome2.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome2.Image = Global.Ixmetec.My.Resources.Resources.heart
        Me.picWelcome2.Location = New System.Drawing.Point(16, 80)
        Me.picWelcome2.Name = "picWelcome2"
        Me.picWelcome2.Size = New System.Drawing.Size(16, 16)
        Me.picWelcome3.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome3.Image = Global.Ixmetec.My.Resources.Resources.refresh
        Me.picWelcome3.Location = New System.Drawing.Point(16, 108)
        Me.picWelcome3.Name = "picWelcome3"
        Me.picWelcome3.Size = New System.Drawing.Size(16, 16)
        Me.picWelcome4.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome4.Image = Global.Ixmetec.My.Resources.Resources.element_into
        Me.picWelcome4.Location = New System.Drawing.Point(16, 136)
        Me.picWelcome4.Name = "picWelcome4"
        Me.picWelcome4.Size = New System.Drawing.Size(16, 16)
        Me.labWelcome_Body.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labWelcome_Body.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Body.Location = New System.Drawing.Point(40, 52)
        Me.labWelcome_Body.Name = "labWelcome_Body"
        Me.labWelcome_Body.Size = New System.Drawing.Size(490, 128)
        Me.labWelcome_Body.Text = "Double-click a comic on the left, or press Enter, to download its latest strip." & Global.Microsoft.VisualBasic.ControlChars.NewLine & Global.Microsoft.VisualBasic.ControlChars.NewLine & _
            "Right-click a comic to mark it as a %UFAVE%: the list above shows your %FAVES%." & Global.Microsoft.VisualBasic.ControlChars.NewLine & Global.Microsoft.VisualBasic.ControlChars.NewLine & _
            "The Comics menu checks the comics for new strips and marks them as below." & Global.Microsoft.VisualBasic.ControlChars.NewLine & Global.Microsoft.VisualBasic.ControlChars.NewLine & _
            "Drop a folder of images or a .cbr file on the list to import it as a comic."
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.Ixmetec.My.Resources.Resources.star_yellow
        Me.PictureBox1.Location = New System.Drawing.Point(16, 196)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.labWelcome_Legend_NewComic.AutoSize = True
        Me.labWelcome_Legend_NewComic.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Legend_NewComic.Location = New System.Drawing.Point(40, 198)
        Me.labWelcome_Legend_NewComic.Name = "labWelcome_Legend_NewComic"
        Me.labWelcome_Legend_NewComic.Text = "A new strip is available"
        Me.picWelcome_NewDownloaded.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome_NewDownloaded.Location = New System.Drawing.Point(16, 218)
        Me.picWelcome_NewDownloaded.Name = "picWelcome_NewDownloaded"
        Me.picWelcome_NewDownloaded.Size = New System.Drawing.Size(16, 16)
        Me.labWelcome_Legend_NewDownloaded.AutoSize = True
        Me.labWelcome_Legend_NewDownloaded.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Legend_NewDownloaded.Location = New System.Drawing.Point(40, 220)
        Me.labWelcome_Legend_NewDownloaded.Name = "labWelcome_Legend_NewDownloaded"
        Me.labWelcome_Legend_NewDownloaded.Text = "A new strip has been downloaded and not yet viewed"
        Me.picWelcome_CheckingForUpdate.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome_CheckingForUpdate.Location = New System.Drawing.Point(16, 240)
        Me.picWelcome_CheckingForUpdate.Name = "picWelcome_CheckingForUpdate"
        Me.picWelcome_CheckingForUpdate.Size = New System.Drawing.Size(16, 16)
        Me.labWelcome_Legend_CheckingForUpdate.AutoSize = True
        Me.labWelcome_Legend_CheckingForUpdate.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Legend_CheckingForUpdate.Location = New System.Drawing.Point(40, 242)
        Me.labWelcome_Legend_CheckingForUpdate.Name = "labWelcome_Legend_CheckingForUpdate"
        Me.labWelcome_Legend_CheckingForUpdate.Text = "Checking for a new strip"
        Me.picWelcome_Downloading.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome_Downloading.Image = Global.Ixmetec.My.Resources.Resources.download
        Me.picWelcome_Downloading.Location = New System.Drawing.Point(16, 262)
        Me.picWelcome_Downloading.Name = "picWelcome_Downloading"
        Me.picWelcome_Downloading.Size = New System.Drawing.Size(16, 16)
        Me.labWelcome_Legend_Downloading.AutoSize = True
        Me.labWelcome_Legend_Downloading.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Legend_Downloading.Location = New System.Drawing.Point(40, 264)
        Me.labWelcome_Legend_Downloading.Name = "labWelcome_Legend_Downloading"
        Me.labWelcome_Legend_Downloading.Text = "Downloading"
        Me.picWelcome_UpdateError.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome_UpdateError.Location = New System.Drawing.Point(16, 284)
        Me.picWelcome_UpdateError.Name = "picWelcome_UpdateError"
        Me.picWelcome_UpdateError.Size = New System.Drawing.Size(16, 16)
        Me.labWelcome_Legend_Error.AutoSize = True
        Me.labWelcome_Legend_Error.BackColor = System.Drawing.Color.Transparent
        Me.labWelcome_Legend_Error.Location = New System.Drawing.Point(40, 286)
        Me.labWelcome_Legend_Error.Name = "labWelcome_Legend_Error"
        Me.labWelcome_Legend_Error.Text = "The update check failed (see the log)"
        Me.picDonate.BackColor = System.Drawing.Color.Transparent
        Me.picDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDonate.Image = Global.Ixmetec.My.Resources.Resources.piggy_bank
        Me.picDonate.Location = New System.Drawing.Point(16, 326)
        Me.picDonate.Name = "picDonate"
        Me.picDonate.Size = New System.Drawing.Size(16, 16)
        Me.labDonate.AutoSize = True
        Me.labDonate.BackColor = System.Drawing.Color.Transparent
        Me.labDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labDonate.Location = New System.Drawing.Point(40, 328)
        Me.labDonate.Name = "labDonate"
        Me.labDonate.Text = "Like Ixmetec? Make a blue pig happy with a donation."
        Me.picWatermark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWatermark.BackColor = System.Drawing.Color.Transparent
        Me.picWatermark.Image = Global.Ixmetec.My.Resources.Resources._256_Watermark
        Me.picWatermark.Location = New System.Drawing.Point(282, 250)
        Me.picWatermark.Name = "picWatermark"
        Me.picWatermark.Size = New System.Drawing.Size(256, 256)
        '
        'graAltText
        '
        Me.graAltText.Controls.Add(Me.labAltText)
        Me.graAltText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graAltText.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.graAltText.Name = "graAltText"
        Me.graAltText.Size = New System.Drawing.Size(546, 24)
        Me.graAltText.TabIndex = 1
        Me.graAltText.Visible = False
        Me.labAltText.BackColor = System.Drawing.Color.Transparent
        Me.labAltText.ContextMenuStrip = Me.ctxAltText
        Me.labAltText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labAltText.Name = "labAltText"
        Me.labAltText.Text = "Hover here for the Alt text to this comic"
        Me.labAltText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ctxAltText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxAltText_CopyToClipboard})
        Me.ctxAltText.Name = "ctxAltText"
        Me.ctxAltText_CopyToClipboard.Image = Global.Ixmetec.My.Resources.Resources.copy
        Me.ctxAltText_CopyToClipboard.Name = "ctxAltText_CopyToClipboard"
        Me.ctxAltText_CopyToClipboard.Text = "&Copy to Clipboard"
        '
        'graInformation
        '
        Me.graInformation.BorderStyle = VellaZa.Suite.Controls.GradientPanel.BorderFlags.Single
        Me.graInformation.Controls.Add(Me.labBody)
        Me.graInformation.Controls.Add(Me.labHeader)
        Me.graInformation.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.graInformation.Location = New System.Drawing.Point(365, 220)
        Me.graInformation.Name = "graInformation"
        Me.graInformation.Padding = New System.Windows.Forms.Padding(8)
        Me.graInformation.Size = New System.Drawing.Size(340, 120)
        Me.graInformation.TabIndex = 2
        Me.graInformation.Visible = False
        Me.labBody.BackColor = System.Drawing.Color.Transparent
        Me.labBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labBody.Name = "labBody"
        Me.labHeader.BackColor = System.Drawing.Color.Transparent
        Me.labHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.labHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHeader.Name = "labHeader"
        Me.labHeader.Size = New System.Drawing.Size(324, 24)
        '
        'ctxSystray
        '
        Me.ctxSystray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxSystray_ToggleWindow, Me.ctxSystray_CheckForComicUpdates, Me.ctxSystray_Separator1, Me.ctxSystray_Exit})
        Me.ctxSystray.Name = "ctxSystray"
        Me.ctxSystray_ToggleWindow.Image = Global.Ixmetec.My.Resources.Resources.window
        Me.ctxSystray_ToggleWindow.Name = "ctxSystray_ToggleWindow"
        Me.ctxSystray_ToggleWindow.Text = "Hide Window"
        Me.ctxSystray_CheckForComicUpdates.Image = Global.Ixmetec.My.Resources.Resources.refresh
        Me.ctxSystray_CheckForComicUpdates.Name = "ctxSystray_CheckForComicUpdates"
        Me.ctxSystray_CheckForComicUpdates.Text = "&Check for Comic Updates"
        Me.ctxSystray_Separator1.Name = "ctxSystray_Separator1"
        Me.ctxSystray_Exit.Image = Global.Ixmetec.My.Resources.Resources._exit
        Me.ctxSystray_Exit.Name = "ctxSystray_Exit"
        Me.ctxSystray_Exit.Text = "E&xit"
        '
        'Timers: the update check interval comes from Settings (minutes), the others tick as their handlers need
        '
        Me.tmrComicUpdateCheck.Interval = 3600000
        Me.tmrComicUpdatesAvailable.Interval = 1000
        Me.tmrScheduledDownloading.Interval = 30000
        Me.tmrStartupUpdateChecks.Interval = 2000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.graInformation)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.MenuStrip)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip
        Me.MinimumSize = New System.Drawing.Size(480, 360)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ixmetec"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.ctxComics.ResumeLayout(False)
        Me.panelMenu.ResumeLayout(False)
        Me.graDownload.ResumeLayout(False)
        Me.graDownload.PerformLayout()
        Me.panelContainer.ResumeLayout(False)
        Me.panelContainer.PerformLayout()
        Me.ctxComicImage.ResumeLayout(False)
        Me.panelWelcome.ResumeLayout(False)
        Me.panelWelcome.PerformLayout()
        Me.graAltText.ResumeLayout(False)
        Me.ctxAltText.ResumeLayout(False)
        Me.graInformation.ResumeLayout(False)
        Me.ctxSystray.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
