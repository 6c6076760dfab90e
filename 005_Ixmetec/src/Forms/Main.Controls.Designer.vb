Namespace Forms
Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmrStartupUpdateChecks As System.Windows.Forms.Timer
    Friend WithEvents mnuHelp_Donate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labWelcome_Title As System.Windows.Forms.Label
    Friend WithEvents labWelcome_Body As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_OnTheWeb_AuthorTwitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents graAltText As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents labAltText As System.Windows.Forms.Label
    Friend WithEvents ctxComics_Advanced_CopyForumDefinitionToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labDonate As System.Windows.Forms.Label
    Friend WithEvents picDonate As System.Windows.Forms.PictureBox
    Friend WithEvents picWelcome2 As System.Windows.Forms.PictureBox
    Friend WithEvents picWelcome1 As System.Windows.Forms.PictureBox
    Friend WithEvents picWelcome3 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuEdit_Seperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_ClearComicImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools_Seperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMinimiseToSystay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picWelcome4 As System.Windows.Forms.PictureBox
    Friend WithEvents ctxComics_Advanced_Seperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxComics_Advanced_RemoveArchive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools_DisplayLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelWelcome As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents picWatermark As System.Windows.Forms.PictureBox
    Friend WithEvents cboCategory As VellaZa.Suite.Controls.ImageComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ctxComicImage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxComicImage_ViewWebPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComicImage_ViewAltText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComicImage_ViewPublisher As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComicImage_Seperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents labWelcome_Legend_CheckingForUpdate As System.Windows.Forms.Label
    Friend WithEvents picWelcome_CheckingForUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents labWelcome_Legend_NewComic As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents labWelcome_Legend_Downloading As System.Windows.Forms.Label
    Friend WithEvents picWelcome_Downloading As System.Windows.Forms.PictureBox
    Friend WithEvents labWelcome_Legend_Error As System.Windows.Forms.Label
    Friend WithEvents picWelcome_UpdateError As System.Windows.Forms.PictureBox
    Friend WithEvents ctxComics_ViewWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSystray_CheckForComicUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_NewsChangelog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_CheckForUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_ForceStopUpdateCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_Seperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuComics_Definitions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_Definitions_EditUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_Definitions_EditDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuComics_Definitions_Reload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_Seperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxComics_Advanced_MarkAsRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvwComics As VellaZa.Suite.Controls.ListView
    Friend WithEvents ctxAltText As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxAltText_CopyToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_Report As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_Report_NotWorking As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
