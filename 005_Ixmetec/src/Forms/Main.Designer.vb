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

End Class
End Namespace
