Public Class ComicsTests
    Implements IDisposable

    Private ReadOnly Site As New ComicSite
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ComicsTests" & Guid.NewGuid.ToString("N"))
    Private ReadOnly DefinitionsFile As String = Path.Combine(Folder, "Comics.xml")
    Private ReadOnly UserFile As String = Path.Combine(Folder, "ComicsUser.xml")
    Private ReadOnly VersionsFile As String = Path.Combine(Folder, "ComicVersions.xml")
    ''' <summary>
    ''' FreePort only probes a port and releases it. Nothing is started on it, so every request to
    ''' DownUrl fails.
    ''' </summary>
    Private ReadOnly DownUrl As String = "http://127.0.0.1:" & ComicSite.FreePort() & "/"

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' Publishing 3 pages makes index.html equal to 3.html, so the latest strip is strip3.
        Site.Publish(3)
        ' The "/prev/" and "/next/" redirect rules match the link paths ComicSite writes into each
        ' page.
        File.WriteAllText(DefinitionsFile, "<Comics Name=""Test"" Version=""3""><News>|News</News><Definitions>" &
            "<Definition Name=""Strip Site"" LatestComicUrl=""" & Site.Url & "index.html"" ComicImage=""/comics/strip\d+\.png$"" PreviousRedirectUrl=""/prev/"" NextRedirectUrl=""/next/"" Rating=""Everyone"" />" &
            "<Definition Name=""Down Site"" LatestComicUrl=""" & DownUrl & "index.html"" ComicImage=""\.png$"" Rating=""Teen"" />" &
            "</Definitions></Comics>")
        File.WriteAllText(UserFile, "<Comics><Definitions><Definition Name=""Mine"" LatestComicUrl=""" & Site.Url & "1.html"" ComicImage=""strip"" Rating=""Adult"" /></Definitions></Comics>")
    End Sub

    Private Function LoadComics() As Comics
        LoadComics = New Comics(DefinitionsFile, UserFile, VersionsFile)
        ' Each call builds a fresh Comics from the files, so it also reads back whatever a test
        ' saved.
        Assert.True(LoadComics.Load())
    End Function

    <Fact>
    Public Sub LoadsDefaultAndUserDefinitionsAndSavesThemApart()
        Dim comics = LoadComics()
        Assert.Equal(3, comics.Database.Version)
        ' Default definitions come first in file order, then the user one, and only that last one
        ' is custom.
        Assert.Equal({"Strip Site", "Down Site", "Mine"}, comics.Database.Definitions.Select(Function(d) d.Name))
        Assert.Equal({False, False, True}, comics.Database.Definitions.Select(Function(d) d.IsCustom))
        Assert.All(comics.Database.Definitions, Sub(d) Assert.Same(comics, d.Parent))
        Assert.Single(comics.UserDatabase.Definitions)

        Assert.True(comics.Save())
        ' Loading with no user or versions file shows that the saved default file still holds only
        ' its two definitions and its News.
        Dim defaults As New Comics(DefinitionsFile, Nothing, Nothing)
        Assert.True(defaults.Load())
        Assert.Equal(2, defaults.Database.Definitions.Count)
        Assert.Equal("|News", defaults.Database.News)
        Assert.Equal(3, LoadComics().Database.Definitions.Count)
    End Sub

    <Fact>
    Public Sub DownloadWritesTheStripAndThenReportsAlreadyExists()
        Dim strip = LoadComics().Database.Definitions(0)
        ' A cancelled download leaves no file behind to be taken as already downloaded.
        Dim cancel As New Definition.DownloadFileInfo
        ' The download is cancelled at the first progress event.
        AddHandler cancel.DownloadPercentage, Sub(d, u, f, n) cancel.Cancel = True
        Assert.NotNull(strip.Download(cancel, Folder))
        Assert.Empty(Directory.GetFiles(Folder, "stripsite-*"))
        Dim item = strip.Download(Nothing, Folder)
        ' The file name joins the lowercased definition name without spaces and the image path
        ' with slashes as dashes: "Strip Site" and "/comics/strip3.png" give
        ' "stripsite-comics-strip3.png".
        Assert.Equal(Path.Combine(Folder, "stripsite-comics-strip3.png"), item.DownloadedFile)
        Assert.True(File.Exists(item.DownloadedFile))
        Assert.NotNull(item.Image)
        Assert.False(strip.AlreadyExists)

        strip.Download(Nothing, Folder)
        Assert.True(strip.AlreadyExists)
        Site.Publish(4)
        ' After page 4 is published the latest strip differs, so the download no longer counts as
        ' existing.
        strip.Download(Nothing, Folder)
        Assert.False(strip.AlreadyExists)
    End Sub

    <Fact>
    Public Sub CheckForUpdateMarksNewOnlyWhenTheLatestStripChanged()
        Dim comics = LoadComics()
        Dim strip = comics.Database.Definitions(0)
        strip.Download(Nothing, Folder)
        ' SaveVersions records the downloaded strip as the known latest, so the first check finds
        ' nothing new.
        comics.SaveVersions()

        strip.CheckForUpdate(comics)
        Assert.False(strip.IsNew)
        Site.Publish(4)
        strip.CheckForUpdate(comics)
        Assert.True(strip.IsNew)

        ' The new state outlives the run.
        comics.SaveVersions()
        ' A fresh Comics that reads the saved versions file still reports IsNew.
        Assert.True(LoadComics().Database.Definitions(0).IsNew)
    End Sub

    <Fact>
    Public Sub GetComicLatestUrlPicksTheStripByTheComicImageRule()
        Dim strip = LoadComics().Database.Definitions(0)
        Assert.Equal(Site.Url & "comics/strip3.png", strip.GetComicLatestUrl().ImageUrl)
        ' Every image matches: the first is taken, or the one at ComicImageIndex.
        strip.ComicImage = "\.png$"
        Assert.Equal(Site.Url & "images/logo.png", strip.GetComicLatestUrl().ImageUrl)
        ' ComicImageIndex "1" takes the second match, strip3, while "first" goes back to the logo.
        strip.ComicImageIndex = "1"
        Assert.Equal(Site.Url & "comics/strip3.png", strip.GetComicLatestUrl().ImageUrl)
        strip.ComicImageIndex = "first"
        Assert.Equal(Site.Url & "images/logo.png", strip.GetComicLatestUrl().ImageUrl)
        ' "./" links, for the redirect and for the image, stay in the page's folder.
        strip.ComicImageIndex = ""
        ' home.html links "./latest.html", which RedirectUrl "latest" selects. Its "./strip3.png"
        ' then resolves within /comics/.
        strip.LatestComicUrl = Site.Url & "comics/home.html"
        strip.RedirectUrl = "latest"
        Assert.Equal(Site.Url & "comics/strip3.png", strip.GetComicLatestUrl().ImageUrl)
    End Sub

    <Fact>
    Public Sub PreviousAndNextFollowTheSiteLinks()
        Dim strip = LoadComics().Database.Definitions(0)
        ' With no argument the walk starts from the latest page. Its /prev/2.html link is served
        ' as 2.html, giving strip2.
        Dim previous = strip.GetPreviousComicUrl()
        Assert.Equal(Site.Url & "comics/strip2.png", previous.ImageUrl)
        ' DownloadedFrom, the page the previous result came from, is the starting point for the
        ' next step.
        Dim first = strip.GetPreviousComicUrl(previous.DownloadedFrom)
        Assert.Equal(Site.Url & "comics/strip1.png", first.ImageUrl)
        Assert.Equal(Site.Url & "comics/strip2.png", strip.GetNextComicUrl(first.DownloadedFrom).ImageUrl)
    End Sub

    <Fact>
    Public Sub ASiteThatIsDownEndsInLastErrorNotACrash()
        Dim comics = LoadComics()
        Dim down = comics.Database.Definitions(1)
        ' An update check on the unreachable site leaves IsNew False, and Download returns
        ' Nothing.
        down.CheckForUpdate(comics)
        Assert.False(down.IsNew)
        Assert.Null(down.Download(Nothing, Folder))

        ' Passing a ComicItem fetches that image directly. The request fails and sets LastError.
        down.Download(Nothing, Folder, New Definition.ComicItem(DownUrl & "comics/strip1.png"))
        Assert.NotEmpty(down.LastError)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Site.Dispose()
        Directory.Delete(Folder, True)
    End Sub
End Class
