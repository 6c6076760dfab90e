Imports [Module].DatabaseInformation

Public Class MainOldTests

    ' The window's Load builds the text from the Comics.xml that Locations names.
    Private Shared Function LoadedText(comicsFile As String) As String
        ' Locations.File.Comics is shared by the whole module, so it is set before the form exists
        ' and the Load handler reads this test's file.
        Common.Locations.File.Comics = comicsFile
        Using form As New Forms.MainOld
            ' OnLoad is protected on Form, so reflection calls it. That raises Load and fills the
            ' label without showing the window.
            GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
            Return form.labInformation.Text
        End Using
    End Function

    <Fact>
    Public Sub ShowsNewsStatisticsAndChangesOfTheLoadedDatabase()
        Dim file As String = Path.GetTempFileName()
        ' The News and Changelog texts start with "|", which the expected output shows removed and
        ' replaced by a four-space indent. The "&amp;" is the XML form of "&".
        IO.File.WriteAllText(file, "<Comics Version=""42""><News>|Read &amp; enjoy.</News><Changelog>|Added three.</Changelog>" &
                                   "<Definitions><Definition Name=""A"" /><Definition Name=""B"" /><Definition Name=""C"" /></Definitions></Comics>")

        Dim text As String = LoadedText(file)

        ' The single "&" of the news appears doubled, so the label does not read it as a mnemonic
        ' prefix. Version 42 gives "release #42", and the three Definition elements give "3
        ' comics".
        Assert.Equal("News" & Environment.NewLine & "    Read && enjoy." & Environment.NewLine & Environment.NewLine &
                     "Statistics" & Environment.NewLine & "    This is release #42 of the database." & Environment.NewLine &
                     "    There are 3 comics listed." & Environment.NewLine & Environment.NewLine &
                     "Changes" & Environment.NewLine & "    Added three.", text)
    End Sub

    <Fact>
    Public Sub ExplainsAMissingDatabaseInsteadOfFailing()
        ' A GUID-named folder that is never created ensures the file cannot exist.
        Dim text As String = LoadedText(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Comics.xml"))

        Assert.StartsWith("    A comics database has not been loaded.", text)
    End Sub

End Class
