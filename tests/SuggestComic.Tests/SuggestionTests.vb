Public Class SuggestionTests
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "SuggestComicTests", Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>The form as the user opens it, its database holding one comic.</summary>
    Private Function ShowForm() As SuggestComic.Main
        SuggestComic.Common.Locations.File.Comics = Path.Combine(folder, "Comics.xml")
        SuggestComic.Common.Locations.File.ComicsUser = Path.Combine(folder, "ComicsUser.xml")
        SuggestComic.Common.Locations.File.ComicsVersions = Path.Combine(folder, "ComicVersions.xml")
        File.WriteAllText(SuggestComic.Common.Locations.File.Comics, "<Comics><Definitions><Definition Name=""Paper Planes"" PublisherUrl=""http://www.paperplanes.example/"" LatestComicUrl=""http://www.paperplanes.example/index.html"" /></Definitions></Comics>")
        Dim form As New SuggestComic.Main()
        form.Show()
        Return form
    End Function

    ''' <summary>Runs action, answering each message box it shows with the next answer; returns their captions.</summary>
    Private Shared Function Answering(action As Action, ParamArray answers() As DialogResult) As List(Of String)
        Dim captions As New List(Of String)
        ' The answered variable remembers the last box handled. A box that is still closing is
        ' then not counted again, and the next box gets the next answer.
        Dim answered As Form = Nothing
        Using timer As New Timer() With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms
                                           If TypeOf box IsNot SuggestComic.Main AndAlso box IsNot answered AndAlso box.Visible Then
                                               answered = box
                                               captions.Add(box.Text)
                                               ' Setting DialogResult on a modal box closes it with
                                               ' that result. Because captions.Count - 1 indexes
                                               ' answers, the n-th box gets the n-th answer, so
                                               ' callers must pass at least as many answers as
                                               ' boxes appear.
                                               box.DialogResult = answers(captions.Count - 1)
                                               ' Only one box is handled per tick.
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ' The action runs on the test thread. The timer only ticks while a modal box pumps
            ' messages inside it, and disposing the timer afterwards stops it.
            action()
        End Using
        Return captions
    End Function

    <Fact>
    Public Sub ConfirmedSuggestionReachesServerAndItsAnswerIsShown()
        Dim server As New WebStandIn.Server(folder, 0)
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & server.Port)
        Dim form = ShowForm()
        form.txtComicName.Text = "Sk"
        form.txtComicWebsiteUrl.Text = "http://www.skylanterns.example/"
        ' With the short name "Sk" the send button stays disabled; the longer name enables it.
        Assert.False(form.graBottom.Button2.Enabled)
        form.txtComicName.Text = "Cats & Dogs"
        Assert.True(form.graBottom.Button2.Enabled)
        ' The ampersand, comma and accented letter check that the fields arrive at the server
        ' unchanged after encoding.
        form.txtComments.Text = "Fish & chips, café"

        ' Yes confirms the "Suggest Comic" question, and OK dismisses the success message.
        Dim captions = Answering(Sub() form.graBottom.Button2.PerformClick(), DialogResult.Yes, DialogResult.OK)
        ' The server is stopped before Received is read.
        server.Stop()

        Assert.Equal({"Suggest Comic", "Suggestion Successful"}, captions)
        Dim post = server.Received.Single()
        Assert.Equal(SuggestComic.Common.Locations.Web.SuggestComic, "http://" & post.Host & post.Path)
        Dim fields = post.Fields
        Assert.Equal("Cats & Dogs", fields("name"))
        Assert.Equal("http://www.skylanterns.example/", fields("url"))
        Assert.Equal("Fish & chips, café", fields("comments"))
        ' After a successful send the form disposes itself.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub UnreachableServerShowsAnErrorAndKeepsTheForm()
        Dim server As New WebStandIn.Server(folder, 0)
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & server.Port)
        ' Once the server stops, nothing listens on the proxy port, so the post cannot connect.
        server.Stop()
        Dim form = ShowForm()
        form.txtComicName.Text = "Sky Lanterns"
        form.txtComicWebsiteUrl.Text = "http://www.skylanterns.example/"

        Dim captions = Answering(Sub() form.graBottom.Button2.PerformClick(), DialogResult.Yes, DialogResult.OK)

        Assert.Equal({"Suggest Comic", "Suggestion Result"}, captions)
        ' After the failure the form stays open, so the test closes it itself.
        Assert.False(form.IsDisposed)
        form.Close()
    End Sub

    ''' <summary>
    ''' Rows with an empty name or URL give "Incomplete Information" and False. Names or URLs close
    ''' to the stored comic give "Already Exists", and the answer decides: No gives False, Yes gives
    ''' True. A new comic shows no box.
    ''' </summary>
    <Theory>
    <InlineData("", "http://www.skylanterns.example/", DialogResult.OK, False, "Incomplete Information")>
    <InlineData("Sky Lanterns", "", DialogResult.OK, False, "Incomplete Information")>
    <InlineData("Paper-Planes", "http://www.skylanterns.example/", DialogResult.No, False, "Already Exists")>
    <InlineData("Sky Lanterns", "HTTP://PaperPlanes.example/index.html", DialogResult.No, False, "Already Exists")>
    <InlineData("Paper Planes", "http://www.paperplanes.example/index.html", DialogResult.Yes, True, "Already Exists")>
    <InlineData("Sky Lanterns", "http://www.skylanterns.example/", DialogResult.OK, True, Nothing)>
    Public Sub CanSendNeedsBothFieldsAndConfirmationOfADuplicate(name As String, url As String, answer As DialogResult, expected As Boolean, caption As String)
        Dim form = ShowForm()
        form.txtComicName.Text = name
        form.txtComicWebsiteUrl.Text = url
        Dim result As Boolean

        ' CanSend is private, so it is invoked by reflection. Its result is stored from inside the
        ' action that Answering runs.
        Dim captions = Answering(Sub() result = CBool(GetType(SuggestComic.Main).GetMethod("CanSend", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)), answer)
        form.Close()

        Assert.Equal(expected, result)
        ' A Nothing caption means no box is expected.
        Assert.Equal(If(caption Is Nothing, {}, {caption}), captions)
    End Sub
End Class
