' Defines the named value sets shared across the program: actions that can be bound to keys,
' archive and update options, list and tray icon states, log and splash message kinds, platform
' and virtual-comic types. Every member has an explicit number, so reordering members leaves their
' numeric values unchanged.
Namespace Enumeration
	''' <summary>
	''' Settings binds the Space, Escape, Delete and F12 keys to these values, and Nothing (0) is a
	''' valid binding.
	''' </summary>
	Public Enum Action
		[Nothing] = 0
		Minimise = 1
		[Exit] = 2
		ViewNextNewComic = 3
		ViewComicWebsite = 4
		ClearComic = 5
	End Enum

	Public Enum ArchiveComicsType
		None = 0
		All = 1
		Favourites = 2
	End Enum

	Public Enum ArchiveComparison
		Filesize = 0
		CRC32 = 1
	End Enum

	''' <summary>
	''' Numbers 5 and 7 are skipped, so converting 5 or 7 to this enum gives an unnamed value
	''' without any error.
	''' </summary>
	Public Enum ComicsCategory
		AllComics = 0
		DefaultComics = 1
		MyComics = 2
		MyFavouriteComics = 3
		VirtualComics = 4
		EditorPicks = 6
		RatingEveryone = 8
		RatingTeen = 9
		RatingAdult = 10
	End Enum

	Friend Enum Direction
		[In] = 0
		Out = 1
	End Enum

	<Serializable()>
	Public Enum ImagePosition
		TopLeft = 0
		MiddleCentre = 1
	End Enum

	Public Enum ListviewItemImage
		Blank = 0
		Checking = 1
		Download = 2
		Updated = 3
		UpdatedDownloaded = 4
		UpdatedDownloadedNew = 5
		Fail = 6
		Favourite = 7
		FavouriteUpdated = 8
		FavouriteUpdatedDownloaded = 9
		FavouriteUpdatedDownloadedNew = 10
		Virtual = 11
		VirtualFavourite = 12
		VirtualChecking = 13
		VirtualFailed = 14
	End Enum

	''' <summary>
	''' Debug sits at 9, leaving 5 to 8 unused.
	''' </summary>
	Public Enum LogType
		Information = 0
		Question = 1
		Warning = 2
		Fatal = 3
		Tip = 4
		Debug = 9
	End Enum

	Friend Enum [Module]
		SuggestComic = 0
	End Enum

	Public Enum OsPlatform
		Windows = 0
		Linux = 1
		MacOSX = 2
	End Enum

	Friend Enum ReportType
		Ended = 0
		NotWorking = 1
	End Enum

	Public Enum SplashTextType
		Information = 0
		Success = 1
		Fatal = 2
		Hide = 3
	End Enum

	Friend Enum SystrayIcon
		Comical = 0
		ComicalNew = 1
	End Enum

	Public Enum UpdateCheckType
		CurrentCategory = 0
		Favourites = 1
	End Enum

	Public Enum VirtualGrouping
		Top = 0
		Bottom = 1
		Mix = 2
	End Enum

	Friend Enum VirtualType
		Unknown = 0
		Copy = 1
		Link = 2
	End Enum
End Namespace
