Namespace Input
''' <summary>
''' What a keyboard shortcut does. None is the unset value (0) that HandleInput skips; the names
''' are shown to the user and written to SettingsUser.xml.
''' </summary>
Public Enum InputAction
    None
    ViewFirstComicStrip
    ViewPreviousComicStrip
    ViewNextComicStrip
    ViewLastComicStrip
    ViewNextNewComic
    DownloadComic
    VisitComicOnline
    CloseComic
    RenameComic
    DeleteComic
    LocateComic
    ReloadComicsDatabase
    ToggleFullscreen
    HideApplication
    [Exit]
End Enum
End Namespace
