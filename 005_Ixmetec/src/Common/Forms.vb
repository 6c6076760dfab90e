' Keeps one shared reference per application window and opens each window owned by the main
' window. The log and archive browser calls act as toggles: they create and show the window while
' its field is Nothing and close it otherwise, so a later call reopens it only once the field is
' Nothing again.
Namespace Common
Friend Class Forms
#Region "Properties"
    Friend Shared Main As Ixmetec.Forms.Main
    Friend Shared ArchiveBrowser As Ixmetec.Forms.ArchiveBrowser
    Friend Shared Log As Ixmetec.Forms.Log
    Friend Shared Database As Ixmetec.Forms.Database
    Friend Shared Settings As Ixmetec.Forms.Settings
    Friend Shared About As Ixmetec.Forms.About
    Friend Shared Splash As Ixmetec.Forms.Splash
#End Region

    ''' <summary>
    ''' Shown before the settings load; Startup.StartupSplashStatus writes on it and the main
    ''' window closes it once it has loaded.
    ''' </summary>
    Friend Shared Sub ShowSplash()
        Splash = New Ixmetec.Forms.Splash
        Splash.Show()
        Splash.Refresh()
    End Sub
    ''' <summary>
    ''' Hides or shows the main window, as its tray menu item does.
    ''' </summary>
    Friend Shared Sub ToggleMainWindow()
        ' Needs Main to be set; PerformClick runs the menu item's click handler.
        Main.ctxSystray_ToggleWindow.PerformClick()
    End Sub

    Friend Shared Sub ShowImportDirectory(ByVal directory As String)
        Dim dialog As New Ixmetec.Forms.ImportDirectory(directory)
        dialog.ShowDialog(Main)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        dialog.Dispose()
    End Sub
    Friend Shared Sub ShowLog()
        If Log Is Nothing Then
            Log = New Ixmetec.Forms.Log
            Log.Show(Main)
        Else
            Log.Close()
        End If
    End Sub
    Friend Shared Sub ShowArchiveBrowser()
        If ArchiveBrowser Is Nothing Then
            ArchiveBrowser = New Ixmetec.Forms.ArchiveBrowser
            ArchiveBrowser.Show(Main)
        Else
            ArchiveBrowser.Close()
        End If
    End Sub
    Friend Shared Sub ShowDatabase()
        Database = New Ixmetec.Forms.Database
        ' Centres on the main window with integer division, e.g. Left 100, width 800, dialog width
        ' 400 gives 100 + 400 - 200 = 300.
        Database.Left = Main.Left + Main.Width \ 2 - Database.Width \ 2
        Database.Top = Main.Top + Main.Height \ 2 - Database.Height \ 2
        Database.Show(Main)
    End Sub
    Friend Shared Sub ShowSettings()
        Settings = New Ixmetec.Forms.Settings
        Settings.ShowDialog(Main)
    End Sub
    Friend Shared Sub ShowAbout()
        About = New Ixmetec.Forms.About
        About.ShowDialog(Main)
    End Sub
End Class
End Namespace
