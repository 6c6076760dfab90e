' Holds the application's user options as one serializable class of properties, each backed by a
' private field that is initialised to its default. Attributes from System.ComponentModel describe
' each property for a property grid: Description supplies help text, Category groups the property,
' DefaultValue is used to compare and reset it, and Browsable(False) hides internal values such as
' window metrics. Most setters store the value exactly as given. A few clamp numbers into a range
' or replace an empty rename mask, so bad input is corrected silently rather than rejected. The
' archive path default is only known at run time, so it is handled by a private
' ShouldSerialize/Reset pair instead of an attribute.
Imports Ixmetec.Enumeration
Imports System.ComponentModel
Imports Ixmetec.Common

Namespace Types
	''' <summary>
	''' Serializable lets runtime formatters store the private fields. Formatters that record field
	''' names tie saved data to names such as _SplitterX, so renaming a backing field changes the
	''' stored form.
	''' </summary>
	<Serializable()>
	Public Class Settings
#Region "Startup"
		Private _startMinimised As Boolean
		''' <summary>
		''' The description says this depends on ShowTrayIcon, but the property stores its flag on
		''' its own and accepts any combination with that setting.
		''' </summary>
		<Description("If True, Ixmetec will start hidden to the system tray if ShowTrayIcon is also set to True. Default is False."), Category("Startup"), DefaultValue(False), Browsable(True)> _
		Public Property StartMinimised() As Boolean
			Get
				Return _startMinimised
			End Get
			Set(value As Boolean)
				_startMinimised = value
			End Set
		End Property

		''' <summary>
		''' The initializer (True) matches the DefaultValue attribute, so the grid treats a fresh
		''' instance as unchanged. If the two ever differ, a new Settings shows as modified, and
		''' resetting the property applies the attribute's value, not the initializer's.
		''' </summary>
		Private _checkForApplicationUpdate As Boolean = True
		<Description("If enabled, Ixmetec will check for any application or comic database updates when it starts. Default is True."), Category("Startup"), Browsable(True), DefaultValue(True)> _
		Public Property CheckForApplicationUpdate() As Boolean
			Get
				Return _checkForApplicationUpdate
			End Get
			Set(value As Boolean)
				_checkForApplicationUpdate = value
			End Set
		End Property

		Private _checkForNewComics As Boolean
		<Description("If enabled, Ixmetec will check for any new comics when it starts. Default is False."), Category("Startup"), Browsable(True), DefaultValue(False)> _
		Public Property CheckForNewComics() As Boolean
			Get
				Return _checkForNewComics
			End Get
			Set(value As Boolean)
				_checkForNewComics = value
			End Set
		End Property

		Private _checkForUpdatesOnPowerResume As Boolean = True
		''' <summary>
		''' Browsable(False) hides this property from the grid, but it is still stored and can still
		''' be set from code.
		''' </summary>
		<Description("If enabled, Ixmetec will check for any new comics when the system is resumed from a standby/sleep/suspended/hibernate state. Default is True."), Category("Startup"), Browsable(False), DefaultValue(True)> _
		Public Property CheckForUpdatesOnPowerResume() As Boolean
			Get
				Return _checkForUpdatesOnPowerResume
			End Get
			Set(value As Boolean)
				_checkForUpdatesOnPowerResume = value
			End Set
		End Property

		Private _autoInstallNewComicsDatabase As Boolean
		<Description("If CheckForNewComics is enabled and a new database is available when Ixmetec starts, then enabling this will auto-install the database. Default is False."), Category("Startup"), Browsable(True), DefaultValue(False)> _
		Public Property AutoInstallNewComicsDatabase() As Boolean
			Get
				Return _autoInstallNewComicsDatabase
			End Get
			Set(value As Boolean)
				_autoInstallNewComicsDatabase = value
			End Set
		End Property

		Private _showActiveComicImage As Boolean = True
		<Description("If True, the active comic (the one selected by default at startup) will have its comic image automatically shown. Set to False for a faster startup. Default is True."), Category("Startup"), Browsable(True), DefaultValue(True)> _
		Public Property ShowActiveComicImage() As Boolean
			Get
				Return _showActiveComicImage
			End Get
			Set(value As Boolean)
				_showActiveComicImage = value
			End Set
		End Property
#End Region

#Region "Interface"
		Private _showTrayIcon As Boolean = True
		<Description("If True, Ixmetec will add an icon to the system tray that allows you to optionally hide the main window. Default is True."), Browsable(True), DefaultValue(True), Category("Interface")> _
		Public Property ShowTrayIcon() As Boolean
			Get
				Return _showTrayIcon
			End Get
			Set(value As Boolean)
				_showTrayIcon = value
			End Set
		End Property

		Private _showTrayNotifications As Boolean = True
		<Description("If enabled, any notable events (eg. new comic updates) will be displayed as a balloon in the systray if the main window isn't visible. Default is True."), Category("Interface"), DefaultValue(True), Browsable(True)> _
		Public Property ShowTrayNotifications() As Boolean
			Get
				Return _showTrayNotifications
			End Get
			Set(value As Boolean)
				_showTrayNotifications = value
			End Set
		End Property

		Private _showTrayNotificationsTime As Integer = 12
		<Description("If ShowTrayNotifications is enabled, this is how long - in seconds - to display a notification for. Default is 12."), DefaultValue(12), Browsable(True), Category("Interface")> _
		Public Property ShowTrayNotificationsTime() As Integer
			Get
				Return _showTrayNotificationsTime
			End Get
			Set(value As Integer)
				' Values below 1 become 1, so 0 or -5 is stored as a one-second notification.
				' There is no upper limit.
				If value < 1 Then value = 1
				_showTrayNotificationsTime = value
			End Set
		End Property

		Private _showAltTextOnImageHover As Boolean = True
		<Description("If True, resting the mouse cursor over a comic image will display its alt-text as a tooltip, if it has one. This is in addition to displaying alt-text directly below the image."), Browsable(True), DefaultValue(True), Category("Interface")> _
		Public Property ShowAltTextOnImageHover() As Boolean
			Get
				Return _showAltTextOnImageHover
			End Get
			Set(value As Boolean)
				_showAltTextOnImageHover = value
			End Set
		End Property

		Private _showZoomControls As Boolean
		<Description("If True, comic Zoom In/Out controls will appear in the navigation menu of the main window. Default is False."), Browsable(True), DefaultValue(False), Category("Interface")> _
		Public Property ShowZoomControls() As Boolean
			Get
				Return _showZoomControls
			End Get
			Set(value As Boolean)
				_showZoomControls = value
			End Set
		End Property

		''' <summary>
		''' The initializer and the DefaultValue string must match character for character,
		''' including the three spaces on each side of the bullet, or the grid treats the default as
		''' a changed value. The $ tags are kept as plain text; nothing in this class replaces them.
		''' </summary>
		Private _archiveDisplayText As String = "$filename   •   $current/$total"
		<Description("The text to display in the archive navigation area. Tags are $filename = filename of the current comic, $path = path of the current comic, $current = current position in list, $total = total comics in list."), Browsable(True), DefaultValue("$filename   •   $current/$total"), Category("Interface")> _
		Public Property ArchiveDisplayText As String
			Get
				Return _archiveDisplayText
			End Get
			Set(value As String)
				_archiveDisplayText = value
			End Set
		End Property

		Private _clearComicOnHide As Boolean
		<Description("If enabled, any displayed comic will be cleared and the Welcome screen will be shown. Enable this to save memory if Ixmetec is always running. Default is False."), Browsable(True), DefaultValue(False), Category("Interface")> _
		Public Property ClearComicOnHide() As Boolean
			Get
				Return _clearComicOnHide
			End Get
			Set(value As Boolean)
				_clearComicOnHide = value
			End Set
		End Property

		Private _comicImagePosition As ImagePosition = ImagePosition.MiddleCentre
		''' <summary>
		''' The type-and-string form of DefaultValue converts "MiddleCentre" to the enum by its
		''' member name. Renaming an ImagePosition member therefore also means changing this string.
		''' </summary>
		<Description("The position to display a comic if it doesn't take up the entire display area."), Browsable(True), DefaultValue(GetType(ImagePosition), "MiddleCentre"), Category("Interface")> _
		Public Property ComicImagePosition As ImagePosition
			Get
				Return _comicImagePosition
			End Get
			Set(value As ImagePosition)
				_comicImagePosition = value
			End Set
		End Property
#End Region

#Region "Keyboard"
		''' <summary>
		''' Each key property holds an Action, and the same name-based DefaultValue rule applies.
		''' Renaming ViewNextNewComic, Minimise, ClearComic or ViewComicWebsite in the Action enum
		''' also requires updating these attribute strings.
		''' </summary>
		Private _keySpace As Enumeration.Action = Enumeration.Action.ViewNextNewComic
		<Description("The action to perform when the Space key is pressed. Default is ViewNextNewComic."), Browsable(True), DefaultValue(GetType(Enumeration.Action), "ViewNextNewComic"), Category("Keyboard Shortcuts")> _
		Public Property KeySpace As Enumeration.Action
			Get
				Return _keySpace
			End Get
			Set(value As Enumeration.Action)
				_keySpace = value
			End Set
		End Property

		Private _keyEscape As Enumeration.Action = Enumeration.Action.Minimise
		<Description("The action to perform when the Escape key is pressed. Default is Minimise."), Browsable(True), DefaultValue(GetType(Enumeration.Action), "Minimise"), Category("Keyboard Shortcuts")> _
		Public Property KeyEscape As Enumeration.Action
			Get
				Return _keyEscape
			End Get
			Set(value As Enumeration.Action)
				_keyEscape = value
			End Set
		End Property

		Private _keyDelete As Enumeration.Action = Enumeration.Action.ClearComic
		<Description("The action to perform when the Delete key is pressed. Default is ClearComic."), Browsable(True), DefaultValue(GetType(Enumeration.Action), "ClearComic"), Category("Keyboard Shortcuts")> _
		Public Property KeyDelete As Enumeration.Action
			Get
				Return _keyDelete
			End Get
			Set(value As Enumeration.Action)
				_keyDelete = value
			End Set
		End Property

		Private _keyF12 As Enumeration.Action = Enumeration.Action.ViewComicWebsite
		<Description("The action to perform when the F12 key is pressed. Default is ViewComicWebsite."), Browsable(True), DefaultValue(GetType(Enumeration.Action), "ViewComicWebsite"), Category("Keyboard Shortcuts")> _
		Public Property KeyF12 As Enumeration.Action
			Get
				Return _keyF12
			End Get
			Set(value As Enumeration.Action)
				_keyF12 = value
			End Set
		End Property

		Private _autoDownloadOnViewNextNewComic As Boolean = True
		''' <summary>
		''' This property has a description and a category but is hidden from the grid, so it
		''' changes only from code or from stored data.
		''' </summary>
		<Description("When using the keyboard to select the next new unread comic, enabling this will auto-download the new comic as soon as the comic has been selected by the key press. Default is True."), DefaultValue(True), Category("Keyboard Shortcuts"), Browsable(False)> _
		Public Property AutoDownloadOnViewNextNewComic() As Boolean
			Get
				Return _autoDownloadOnViewNextNewComic
			End Get
			Set(value As Boolean)
				_autoDownloadOnViewNextNewComic = value
			End Set
		End Property
#End Region

#Region "Metrics"
		''' <summary>
		''' The window metrics have no DefaultValue. A Rectangle field starts as Rectangle.Empty
		''' until something assigns it.
		''' </summary>
		Private _mainWindow As Rectangle
		<Description(""), Category("Metrics"), Browsable(False)> _
		Public Property MainWindow() As Rectangle
			Get
				Return _mainWindow
			End Get
			Set(value As Rectangle)
				_mainWindow = value
			End Set
		End Property

		Private _Maximised As Boolean
		''' <summary>
		''' The empty Category and Description have no visible effect here, because Browsable(False)
		''' keeps these members out of the grid.
		''' </summary>
		<Description(""), Category(""), Browsable(False), DefaultValue(False)> _
		Public Property Maximised() As Boolean
			Get
				Return _Maximised
			End Get
			Set(value As Boolean)
				_Maximised = value
			End Set
		End Property

		''' <summary>
		''' Starts at 250, and the setter accepts any integer with no range check.
		''' </summary>
		Private _SplitterX As Integer = 250
		<Description(""), Category(""), Browsable(False), DefaultValue(250)> _
		Public Property SplitterX() As Integer
			Get
				Return _SplitterX
			End Get
			Set(value As Integer)
				_SplitterX = value
			End Set
		End Property

		Private _archiveBrowser As Rectangle
		<Description(""), Category(""), Browsable(False)> _
		Public Property ArchiveBrowser() As Rectangle
			Get
				Return _archiveBrowser
			End Get
			Set(value As Rectangle)
				_archiveBrowser = value
			End Set
		End Property

		Private _archiveBrowserOpen As Boolean
		<Description(""), Category(""), Browsable(False), DefaultValue(False)> _
		Public Property ArchiveBrowserOpen() As Boolean
			Get
				Return _archiveBrowserOpen
			End Get
			Set(value As Boolean)
				_archiveBrowserOpen = value
			End Set
		End Property
#End Region

#Region "Comics"
		Private _virtualComicSorting As VirtualGrouping = VirtualGrouping.Top
		<Description("How the virtual comics are sorted within the comics list in relation to the standard comics. Default is Top."), Browsable(True), DefaultValue(GetType(VirtualGrouping), "Top"), Category("Comics")> _
		Public Property VirtualComicSorting As VirtualGrouping
			Get
				Return _virtualComicSorting
			End Get
			Set(value As VirtualGrouping)
				_virtualComicSorting = value
			End Set
		End Property

		Private _lastSelectedCategory As Integer
		''' <summary>
		''' Stored as a plain Integer starting at 0, with no check against any enum, so any number
		''' is accepted.
		''' </summary>
		<Description(""), Browsable(False), DefaultValue(0), Category("Comics")> _
		Public Property LastSelectedCategory() As Integer
			Get
				Return _lastSelectedCategory
			End Get
			Set(value As Integer)
				_lastSelectedCategory = value
			End Set
		End Property
#End Region

#Region "Archive"
		Private _archiveComics As ArchiveComicsType = ArchiveComicsType.Favourites
		<Description("Any comics of the specified type will be archived within the ArchivePath directory setting for offline browsing. Default is Favourites."), Category("Archival"), Browsable(True), DefaultValue(GetType(ArchiveComicsType), "Favourites")> _
		Public Property ArchiveComics() As ArchiveComicsType
			Get
				Return _archiveComics
			End Get
			Set(value As ArchiveComicsType)
				_archiveComics = value
			End Set
		End Property

		''' <summary>
		''' The initializer reads Locations.Path.ComicsArchive each time a Settings is constructed,
		''' so the starting path follows whatever that returns at that moment.
		''' </summary>
		Private _archivePath As String = Locations.Path.ComicsArchive
		<Description("The location of the comic archive. Default is <your_profile>\Comical\Archive."), Category("Archival"), Browsable(True)> _
		Public Property ArchivePath() As String
			Get
				Return _archivePath
			End Get
			Set(value As String)
				_archivePath = value
			End Set
		End Property

		' The default is the profile's archive folder, which no DefaultValue can name; the grid
		' compares with it and resets to it through these two.
		Private Function ShouldSerializeArchivePath() As Boolean
			' Returns True only when the stored path differs as text from the profile archive
			' folder. A trailing separator alone therefore counts as a change.
			Return _archivePath <> Locations.Path.ComicsArchive
		End Function

		Private Sub ResetArchivePath()
			' Writes the field directly, bypassing the setter.
			_archivePath = Locations.Path.ComicsArchive
		End Sub

		Private _archivePromptForFilename As Boolean
		<Description("If True, you will be asked to verify the filename of a comic when it is about to be archived to disk. Default is False."), Category("Archival"), Browsable(False), DefaultValue(False)> _
		Public Property ArchivePromptForFilename() As Boolean
			Get
				Return _archivePromptForFilename
			End Get
			Set(value As Boolean)
				_archivePromptForFilename = value
			End Set
		End Property

		Private _renameDialogMask As String = "%s - "
		<Description("When renaming an archived comic (F2), this is the default naming mask to use. Tags: %s = filename, %d = current date. Default is '%s - ' (minus quotes)."), DefaultValue("%s - "), Browsable(False), Category("Archival")> _
		Public Property RenameDialogMask() As String
			Get
				Return _renameDialogMask
			End Get
			Set(value As String)
				' Nothing must be tested before Length, because reading Length on Nothing throws.
				' Both Nothing and an empty string end up as "%s - ", while whitespace such as " "
				' is kept as given.
				If value Is Nothing Then
					value = "%s - "
				End If
				If value.Length = 0 Then
					value = "%s - "
				End If
				_renameDialogMask = value
			End Set
		End Property
#End Region

#Region "Network"
		Private _updateCheckerThreads As Integer = 25
		<Description("The number of simultaneous connections that should be used for checking for updates. Default is 25."), DefaultValue(25), Browsable(True), Category("Network")> _
		Public Property UpdateCheckerThreads As Integer
			Get
				Return _updateCheckerThreads
			End Get
			Set(value As Integer)
				' Clamped to the range 1 to 50: 0 becomes 1 and 80 becomes 50.
				If value < 1 Then value = 1
				If value > 50 Then value = 50
				_updateCheckerThreads = value
			End Set
		End Property

		Private _updateCheckType As UpdateCheckType = UpdateCheckType.Favourites
		<Description("What should be checked for updates during an auto-update check. Current Category will check all comics in the selected category. Favourites will check comics marked as Favourites that are in the current category."), DefaultValue(GetType(UpdateCheckType), "Favourites"), Browsable(True), Category("Network")> _
		Public Property UpdateCheckType() As UpdateCheckType
			Get
				Return _updateCheckType
			End Get
			Set(value As UpdateCheckType)
				_updateCheckType = value
			End Set
		End Property

		Private _comicUpdateCheckInterval As Integer = 60
		<Description("How often, in minutes, to check for updates to the available comics. Set to 0 (zero) to disable. Default is 60 (minutes)."), Browsable(True), DefaultValue(60), Category("Network")> _
		Public Property ComicUpdateCheckInterval() As Integer
			Get
				Return _comicUpdateCheckInterval
			End Get
			Set(value As Integer)
				' Clamped to 0 to 10080 minutes (seven days), so 20000 is stored as 10080. Zero is
				' kept, and the description says zero disables the periodic check.
				If value < 0 Then value = 0
				If value > 10080 Then value = 10080
				_comicUpdateCheckInterval = value
			End Set
		End Property

		''' <summary>
		''' Unlike the neighbouring counts, this setter has no clamp, so zero or a negative number
		''' is stored as given.
		''' </summary>
		Private _catchUpCount As Integer = 3
		<Description("When Catching-Up, how many already-downloaded comics that are encountered before it is considered we have caught up. Default is 3."), DefaultValue(3), Browsable(True), Category("Network")> _
		Public Property CatchUpCount() As Integer
			Get
				Return _catchUpCount
			End Get
			Set(value As Integer)
				_catchUpCount = value
			End Set
		End Property

		''' <summary>
		''' Stored as raw text. This setter does not parse or validate the comma-separated HH:MM
		''' list.
		''' </summary>
		Private _scheduledUpdateTime As String = "02:00"
		<Description("When auto-downloading of all unread comics should be performed. Format is HH:MM, in the 24-hour format. Seperate multiple entries with a comma (eg. ""02:00,14:05,21:45""). Default is ""02:00"". Do not include quotes."), Browsable(True), DefaultValue("02:00"), Category("Network")> _
		Public Property ScheduledUpdateTime() As String
			Get
				Return _scheduledUpdateTime
			End Get
			Set(value As String)
				_scheduledUpdateTime = value
			End Set
		End Property

		Private _ScheduledUpdates As Boolean
		<Description("Determines if Ixmetec should download all unread comics. Specify the time(s) using ScheduledUpdateTime. Default is False."), DefaultValue(False), Browsable(True), Category("Network")> _
		Public Property ScheduledUpdates() As Boolean
			Get
				Return _ScheduledUpdates
			End Get
			Set(value As Boolean)
				_ScheduledUpdates = value
			End Set
		End Property

		Private _enableUnsafeHeaderParsing As Boolean = True
		<Description("Very rarely, some websites use a broken (and very insecure) server configuration that munges response headers. Enable this to ignore these broken configs. Default is True."), Browsable(True), DefaultValue(True), Category("Network")> _
		Public Property EnableUnsafeHeaderParsing() As Boolean
			Get
				Return _enableUnsafeHeaderParsing
			End Get
			Set(value As Boolean)
				_enableUnsafeHeaderParsing = value
			End Set
		End Property

		Private _comicImageCacheTimeout As Integer
		''' <summary>
		''' The field starts at 0, which matches DefaultValue(0). There is no range check, so
		''' negative values are stored.
		''' </summary>
		<Description("If an attempt to download a comic (image) is attempted before this time-out (in seconds) expires since the previous download, it will be skipped. Default is 300 (five minutes). Set to 0 to disable."), Browsable(False), Category("Network"), DefaultValue(0)> _
		Public Property ComicImageCacheTimeout As Integer
			Get
				Return _comicImageCacheTimeout
			End Get
			Set(value As Integer)
				_comicImageCacheTimeout = value
			End Set
		End Property

		Private _networkTimeout As Integer = 10
		<Description("The time, in seconds, of how long to wait for a network connection to be established before timing out. Default is 10."), Category("Network"), Browsable(True), DefaultValue(10)> _
		Public Property NetworkTimeout() As Integer
			Get
				Return _networkTimeout
			End Get
			Set(value As Integer)
				' Clamped to 1 to 600 seconds: 0 becomes 1 and 900 becomes 600.
				If value < 1 Then value = 1
				If value > 600 Then value = 600
				_networkTimeout = value
			End Set
		End Property

		Private _networkReadBuffer As Integer = 32768
		<Description("The size of the network read buffer, in bytes. Default is 32768."), DefaultValue(32768), Category("Network"), Browsable(True)> _
		Public Property NetworkReadBuffer As Integer
			Get
				Return _networkReadBuffer
			End Get
			Set(value As Integer)
				' Clamped to 1024 to 1024000 bytes, so 512 becomes 1024. The upper bound is 1000 ×
				' 1024, not 1024 × 1024.
				If value < 1024 Then value = 1024
				If value > 1024000 Then value = 1024000
				_networkReadBuffer = value
			End Set
		End Property
#End Region

		Private _comicalVersion As String = ""
		''' <summary>
		''' Hidden from the grid and set only from code. The setter accepts any string, including
		''' Nothing.
		''' </summary>
		<Description(""), Category(""), Browsable(False), DefaultValue("")> _
		Public Property ComicalVersion() As String
			Get
				Return _comicalVersion
			End Get
			Set(value As String)
				_comicalVersion = value
			End Set
		End Property
	End Class
End Namespace
