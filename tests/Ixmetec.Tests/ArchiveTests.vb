Imports Ixmetec

' Mine A's strips are red with a blue right half and lime top rows; strip1 is the newest.
Public Class ArchiveTests
    Implements IDisposable

    ''' <summary>
    ''' The archive folder sits inside TestHome.Data, and Dispose deletes it after every test.
    ''' </summary>
    Private ReadOnly home As String = TestHome.Folder
    Private ReadOnly archive As String = Path.Combine(TestHome.Data, "Archive")

    ''' <summary>
    ''' xUnit runs this constructor before each test. It points the program at a Comics.xml with no
    ''' definitions, so only the two user comics in ComicsUser.xml exist. It also turns off the
    ''' startup update checks and writes Mine A's three strips.
    ''' </summary>
    Public Sub New()
        Common.Locations.File.ComicsOriginal = Path.Combine(home, "Comics.xml")
        File.WriteAllText(Path.Combine(home, "Comics.xml"), "<Comics Version=""1""><Definitions /></Comics>")
        File.WriteAllText(Path.Combine(TestHome.Data, "ComicsUser.xml"), "<Comics><Definitions><Definition Name=""Mine A"" /><Definition Name=""Mine: B"" /></Definitions></Comics>")
        Startup.NoStartupUpdateChecks = True
        ' Ages of 3, 2 and 1 days make the date order strip10, strip2, strip1, which differs from
        ' name order; strip2 is 3000 pixels tall so that the picture has room to scroll.
        Strip("Mine A", "strip10", 20, 20, 3)
        Strip("Mine A", "strip2", 40, 3000, 2)
        Strip("Mine A", "strip1", 100, 60, 1)
    End Sub

    ''' <summary>
    ''' Returns the PNG's full path through the function's own name, creating the folder if needed;
    ''' a folder starting with ../ puts the file beside the archive instead of in it.
    ''' </summary>
    Private Function Strip(folder As String, name As String, width As Integer, height As Integer, Optional daysOld As Integer = 0) As String
        Strip = Path.Combine(Directory.CreateDirectory(Path.Combine(archive, folder)).FullName, name & ".png")
        Using image As New Bitmap(width, height), g As Graphics = Graphics.FromImage(image)
            g.Clear(Color.Red)
            ' Fills from the centre to a full width past it, and the bitmap clips the overshoot:
            ' for width 100, x 50 to 149 is drawn but only 50 to 99 exists, so exactly the right
            ' half turns blue.
            g.FillRectangle(Brushes.Blue, width \ 2, 0, width, height)
            g.FillRectangle(Brushes.Lime, 0, 0, width, 10)
            image.Save(Strip, Imaging.ImageFormat.Png)
        End Using
        ' Mono on Linux reads a file's creation time from its write time.
        File.SetLastWriteTime(Strip, Date.Now.AddDays(-daysOld))
    End Function

    ''' <summary>
    ''' Stores the window in Common.Forms.Main so the helpers here and Dispose can reach it, then
    ''' shows it with Mine A selected.
    ''' </summary>
    Private Shared Function Open() As Forms.Main
        Common.Forms.Main = New Forms.Main()
        Common.Forms.Main.Show()
        Choose("Mine A")
        Return Common.Forms.Main
    End Function

    Private Shared Sub Choose(comic As String)
        Common.Forms.Main.lvwComics.SelectedItems.Clear()
        ' The selection is cleared first so that exactly one comic ends up selected;
        ' FindItemWithText matches items whose text starts with the name.
        Common.Forms.Main.lvwComics.FindItemWithText(comic).Selected = True
    End Sub

    Private Shared Function Shown() As String
        ' Gives the strip being shown as its file name, without the folder or .png.
        Return Path.GetFileNameWithoutExtension(Comics.Archive.CurrentFilename)
    End Function

    Private Shared Function Listed() As IEnumerable(Of String)
        Return From i As ListViewItem In Common.Forms.ArchiveBrowser.lvwComics.Items Select i.Text
    End Function

    ' Raises a control's event as the user's mouse or keyboard would.
    Private Shared Sub Raise(control As Control, method As String, e As EventArgs)
        ' Invokes the protected On... method by reflection, because it is not public; the
        ' control's handlers then run as if Windows had raised the event.
        control.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Private Shared Sub Drop(fileName As String)
        Raise(Common.Forms.Main.lvwComics, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {fileName}), 0, 0, 0, 0, 0))
    End Sub

    ' Answers the next modal window the program opens; OK presses its accept button.
    Private Shared Sub Reply(result As DialogResult)
        ' A modal dialog blocks the call that opens it, so it has to be answered from a Tick
        ' handler; the modal loop keeps processing messages, so the timer fires every 50 ms until
        ' a modal form exists.
        Dim t As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler t.Tick, Sub() Answer(t, result)
    End Sub

    Private Shared Sub Answer(t As Timer, result As DialogResult)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
        If dialog Is Nothing Then Exit Sub
        ' Disposing stops the timer, so one Reply answers one dialog only.
        t.Dispose()
        ' OK clicks the accept button so the form's own OK handling runs; any other result is set
        ' directly, which closes a modal form.
        If result = DialogResult.OK Then dialog.AcceptButton.PerformClick() Else dialog.DialogResult = result
    End Sub

    <Fact>
    Public Sub NavigationStepsThroughStripsInDateOrder()
        ' Mine: B's folder is named without the colon; a folder of no comic is listed as lost.
        Strip("Mine B", "b1", 20, 20)
        Strip("Lost C", "c1", 20, 20)
        Dim main As Forms.Main = Open()
        Dim names = main.lvwComics.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
        Assert.DoesNotContain("Mine B", names)
        Assert.Contains("Lost C", names)
        ' The window opens on the newest strip; the indicator shows its name and its place in date
        ' order, 3 of 3.
        Assert.Equal("strip1   •   3/3", main.mnuArchiveIndicator.Text)
        ' Previous from strip1 steps back in date order, not name order.
        main.mnuGoPrevious.PerformClick() : Assert.Equal("strip2", Shown())
        main.mnuGoFirst.PerformClick() : Assert.Equal("strip10", Shown())
        main.mnuGoNext.PerformClick() : Assert.Equal("strip2", Shown())
        main.mnuGoLast.PerformClick() : Assert.Equal("strip1", Shown())
        ' Shift+Left on the comic list jumps from the last strip to the first, like Go First.
        main.lvwComics_KeyUp(main.lvwComics, New KeyEventArgs(Keys.Left Or Keys.Shift)) : Assert.Equal("strip10", Shown())
        ' The mouse's XButton2 on the comic list acts as Next, taking strip10 to strip2.
        Raise(main.lvwComics, "OnMouseUp", New MouseEventArgs(MouseButtons.XButton2, 1, 0, 0, 0)) : Assert.Equal("strip2", Shown())
        ' From a strip no longer listed, previous goes to the last.
        Comics.Archive.CurrentFilename = Path.Combine(archive, "Mine A", "gone.png")
        main.mnuGoPrevious.PerformClick() : Assert.Equal("strip1", Shown())
    End Sub

    <Fact>
    Public Sub ArchiveBrowserJobs()
        Open()
        ' Only a comic with a version record keeps a bookmark: a favourite has one.
        Comics.Comic.CurrentComic.IsFavourite = True
        ' SaveVersions writes the favourite's version record now, before the bookmark below is
        ' set.
        Comics.Comic.Service.SaveVersions()
        Common.Forms.Main.mnuArchiveBrowser.PerformClick()
        Dim browser As Forms.ArchiveBrowser = Common.Forms.ArchiveBrowser
        ' The browser lists the strips oldest first.
        Assert.Equal({"strip10", "strip2", "strip1"}, Listed())
        browser.lvwComics.Items(0).Selected = True
        ' The new name gets .png added, so the file becomes strip3.a.png and keeps ".a" in its
        ' name; Shown strips only the .png.
        Raise(browser.lvwComics, "OnAfterLabelEdit", New LabelEditEventArgs(0, "strip3.a"))
        Assert.Equal("strip3.a", Shown())
        browser.lvwComics.Items(1).Selected = True
        ' No Reply is set up here, so the delete must go through without a modal question.
        browser.tbrMain_Delete.PerformClick()
        Assert.False(File.Exists(Path.Combine(archive, "Mine A", "strip2.png")))
        ' By name strip1 comes before strip3.a, the older.
        Reply(DialogResult.Yes)
        browser.tbrMain_Sort_ByName.PerformClick()
        ' Sorting asks first and is answered Yes; by name, 1 comes before 3, even though strip3.a
        ' is the older strip.
        Assert.Equal({"strip1", "strip3.a"}, Listed())
        Reply(DialogResult.Yes)
        browser.tbrMain_Sort_Reverse.PerformClick()
        ' Reverse flips the current order.
        Assert.Equal({"strip3.a", "strip1"}, Listed())
        browser.lvwComics.Items(1).Selected = True
        browser.tbrMain_Bookmark.PerformClick()
        browser.lvwComics.Items(0).Selected = True
        browser.tbrMain_BookmarkFind.PerformClick()
        ' The bookmark was set on row 1 (strip1); with row 0 selected, Find bookmark moves the
        ' selection back to row 1.
        Assert.Equal(1, browser.lvwComics.SelectedItems(0).Index)
        ' With no comic selected there is no web archive to download.
        Common.Forms.Main.lvwComics.SelectedItems.Clear()
        ' The handler is called by hand, with no sender or arguments, so that the current comic is
        ' dropped.
        Common.Forms.Main.lvwComics_SelectedIndexChanged(Nothing, Nothing)
        Assert.Null(Comics.Comic.CurrentComic)
        browser.tbrWebArchive_DownloadPrevious.PerformClick()
        ' Without a current comic, the download does not start.
        Assert.False(Comics.ArchiveBrowser.IsDownloadingWebArchive)
        ' Closing is refused while the web-archive download runs.
        Comics.ArchiveBrowser.IsDownloadingWebArchive = True
        ' Closing during a download asks a question; the answer No keeps the window open and the
        ' shared reference unchanged.
        Reply(DialogResult.No)
        browser.Close()
        Assert.Same(browser, Common.Forms.ArchiveBrowser)
        Comics.ArchiveBrowser.IsDownloadingWebArchive = False
        browser.Close()
        ' With no download running, the browser closes without asking and the shared reference is
        ' cleared.
        Assert.Null(Common.Forms.ArchiveBrowser)
    End Sub

    <Fact>
    Public Sub EditMenuAndSaveImage()
        Dim main As Forms.Main = Open()
        ' A function rather than a variable, so each check reads whatever image the picture holds
        ' at that moment.
        Dim picture = Function() CType(main.picComic.Image, Bitmap)
        ' Drawn first, as the user sees it.
        Application.DoEvents()
        main.mnuEdit_Rotation_FlipHorizontal.PerformClick()
        ' strip1 is 100x60; the point (5,30) lies below the lime band in the left half, which is
        ' red until the horizontal flip brings the blue half across.
        Assert.Equal(Color.Blue.ToArgb, picture().GetPixel(5, 30).ToArgb)
        main.mnuEdit_Rotation_FlipVertical.PerformClick()
        ' After the vertical flip the 10 lime rows sit at the bottom, rows 50 to 59, so (50,55) is
        ' lime.
        Assert.Equal(Color.Lime.ToArgb, picture().GetPixel(50, 55).ToArgb)
        main.mnuEdit_Rotation_Clockwise.PerformClick()
        main.mnuEdit_Zoom_In.PerformClick()
        main.mnuEdit_Zoom_Out.PerformClick()
        main.mnuEdit_CopyComicToClipboard.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        ' File > Save image, PNG picked.
        main.dlgSave.FileName = Path.Combine(home, "saved.png")
        main.dlgSave.FilterIndex = 2
        ' Called directly with the dialog's FileName and FilterIndex already set, so no file
        ' dialog opens; it saves the picture's current image, so the size asserted below is that
        ' of the image after the rotation and zooms, not the 100x60 file.
        Helpers.Imaging.SaveImage(main.picComic.Image, main.dlgSave, True)
        Using saved As Image = Image.FromFile(main.dlgSave.FileName)
            Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
            Assert.Equal(New Size(50, 84), saved.Size)
        End Using
        main.mnuEdit_ClearComicImage.PerformClick()
        Assert.Null(main.picComic.Image)
    End Sub

    <Fact>
    Public Sub DragWheelAndDoubleClickScroll()
        Dim main As Forms.Main = Open()
        ' Previous from strip1 shows strip2, the 3000-pixel strip that scrolls.
        main.mnuGoPrevious.PerformClick()
        Raise(main.picComic, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 500, 0))
        Raise(main.picComic, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10, 300, 0))
        Raise(main.picComic, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 300, 0))
        ' A left-button drag from y 500 to y 300 scrolls down by the 200 pixels moved;
        ' AutoScrollPosition reports that as negative.
        Assert.Equal(-200, main.panelContainer.AutoScrollPosition.Y)
        Raise(main.lvwComics, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        ' One wheel notch (delta -120) over the comic list scrolls the picture's panel a further
        ' 120 down, to -320.
        Assert.Equal(-320, main.panelContainer.AutoScrollPosition.Y)
        Raise(main.picComic, "OnDoubleClick", EventArgs.Empty)
        ' Double-clicking the picture goes back to the top.
        Assert.Equal(0, main.panelContainer.AutoScrollPosition.Y)
    End Sub

    <Fact>
    Public Sub DroppedFolderAndCbrAreImported()
        ' ../ places My Pics beside the archive, as a folder from elsewhere that a user might
        ' drop.
        Dim folder As String = Path.GetDirectoryName(Strip("../My Pics", "p1", 30, 30))
        Strip("../My Pics", "p2", 30, 30)
        Dim main As Forms.Main = Open()
        Reply(DialogResult.OK)
        Drop(folder)
        ' The dropped folder becomes a virtual comic: its Path is stored in the ComicsVirtual INI,
        ' in a section named after the folder.
        Assert.Equal(folder, Helpers.INI.ReadString("My Pics", "Path", "", Common.Locations.File.ComicsVirtual))
        Choose("My Pics")
        Assert.Equal(2, Comics.Archive.List.Count)
        ' Both strips are listed and the first one shown is 30 pixels wide.
        Assert.Equal(30, main.picComic.Image.Width)
        ' Images imported into a virtual comic with no images yet go into its folder.
        Dim empty As String = Directory.CreateDirectory(Path.Combine(home, "Empty Pics")).FullName
        Reply(DialogResult.OK)
        Drop(empty)
        Choose("Empty Pics")
        main.dlgOpen.FileName = Path.Combine(folder, "p1.png")
        Reply(DialogResult.OK)
        main.mnuFile_ImportImage.PerformClick()
        ' dlgOpen.FileName is set before the OK answer, so the import picks p1.png, and the copy
        ' lands in the empty comic's own folder.
        Assert.True(File.Exists(Path.Combine(empty, "p1.png")))
        Reply(DialogResult.Yes)
        main.ctxComics_Remove.PerformClick()
        Choose("My Pics")
        Reply(DialogResult.Yes)
        main.ctxComics_Remove.PerformClick()
        ' Both virtual comics are removed, each confirmed Yes; with no sections left,
        ' GetSectionNames gives Nothing.
        Assert.Null(Helpers.INI.GetSectionNames(Common.Locations.File.ComicsVirtual))
        ' A dropped .cbr is extracted into the archive, listed and shown.
        Dim cbr As String = Path.Combine(home, "Issue 1.cbr")
        ' Builds the .cbr with the 7z found on PATH, with -bso0 turning off its standard output;
        ' the two strips are made in ../x, outside the archive.
        Process.Start("7z", String.Format("a -bso0 ""{0}"" ""{1}"" ""{2}""", cbr, Strip("../x", "a", 30, 30), Strip("../x", "b", 30, 30))).WaitForExit()
        ' 7-Zip from the path, not Tools/7z beside the exe.
        Common.Locations.Tools.Archiver = "7z"
        Drop(cbr)
        ' The new comic is named after the file without .cbr, and it is selected.
        Assert.Equal("Issue 1", main.lvwComics.SelectedItems(0).Text)
        Assert.Equal(2, Comics.Archive.List.Count)
        ' A tool that writes more warnings than a pipe holds still finishes.
        Dim noisy As String = Path.Combine(home, "noisy7z")
        ' The script writes 200000 bytes to standard error and nothing else, more than a pipe
        ' buffer holds; if the error stream were read only after the process exits, both sides
        ' would wait on each other.
        File.WriteAllText(noisy, "#!/bin/sh" & vbLf & "head -c 200000 /dev/zero | tr '\0' w >&2" & vbLf)
        Process.Start("chmod", "+x """ & noisy & """").WaitForExit()
        Dim extract As New Helpers.Archive(noisy) With {.Filename = cbr}
        Assert.True(extract.Decompress())
        ' Decompress returns True, and LastError holds all 200000 characters.
        Assert.Equal(200000, extract.LastError.Length)
    End Sub

    <Fact>
    Public Sub IniAndNaturalSortRules()
        Dim ini As String = Path.Combine(home, "rules.ini")
        File.WriteAllLines(ini, {"[First]", "Path = /a", "[Second]", "path=/b"})
        ' Section names match regardless of case: SECOND finds Second and reads its path, /b.
        Assert.Equal("/b", Helpers.INI.ReadString("SECOND", "Path", "", ini))
        ' Deleting by a lower-case name works too and returns True.
        Assert.True(Helpers.INI.DeleteSection("first", ini))
        Assert.Equal({"Second"}, Helpers.INI.GetSectionNames(ini))
        ' Numbers compare by their value, text regardless of case.
        Dim names As New List(Of String) From {"strip10.png", "Strip2.png", "strip1.png", "strip02b.png", "strip"}
        names.Sort(New Helpers.Sorting.NaturalSort)
        ' strip has no number and sorts first; strip02b has the value 2, like Strip2, and comes
        ' after it; both come before strip10 because 2 is less than 10.
        Assert.Equal({"strip", "strip1.png", "Strip2.png", "strip02b.png", "strip10.png"}, names)
    End Sub

    ''' <summary>
    ''' Runs after each test to undo the shared static state and the files that the constructor and
    ''' tests changed, so the next test sees none of it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Cleared first so that closing the browser does not stop on the download question.
        Comics.ArchiveBrowser.IsDownloadingWebArchive = False
        If Common.Forms.ArchiveBrowser IsNot Nothing Then Common.Forms.ArchiveBrowser.Close()
        If Common.Forms.Main IsNot Nothing Then Common.Forms.Main.Close()
        ' Later tests would list folders and links left in the archive as comics.
        Directory.Delete(archive, True)
        ' Removes the version record written when a comic was made a favourite.
        File.Delete(Path.Combine(TestHome.Data, "ComicVersions.xml"))
        Startup.NoStartupUpdateChecks = False
    End Sub

End Class
