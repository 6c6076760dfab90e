' Checks comics for updates using a configurable number of background worker threads.
' CheckForComicUpdates runs on the main form's thread: it disables update-related controls, deals
' eligible list items round-robin into per-thread buckets, and starts each non-empty worker.
' Workers call CheckForUpdate on each Definition. The started and finished callbacks marshal onto
' the UI thread, mark list items, and count finished checks. When the count reaches the number
' queued, UpdateCheckFinished reports the result and re-enables the controls. StopPressed stops
' workers between items, and ForceStop aborts them. The all-unread and catch-up flags here are
' also read and changed by Download.
Imports VellaZa.Libraries.Comic
Namespace Comics
    Friend Class Update

#Region "Comic Update Checking"
        ''' <summary>
        ''' Pairs a worker thread with the list items it alone will check.
        ''' </summary>
        Private Class UpdateThread
            Friend Property Thread As Threading.Thread
            Friend Property ListItems As New List(Of ListViewItem)
        End Class
        Private Shared tmrComicUpdateCheck As New System.Windows.Forms.Timer
        Private Shared Property UpdateThreads As List(Of UpdateThread)
        ''' <summary>
        ''' Raised once per finished callback and compared against ComicsToUpdateCheck to detect
        ''' completion.
        ''' </summary>
        Private Shared Property ComicsUpdateChecked As Integer
        Friend Shared Property IsDownloadingAllUnread As Boolean
        Friend Shared Property IsCheckingForUpdates As Boolean
        ''' <summary>
        ''' Number of items queued across all buckets, which is how many finished callbacks
        ''' completion waits for.
        ''' </summary>
        Private Shared Property ComicsToUpdateCheck As Integer
        Friend Shared Property CatchingUpExistsCount As Integer
        Friend Shared Property IsAutoComicUpdateCheck As Boolean
        Friend Shared Property IsCatchingUp As Boolean

        ' Cancel any update checking in progress
        Friend Shared Property StopPressed As Boolean

        Private Delegate Sub CheckForComicUpdatesCB(ByVal lvItems As List(Of ListViewItem))
        ''' <summary>
        ''' The empty-list check runs before marshalling, so it happens on whichever thread called.
        ''' BeginInvoke then posts the real work to the UI thread without waiting.
        ''' </summary>
        Friend Shared Sub CheckForComicUpdates(lvItems As List(Of ListViewItem))
            If lvItems.Count = 0 Then
                Common.Gui.SplashText("No Comics Listed or Selected", "There are no comics listed or selected in the current category. Comic update checking has been aborted.", Enumeration.SplashTextType.Fatal)
                Exit Sub
            End If
            Dim CheckComicUpdate As Boolean = False
            If Common.Forms.Main.InvokeRequired Then
                Dim d As New CheckForComicUpdatesCB(AddressOf CheckForComicUpdates)
                Common.Forms.Main.BeginInvoke(d, New Object() {lvItems})
            Else
                If Not UpdateThreads Is Nothing Then UpdateThreads.Clear()
                Common.Gui.SetNetworkOperation(True, False)
                IsCheckingForUpdates = True
                StopPressed = False
                Dim restrictionText As String = "that are in the currently selected category."
                If Common.Settings.Main.UpdateCheckType = Enumeration.UpdateCheckType.Favourites Then restrictionText = "that are marked as " & Common.Gui.Word_FavouriteInitialCap & "."
                Common.Gui.SplashText("Checking for Comic Updates", "Checking for updates to individual comics. This process can take a few moments to complete, depending on the number of threads running.||Ixmetec is currently checking for " & Common.Settings.Main.UpdateCheckerThreads.ToString & " comics at a time " & restrictionText, Enumeration.SplashTextType.Information)
                Application.DoEvents()
                ComicsUpdateChecked = 0
                ComicsToUpdateCheck = 0
                Helpers.Update.UpdatedComics = 0
                Common.Gui.EnableComboBox(Common.Forms.Main.cboCategory, False)
                Common.Gui.EnableMenuItem(Common.Forms.Main.mnuComics_CheckForUpdates, False)
                Common.Gui.EnableMenuItem(Common.Forms.Main.mnuComics_ForceStopUpdateCheck, True)
                Common.Gui.EnableMenuItem(Common.Forms.Main.mnuComics_Definitions_Reload, False)
                Common.Gui.EnableMenuItem(Common.Forms.Main.mnuHelp_CheckForApplicationUpdates, False)
                Common.Gui.EnableMenuItem(Common.Forms.Main.ctxComics_CheckForUpdate, False)
                Common.Gui.EnableMenuItem(Common.Forms.Main.ctxSystray_CheckForComicUpdates, False)
                Dim loopCounter As Integer = 0
                ' The argument is only an initial capacity. The loop adds one entry per configured
                ' thread.
                UpdateThreads = New List(Of UpdateThread)(Common.Settings.Main.UpdateCheckerThreads - 1)
                For counter = 0 To Common.Settings.Main.UpdateCheckerThreads - 1
                    Dim ut As New UpdateThread
                    With ut
                        .Thread = New Threading.Thread(AddressOf doCheckForComicUpdates)
                        .Thread.Name = "Comic Update Checker #" & counter.ToString
                        .Thread.IsBackground = True
                        UpdateThreads.Add(ut)
                    End With
                Next
                ' New comics are never queued. A manual check queues every other comic. An
                ' automatic check queues all of them in CurrentCategory mode, and only favourites
                ' in Favourites mode.
                For Each lvItem As ListViewItem In lvItems
                    If TypeOf lvItem.Tag Is Definition Then
                        Dim comicDef As Definition = lvItem.Tag
                        If Not comicDef Is Nothing AndAlso Not comicDef.IsNew Then
                            If Common.Settings.Main.UpdateCheckType = Enumeration.UpdateCheckType.CurrentCategory Then CheckComicUpdate = True
                            If Common.Settings.Main.UpdateCheckType = Enumeration.UpdateCheckType.Favourites AndAlso comicDef.IsFavourite Then CheckComicUpdate = True
                            If Not IsAutoComicUpdateCheck Then CheckComicUpdate = True
                            If CheckComicUpdate Then
                                ' Round-robin dealing: with 3 threads and 7 items, the buckets get
                                ' items 1, 4 and 7, then 2 and 5, then 3 and 6.
                                If loopCounter = Common.Settings.Main.UpdateCheckerThreads Then loopCounter = 0
                                UpdateThreads(loopCounter).ListItems.Add(lvItem)
                                loopCounter += 1
                                ComicsToUpdateCheck += 1
                            End If
                            CheckComicUpdate = False
                        End If
                    End If
                Next
                ' With nothing queued, no finished callback will ever arrive, so the check must
                ' end here quietly. Otherwise the controls would stay disabled.
                If ComicsToUpdateCheck = 0 Then
                    If Common.Settings.Main.UpdateCheckType = Enumeration.UpdateCheckType.Favourites Then
                        Common.Gui.SplashText("No Comics To Check", "UpdateCheckType is set to " & Common.Gui.Word_FavouritesInitialCap & " and no comics in the current category have been marked as a " & Common.Gui.Word_Favourite & ".||Either mark as comic as a " & Common.Gui.Word_Favourite & ", or change UpdateCheckType to Category within the Network area of the Settings window.", Enumeration.SplashTextType.Fatal)
                    End If
                    UpdateCheckFinished(True)
                    Exit Sub
                End If
                For Each ut In UpdateThreads
                    ' A thread whose bucket is empty is never started.
                    If ut.ListItems.Count > 0 Then ut.Thread.Start(ut.ListItems)
                Next
            End If
        End Sub
        ''' <summary>
        ''' The debugger steps over this worker loop.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Shared Sub doCheckForComicUpdates(ByVal lvwItems As List(Of ListViewItem))
            If lvwItems Is Nothing Then Exit Sub
            If lvwItems.Count = 0 Then Exit Sub
            Dim comicDef As Definition
            For Each lvItem As ListViewItem In lvwItems
                If Not lvItem Is Nothing AndAlso Not lvItem.Tag Is Nothing Then
                    If TypeOf lvItem.Tag Is Definition Then
                        comicDef = lvItem.Tag
                        ' Runs synchronously on the worker thread. Comics already flagged new are
                        ' skipped, just as they were left out of the queued count.
                        If Not comicDef Is Nothing AndAlso Not comicDef.IsNew Then comicDef.CheckForUpdate(Comic.Service)
                    End If
                    ' Checked after each item, so a stop takes effect between checks, not during
                    ' one. It is left set, so every other worker stops too.
                    If StopPressed Then
                        Exit Sub
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Quiet mode skips every message and notification but still clears the flags and
        ''' re-enables the controls.
        ''' </summary>
        Private Shared Sub UpdateCheckFinished(Optional ByVal quiet As Boolean = False)
            Dim message As String = ""
            Dim state As Enumeration.SplashTextType = Enumeration.SplashTextType.Success
            If Not quiet Then
                ' Cases are tried in order, so one update reports "One comic" even if only one
                ' definition exists. For example, 5 updated out of 40 checked, with 200
                ' definitions, gives "5 of 40". N0 adds group separators, as in 1,234.
                Select Case Helpers.Update.UpdatedComics
                    Case 0
                        message = "No comics have been updated since they were last viewed."
                        state = Enumeration.SplashTextType.Information
                    Case 1
                        message = "One comic has been updated since it was last viewed."
                    Case Comic.Service.Database.Definitions.Count
                        message = "All comics have been updated."
                    Case Else
                        message = Helpers.Update.UpdatedComics.ToString & " of " & ComicsUpdateChecked.ToString("N0") & " comics have been updated since they were last viewed."
                End Select
                ' Version data is saved only if at least one comic changed.
                If Helpers.Update.UpdatedComics > 0 Then Comic.Service.SaveVersions()
                ' The splash is updated only when it is already showing. In hidden mode it is
                ' hidden instead.
                If Common.Gui.SplashVisible Then
                    If Not Common.Gui.IsHidden Then
                        Common.Gui.SplashText(Nothing, "Checking for updates to individual comics. Complete." & vbCrLf & vbCrLf & "Any comics that have been updated since they were last viewed have a green symbol next to them." & vbCrLf & vbCrLf & message, state)
                    Else
                        Common.Gui.SplashText(Nothing, Nothing, Enumeration.SplashTextType.Hide)
                    End If
                End If
                ' A tray notification appears only when the window is minimized or not visible and
                ' something was updated.
                If Common.Forms.Main.WindowState = System.Windows.Forms.FormWindowState.Minimized Or Not Common.Forms.Main.Visible Then
                    If Helpers.Update.UpdatedComics > 0 Then
                        Common.Gui.DisplayNotification(ToolTipIcon.Info, "Updated Comics Are Available", message & " Click here to open Ixmetec.")
                        Common.Gui.DisplaySystrayIcon(Enumeration.SystrayIcon.ComicalNew, True)
                    End If
                End If
            End If
            Update.IsCheckingForUpdates = False
            Update.IsAutoComicUpdateCheck = False
            Common.Gui.SetNetworkOperation(False, False)
            Common.Gui.EnableComboBox(Common.Forms.Main.cboCategory, True)
            Common.Gui.EnableMenuItem(Common.Forms.Main.mnuComics_CheckForUpdates, True)
            Common.Gui.EnableMenuItem(Common.Forms.Main.mnuComics_ForceStopUpdateCheck, False)
            Common.Gui.EnableMenuItem(Common.Forms.Main.mnuComics_Definitions_Reload, True)
            Common.Gui.EnableMenuItem(Common.Forms.Main.mnuHelp_CheckForApplicationUpdates, True)
            Common.Gui.EnableMenuItem(Common.Forms.Main.ctxComics_CheckForUpdate, True)
            Common.Gui.EnableMenuItem(Common.Forms.Main.ctxSystray_CheckForComicUpdates, True)
        End Sub
        Private Delegate Sub Comic_CheckingForUpdateStartedCB(ByRef comics As VellaZa.Libraries.Comic.Comics, ByRef comicDefinition As Definition)
        ''' <summary>
        ''' If checking or posting to the form throws, the call returns silently, so the worker
        ''' thread is not interrupted. The list item may be Nothing when the comic is not listed.
        ''' </summary>
        Friend Shared Sub Comic_CheckingForUpdateStarted(ByRef comics As VellaZa.Libraries.Comic.Comics, ByRef comicDefinition As Definition)
            Try
                If Common.Forms.Main Is Nothing Then Exit Sub
                If Common.Forms.Main.InvokeRequired Then
                    Dim d As New Comic_CheckingForUpdateStartedCB(AddressOf Comic_CheckingForUpdateStarted)
                    Common.Forms.Main.BeginInvoke(d, New Object() {comics, comicDefinition})
                    Exit Sub
                End If
            Catch ex As Exception
                Exit Sub
            End Try
            Dim lvi As ListViewItem = Helpers.Update.FindListviewItemByComic(comicDefinition)
            If Not lvi Is Nothing Then Common.Gui.SetListviewItemImage(lvi, Enumeration.ListviewItemImage.Checking, True)
        End Sub
        Private Delegate Sub Comic_CheckingForUpdateFinishedCB(ByRef comics As VellaZa.Libraries.Comic.Comics, ByRef comicDefinition As Definition)
        ''' <summary>
        ''' Every counter change happens after marshalling to the UI thread, so finished callbacks
        ''' from different workers update the shared counts one at a time. With 2 queued, the second
        ''' call brings the count to 2 and finishes the check.
        ''' </summary>
        Friend Shared Sub Comic_CheckingForUpdateFinished(ByRef comics As VellaZa.Libraries.Comic.Comics, ByRef comicDefinition As Definition)
            If Common.Forms.Main Is Nothing Then Exit Sub
            If Common.Forms.Main.InvokeRequired Then
                Dim d As New Comic_CheckingForUpdateFinishedCB(AddressOf Comic_CheckingForUpdateFinished)
                Common.Forms.Main.BeginInvoke(d, New Object() {comics, comicDefinition})
            Else
                ' A comic counts as updated when it is flagged new after its check.
                If comicDefinition.IsNew Then Helpers.Update.UpdatedComics += 1
                ComicsUpdateChecked += 1
                Common.Gui.SetListviewItemImage(Helpers.Update.FindListviewItemByComic(comicDefinition), False)
                If ComicsUpdateChecked >= ComicsToUpdateCheck Then UpdateCheckFinished(False)
            End If
        End Sub
        ''' <summary>
        ''' Only threads that had items can have been started, so only those are aborted. Exceptions
        ''' from Abort are ignored, and the check is then reported as finished with a normal
        ''' summary.
        ''' </summary>
        Friend Shared Sub ForceStop()
            For Each ut As UpdateThread In UpdateThreads
                If Not ut.ListItems Is Nothing AndAlso ut.ListItems.Count > 0 AndAlso Not ut.Thread Is Nothing Then
                    Try
                        ut.Thread.Abort()
                    Catch ex As Exception
                    End Try
                End If
            Next
            UpdateCheckFinished(False)
        End Sub
#End Region

    End Class
End Namespace
