Imports Ixmetec

Public Class StartTests

    ''' <summary>
    ''' Reading TestHome.Folder in a field initializer sets the per-user folder before the test
    ''' reads any location.
    ''' </summary>
    Private ReadOnly home As String = TestHome.Folder

    ''' <summary>
    ''' The start path of Startup.Main without the splash: settings load, the main window loads
    ''' the Comics service and lists the saved category; closing saves settings and versions.
    ''' </summary>
    <Fact>
    Public Sub MainWindowListsTheSavedCategoryAndClosingSaves()
        ' The Comical folder under the test home; the assertion below checks that the program's
        ' settings path points into it.
        Dim data As String = TestHome.Data
        ' The default database shipped beside the program, and the user's own two comics.
        Common.Locations.File.ComicsOriginal = Path.Combine(home, "Comics.xml")
        File.WriteAllText(Common.Locations.File.ComicsOriginal, "<Comics Name=""Test"" Version=""1""><Definitions><Definition Name=""Default One"" LatestComicUrl=""http://127.0.0.1:9/"" ComicImage=""png"" Rating=""Everyone"" /></Definitions></Comics>")
        File.WriteAllText(Path.Combine(data, "ComicsUser.xml"), "<Comics><Definitions><Definition Name=""Mine A"" LatestComicUrl=""http://127.0.0.1:9/a"" ComicImage=""png"" Rating=""Teen"" /><Definition Name=""Mine B"" LatestComicUrl=""http://127.0.0.1:9/b"" ComicImage=""png"" Rating=""Adult"" /></Definitions></Comics>")
        File.WriteAllText(Path.Combine(data, "Settings.xml"), "<?xml version=""1.0""?><Settings><LastSelectedCategory>2</LastSelectedCategory><CheckForApplicationUpdate>false</CheckForApplicationUpdate></Settings>")
        ' Confirms the files just written are the ones the program will load.
        Assert.Equal(Path.Combine(data, "Settings.xml"), Common.Locations.File.Settings)

        Common.Settings.Load()
        Common.Forms.Main = New Forms.Main()
        Common.Forms.Main.Show()
        Application.DoEvents()

        ' Sorted before comparing, so the list's display order does not matter.
        Dim listed = Common.Forms.Main.lvwComics.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t)
        ' With category 2 restored, only the user's two comics are listed, not Default One.
        Assert.Equal({"Mine A", "Mine B"}, listed)
        Assert.Equal(2, Common.Forms.Main.cboCategory.SelectedIndex)
        ' Kept to build a saved index one past the last entry below.
        Dim categories As Integer = Common.Forms.Main.cboCategory.Items.Count

        Common.Forms.Main.Close()
        ' Closing writes the settings back, keeping the selected category, and saves the versions
        ' file.
        Assert.Contains("<LastSelectedCategory>2</LastSelectedCategory>", File.ReadAllText(Path.Combine(data, "Settings.xml")))
        Assert.True(File.Exists(Path.Combine(data, "ComicVersions.xml")))

        ' A saved category one past the list starts on the first.
        File.WriteAllText(Path.Combine(data, "Settings.xml"), "<Settings><LastSelectedCategory>" & categories & "</LastSelectedCategory><CheckForApplicationUpdate>false</CheckForApplicationUpdate></Settings>")
        Common.Settings.Load()
        Common.Forms.Main = New Forms.Main()
        Common.Forms.Main.Show()
        ' The saved index equals the item count, one past the last, so the selection falls back to
        ' 0.
        Assert.Equal(0, Common.Forms.Main.cboCategory.SelectedIndex)
        Common.Forms.Main.Close()
    End Sub

    <Fact>
    Public Sub DelaySwitchWithoutAValueIsIgnored()
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        ' _arguments and HandleParameters are private shared members of Startup, reached by
        ' reflection; the test passes if -delay with no value after it raises nothing.
        GetType(Startup).GetField("_arguments", flags).SetValue(Nothing, New String() {"-hidesplash", "-delay"})
        GetType(Startup).GetMethod("HandleParameters", flags).Invoke(Nothing, Nothing)
        ' Resetting the field keeps these switches from reaching other tests in the same process.
        GetType(Startup).GetField("_arguments", flags).SetValue(Nothing, Nothing)
    End Sub

End Class
