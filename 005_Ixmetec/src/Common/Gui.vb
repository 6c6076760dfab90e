' Wraps the main form's controls in shared helpers that other code calls to show splash messages,
' the comic image and its alt text, download progress, tray notifications and list icons. Most
' helpers first check InvokeRequired on Forms.Main and, from a worker thread, re-enter themselves
' on the UI thread through the matching delegate at the end of the class. Invoke blocks the caller
' until the UI work is done, while BeginInvoke queues it and returns at once. Shared fields hold
' the display state (fullscreen, splash, tray icons, localized words, status bar bounds) that
' several helpers read. SetupLanguage has to run before SetupCategoriesCombobox and SetLanguage so
' that they pick up the regional spelling.
Option Explicit On
Imports VellaZa.Suite.Controls

Namespace Common

    Friend Class Gui

        ''' <summary>
        ''' Read by SetImagePosition and SetWelcomeColours: it switches the welcome panel to the
        ''' dark palette and makes the overflow test use the form width.
        ''' </summary>
        Friend Shared IsFullscreen As Boolean
        Friend Shared IsHidden As Boolean
        ''' <summary>
        ''' Set by SplashText: False after a Hide request, True after any other type.
        ''' </summary>
        Friend Shared SplashVisible As Boolean
        ''' <summary>
        ''' Tray icons that DisplaySystrayIcon assigns by reference, so both must be loaded before
        ''' it is called.
        ''' </summary>
        Friend Shared SystrayIcon As Icon
        Friend Shared SystrayIconNew As Icon

        'Language
        Friend Shared Word_FavouritesInitialCap As String = "Favourites"
        ''' <summary>
        ''' Default British spellings; SetupLanguage swaps all four for US spellings when the
        ''' culture is en-US.
        ''' </summary>
        Friend Shared Word_FavouriteInitialCap As String = "Favourite"
        Friend Shared Word_Favourites As String = "favourites"
        Friend Shared Word_Favourite As String = "favourite"

        'Controls display methods

        Friend Shared Sub SplashText(ByVal title As String, ByVal body As String, ByVal type As Ixmetec.Enumeration.SplashTextType)
            ' Called from a worker thread, the call is marshalled through Invoke, so the caller
            ' waits until the panel has been updated.
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SplashTextCB(AddressOf SplashText)
                Forms.Main.Invoke(d, New Object() {title, body, type})
                Exit Sub
            End If

            ' The flag is recorded before the early exit so that hiding also clears it.
            SplashVisible = (type <> Ixmetec.Enumeration.SplashTextType.Hide)

            If type = Ixmetec.Enumeration.SplashTextType.Hide Then
                Forms.Main.graInformation.Visible = False
                Exit Sub
            End If

            ' A Nothing title or body keeps the text already on the panel, so callers can change
            ' only the colour.
            If title IsNot Nothing Then
                Forms.Main.labHeader.Text = title
            End If

            If body IsNot Nothing Then
                ' A pipe in the body becomes a line break, so "a||b" gives a blank line between a
                ' and b.
                Forms.Main.labBody.Text = body.Replace("|", vbCrLf)
            End If

            Dim colorL, colorR As Color

            ' Each type takes a pale colour for both edges of the gradient and a stronger colour
            ' for the middle.
            Select Case type
                Case Enumeration.SplashTextType.Information
                    colorL = Color.WhiteSmoke
                    colorR = Color.FromArgb(180, 180, 180)
                Case Enumeration.SplashTextType.Success
                    colorL = Color.Honeydew
                    colorR = Color.PaleGreen
                Case Enumeration.SplashTextType.Fatal
                    colorL = Color.MistyRose
                    colorR = Color.Tomato
            End Select

            Forms.Main.graInformation.LeftColor = colorL
            Forms.Main.graInformation.RightColor = colorL
            Forms.Main.graInformation.MiddleColor = colorR

            If Not Forms.Main.graInformation.Visible Then
                Forms.Main.graInformation.Visible = True
            End If

            ' The refresh is forced so the gradient repaints at once even when the panel was
            ' already visible.
            Forms.Main.graInformation.Refresh()
        End Sub

        ''' <summary>
        ''' The entries are appended in display order with two separator rows. Calling this twice
        ''' would add every entry again. The favourites label reads Word_Favourite, so SetupLanguage
        ''' must run first.
        ''' </summary>
        Friend Shared Sub SetupCategoriesCombobox()
            Dim categoryAll As New ImageComboItem("All Comics")
            categoryAll.Image = My.Resources.film
            Dim categoryAllDefault As New ImageComboItem("Default Comics")
            categoryAllDefault.Image = My.Resources.document
            Dim categoryUser As New ImageComboItem("My Comics")
            categoryUser.Image = My.Resources.user
            Dim categoryFaves As New ImageComboItem("My " & Word_Favourite & " Comics")
            categoryFaves.Image = My.Resources.heart
            Dim categoryImport As New ImageComboItem("Imported Comics")
            categoryImport.Image = My.Resources.element_into
            Dim categoryLine0 As New ImageComboItem("-")
            categoryLine0.IsSeperator = True
            Dim categoryEditors As New ImageComboItem("Editor's Picks")
            categoryEditors.Image = My.Resources.star_yellow
            Dim categoryLine1 As New ImageComboItem("-")
            categoryLine1.IsSeperator = True
            Dim categoryAtoE As New ImageComboItem("Everyone Comics")
            Dim categoryKtoM As New ImageComboItem("Teen Comics")
            Dim categorySROnly As New ImageComboItem("Adult Comics")
            Forms.Main.cboCategory.Items.AddRange(New ImageComboItem() {categoryAll, categoryAllDefault, _
                                         categoryUser, categoryFaves, categoryImport, categoryLine0, _
                                         categoryEditors, categoryLine1, categoryAtoE, categoryKtoM, categorySROnly})
        End Sub

        ''' <summary>
        ''' A missing file gives a Nothing item, and SetComicImage then shows the welcome panel. The
        ''' alt text is looked up by the file name without its extension, so "comic.png" is looked
        ''' up as "comic".
        ''' </summary>
        Friend Shared Sub SetComicImageByFilename(ByVal fileName As String)
            Dim comicItem As VellaZa.Libraries.Comic.Definition.ComicItem = Nothing

            If Helpers.IO.FileExists(fileName) Then
                comicItem = New VellaZa.Libraries.Comic.Definition.ComicItem()
                comicItem.Image = VellaZa.Libraries.Comic.Utility.Imaging.LoadImage(fileName, Nothing)

                Dim altItem As Types.AltItem = Comics.Comic.GetAltText(IO.Path.GetFileNameWithoutExtension(fileName))
                If altItem IsNot Nothing Then
                    comicItem.TitleText = altItem.AltText
                End If
            End If

            SetComicImage(comicItem)
        End Sub

        ''' <summary>
        ''' Shows the comic or, for Nothing, clears it and shows the welcome panel. It also enables
        ''' the image-related menu items only while a comic is shown.
        ''' </summary>
        Friend Shared Sub SetComicImage(ByVal comicItem As VellaZa.Libraries.Comic.Definition.ComicItem)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetComicImageCB(AddressOf SetComicImage)
                Forms.Main.Invoke(d, New Object() {comicItem})
                Exit Sub
            End If

            If comicItem Is Nothing Then
                Forms.Main.picComic.Image = Nothing
                Forms.Main.picComic.Visible = False
                Forms.Main.panelContainer.Refresh()
            Else
                Forms.Main.picComic.Image = comicItem.Image

                If comicItem IsNot Nothing AndAlso comicItem.TitleText.Length > 0 Then
                    Dim altItem As New Types.AltItem()
                    altItem.AltText = comicItem.TitleText
                    DisplayComicAltText(altItem)
                Else
                    DisplayComicAltText(Nothing)
                End If

                ' Scrolling goes back to the top-left before the new image appears.
                ' SetImagePosition and UpdateBackgroundColor both read picComic.Image, so they
                ' must run after it is assigned.
                Forms.Main.panelContainer.AutoScrollPosition = Point.Empty
                Forms.Main.picComic.Visible = True

                SetImagePosition()
                UpdateBackgroundColor()
            End If

            ' The same test drives the welcome panel and every menu toggle below, so a comic on
            ' screen always enables them together.
            Dim showWelcomePanel As Boolean = (comicItem Is Nothing)
            If showWelcomePanel Then
                DisplayComicAltText(Nothing)
            End If

            Forms.Main.panelWelcome.Visible = showWelcomePanel
            Forms.Main.mnuFile_SaveComicImage.Enabled = Not showWelcomePanel
            Forms.Main.mnuEdit_Rotation.Enabled = Not showWelcomePanel
            Forms.Main.mnuEdit_Zoom.Enabled = Not showWelcomePanel
            Forms.Main.mnuEdit_CopyComicToClipboard.Enabled = Not showWelcomePanel
            Forms.Main.mnuEdit_ClearComicImage.Enabled = Not showWelcomePanel
            Forms.Main.mnuZoomIn.Enabled = Not showWelcomePanel
            Forms.Main.mnuZoomOut.Enabled = Not showWelcomePanel
            Forms.Main.ctxComicImage_ViewPublisher.Enabled = Not showWelcomePanel
            Forms.Main.ctxComicImage_ViewWebPage.Enabled = Not showWelcomePanel
        End Sub

        ''' <summary>
        ''' The alt-text panel and its context-menu entry are shown only when a current comic exists
        ''' and an alt item was passed. In every other case the tooltip is cleared.
        ''' </summary>
        Friend Shared Sub DisplayComicAltText(ByVal altItem As Types.AltItem)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New DisplayComicAltTextCB(AddressOf DisplayComicAltText)
                Forms.Main.Invoke(d, New Object() {altItem})
                Exit Sub
            End If

            If Comics.Comic.CurrentComic IsNot Nothing AndAlso altItem IsNot Nothing Then
                Forms.Main.picComic.Height += Forms.Main.graAltText.Height + 8
                ' The decoded text is kept in the label's Tag, and the tooltip and other readers
                ' take it from there.
                Forms.Main.labAltText.Tag = VellaZa.Libraries.Comic.Utility.String.UrlDecode(altItem.AltText)

                If Settings.Main.ShowAltTextOnImageHover Then
                    Forms.Main.ToolTip.SetToolTip(Forms.Main.picComic, CStr(Forms.Main.labAltText.Tag))
                End If
            Else
                Forms.Main.ToolTip.SetToolTip(Forms.Main.picComic, "")
            End If

            Forms.Main.graAltText.Visible = (Comics.Comic.CurrentComic IsNot Nothing AndAlso altItem IsNot Nothing)
            Forms.Main.ctxComicImage_ViewAltText.Enabled = (Comics.Comic.CurrentComic IsNot Nothing AndAlso altItem IsNot Nothing)
        End Sub

        Friend Shared Sub SetProgressDisplayPanel(ByVal visible As Boolean)
            ' Defaults the caption to "Downloading".
            SetProgressDisplayPanel(visible, "Downloading")
        End Sub

        ''' <summary>
        ''' Only sets the slide direction and starts the animation timer. The panel then moves on
        ''' later timer ticks, so this call returns before the slide finishes.
        ''' </summary>
        Friend Shared Sub SetProgressDisplayPanel(ByVal visible As Boolean, ByVal text As String)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetProgressDisplayPanelCB(AddressOf SetProgressDisplayPanel)
                Forms.Main.BeginInvoke(d, New Object() {visible, text})
                Exit Sub
            End If

            StatusBarComingOnscreen = visible
            tmrTransitionStatusBar.Enabled = True
            Forms.Main.labDownload.Text = text
        End Sub

        ''' <summary>
        ''' Bounds for the slide: the panel moves up until its Top reaches StatusBarMaxTopPosition
        ''' and down until it reaches StatusBarMaxBottomPosition.
        ''' </summary>
        Friend Shared StatusBarMaxTopPosition As Integer
        Friend Shared StatusBarMaxBottomPosition As Integer
        Private Shared StatusBarComingOnscreen As Boolean

        ''' <summary>
        ''' A Windows Forms timer, so Tick runs on the UI thread and may move the panel directly. At
        ''' 10 ms it moves 2 pixels per tick, so a 20-pixel slide takes about 10 ticks.
        ''' </summary>
        Private Shared WithEvents tmrTransitionStatusBar As New Timer With {.Interval = 10}
        Private Shared Sub tmrTransitionStatusBar_Tick(sender As Object, e As EventArgs) Handles tmrTransitionStatusBar.Tick
            ' Each tick steps toward the bound for the current direction and turns the timer off
            ' once the bound is reached or passed. A later SetProgressDisplayPanel call can
            ' reverse the direction mid-slide.
            If StatusBarComingOnscreen Then
                If Forms.Main.graDownload.Top <= StatusBarMaxTopPosition Then
                    tmrTransitionStatusBar.Enabled = False
                    Exit Sub
                Else
                    Forms.Main.graDownload.Top -= 2
                End If
            Else
                If Forms.Main.graDownload.Top >= StatusBarMaxBottomPosition Then
                    tmrTransitionStatusBar.Enabled = False
                    Exit Sub
                Else
                    Forms.Main.graDownload.Top += 2
                End If
            End If
        End Sub

        Friend Shared Sub SetProgressBarStyle(ByVal style As ProgressBarStyle)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetProgressBarStyleCB(AddressOf SetProgressBarStyle)
                Forms.Main.BeginInvoke(d, New Object() {style})
                Exit Sub
            End If

            Forms.Main.prgDownload.Style = style
        End Sub

        ''' <summary>
        ''' A positive maximum sets up a continuous bar from 0 to that maximum. Zero or a negative
        ''' maximum gives a marquee bar with no range.
        ''' </summary>
        Friend Shared Sub SetProgress(
           ByVal visible As Boolean,
           ByVal maximum As Integer,
           ByVal increment As Integer)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetProgressCB(AddressOf SetProgress)
                Forms.Main.BeginInvoke(d, New Object() {visible, maximum, increment})
                Exit Sub
            End If

            If maximum > 0 Then
                ' Value is reset to 0 before the new Maximum is applied.
                Forms.Main.prgDownload.Value = 0
                Forms.Main.prgDownload.Maximum = maximum
                Forms.Main.prgDownload.Style = ProgressBarStyle.Continuous
            Else
                Forms.Main.prgDownload.Value = 0
                Forms.Main.prgDownload.Maximum = 0
                Forms.Main.prgDownload.Style = ProgressBarStyle.Marquee
            End If

            'Auto-hide when not visible
            If Not visible Then
                ' Hiding goes through the sliding status panel, not the bar itself.
                SetProgressDisplayPanel(False)
            End If

            'Reset value to zero on start
            If increment <> 0 Then
                Forms.Main.prgDownload.Value = 0
            End If
        End Sub

        Friend Shared Sub SetFormCursor(ByVal form As Form, ByVal cursor As Cursor)

            ' The check is made against Forms.Main even when another form is passed, since both
            ' belong to the same UI thread.
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetFormCursorCB(AddressOf SetFormCursor)
                Forms.Main.BeginInvoke(d, New Object() {form, cursor})
                Exit Sub
            End If

            form.Cursor = cursor
        End Sub

        'Colours
        Friend Shared Sub UpdateBackgroundColor()
            'Valid?
            Dim bitmap As Bitmap = CType(Forms.Main.picComic.Image, Bitmap)

            Dim cornerColor As Color = Color.White
            If bitmap IsNot Nothing Then
                cornerColor = bitmap.GetPixel(0, 0)
            End If

            Forms.Main.picComic.BackColor = cornerColor
            Forms.Main.panelContainer.BackColor = cornerColor
            Forms.Main.graAltText.LeftColor = cornerColor

            'Dynamic altText panel color
            If cornerColor.GetBrightness >= 0.8F Then
                Forms.Main.graAltText.RightColor = ControlPaint.Dark(cornerColor, 0.0F)
            Else
                Forms.Main.graAltText.RightColor = ControlPaint.LightLight(cornerColor)
            End If

            'Dynamic text color
            If cornerColor.GetBrightness <= 0.2F Then
                Forms.Main.labAltText.ForeColor = ControlPaint.Dark(Color.White, 0.0F)
            Else
                Forms.Main.labAltText.ForeColor = Color.Black
            End If
        End Sub

        'Updates display with recently downloaded comic
        Friend Shared Sub UpdateComicDownloadedState(ByVal successful As Boolean)
            ' Called when a download ends. A failure shows the fatal splash unless the user
            ' cancelled. Success or a cancel hides the splash.
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New UpdateComicDownloadedStateCB(AddressOf UpdateComicDownloadedState)
                Forms.Main.BeginInvoke(d, New Object() {successful})
                Exit Sub
            End If

            If Not successful AndAlso Not Comics.Download.DownloadProgressCallBack.Cancel Then
                SplashText("Download Error", "There was an error downloading the comic.||Please check the log (Ctrl+L) for additional information.", Enumeration.SplashTextType.Fatal)
            Else
                SplashText(Nothing, Nothing, Enumeration.SplashTextType.Hide)
            End If
        End Sub

        ''' <summary>
        ''' Compares the culture name in lower case, so "en-US" matches. Every other culture keeps
        ''' the British defaults.
        ''' </summary>
        Friend Shared Sub SetupLanguage()
            If Globalization.CultureInfo.CurrentCulture.Name.ToLower() = "en-us" Then
                Word_FavouritesInitialCap = "Favorites"
                Word_FavouriteInitialCap = "Favorite"
                Word_Favourites = "favorites"
                Word_Favourite = "favorite"
            End If
        End Sub

        ''' <summary>
        ''' Replaces placeholders in the designer text: %UFAVE% with the capitalized word, %LFAVE%
        ''' with its lower-case form and %FAVES% with the plural. Once replaced, the placeholders
        ''' are gone, so a second call changes nothing.
        ''' </summary>
        Friend Shared Sub SetLanguage()
            Forms.Main.ctxComics_ToggleFavourite.Text = Forms.Main.ctxComics_ToggleFavourite.Text.Replace("%UFAVE%", Word_FavouriteInitialCap)
            Forms.Main.labWelcome_Body.Text = Forms.Main.labWelcome_Body.Text.Replace("%UFAVE%", Word_FavouriteInitialCap)
            Forms.Main.labWelcome_Body.Text = Forms.Main.labWelcome_Body.Text.Replace("%LFAVE%", Word_FavouriteInitialCap.ToLower())
            Forms.Main.labWelcome_Body.Text = Forms.Main.labWelcome_Body.Text.Replace("%FAVES%", Word_Favourites)
        End Sub

        'Colours, fonts, all things pretty
        Friend Shared Sub SetWelcomeColours()
            If Not IsFullscreen Then
                Forms.Main.panelWelcome.LeftColor = SystemColors.Control
                Forms.Main.panelWelcome.RightColor = SystemColors.ControlLightLight
                Forms.Main.labWelcome_Title.ForeColor = Color.Gray
                Forms.Main.labWelcome_Body.ForeColor = Color.FromArgb(64, 64, 64)
                Forms.Main.labWelcome_Legend_NewComic.ForeColor = Color.Black
                Forms.Main.labWelcome_Legend_CheckingForUpdate.ForeColor = Color.Black
                Forms.Main.labWelcome_Legend_NewDownloaded.ForeColor = Color.Black
                Forms.Main.labWelcome_Legend_Error.ForeColor = Color.Black
                Forms.Main.labWelcome_Legend_Downloading.ForeColor = Color.Black
                Forms.Main.labDonate.ForeColor = Color.DimGray
            Else
                Forms.Main.panelWelcome.LeftColor = Color.FromArgb(32, 32, 32)
                Forms.Main.panelWelcome.RightColor = Color.FromArgb(0, 0, 0)
                Forms.Main.labWelcome_Title.ForeColor = Color.Gray
                Forms.Main.labWelcome_Body.ForeColor = Color.FromArgb(200, 200, 200)
                Forms.Main.labWelcome_Legend_NewComic.ForeColor = Color.FromArgb(175, 175, 175)
                Forms.Main.labWelcome_Legend_CheckingForUpdate.ForeColor = Color.FromArgb(175, 175, 175)
                Forms.Main.labWelcome_Legend_NewDownloaded.ForeColor = Color.FromArgb(175, 175, 175)
                Forms.Main.labWelcome_Legend_Error.ForeColor = Color.FromArgb(175, 175, 175)
                Forms.Main.labWelcome_Legend_Downloading.ForeColor = Color.FromArgb(175, 175, 175)
                Forms.Main.labDonate.ForeColor = Color.White
            End If
        End Sub

        'Displays the comic image within the panel as per user settings
        Friend Shared Sub SetImagePosition()

            If Forms.Main Is Nothing Then
                Return
            End If

            If Forms.Main.picComic.Image Is Nothing Then
                Return
            End If

            Dim left As Integer = 0
            Dim top As Integer = 0

            Dim imageWidth As Integer = Forms.Main.picComic.Image.Width
            Dim imageHeight As Integer = Forms.Main.picComic.Image.Height

            Dim containerWidth As Integer = Forms.Main.panelContainer.Width
            Dim containerHeight As Integer = Forms.Main.panelContainer.Height

            ' Centring uses integer division on both halves. A 500x300 image in an 800x600
            ' container gets left = 400 - 250 = 150 and top = 300 - 150 = 150.
            Select Case Settings.Main.ComicImagePosition
                Case Enumeration.ImagePosition.TopLeft
                    left = 0
                    top = 0
                Case Enumeration.ImagePosition.MiddleCentre
                    If imageWidth <= containerWidth Then
                        left = containerWidth \ 2 - imageWidth \ 2
                    End If

                    If imageHeight <= containerHeight Then
                        top = containerHeight \ 2 - imageHeight \ 2
                    End If
            End Select

            If IsFullscreen Then
                containerWidth = Forms.Main.Width
            End If

            ' Any dimension larger than the container is pinned to 0, so the container's scrolling
            ' can reach the whole image.
            If imageWidth > containerWidth Then
                left = 0
            End If

            If imageHeight > containerHeight Then
                top = 0
            End If

            Forms.Main.picComic.Left = left
            Forms.Main.picComic.Top = top
        End Sub

        Friend Shared Sub DisplayNotification(
            ByVal tipIcon As ToolTipIcon,
            ByVal tipTitle As String,
            ByVal tipText As String)

            ' On macOS the tray is not used and nothing is shown.
            If Settings.OsPlatform = Enumeration.OsPlatform.MacOSX Then
                Exit Sub
            End If

            ' Balloons appear only when the window is hidden or minimized and the setting allows
            ' them. The stored time is in seconds, so a setting of 5 gives 5000 ms.
            If (Not Forms.Main.Visible Or Forms.Main.WindowState = FormWindowState.Minimized) AndAlso Settings.Main.ShowTrayNotifications Then
                Forms.Main.Systray.Visible = True
                Forms.Main.Systray.ShowBalloonTip(Settings.Main.ShowTrayNotificationsTime * 1000, tipTitle, tipText, tipIcon)
            End If
        End Sub

        ''' <summary>
        ''' Swaps between the two preloaded tray icons and starts or stops the timer that animates
        ''' the tray icon.
        ''' </summary>
        Friend Shared Sub DisplaySystrayIcon(ByVal icon As Enumeration.SystrayIcon, ByVal animate As Boolean)
            If Settings.OsPlatform = Enumeration.OsPlatform.MacOSX Then
                Exit Sub
            End If

            Try
                Select Case icon
                    Case Enumeration.SystrayIcon.Comical
                        Forms.Main.Systray.Icon = SystrayIcon
                    Case Enumeration.SystrayIcon.ComicalNew
                        Forms.Main.Systray.Icon = SystrayIconNew
                End Select

                ' The timer is only touched when its state differs, so a running animation is not
                ' restarted.
                If Forms.Main.tmrComicUpdatesAvailable.Enabled <> animate Then
                    Forms.Main.tmrComicUpdatesAvailable.Enabled = animate
                End If
            Catch ex As Exception
                ' If anything fails, the animation timer is stopped.
                Forms.Main.tmrComicUpdatesAvailable.Enabled = False
            End Try
        End Sub

        ''' <summary>
        ''' Scrolls the list so the item comes into view. BeginInvoke means a worker thread does not
        ''' wait for it.
        ''' </summary>
        Friend Shared Sub EnsureItemIsVisible(ByVal lvwItem As ListViewItem)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New EnsureItemIsVisibleCB(AddressOf EnsureItemIsVisible)
                Forms.Main.BeginInvoke(d, New Object() {lvwItem})
                Exit Sub
            End If

            lvwItem.EnsureVisible()

        End Sub

        Friend Shared Sub EnableComboBox(ByVal combobox As ComboBox, ByVal enable As Boolean)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New EnableComboBoxCB(AddressOf EnableComboBox)
                Forms.Main.BeginInvoke(d, New Object() {combobox, enable})
                Exit Sub
            End If

            combobox.Enabled = enable
        End Sub

        Friend Shared Sub EnableMenuItem(ByVal item As ToolStripMenuItem, ByVal enable As Boolean)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New EnableMenuItemCB(AddressOf EnableMenuItem)
                Forms.Main.BeginInvoke(d, New Object() {item, enable})
                Exit Sub
            End If

            item.Enabled = enable
        End Sub

        ''' <summary>
        ''' The rotation is applied to a clone, and the clone replaces the displayed image, so the
        ''' image passed in is left unrotated.
        ''' </summary>
        Friend Shared Sub RotateFlipImage(ByVal [image] As Image, ByVal rotateFlip As RotateFlipType)
            If Forms.Main.picComic.Image Is Nothing Then
                Exit Sub
            End If

            ' A copy of the image passed in is rotated: under Mono, libgdiplus leaves a picture
            ' that has been drawn unflipped. Repositioning follows because a quarter turn swaps
            ' width and height.
            [image] = CType([image].Clone(), Image)
            [image].RotateFlip(rotateFlip)
            Forms.Main.picComic.Image = [image]

            SetImagePosition()
        End Sub

        ''' <summary>
        ''' Helpers.Imaging returns the scaled image, which replaces the displayed one.
        ''' Repositioning follows because the size changed.
        ''' </summary>
        Friend Shared Sub ZoomImage(ByVal direction As Enumeration.Direction)
            If Forms.Main.picComic.Image Is Nothing Then
                Exit Sub
            End If

            Forms.Main.picComic.Image = Helpers.Imaging.ZoomImage(Forms.Main.picComic.Image, direction)

            SetImagePosition()
        End Sub

        ''' <summary>
        ''' The progress bar is shown or hidden only when showProgress is set. The Stop menu item is
        ''' changed only while neither an update check nor a comic download is running.
        ''' </summary>
        Friend Shared Sub SetNetworkOperation(ByVal hasStarted As Boolean, ByVal showProgress As Boolean)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetNetworkOperationCB(AddressOf SetNetworkOperation)
                Forms.Main.BeginInvoke(d, New Object() {hasStarted, showProgress})
                Exit Sub
            End If

            'Display progress
            If showProgress Then
                Forms.Main.prgDownload.Value = 0
                Forms.Main.prgDownload.Visible = hasStarted
            End If

            'Stop
            If Not Comics.Update.IsCheckingForUpdates AndAlso Not Comics.Download.IsDownloadingComic Then
                Forms.Main.mnuStop.Visible = hasStarted
                Forms.Main.mnuStop.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' BeginUpdate and EndUpdate wrap the loop so the list repaints once instead of once per
        ''' item.
        ''' </summary>
        Friend Shared Sub SetListviewItemImages()
            Forms.Main.lvwComics.BeginUpdate()

            For Each item As ListViewItem In Forms.Main.lvwComics.Items
                SetListviewItemImage(item)
            Next

            Forms.Main.lvwComics.EndUpdate()
        End Sub

        ''' <summary>
        ''' Sets the list icon by image key. For a comic definition the key is the enum name of
        ''' imageState, except that a favourite in the Checking state uses "FavouriteChecking". A
        ''' virtual comic always gets "Virtual".
        ''' </summary>
        Friend Shared Sub SetListviewItemImage(ByVal item As ListViewItem, ByVal imageState As Enumeration.ListviewItemImage, Optional ByVal forceRefresh As Boolean = False)
            If Forms.Main.InvokeRequired Then
                'Delegate for thread safety
                Dim d As New SetListviewItemImageCB(AddressOf SetListviewItemImage)
                ' Invoke, not BeginInvoke, so the icon is set before the worker thread goes on.
                Forms.Main.Invoke(d, New Object() {item, imageState, forceRefresh})
                Exit Sub
            End If

            If item Is Nothing Then
                Return
            End If

            If item.Tag Is Nothing Then
                Return
            End If

            If TypeOf item.Tag Is VellaZa.Libraries.Comic.Definition Then
                Dim comicItem As VellaZa.Libraries.Comic.Definition = CType(item.Tag, VellaZa.Libraries.Comic.Definition)
                If comicItem IsNot Nothing AndAlso comicItem.IsFavourite AndAlso imageState = Enumeration.ListviewItemImage.Checking Then
                    item.ImageKey = "FavouriteChecking"
                Else
                    item.ImageKey = imageState.ToString()
                End If
            ElseIf TypeOf item.Tag Is Types.VirtualComic Then
                item.ImageKey = "Virtual"
            End If

            ' forceRefresh repaints the whole list, and only when the item still belongs to one.
            If forceRefresh AndAlso item.ListView IsNot Nothing Then
                item.ListView.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Works out the icon from the comic's flags in priority order. A favourite that is both
        ''' new and downloaded-new wins first. A comic that is favourite and new but not
        ''' downloaded-new gets FavouriteUpdated. A comic with no flags falls through to Blank.
        ''' </summary>
        Friend Shared Sub SetListviewItemImage(ByVal item As ListViewItem, Optional ByVal forceRefresh As Boolean = False)
            If item Is Nothing Then
                Return
            End If

            If item.Tag Is Nothing Then
                Return
            End If

            ' Virtual comics skip the flag checks.
            If TypeOf item.Tag Is Types.VirtualComic Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.Virtual, forceRefresh)
                Exit Sub
            End If

            Dim comicItem As VellaZa.Libraries.Comic.Definition = CType(item.Tag, VellaZa.Libraries.Comic.Definition)

            If comicItem Is Nothing Then
                Exit Sub
            End If

            If comicItem.IsFavourite AndAlso comicItem.IsDownloadedNew AndAlso comicItem.IsNew Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.FavouriteUpdatedDownloadedNew, forceRefresh)
                Exit Sub
            ElseIf comicItem.IsFavourite AndAlso comicItem.IsDownloadedNew Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.FavouriteUpdatedDownloaded, forceRefresh)
                Exit Sub
            ElseIf comicItem.IsNew AndAlso comicItem.IsFavourite Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.FavouriteUpdated, forceRefresh)
                Exit Sub
            ElseIf comicItem.IsNew AndAlso comicItem.IsDownloadedNew Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.UpdatedDownloadedNew, forceRefresh)
                Exit Sub
            ElseIf comicItem.IsDownloadedNew Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.UpdatedDownloaded, forceRefresh)
                Exit Sub
            ElseIf comicItem.IsNew Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.Updated, forceRefresh)
                Exit Sub
            ElseIf comicItem.IsFavourite Then
                SetListviewItemImage(item, Enumeration.ListviewItemImage.Favourite, forceRefresh)
                Exit Sub
            End If

            SetListviewItemImage(item, Enumeration.ListviewItemImage.Blank, forceRefresh)

        End Sub

        ''' <summary>
        ''' Returns the definition behind the first selected row. It returns Nothing when nothing is
        ''' selected or when that row holds something else, such as a virtual comic.
        ''' </summary>
        Friend Shared Function GetSelectedComic() As VellaZa.Libraries.Comic.Definition
            If Forms.Main.lvwComics.SelectedItems.Count = 0 Then
                Return Nothing
            End If

            If Not TypeOf Forms.Main.lvwComics.SelectedItems(0).Tag Is VellaZa.Libraries.Comic.Definition Then
                Return Nothing
            End If

            Return CType(Forms.Main.lvwComics.SelectedItems(0).Tag, VellaZa.Libraries.Comic.Definition)
        End Function

        ''' <summary>
        ''' Builds the archive position text from the user's template. For example, "$current of
        ''' $total" with position 0 and total 1234 gives "1 of 1,234" where the culture groups
        ''' digits with commas. An empty template returns an empty string.
        ''' </summary>
        Friend Shared Function GetArchiveIndicatorText(ByVal currentPosition As Integer, ByVal total As Integer, ByVal fileName As String) As String
            Dim display As String = Settings.Main.ArchiveDisplayText
            If display.Length = 0 Then
                Return ""
            End If

            'Parse the fields
            ' Positions come zero-based and are shown from one.
            currentPosition += 1
            display = display.Replace("$current", currentPosition.ToString("N0"))
            display = display.Replace("$total", total.ToString("N0"))

            ' The $path, $filename and $ext tokens are filled from the file name's directory, base
            ' name and extension. "$filename" is checked separately from "$path".
            If display.Contains("$path") Then
                display = display.Replace("$path", IO.Path.GetDirectoryName(fileName))
            End If

            If display.Contains("$filename") Then
                display = display.Replace("$filename", IO.Path.GetFileNameWithoutExtension(fileName))
            End If

            If display.Contains("$ext") Then
                display = display.Replace("$ext", IO.Path.GetExtension(fileName))
            End If

            Return display
        End Function

#Region "Cross-Thread Delegates"

        ''' <summary>
        ''' Each delegate has the same signature as the helper it marshals, so the object array
        ''' passed to Invoke or BeginInvoke must list the arguments in that order.
        ''' </summary>
        Private Delegate Sub SplashTextCB(ByVal title As String, ByVal body As String, ByVal type As Ixmetec.Enumeration.SplashTextType)

        Private Delegate Sub SetComicImageCB(ByVal comicItem As VellaZa.Libraries.Comic.Definition.ComicItem)
        Private Delegate Sub SetComicImageByFilenameCB(ByVal fileName As String)
        Private Delegate Sub DisplayComicAltTextCB(ByVal altItem As Types.AltItem)
        Private Delegate Sub SetProgressDisplayPanelCB(ByVal visible As Boolean, ByVal text As String)
        Private Delegate Sub SetProgressBarStyleCB(ByVal style As ProgressBarStyle)
        Private Delegate Sub SetProgressCB(ByVal visible As Boolean, ByVal maximum As Integer, ByVal increment As Integer)
        Private Delegate Sub SetFormCursorCB(ByVal form As Form, ByVal cursor As Cursor)
        Private Delegate Sub EnsureItemIsVisibleCB(ByVal lvwItem As ListViewItem)
        Private Delegate Sub EnableComboBoxCB(ByVal combobox As ComboBox, ByVal enable As Boolean)
        Private Delegate Sub EnableMenuItemCB(ByVal item As ToolStripMenuItem, ByVal enable As Boolean)
        Private Delegate Sub SetNetworkOperationCB(ByVal hasStarted As Boolean, ByVal showProgress As Boolean)
        Private Delegate Sub SetListviewItemImageCB(ByVal item As ListViewItem, ByVal imageState As Enumeration.ListviewItemImage, ByVal forceRefresh As Boolean)

        Private Delegate Sub UpdateComicDownloadedStateCB(ByVal successful As Boolean)

#End Region

    End Class

End Namespace
