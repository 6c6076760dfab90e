' Holds the designer-side declarations for the main window: the menu, context-menu,
' download-progress, welcome-legend, tray-icon and documentation controls, plus a few fields that
' track window, menu, mouse and list-selection state between event handlers. The constructor calls
' InitializeComponent, and Dispose releases the component container before the base form. Two
' timers are built at declaration with fixed intervals and are left for other code to start.
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Threading

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, any Handles clauses for them attach only when a control
    ''' is assigned to the field, so every one of them is Nothing until then.
    ''' </summary>
    Friend WithEvents ctxComics_Report_Ended As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_Advanced_MarkAsUnread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_Advanced_Seperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxComics_RemoveSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Rotation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Rotation_Clockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Rotation_AntiClockwise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoWebsitePrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoWebsiteNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents graDownload As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents prgDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents labDownload As System.Windows.Forms.Label
    Friend WithEvents mnuArchiveBrowser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuComics_Seperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuComics_DownloadAllUnread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoWebsiteFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoWebsiteLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Rotation_Seperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Rotation_FlipHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Rotation_FlipVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrScheduledDownloading As System.Windows.Forms.Timer
    Friend WithEvents mnuEdit_Zoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Zoom_In As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Zoom_Out As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_ThisComic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_ThisComic_CatchUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_ThisComic_DownloadPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxComics_Advanced_MarkAsUnreadDownloaded As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labWelcome_Legend_NewDownloaded As System.Windows.Forms.Label
    Friend WithEvents picWelcome_NewDownloaded As System.Windows.Forms.PictureBox
    Friend WithEvents mnuComics_ThisComic_Seperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuComics_ThisComic_ArchiveBrowser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComics_SuggestNewComic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomIn As System.Windows.Forms.ToolStripMenuItem

    Private Property Title As String = System.Windows.Forms.Application.ProductName & " v" & System.Windows.Forms.Application.ProductVersion.Substring(0, 4) & " : Jane Doe ; http://www.author.example"
    ''' <summary>
    ''' Starts True, so code that checks it treats the form as still starting up until something
    ''' sets it to False.
    ''' </summary>
    Friend Property IsStartingUp As Boolean = True
    Friend WithEvents Systray As System.Windows.Forms.NotifyIcon
    Friend WithEvents txtDocumentation As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Defaults to Normal so a previous window state exists even before any state change has been
    ''' recorded.
    ''' </summary>
    Private PreviousWindowState As FormWindowState = FormWindowState.Normal
    Private PreviousMenuBackColor As Drawing.Color
    Private PreviousMenuForeColor As Drawing.Color
    ''' <summary>
    ''' A Windows Forms Timer is created disabled, so this 200 ms timer does nothing until it is
    ''' started, and its Tick runs on the UI thread.
    ''' </summary>
    Private WithEvents tmrMinimiseOnStartup As New System.Windows.Forms.Timer With {
        .Interval = 200
        }
    ''' <summary>
    ''' The mouse-down flag and start point are kept as fields so they survive between separate
    ''' mouse events.
    ''' </summary>
    Private IsMouseDown As Boolean
    Private MouseStartPoint As Drawing.Point
    ''' <summary>
    ''' Also created disabled, with a 100 ms interval; it sits next to the HasSelectedIndexChanged
    ''' flag below.
    ''' </summary>
    Private WithEvents tmrSelectedIndexChanged As New System.Windows.Forms.Timer With {
        .Interval = 100
        }
    Private HasSelectedIndexChanged As Boolean
    Private LastCheckedTime As String

    ''' <summary>
    ''' The control fields have no initializers of their own, so InitializeComponent must run before
    ''' any of them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' When disposing is False, only the base call runs and components is left untouched;
            ' components is also skipped when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
