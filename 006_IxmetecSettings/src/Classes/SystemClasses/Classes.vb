' Defines the setting groups that make up the persisted configuration. The system groups hold the
' last category, window geometry and miscellaneous values. The user groups cover advanced,
' archival, comics, input, interface, network and startup options. The file also holds the
' resource and My.Settings plumbing for the assembly. Each group is a plain class of properties
' whose ComponentModel attributes drive a PropertyGrid: Browsable shows or hides a property,
' Category groups it, Description supplies help text and DefaultValue marks the reset value.
' Numeric settings that need limits keep a private backing field and clamp in the setter, while
' the rest are auto-properties whose initializers mirror their DefaultValue.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Classes.SystemClasses

    ''' <summary>
    ''' Holds interface state rather than a user option. It is one of the three groups that System
    ''' creates and serializes.
    ''' </summary>
    Public Class [Interface]

        ''' <summary>
        ''' There is no initializer, so a new instance starts at 0, which equals the DefaultValue.
        ''' XmlSerializer does not write a value that equals the DefaultValue, so an omitted element
        ''' loads back as 0.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Description(""),
         Global.System.ComponentModel.Category("Comics"),
         Global.System.ComponentModel.DefaultValue(0)>
        Public Property LastSelectedCategory As Integer

    End Class

    ''' <summary>
    ''' Stores window geometry. Every property here is Browsable(False), so none of them appear in a
    ''' PropertyGrid.
    ''' </summary>
    <Serializable>
    Public Class Metrics

        ''' <summary>
        ''' Rectangle is a structure, so this is never Nothing. Until it is assigned, it is
        ''' Rectangle.Empty, with location and size all zero.
        ''' </summary>
        <Global.System.ComponentModel.Description(""),
         Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category("Metrics")>
        Public Property MainWindow As Rectangle

        <Global.System.ComponentModel.Description(""),
         Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category(""),
         Global.System.ComponentModel.DefaultValue(False)>
        Public Property Maximised As Boolean

        ''' <summary>
        ''' The initializer 250 matches DefaultValue(250) and the two must stay in step. The
        ''' initializer is what a fresh object holds, while the attribute is what a serializer omits
        ''' and what a PropertyGrid resets to.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category(""),
         Global.System.ComponentModel.Description(""),
         Global.System.ComponentModel.DefaultValue(250)>
        Public Property SplitterX As Integer = 250

        ''' <summary>
        ''' As with MainWindow, an unset value is Rectangle.Empty rather than Nothing.
        ''' </summary>
        <Global.System.ComponentModel.Description(""),
         Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category("")>
        Public Property ArchiveBrowser As Rectangle

        <Global.System.ComponentModel.Browsable(False),
        Global.System.ComponentModel.Category(""),
        Global.System.ComponentModel.Description(""),
        Global.System.ComponentModel.DefaultValue(False)>
        Public Property ArchiveBrowserOpen As Boolean

    End Class

    ''' <summary>
    ''' Both strings start as "" rather than Nothing, matching their DefaultValue(""), so a fresh
    ''' instance has no Nothing strings.
    ''' </summary>
    <Serializable>
    Public Class Misc

        <Global.System.ComponentModel.Description(""),
         Global.System.ComponentModel.DefaultValue(""),
         Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category("")>
        Public Property LastArchiveBrowserCopiedToPath As String = ""

        <Global.System.ComponentModel.DefaultValue(""),
         Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category(""),
         Global.System.ComponentModel.Description("")>
        Public Property ComicalVersion As String = ""

    End Class

End Namespace

Namespace Classes.UserClasses

    ''' <summary>
    ''' User options for display text, tray notification timing and network I/O. The three clamped
    ''' settings keep private fields whose initial values (12, 10, 32768) equal their DefaultValue.
    ''' Those initial values go straight into the fields and do not pass through the setters'
    ''' clamps.
    ''' </summary>
    <Serializable>
    Public Class Advanced

        Private _showTrayNotificationsTime As Integer = 12
        Private _networkTimeout As Integer = 10
        Private _networkReadBuffer As Integer = 32768

        ''' <summary>
        ''' The default string, including its bullet separator and spacing, must stay identical in
        ''' the attribute and the initializer. If they differ, a PropertyGrid reset gives a
        ''' different value from a fresh object.
        ''' </summary>
        <Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("The text to display in the archive navigation area. Tags are $filename = filename of the current comic, $path = path of the current comic, $current = current position in list, $total = total comics in list."),
         Global.System.ComponentModel.DefaultValue("$filename   •   $current/$total")>
        Public Property ArchiveDisplayText As String = "$filename   •   $current/$total"

        <Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.DefaultValue(12),
         Global.System.ComponentModel.Description("If ShowTrayNotifications is enabled, this is how long, in seconds, to display a notification for. The operating system may override this. Default is 12.")>
        Public Property ShowTrayNotificationsTime As Integer
            Get
                Return _showTrayNotificationsTime
            End Get
            Set(value As Integer)
                ' Values below one are raised to 1, so zero or negative input becomes a one-second
                ' display. For example, setting -5 stores 1.
                If value < 1 Then
                    value = 1
                End If
                If value > 2147483646 Then
                    value = 120
                End If
                _showTrayNotificationsTime = value
            End Set
        End Property

        <Global.System.ComponentModel.Description("Very rarely, some websites use a broken (and very insecure) server configuration that munges response headers. Enable this to ignore these broken configs. Default is True."),
         Global.System.ComponentModel.DefaultValue(True),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Network")>
        Public Property EnableUnsafeHeaderParsing As Boolean = True

        ''' <summary>
        ''' Browsable(False) hides this from a PropertyGrid. With no initializer it starts at 0, the
        ''' same as its DefaultValue.
        ''' </summary>
        <Global.System.ComponentModel.DefaultValue(0),
         Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Category("Network"),
         Global.System.ComponentModel.Description("If an attempt to download a comic (image) is attempted before this time-out (in seconds) expires since the previous download, it will be skipped. Default is 300 (five minutes). Set to 0 to disable.")>
        Public Property ComicImageCacheTimeout As Integer

        <Global.System.ComponentModel.Description("The time, in seconds, of how long to wait for a network connection to be established before timing out. Default is 10."),
         Global.System.ComponentModel.DefaultValue(10),
         Global.System.ComponentModel.Category("Network"),
         Global.System.ComponentModel.Browsable(True)>
        Public Property NetworkTimeout As Integer
            Get
                Return _networkTimeout
            End Get
            Set(value As Integer)
                ' Clamps to the range 1..600. For example, 0 or a negative number becomes 1 and
                ' 900 becomes 600, so the stored timeout lies between one second and ten minutes.
                If value < 1 Then
                    value = 1
                End If
                If value > 600 Then
                    value = 600
                End If
                _networkTimeout = value
            End Set
        End Property

        <Global.System.ComponentModel.Category("Network"),
         Global.System.ComponentModel.Description("The size of the network read buffer, in bytes. Minimum is 1024. Default is 32768."),
         Global.System.ComponentModel.DefaultValue(32768),
         Global.System.ComponentModel.Browsable(True)>
        Public Property NetworkReadBuffer As Integer
            Get
                Return _networkReadBuffer
            End Get
            Set(value As Integer)
                ' Clamps to the range 1024..1024000 bytes. For example, 512 becomes 1024, 2000000
                ' becomes 1024000, and 32768 is stored unchanged.
                If value < 1024 Then
                    value = 1024
                End If
                If value > 1024000 Then
                    value = 1024000
                End If
                _networkReadBuffer = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Archival options. Each property has an initializer that matches its DefaultValue.
    ''' </summary>
    <Serializable>
    Public Class Archival

        ''' <summary>
        ''' DefaultValue(Type, String) converts "Favourites" through the enum's type converter. The
        ''' string must therefore remain a member name of Enumeration.ArchiveComicsType, or the
        ''' attribute's value will no longer match the initializer.
        ''' </summary>
        <Global.System.ComponentModel.Category("Archival"),
         Global.System.ComponentModel.Description("Any comics of the specified type will be archived within the ArchivePath directory setting for offline browsing. Default is Favourites."),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.DefaultValue(GetType(Enumeration.ArchiveComicsType), "Favourites")>
        Public Property ArchiveComicsType As Enumeration.ArchiveComicsType = Enumeration.ArchiveComicsType.Favourites

        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("The location of the comic archive. Default is <your_profile>\Comical\Archive."),
         Global.System.ComponentModel.DefaultValue(""),
         Global.System.ComponentModel.Category("Archival")>
        Public Property ArchivePath As String = ""

        ''' <summary>
        ''' There is no clamp, so any Integer, including zero or a negative number, is stored as
        ''' given. Category("Network") lists it under Network in a PropertyGrid, not with the other
        ''' Archival settings.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("When Catching-Up, how many already-downloaded comics that are encountered before it is considered we have caught up. Default is 3."),
         Global.System.ComponentModel.DefaultValue(3),
         Global.System.ComponentModel.Category("Network")>
        Public Property CatchUpCount As Integer = 3

    End Class

    ''' <summary>
    ''' XmlType fixes the XML type name to the full dotted name instead of the bare class name.
    ''' </summary>
    <Serializable,
     Global.System.Xml.Serialization.XmlType("Classes.UserClasses.Comics")>
    Public Class Comics

        ''' <summary>
        ''' The backing field starts at 120 minutes, equal to DefaultValue(120). This initial value
        ''' is not checked by the setter's clamp.
        ''' </summary>
        Private _comicUpdateCheckInterval As Integer = 120

        ''' <summary>
        ''' As with the other enum defaults, the string "Top" is converted by the enum's type
        ''' converter and must stay a member name.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Comics"),
         Global.System.ComponentModel.Description("How the virtual comics are sorted within the comics list in relation to the standard comics. Default is Top."),
         Global.System.ComponentModel.DefaultValue(GetType(Enumeration.VirtualComicsPlacement), "Top")>
        Public Property VirtualComicPlacement As Enumeration.VirtualComicsPlacement = Enumeration.VirtualComicsPlacement.Top

        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("What should be checked for updates during an auto-update check. Current Category will check all comics in the selected category. Favourites will check comics marked as Favourites that are in the current category."),
         Global.System.ComponentModel.Category("Network"),
         Global.System.ComponentModel.DefaultValue(GetType(Enumeration.UpdateCheckType), "Favourites")>
        Public Property UpdateCheckType As Enumeration.UpdateCheckType = Enumeration.UpdateCheckType.Favourites

        <Global.System.ComponentModel.Category("Network"),
         Global.System.ComponentModel.Description("How often, in minutes, to check for updates to the available comics. Set to 0 (zero) to disable. Default is 120 (minutes)."),
         Global.System.ComponentModel.DefaultValue(120),
         Global.System.ComponentModel.Browsable(True)>
        Public Property ComicUpdateCheckInterval As Integer
            Get
                Return _comicUpdateCheckInterval
            End Get
            Set(value As Integer)
                ' Clamps to the range 0..10080 minutes. Negatives become 0, which the description
                ' treats as disabled. Anything above 10080 (7 × 24 × 60, one week) becomes 10080;
                ' for example, 20000 stores 10080.
                If value < 0 Then
                    value = 0
                End If
                If value > 10080 Then
                    value = 10080
                End If
                _comicUpdateCheckInterval = value
            End Set
        End Property

        ''' <summary>
        ''' Browsable(False) hides this from a PropertyGrid even though it carries a description and
        ''' the Startup category.
        ''' </summary>
        <Global.System.ComponentModel.Description("If enabled, Ixmetec will check for any new comics when the system is resumed from a standby/sleep/suspended/hibernate state. Default is True."),
         Global.System.ComponentModel.DefaultValue(True),
         Global.System.ComponentModel.Category("Startup"),
         Global.System.ComponentModel.Browsable(False)>
        Public Property CheckForUpdatesOnPowerResume As Boolean = True

    End Class

    <Serializable>
    Public Class Input

        ''' <summary>
        ''' Initialized to an empty list, so a fresh Input never has Items set to Nothing. It
        ''' carries no ComponentModel attributes, unlike the other properties in the class.
        ''' </summary>
        Public Property Items As List(Of General.Input.InputItem) = New List(Of General.Input.InputItem)

        <Global.System.ComponentModel.Browsable(False),
         Global.System.ComponentModel.Description("When using the keyboard to select the next new unread comic, enabling this will auto-download the new comic as soon as the comic has been selected by the key press. Default is True."),
         Global.System.ComponentModel.DefaultValue(True),
         Global.System.ComponentModel.Category("Keyboard Shortcuts")>
        Public Property AutoDownloadOnViewNextNewComic As Boolean = True

        ''' <summary>
        ''' The string "Auto" must remain a member name of Enumeration.MouseWheelScrollTarget for
        ''' the attribute to convert to the same value as the initializer.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.DefaultValue(GetType(Enumeration.MouseWheelScrollTarget), "Auto"),
         Global.System.ComponentModel.Category("Input"),
         Global.System.ComponentModel.Description("Set what the mouse's scroll wheel controls. Default is Auto.")>
        Public Property MouseWheelScrollTarget As Enumeration.MouseWheelScrollTarget = Enumeration.MouseWheelScrollTarget.Auto

    End Class

    ''' <summary>
    ''' XmlType gives this class the XML type name Classes.UserClasses.Interface. This keeps it
    ''' distinct from Classes.SystemClasses.Interface, whose default XML type name is the bare
    ''' Interface.
    ''' </summary>
    <Serializable,
     Global.System.Xml.Serialization.XmlType("Classes.UserClasses.Interface")>
    Public Class [Interface]

        <Global.System.ComponentModel.DefaultValue(True),
         Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("If True, Ixmetec will add an icon to the system tray that allows you to optionally hide the main window. Default is True.")>
        Public Property ShowTrayIcon As Boolean = True

        <Global.System.ComponentModel.Description("If enabled, any notable events (eg. new comic updates) will be displayed as a balloon in the systray if the main window isn't visible. Default is True."),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.DefaultValue(True)>
        Public Property ShowTrayNotifications As Boolean = True

        <Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("If True, resting the mouse cursor over a comic image will display its alt-text as a tooltip, if it has one. This is in addition to displaying alt-text directly below the image."),
         Global.System.ComponentModel.DefaultValue(True)>
        Public Property ShowAltTextOnImageHover As Boolean = True

        ''' <summary>
        ''' There is no initializer, so it starts as False, as its DefaultValue states.
        ''' </summary>
        <Global.System.ComponentModel.Description("If enabled, any displayed comic will be cleared and the Welcome screen will be shown. Enable this to save memory if Ixmetec is always running. Default is False."),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.DefaultValue(False),
         Global.System.ComponentModel.Category("Interface")>
        Public Property ClearComicOnHide As Boolean

        <Global.System.ComponentModel.Description("The position to display a comic if it doesn't take up the entire display area."),
         Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.DefaultValue(GetType(Enumeration.ImagePosition), "MiddleCentre")>
        Public Property ComicImagePosition As Enumeration.ImagePosition = Enumeration.ImagePosition.MiddleCentre

        ''' <summary>
        ''' Padding's constructor order is left, top, right, bottom, so the default is 10 pixels
        ''' above the image, 14 below and none at the sides. Padding's type converter parses the
        ''' DefaultValue string "0,10,0,14" in the same order, so the string and the initializer
        ''' must match.
        ''' </summary>
        <Global.System.ComponentModel.Category("Interface"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("The amount of padding to place around a comic image if Alt-Text for that comic isn't being shown."),
         Global.System.ComponentModel.DefaultValue(GetType(Padding), "0,10,0,14")>
        Public Property ComicImagePadding As Padding = New Padding(0, 10, 0, 14)

    End Class

    <Serializable>
    Partial Public Class Network

        ''' <summary>
        ''' Starts at 25, equal to DefaultValue(25). This initial value is not checked by the
        ''' setter's clamp.
        ''' </summary>
        Private _updateCheckerThreads As Integer = 25

        <Global.System.ComponentModel.DefaultValue(25),
         Global.System.ComponentModel.Category("Network"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("The number of simultaneous connections that should be used for checking for updates. Default is 25.")>
        Public Property UpdateCheckerThreads As Integer
            Get
                Return _updateCheckerThreads
            End Get
            Set(value As Integer)
                ' Clamps the number of simultaneous update connections to the range 1..50. For
                ' example, 0 becomes 1 and 100 becomes 50.
                If value < 1 Then
                    value = 1
                End If
                If value > 50 Then
                    value = 50
                End If
                _updateCheckerThreads = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' StartMinimised, CheckForNewComics, AutoInstallNewComicsDatabase and
    ''' DoNotShowActiveComicImage have no initializer and start as False, matching their
    ''' DefaultValue(False). ShowSplash and CheckForApplicationAndComicDatabaseUpdates start as
    ''' True.
    ''' </summary>
    <Serializable>
    Public Class Startup

        <Global.System.ComponentModel.Description("If True, Ixmetec will start hidden to the system tray if ShowTrayIcon is also set to True. Default is False."),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Startup"),
         Global.System.ComponentModel.DefaultValue(False)>
        Public Property StartMinimised As Boolean

        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Startup"),
         Global.System.ComponentModel.Description("If True, Ixmetec will show a small banner that lets you see what it's doing as it starts."),
         Global.System.ComponentModel.DefaultValue(True)>
        Public Property ShowSplash As Boolean = True

        <Global.System.ComponentModel.Description("If enabled, Ixmetec will check for any application or comic database updates when it starts. Default is True."),
         Global.System.ComponentModel.DefaultValue(True),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Startup")>
        Public Property CheckForApplicationAndComicDatabaseUpdates As Boolean = True

        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Description("If enabled, Ixmetec will check for any new comics when it starts. Default is False."),
         Global.System.ComponentModel.Category("Startup"),
         Global.System.ComponentModel.DefaultValue(False)>
        Public Property CheckForNewComics As Boolean

        <Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.Category("Startup"),
         Global.System.ComponentModel.Description("If CheckForNewComics is enabled and a new database is available when Ixmetec starts, then enabling this will auto-install the database. Default is False."),
         Global.System.ComponentModel.DefaultValue(False)>
        Public Property AutoInstallNewComicsDatabase As Boolean

        <Global.System.ComponentModel.Description("If True, the active comic (the one selected by default at startup) will not have its comic image automatically shown. Set to True for a slightly faster startup. Default is False."),
         Global.System.ComponentModel.Category("Startup"),
         Global.System.ComponentModel.Browsable(True),
         Global.System.ComponentModel.DefaultValue(False)>
        Public Property DoNotShowActiveComicImage As Boolean

    End Class

End Namespace

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access point for the assembly's embedded resources. ResourceManager is
    ''' created on first use, and Culture, when set, overrides the lookup culture. HideModuleName
    ''' lets callers write My.Resources.X without the module name.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' This is Nothing until ResourceManager is first read, and is then reused for every later
        ''' lookup.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' This is Nothing by default, in which case lookups use the current thread's
        ''' CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' The manager is built from the "Ixmetec.Settings.Resources" resource name in this
                ' assembly. It must match the embedded resource, or lookups find nothing.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Ixmetec.Settings.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' The field is shared by the module, so a value set here applies to every later
                ' lookup on every thread.
                resourceCulture = value
            End Set
        End Property
    End Module
End Namespace

Namespace My

    Partial Friend Class MyApplication
    End Class

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Created once, when the class is first used. Synchronized wraps the instance so that
        ''' access to its settings values is synchronized across threads. The CType is needed
        ''' because Synchronized returns SettingsBase.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        ''' <summary>
        ''' Records whether the Shutdown handler has been attached. It is tested once outside the
        ''' lock and again inside it.
        ''' </summary>
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            ' Saves only when the application's SaveMySettingsOnExit flag is on; otherwise changes
            ' made during the session are not written at shutdown.
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        ''' <summary>
        ''' Handler registration happens lazily here. In a WindowsForms build, auto-save at shutdown
        ''' is attached only if Default is read at least once, either directly or through
        ''' My.Settings.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
                   ' This is double-checked locking. The outer test avoids taking the lock on
                   ' every read. The inner test stops two threads that both passed the outer test
                   ' from attaching the handler twice, which would save twice at shutdown.
                   If Not addedHandler Then
                        SyncLock addedHandlerLockObject
                            If Not addedHandler Then
                                AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                                addedHandler = True
                            End If
                        End SyncLock
                    End If
#End If
                Return defaultInstance
            End Get
        End Property
    End Class

End Namespace

Namespace My

    ''' <summary>
    ''' Exposes the shared settings instance as My.Settings. Every read goes through
    ''' MySettings.Default, so in a WindowsForms build the first access also registers the shutdown
    ''' auto-save.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Ixmetec.Settings.My.MySettings
            Get
                Return Global.Ixmetec.Settings.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
