Imports Ixmetec
Imports Ixmetec.Comics
Imports VellaZa.Libraries.Comic

''' <summary>Web comic jobs: Alpha Strip has a strip newer than the last check, Beta not, Gone's site is missing.</summary>
Public Class WebComicTests
	Implements IDisposable

	Private ReadOnly home As String = TestHome.Folder, data As String = TestHome.Data
	Private ReadOnly versions As String = Path.Combine(data, "ComicVersions.xml")
	''' <summary>
	''' A new folder name for each test instance, so the sites built below never mix with another
	''' test's.
	''' </summary>
	Private ReadOnly root As String = Directory.CreateDirectory(Path.Combine(home, "Web" & Guid.NewGuid.ToString("N"))).FullName
	''' <summary>
	''' The server is given root; its Port is read only after Start.
	''' </summary>
	Private ReadOnly server As New WebStandIn.Server(root, 0)
	''' <summary>
	''' The process-wide proxy is kept so Dispose can restore it.
	''' </summary>
	Private ReadOnly proxy As IWebProxy = WebRequest.DefaultWebProxy
	Private main As Forms.Main

	Public Sub New()
		For Each name In {"alpha", "beta"}
			Dim site = Path.Combine(root, "www." & name & ".example")
			For Each part As String In {"comics", "prev", "next"} : Directory.CreateDirectory(Path.Combine(site, part)) : Next
			For n = 1 To 3
				' Strip n is 10+n pixels wide, so strip 3 is 13 wide, the width OpeningAComic
				' checks for the newest strip.
				Call New Bitmap(10 + n, 10).Save(Path.Combine(site, "comics", "strip" & n & ".png"))
				' Page n shows strip n titled with the site name and number, and links to its
				' neighbours: page 2 links to /prev/1.html and /next/3.html, page 1 has no
				' previous link and page 3 no next.
				Dim html = "<img src=""/comics/strip" & n & ".png"" title=""" & name & " " & n & """>" & If(n > 1, "<a href=""/prev/" & n - 1 & ".html"">", "") & If(n < 3, "<a href=""/next/" & n + 1 & ".html"">", "")
				' Each page is written as prev/n and next/n, and strip 3 also as index, the latest
				' comic; for n below 3 the third name is prev/n again and rewrites the same file.
				For Each page In {"prev/" & n, "next/" & n, If(n = 3, "index", "prev/" & n)} : File.WriteAllText(Path.Combine(site, page & ".html"), html) : Next
			Next
		Next
		server.Start()
		' Routing every request through the local server lets the example hosts be answered from
		' the folders under root.
		WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & server.Port)
	End Sub

	Private Sub Start(Optional settings As String = "<CheckForApplicationUpdate>false</CheckForApplicationUpdate>")
		' ComicsOriginal points to a file that is never written and the data database is empty, so
		' the only definitions are the three user ones.
		Common.Locations.File.ComicsOriginal = Path.Combine(home, "None.xml")
		File.WriteAllText(Path.Combine(data, "Comics.xml"), "<Comics Version=""1""><Definitions /></Comics>")
		' Gone's host has no folder under root, so its site is missing.
		Dim mine = {"Alpha", "Beta", "Gone"}.Select(Function(n) String.Format("<Definition Name=""{0} Strip"" LatestComicUrl=""http://www.{1}.example/"" PreviousRedirectUrl=""/prev/"" NextRedirectUrl=""/next/"" AltText=""Title"" ComicImage=""strip"" />", n, n.ToLower))
		File.WriteAllText(Path.Combine(data, "ComicsUser.xml"), "<Comics><Definitions>" & String.Concat(mine) & "</Definitions></Comics>")
		' Alpha was last seen at strip 2 and Beta at strip 3, the site's latest, so only Alpha is
		' found new; Gone has no record.
		File.WriteAllText(versions, "<Versions><Version Name=""Alpha Strip"" ComicVersion=""comics-strip2.png"" IsFavourite=""true"" /><Version Name=""Beta Strip"" ComicVersion=""comics-strip3.png"" /></Versions>")
		' Archiving all comics makes every downloaded strip land in the folder that Strip names.
		File.WriteAllText(Path.Combine(data, "Settings.xml"), "<Settings><ArchiveComics>All</ArchiveComics>" & settings & "</Settings>")
		Common.Settings.Load()
		main = New Forms.Main()
		main.Show()
		Application.DoEvents()
	End Sub

	Private Function Choose(name As String) As Definition
		main.lvwComics.SelectedItems.Clear()
		' Single fails the test unless the name is listed exactly once; DoEvents lets the
		' selection handlers run before the definition is returned.
		main.lvwComics.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = name & " Strip").Selected = True
		Application.DoEvents()
		Return Def(name)
	End Function

	Private Shared Function Def(name As String) As Definition
		Return Comic.Service.Database.Definitions.Single(Function(d) d.Name = name & " Strip")
	End Function

	Private Function Strip(name As String, n As Integer) As String
		' Strip("Alpha", 3) gives Archive/Alpha Strip/alphastrip-comics-strip3.png under data.
		Return Path.Combine(data, "Archive", name & " Strip", name.ToLower & "strip-comics-strip" & n & ".png")
	End Function

	Private Shared Sub WaitFor(condition As Func(Of Boolean))
		Dim limit = DateTime.Now.AddSeconds(30)
		' Waits until the condition holds and no download thread is running, so the next step
		' never overlaps a download; the test fails after 30 seconds.
		Do Until condition() AndAlso (Download.threadDownloadComic Is Nothing OrElse Not Download.threadDownloadComic.IsAlive)
			Assert.True(DateTime.Now < limit, "Timed out")
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop
	End Sub

	''' <summary>Answers the message boxes action shows; returns their captions.</summary>
	Private Shared Function Answering(action As Action, ParamArray answers() As DialogResult) As List(Of String)
		Dim captions As New List(Of String)
		Using timer As New Timer() With {.Interval = 50, .Enabled = True}
			AddHandler timer.Tick, Sub()
				' A modal form still without a result is a box not yet answered; once answered it
				' is skipped, so each box is counted once.
				Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.DialogResult = DialogResult.None)
				' The nth box found gets answers(n - 1), and its caption is recorded in the same
				' order.
				If box IsNot Nothing Then captions.Add(box.Text) : box.DialogResult = answers(captions.Count - 1)
			End Sub
			action()
		End Using
		Return captions
	End Function

	Private Shared Function LoggedGone(from As Integer) As Boolean
		' Only entries after index from are examined, so a Fatal Gone entry logged earlier does
		' not count.
		Return Common.Logging.Log.Skip(from).Any(Function(l) l.Type = Enumeration.LogType.Fatal AndAlso l.Text.StartsWith("Definition: Gone"))
	End Function

	<Fact>
	Public Sub UpdateChecks()
		Start()
		' Force stop is disabled while no check is running.
		Assert.False(main.mnuComics_ForceStopUpdateCheck.Enabled)
		Choose("Beta")
		' Checking the selected comic only sets LastUpdateCheck for Beta, as the next assertion
		' shows.
		main.ctxComics_CheckForUpdate.PerformClick()
		WaitFor(Function() Not Update.IsCheckingForUpdates)
		Assert.Equal({False, True}, {"Alpha", "Beta"}.Select(Function(n) Def(n).LastUpdateCheck > DateTime.MinValue))

		Dim logged = Common.Logging.Log.Count
		main.Hide()
		main.mnuComics_CheckForUpdates.PerformClick()
		WaitFor(Function() Not Update.IsCheckingForUpdates)
		' Alpha, last seen at strip 2 while the site shows strip 3, is the only comic marked new;
		' Gone fails and is logged as Fatal.
		Assert.Equal({True, False, False}, {"Alpha", "Beta", "Gone"}.Select(Function(n) Def(n).IsNew))
		Assert.EndsWith("One comic has been updated since it was last viewed.", main.labBody.Text)
		Assert.Contains("strip3.png"" IsNew=""true""", File.ReadAllText(versions))
		Assert.True(LoggedGone(logged))
		Assert.Same(Common.Gui.SystrayIconNew, main.Systray.Icon)

		' The timer checks the favourites that aren't new.
		Def("Beta").IsFavourite = True
		Dim checkedAt = Def("Beta").LastUpdateCheck
		' Ticks every 50 ms; the wait ends once Beta's check time passes the value recorded
		' before.
		main.tmrComicUpdateCheck.Interval = 50
		main.tmrComicUpdateCheck.Enabled = True
		WaitFor(Function() Def("Beta").LastUpdateCheck > checkedAt)
		main.tmrComicUpdateCheck.Enabled = False
		WaitFor(Function() Not Update.IsCheckingForUpdates)

		' A full check is started and force-stopped at once; the flag is expected to be off right
		' after the click.
		main.mnuComics_CheckForUpdates.PerformClick()
		Assert.True(main.mnuComics_ForceStopUpdateCheck.Enabled)
		main.mnuComics_ForceStopUpdateCheck.PerformClick()
		Assert.False(Update.IsCheckingForUpdates)
	End Sub

	<Fact>
	Public Sub OpeningAComic()
		Start()
		Dim alpha = Choose("Alpha")
		alpha.IsNew = True
		' The handler is called directly with Nothing for sender and arguments.
		main.lvwComics_DoubleClick(Nothing, Nothing)
		' Opening downloads the site's latest page, strip 3, into the archive.
		WaitFor(Function() Comic.CurrentFilename = Strip("Alpha", 3))
		' 13 is 10 + 3, the width of the strip 3 bitmap.
		Assert.Equal(13, main.picComic.Image.Width)
		' AltText="Title" takes the image's title attribute, alpha 3.
		Assert.Equal("alpha 3", main.labAltText.Tag)
		' Opening clears IsNew, and this strip was downloaded, not already on disk.
		Assert.False(alpha.IsNew OrElse alpha.AlreadyExists)

		' Enter: the strip is on disk, no longer on the site.
		File.Delete(Path.Combine(root, "www.alpha.example", "comics", "strip3.png"))
		' With strip 3 gone from the site, reopening can only succeed from the archived file,
		' which sets AlreadyExists.
		main.lvwComics_KeyUp(Nothing, New KeyEventArgs(Keys.Enter))
		WaitFor(Function() alpha.AlreadyExists)

		Choose("Gone")
		Dim logged = Common.Logging.Log.Count
		main.lvwComics_DoubleClick(Nothing, Nothing)
		' Gone's missing site ends in the Download Error header and a Fatal log entry.
		WaitFor(Function() main.labHeader.Text = "Download Error")
		Assert.True(LoggedGone(logged))
	End Sub

	<Fact>
	Public Sub WebsiteNavigationAndDownloads()
		Start()
		Choose("Alpha")
		' Previous follows /prev/ from strip 3 to strip 2.
		main.mnuGoWebsitePrevious.PerformClick()
		WaitFor(Function() Comic.CurrentFilename = Strip("Alpha", 2))
		main.mnuGoWebsiteNext.PerformClick()
		WaitFor(Function() Comic.CurrentFilename = Strip("Alpha", 3))

		' Catching up fetches the earlier strips too, strip 1 among them.
		main.mnuComics_ThisComic_CatchUp.PerformClick()
		WaitFor(Function() Not Update.IsCatchingUp AndAlso main.cboCategory.Enabled)
		Assert.True(File.Exists(Strip("Alpha", 1)))
		File.Delete(Strip("Alpha", 1))
		' Downloading previous strips asks one Download Web-archive question; Yes fetches strip 1
		' again after its deletion.
		Assert.Equal({"Download Web-archive"}, Answering(Sub() main.mnuComics_ThisComic_DownloadPrevious.PerformClick(), DialogResult.Yes))
		WaitFor(Function() Not ArchiveBrowser.IsDownloadingWebArchive AndAlso File.Exists(Strip("Alpha", 1)))
		' That download leaves the archive browser open, so it is closed here.
		Common.Forms.ArchiveBrowser.Close()

		Def("Beta").IsNew = True
		main.mnuComics_DownloadAllUnread.PerformClick()
		' Downloading all unread fetches Beta's strip 3 and clears its IsNew.
		WaitFor(Function() Not Update.IsDownloadingAllUnread)
		Assert.True(File.Exists(Strip("Beta", 3)))
		Assert.False(Def("Beta").IsNew)
	End Sub

	<Fact>
	Public Sub MarksAndReport()
		Start()
		Dim beta = Choose("Beta")
		main.ctxComics_ToggleFavourite.PerformClick()
		main.ctxComics_Advanced_MarkAsUnread.PerformClick()
		main.ctxComics_Advanced_MarkAsUnreadDownloaded.PerformClick()
		Assert.True(beta.IsFavourite AndAlso beta.IsNew AndAlso beta.IsDownloadedNew)
		' The flags are saved to the versions file as they change, in this attribute order.
		Assert.Contains("IsNew=""true"" IsFavourite=""true""", File.ReadAllText(versions))
		main.ctxComics_Advanced_MarkAsRead.PerformClick()
		Assert.False(beta.IsNew OrElse beta.IsDownloadedNew)

		' Reporting asks first (Yes), then shows a Result box (OK).
		Assert.Equal({"Report Comics", "Result"}, Answering(Sub() main.ctxComics_Report_NotWorking.PerformClick(), DialogResult.Yes, DialogResult.OK))
		' Single requires exactly one post to reach the server.
		Dim post = server.Received.Single()
		' Through the proxy, the post's host and path rebuild the report address.
		Assert.Equal(Common.Locations.Web.ReportComic, "http://" & post.Host & post.Path)
		Assert.Equal({"Beta Strip", "NotWorking"}, {post.Fields("comics"), post.Fields("reason")})
	End Sub

	<Fact>
	Public Sub ApplicationAndDatabaseUpdates()
		' The maker's site: the program's page and a newer database.
		Dim site = Path.Combine(root, "software.makersite.example"), folder = Path.Combine(site, "downloads", "updates", "Comical")
		Directory.CreateDirectory(folder)
		File.WriteAllText(Path.Combine(site, "index.html"), "Get Ixmetec v99.1")
		File.WriteAllText(Path.Combine(folder, "Comics.xml"), "<Comics Version=""2""><Definitions><Definition Name=""Delta"" LatestComicUrl=""http://www.delta.example/"" ComicImage=""png"" /></Definitions></Comics>")
		' Packs the newer database as Comics.7z with the 7z tool; Tools points the program at the
		' same folder.
		Dim pack As New Helpers.Archive("/usr/bin/7z") With {.Filename = Path.Combine(folder, "Comics.7z")}
		pack.Items.Add(Path.Combine(folder, "Comics.xml"))
		Assert.True(pack.Compress())
		Common.Locations.Path.Tools = "/usr/bin"
		Start()
		' The application update is declined and the database update accepted, so Delta from
		' database version 2 becomes the first comic listed.
		Assert.Equal({"Application Update", "Comics Database Update"}, Answering(Sub() main.mnuHelp_CheckForApplicationUpdates.PerformClick(), DialogResult.No, DialogResult.Yes))
		Assert.Equal("Delta", main.lvwComics.Items(0).Text)
		main.Close()

		' At start, installing without asking.
		File.WriteAllText(Path.Combine(site, "index.html"), "Get Ixmetec v1.0")
		' With automatic install, starting loads database 2 without any box; the wait ends when
		' its version is 2.
		Start("<AutoInstallNewComicsDatabase>true</AutoInstallNewComicsDatabase>")
		WaitFor(Function() Comic.Service.Database.Version = 2)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If main IsNot Nothing AndAlso Not main.IsDisposed Then main.Close()
		' Stopping the server and restoring the proxy return the process to its state before this
		' instance.
		server.Stop()
		WebRequest.DefaultWebProxy = proxy
		' Archived strips are removed so the next test downloads them afresh.
		For Each kept As String In Directory.GetDirectories(Path.Combine(data, "Archive")) : Directory.Delete(kept, True) : Next
	End Sub

End Class
