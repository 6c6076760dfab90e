Imports Ixmetec.Common
Imports Ixmetec.Comics
Imports Ixmetec.Enumeration
Namespace Forms
Partial Friend Class Main
    Inherits System.Windows.Forms.Form

#Region "Properties"

    Private Property UserFired As Boolean
    Private Property DoHideOnShow As Boolean
    Friend Property UserIsRenamingComic As Boolean
#End Region

#Region "Load Sub"

    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Registered first so shared code that reaches the main window through Common.Forms works
        ' during the rest of loading.
        Common.Forms.Main = Me
        Text = Title
        Icon = Icon.FromHandle(My.Resources.film32.GetHicon)
        ' Had to add this as for Mono the VB.Net designer simply do not serialise the Parent property
        graInformation.Parent = Me
        RepositionSplash()

        picWelcome_CheckingForUpdate.Image = imlImages.Images("Checking")
        picWelcome_NewDownloaded.Image = imlImages.Images("UpdatedDownloaded")
        picWelcome_UpdateError.Image = imlImages.Images("Fail")
        mnuComics_DownloadAllUnread.Image = imlImages.Images("Updated")

        [Common].Settings.DetectOs()
        If Not ([Common].Settings.OsPlatform = OsPlatform.MacOSX) Then
            ' Create systray but will not show it till user want it
            Gui.SystrayIcon = Icon.FromHandle(My.Resources.film.GetHicon)
            Gui.SystrayIconNew =
                Icon.FromHandle(My.Resources.film_new.GetHicon)
            Systray =
                New NotifyIcon With {
                    .Text = "Ixmetec",
                    .Icon = Gui.SystrayIcon,
                    .ContextMenuStrip = ctxSystray
                }
        End If

        ' Only Windows XP reports an OS version starting with "5.1.".
        If ([Common].Settings.OsPlatform = OsPlatform.Windows) AndAlso My.Computer.Info.OSVersion.StartsWith("5.1.") Then
            ' Fix the menu item boxes with XP default theme. It is a known BUG in .Net.
            ToolStripManager.RenderMode = ToolStripManagerRenderMode.System
        End If

        ' This is important to be done before updating the GUI as we need Comics service
        Comic.Service = New VellaZa.Libraries.Comic.Comics(Locations.File.Comics,
                                                           Locations.File.ComicsUser,
                                                           Locations.File.ComicsVersions)

        ' Now we can setup the GUI using current Settings.OsPlatform
        Gui.SetupLanguage()
        Gui.SetLanguage()
        Gui.SetupCategoriesCombobox()

        ' Now we can start logging. No matter what.
        Logging.LogStartupInformation()


        ' Make sure all program file location set and ready
        Locations.InitialiseApplicationDataDirectory()
        ' Copy default Comics.xml with mirrors over to VellaZa\Ixmetec directory
        Locations.CopyDefaultComicsToApplicationDataDirectory(False)

        ' Show the welcome screen in its colours, with no banner and no comic image
        Gui.SetWelcomeColours()
        Gui.SplashText(Nothing, Nothing, SplashTextType.Hide)
        Gui.SetComicImage(Nothing)

        ' Load the users settings
        [Common].Settings.Load()

        ' Apply users settings
        [Common].Settings.Apply()

        ' ... Prepare the GUI with the correct size and positioning
        Gui.StatusBarMaxTopPosition = graDownload.Top
        ' Moves the download bar below the visible client area so it starts hidden. Its designer
        ' position is kept as the top limit first. Example: Height 600, CaptionHeight 23,
        ' MenuStrip 24 gives 600 - 23 - 24 + 10 = 563 as the bottom limit.
        graDownload.Top = Height - SystemInformation.CaptionHeight - MenuStrip.Height + 10
        Gui.StatusBarMaxBottomPosition = graDownload.Top

        ' Is there a new Comics.xml to be used from Ixmetec directory?
        Startup.StartupSplashStatus("Loading comics")
        Comic.Service.Load()

        ' Runs after the Comics service has loaded.
        If (Locations.UpdateDefaultComicsAfterComicalInstallation()) Then
            Logging.Add(LogType.Information,
                        "New comics database found within the Ixmetec directory. Existing Comics.xml has been upgraded.")
        End If

        If [Common].Settings.Main.EnableUnsafeHeaderParsing Then
            Comic.Service.EnableUnsafeHeaderParsing()
        End If

        ' Are we opening the archive browser at startup?
        If [Common].Settings.Main.ArchiveBrowserOpen Then mnuArchiveBrowser.PerformClick()

        ' Minimise on startup or tray or optionally
        Dim commandline As String = Environment.CommandLine
        ' No tray icon exists on MacOSX, so neither minimising to the tray nor restoring the
        ' maximised state is applied there.
        If Not [Common].Settings.OsPlatform = OsPlatform.MacOSX Then
            ' The command line switch minimises regardless of settings. The saved option needs the
            ' tray icon enabled, otherwise the hidden window would have no way back.
            If (commandline.ToLower().Contains("-minimise") Or commandline.ToLower().Contains("-minimize")) Or
                ([Common].Settings.Main.StartMinimised AndAlso [Common].Settings.Main.ShowTrayIcon) Then
                WindowState = FormWindowState.Minimized
                Hide()
                ' The archive browser may already have been opened just above from the saved
                ' setting, so it is hidden along with the main window.
                If Common.Forms.ArchiveBrowser IsNot Nothing Then Common.Forms.ArchiveBrowser.Hide()
                tmrMinimiseOnStartup.Enabled = True
            ElseIf [Common].Settings.Main.Maximised Then
                WindowState = FormWindowState.Maximized
            End If
        End If

        ' Ready
        UserFired = True

        If cboCategory.Items.Count > Comic.CurrentCategory Then
            cboCategory.SelectedIndex = Comic.CurrentCategory
        Else
            cboCategory.SelectedIndex = 0
        End If

        ' Only need to set this if they want updates get checked.
        If ([Common].Settings.Main.CheckForApplicationUpdate Or [Common].Settings.Main.CheckForNewComics) AndAlso Not Startup.NoStartupUpdateChecks Then
            ' The startup check timer is only enabled when at least one of the two update checks
            ' is turned on.
            tmrStartupUpdateChecks.Enabled = True
        End If

        ' Plug-ins are given the loaded window, then the splash makes way for it.
        Startup.StartupSplashStatus("Loading plug-ins")
        Plugins.Handler.DoSetup()
        Plugins.Handler.InitialiseStandardPlugins()
        If Common.Forms.Splash IsNot Nothing Then Common.Forms.Splash.Close()

        ' Cleared last, after the category selection and timers have been set up.
        IsStartingUp = False
    End Sub

#End Region

#Region "Resized"

    Private Sub Main_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        Gui.SetImagePosition()
    End Sub

#End Region

#Region "Main_FormClosing"

    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Location and size are only meaningful as restore bounds in the Normal state. A minimised
        ' form reports off-screen coordinates, so the last normal bounds are kept instead.
        If WindowState = FormWindowState.Normal Then [Common].Settings.Main.MainWindow = New Rectangle(Location.X,
                                                                                              Location.Y, Width,
                                                                                              Height)
        ' Update timers are stopped before settings are saved and the Comics service is disposed.
        tmrComicUpdateCheck.Enabled = False
        tmrComicUpdatesAvailable.Enabled = False

        ' Stored separately from the window bounds so the next start can maximise the window at
        ' the Maximised check in the load handler.
        [Common].Settings.Main.Maximised = (WindowState = FormWindowState.Maximized)

        ' Shutdown plug-ins run, then every plug-in is disposed.
        Plugins.Handler.InitialiseShutdownPlugins()
        Plugins.Handler.DisposePlugins()

        ' Save user Settings
        [Common].Settings.Save()

        ' Save versions
        Comic.Service.SaveVersions()

        ' Clean up
        Locations.CleanUp()

        ' Dispose of Comics service
        Comic.Service.Dispose()

        ' The tray icon is only created when the platform is not MacOSX, so it must only be
        ' disposed under the same condition.
        If Not [Common].Settings.OsPlatform = OsPlatform.MacOSX Then Systray.Dispose()

        Common.Forms.Main = Nothing
    End Sub

#End Region

#Region "Category"

    Private Sub cboCategory_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyUp
        ' Up and Down keep focus in the combobox so the user can step through categories. Any
        ' other key moves focus to the comic list.
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down Then lvwComics.Focus()
    End Sub

#End Region

End Class
End Namespace
