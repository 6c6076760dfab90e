' Holds the application's settings and pushes them onto the main window and the comic service.
' Load reads Main and the shared User and System settings from their XML files, and Save writes
' Main back. Apply copies Main into Forms.Main, its timers and the comic service settings, then
' logs the timer state. DetectOs decides the platform at startup, and OsPlatform reports it to
' Apply and to Locations.
Namespace Common
    Friend Class Settings
        ''' <summary>
        ''' Stays Windows unless DetectOs finds a Unix-like system.
        ''' </summary>
        Private Shared _osPlatform As Enumeration.OsPlatform = Enumeration.OsPlatform.Windows
        Friend Shared ReadOnly Property OsPlatform() As Enumeration.OsPlatform
            Get
                Return _osPlatform
            End Get
        End Property

        Friend Shared Main As New Ixmetec.Types.Settings
        ''' <summary>
        ''' The shared settings that the modules edit (SettingsUser.xml, SettingsSystem.xml). Inside
        ''' this class System names this field, so framework types are written Global.System here.
        ''' </summary>
        Friend Shared User As New Global.Ixmetec.Settings.User
        Friend Shared System As New Global.Ixmetec.Settings.System

#Region "Settings Management Methods"
        Friend Shared Sub Load()
            ' If loading yields Nothing, defaults from a new Settings object are used instead.
            Main = Helpers.Xml.Load(Of Ixmetec.Types.Settings)(Locations.File.Settings)
            If Main Is Nothing Then Main = New Types.Settings
            ' Starting minimised needs the tray icon to bring the window back.
            If Main.StartMinimised AndAlso Main.ShowTrayIcon = False Then Main.ShowTrayIcon = True
            ' Forced on at every load, whatever value was saved.
            Main.AutoDownloadOnViewNextNewComic = True
            User = Global.Ixmetec.Settings.User.Load(Locations.File.SettingsUser)
            System = Global.Ixmetec.Settings.System.Load(Locations.File.SettingsSystem)
        End Sub

        Friend Shared Sub Save()
            ' Same rule as in Load, so a file saved here does not hold start-minimised without a
            ' tray icon.
            If Main.StartMinimised AndAlso Main.ShowTrayIcon = False Then Main.ShowTrayIcon = True
            Try
                Helpers.Xml.Save(Main, Locations.File.Settings)
            Catch ex As Exception
                ' Continue as we can try and save it when Ixmetec closes.
            End Try
        End Sub

        ''' <summary>
        ''' Needs Load to have run and Forms.Main to exist, since each step reads Main and writes to
        ''' the main form or the comic service.
        ''' </summary>
        Friend Shared Sub Apply()
            ' A stored size of 0 by 0 counts as no saved placement and leaves the form's own
            ' position and size.
            If Main.MainWindow.Width > 0 OrElse Main.MainWindow.Height > 0 Then

                ' The saved place wins over the window's own start position.
                Forms.Main.StartPosition = FormStartPosition.Manual
                Forms.Main.Location = New Point(Main.MainWindow.Left, Main.MainWindow.Top)
                Forms.Main.Size = New Size(Main.MainWindow.Width, Main.MainWindow.Height)

            End If

            ' Parsed as (OsPlatform = MacOSX) = False, so tray visibility follows the setting on
            ' every platform except Mac OS X, where Systray is left untouched.
            If Settings.OsPlatform = Enumeration.OsPlatform.MacOSX = False Then Forms.Main.Systray.Visible = Main.ShowTrayIcon
            Forms.Main.SplitContainer.SplitterDistance = Main.SplitterX

            ' The stored category number is cast straight to the enum.
            Comics.Comic.CurrentCategory = CType(Main.LastSelectedCategory, Enumeration.ComicsCategory)
            Comics.Comic.Service.Settings.ImageFilename = Locations.File.ComicImage

            Comics.Comic.Service.Settings.NetworkReadBuffer = Main.NetworkReadBuffer
            ' The setting is in seconds and the service takes milliseconds, so 30 becomes 30000.
            Comics.Comic.Service.Settings.NetworkTimeout = Main.NetworkTimeout * 1000
            Comics.Comic.Service.Settings.CacheDuration = Main.ComicImageCacheTimeout
            Comics.Comic.CurrentFilename = Locations.File.ComicImage

            Forms.Main.mnuZoomIn.Visible = Main.ShowZoomControls
            Forms.Main.mnuZoomOut.Visible = Main.ShowZoomControls

            ' Clearing the tooltip on the picture turns off the hover text; nothing here sets it
            ' back when the setting is on.
            If Main.ShowAltTextOnImageHover = False Then Forms.Main.ToolTip.SetToolTip(Forms.Main.picComic, "")

            Comics.Comic.Service.Settings.DeleteImageAfterDownload = False
            ' For the moment, this is to prevent doing this during the support request. There's a proper mechanism
            ' in place that copies files into the Cache directory.            

            If Main.VirtualComicSorting = Enumeration.VirtualGrouping.Mix Then
                ' With Mix grouping the listview sorts ascending by itself; other groupings switch
                ' its own sorting off.
                Forms.Main.lvwComics.Sorting = SortOrder.Ascending
            Else
                ' Force filter-update? It may use multiple sorting columns / order.
                Forms.Main.lvwComics.Sorting = SortOrder.None
            End If

            ' A configured but unwritable archive path switches archiving off in Main after
            ' warning the user; the indicator is only updated inside this branch.
            If Not Main.ArchiveComics = Enumeration.ArchiveComicsType.None Then
                If Helpers.Path.IsWritable(Main.ArchivePath, Global.System.Windows.Forms.Application.ProductName) = False Then
                    Windows.Forms.MessageBox.Show("The comic archive path below is not writable (or it simply may not exist). Comic archiving has been disabled until a new path is chosen in Settings." & vbNewLine & vbNewLine & _
                                                  "    Path: " & Main.ArchivePath, "Archive Comics", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Main.ArchiveComics = Enumeration.ArchiveComicsType.None
                End If

                Forms.Main.mnuArchiveIndicator.Visible = Not Main.ArchiveComics = Enumeration.ArchiveComicsType.None
            End If


            ' Enable/Disable automatic update timers.
            Forms.Main.tmrScheduledDownloading.Enabled = Main.ScheduledUpdates AndAlso Main.ScheduledUpdateTime.Length > 0

            If Main.ComicUpdateCheckInterval > 0 Then
                ' Disabling before the Interval change and re-enabling afterwards restarts the
                ' countdown with the new value.
                Forms.Main.tmrComicUpdateCheck.Enabled = False
                ' Minutes to milliseconds: an interval of 60 gives 60 * 1000 * 60 = 3,600,000 ms.
                Forms.Main.tmrComicUpdateCheck.Interval = Main.ComicUpdateCheckInterval * 1000 * 60
                Forms.Main.tmrComicUpdateCheck.Enabled = True
            Else
                Forms.Main.tmrComicUpdateCheck.Enabled = False
                Common.Logging.Add(Enumeration.LogType.Tip, "Update-checking is disabled as the check interval isn't above zero. Interval is " & Main.ComicUpdateCheckInterval.ToString & ".")
            End If

            ' Adds a blank separator only when the last entry is not already blank, so the timer
            ' block never follows two blank rows.
            If Common.Logging.Log.Count > 0 AndAlso Common.Logging.Log(Common.Logging.Log.Count - 1).Text.Length <> 0 Then Common.Logging.Add()
            Common.Logging.Add(Enumeration.LogType.Debug, "Timer Information")
            Common.Logging.Add(Enumeration.LogType.Debug, "  tmrComicUpdateCheck.Enabled: " & Forms.Main.tmrComicUpdateCheck.Enabled.ToString & ", .Interval: " & Forms.Main.tmrComicUpdateCheck.Interval & "ms.")
            Common.Logging.Add(Enumeration.LogType.Debug, "  tmrComicUpdatesAvailable.Enabled: " & Forms.Main.tmrComicUpdatesAvailable.Enabled.ToString & ", .Interval: " & Forms.Main.tmrComicUpdatesAvailable.Interval & "ms.")
            Common.Logging.Add(Enumeration.LogType.Debug, "  tmrScheduledDownloading.Enabled: " & Forms.Main.tmrScheduledDownloading.Enabled.ToString & ", .Interval: " & Forms.Main.tmrScheduledDownloading.Interval & "ms.")
            Common.Logging.Add(Enumeration.LogType.Debug, "  tmrStartupUpdateChecks.Enabled: " & Forms.Main.tmrStartupUpdateChecks.Enabled.ToString & ", .Interval: " & Forms.Main.tmrStartupUpdateChecks.Interval & "ms.")
            If Main.ScheduledUpdates = True Then Common.Logging.Add(Enumeration.LogType.Debug, "  ScheduledUpdates: " & Main.ScheduledUpdateTime)
            Common.Logging.Add()
        End Sub
#End Region

#Region "Platform Detection Methods"
        ''' <summary>
        ''' Only Unix platform IDs are examined further; elsewhere the Windows default is kept. On
        ''' Unix, the output of uname -a decides: darwin means Mac OS X, anything else Linux.
        ''' </summary>
        Friend Shared Sub DetectOs()
            If Environment.OSVersion.Platform <> PlatformID.Unix Then Return

            ' Output is redirected so it can be read below; no shell and no window are used.
            Dim startInfo As New Global.System.Diagnostics.ProcessStartInfo("uname", "-a") With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True}
            Try
                Dim process As Global.System.Diagnostics.Process = Global.System.Diagnostics.Process.Start(startInfo)
                ' Waits for uname to finish before reading all of its output.
                process.WaitForExit()
                Dim kernel As String = process.StandardOutput.ReadToEnd
                If kernel.ToLower.Contains("darwin") Then
                    _osPlatform = Enumeration.OsPlatform.MacOSX : Return
                Else
                    _osPlatform = Enumeration.OsPlatform.Linux : Return
                End If
            Catch ex As Exception
                ' If an error appears in the uname command itself, it's treated
                ' as Linux because there's no viable reason to handle it here.
                ' If something broke the uname command so badly a managed exception 
                ' was thrown, Ixmetec isn't going to work.
                _osPlatform = Enumeration.OsPlatform.Linux
            End Try
        End Sub
#End Region

    End Class ' Settings
End Namespace
