Imports Ixmetec.General.Input

Public Class SettingsTests
    ''' <summary>
    ''' A new folder under the temp path, named by a GUID and created when the field initialises;
    ''' xUnit builds a new instance for every test, so each test starts with an empty folder of its
    ''' own.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "IxmetecSettingsTests", Guid.NewGuid().ToString("N"))).FullName

    <Fact>
    Public Sub MissingOrUnreadableFilesGiveDefaultsMarkedNew()
        Dim missing As String = Path.Combine(folder, "SettingsUser.xml")
        ' The file does not exist, so Load is expected to return default settings flagged as new,
        ' while keeping the path it was given as FileName.
        Dim user = Ixmetec.Settings.User.Load(missing)
        Assert.True(user.IsNewSettingsFile)
        Assert.Equal(missing, user.FileName)
        Assert.Equal(3, user.Archival.CatchUpCount)

        Dim broken As String = Path.Combine(folder, "SettingsSystem.xml")
        ' Malformed XML must be handled like a missing file, not by throwing: defaults come back,
        ' marked as new.
        File.WriteAllText(broken, "<not xml")
        Dim system = Ixmetec.Settings.System.Load(broken)
        Assert.True(system.IsNewSettingsFile)
        Assert.Equal(250, system.Metrics.SplitterX)
    End Sub

    <Fact>
    Public Sub UserAndSystemSettingsSurviveSaveAndLoad()
        Dim user = Ixmetec.Settings.User.Load(Path.Combine(folder, "SettingsUser.xml"))
        user.Archival.CatchUpCount = 7
        user.Input.Items.Add(New InputItem(Keys.N, True, False, False, InputAction.ViewNextNewComic))
        ' Values equal to their DefaultValue are left out of the file and must come back as that default.
        user.Interface.ShowTrayIcon = True
        user.Interface.ShowAltTextOnImageHover = False
        ' Save writes to FileName, the path passed to Load; the reload below reads that same path,
        ' so this time it is not a new file.
        user.Save()

        Dim again = Ixmetec.Settings.User.Load(user.FileName)
        Assert.False(again.IsNewSettingsFile)
        Assert.Equal(7, again.Archival.CatchUpCount)
        Assert.True(again.Interface.ShowTrayIcon)
        ' ShowTrayNotifications was never touched, so this checks that an unset value also comes
        ' back as its default after the round trip.
        Assert.True(again.Interface.ShowTrayNotifications)
        Assert.False(again.Interface.ShowAltTextOnImageHover)
        Assert.Equal(Ixmetec.Settings.Enumeration.ImagePosition.MiddleCentre, again.Interface.ComicImagePosition)
        Dim item = Assert.Single(again.Input.Items)
        ' Assert.Single checks that exactly one binding survived and returns it; Keys.N with only
        ' the first flag True prints as "N, Ctrl", key first and modifier after.
        Assert.Equal("N, Ctrl", item.ToString())
        Assert.Equal(InputAction.ViewNextNewComic, item.Action)

        Dim system = Ixmetec.Settings.System.Load(Path.Combine(folder, "SettingsSystem.xml"))
        system.Metrics.SplitterX = 400
        system.Save()
        Assert.Equal(400, Ixmetec.Settings.System.Load(system.FileName).Metrics.SplitterX)
    End Sub

    <Fact>
    Public Sub NextUniqueNameFillsTheFirstGap()
        ' With no folder of that name yet, the ? becomes nothing and the bare prefix "Comic-" is
        ' returned.
        Assert.Equal("Comic-", Ixmetec.General.Utility.IO.Directory.GetNextUniqueName(folder, "Comic-?"))
        Directory.CreateDirectory(Path.Combine(folder, "Comic-"))
        Directory.CreateDirectory(Path.Combine(folder, "Comic-1"))
        Directory.CreateDirectory(Path.Combine(folder, "Comic-3"))
        ' Comic-, Comic-1 and Comic-3 are taken; the lowest free number is 2, so the gap is filled
        ' instead of going on past 3.
        Assert.Equal("Comic-2", Ixmetec.General.Utility.IO.Directory.GetNextUniqueName(folder, "Comic-?"))
    End Sub

    <Fact>
    Public Sub FilesSortedByDateGiveBareNamesOldestFirst()
        For Each name In {"a.png", "b.png", "c.png"}
            File.WriteAllText(Path.Combine(folder, name), name)
        Next
        ' Creation and write times are both set so the order holds whichever of them the sort
        ' reads; c.png keeps the times it got on writing.
        File.SetCreationTime(Path.Combine(folder, "a.png"), Date.Now.AddDays(-1))
        File.SetLastWriteTime(Path.Combine(folder, "a.png"), Date.Now.AddDays(-1))
        File.SetCreationTime(Path.Combine(folder, "b.png"), Date.Now.AddDays(-3))
        File.SetLastWriteTime(Path.Combine(folder, "b.png"), Date.Now.AddDays(-3))
        ' b.png (3 days old) comes before a.png (1 day) and c.png (now); the result holds bare
        ' file names, without the folder.
        Assert.Equal({"b.png", "a.png", "c.png"}, Ixmetec.General.Utility.IO.Directory.GetFilesSortedByDate(folder, "*.png"))
    End Sub
End Class
