Imports VellaZa.Libraries.Comic

Namespace Helpers

    ''' <summary>
    ''' The count and list lookup of a comic update check, and the check of the maker's site for a
    ''' newer program (named on the program's page as the title bar names it, "Ixmetec v3.10") or
    ''' comics database (Comics.7z holding Comics.xml).
    ''' </summary>
    Friend Class Update

        ''' <summary>
        ''' Comics found updated by the current check. Comics.Update sets it to 0 at the start.
        ''' </summary>
        Friend Shared Property UpdatedComics As Integer

        ''' <summary>
        ''' The item of the comics list showing the definition, or Nothing when it isn't listed.
        ''' </summary>
        Friend Shared Function FindListviewItemByComic(ByVal comicDefinition As Definition) As ListViewItem
            If comicDefinition Is Nothing OrElse Common.Forms.Main Is Nothing Then Return Nothing
            For Each item As ListViewItem In Common.Forms.Main.lvwComics.Items
                If item.Tag Is comicDefinition Then Return item
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Tells of a newer program and offers to open its web page, then downloads the latest
        ''' database and installs it when its version is higher than the loaded one: at start-up
        ''' without asking if AutoInstallNewComicsDatabase is set, otherwise when the user agrees.
        ''' quiet: nothing is shown when there is nothing new or the site can't be reached (the
        ''' failure is logged).
        ''' </summary>
        Friend Shared Sub CheckForUpdate(ByVal quiet As Boolean, ByVal isStartup As Boolean)
            Dim found As Boolean
            Common.Forms.Main.Cursor = Cursors.WaitCursor
            Try
                Using client As New System.Net.WebClient
                    Dim release As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(client.DownloadString(Common.Locations.Web.Ixmetec), Application.ProductName & " v(\d+(\.\d+)+)")
                    Dim latest As System.Version = If(release.Success, New System.Version(release.Groups(1).Value), Nothing)
                    If latest IsNot Nothing AndAlso latest > New System.Version(Application.ProductVersion) Then
                        found = True
                        Common.Logging.Add(Enumeration.LogType.Information, "Ixmetec v" & latest.ToString & " is available.")
                        If MessageBox.Show("A new version of Ixmetec is available." & vbNewLine & vbNewLine & "    Your version: " & Application.ProductVersion & vbNewLine & "    Latest version: " & latest.ToString & vbNewLine & vbNewLine & "Would you like to visit the Ixmetec website to download it?", "Application Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            General.LaunchBrowser(Common.Locations.Web.Ixmetec)
                        End If
                    End If

                    client.DownloadFile(Common.Locations.Web.Database, Common.Locations.File.ComicsDownloadArchive)
                End Using

                ' The downloaded database is unpacked into a folder of its own and loaded there, so
                ' the user's Comics.xml is only replaced by a newer, readable one.
                Dim folder As String = System.IO.Path.Combine(Common.Locations.Path.Temp, "ComicsUpdate")
                Path.Create(folder)
                Dim download As New Archive(Common.Locations.Tools.Archiver) With {.Filename = Common.Locations.File.ComicsDownloadArchive, .DecompressionDestination = folder, .ExtractionMethod = Archive.ExtractionType.Extract}
                If Not download.Decompress() Then Throw New Exception("The downloaded comics database couldn't be unpacked. " & download.LastError)

                Dim latestDatabase As New VellaZa.Libraries.Comic.Comics(System.IO.Path.Combine(folder, "Comics.xml"), Nothing, Nothing)
                If Not latestDatabase.Load() Then latestDatabase.Dispose() : Throw New Exception("The downloaded comics database couldn't be read.")
                Dim version As Integer = latestDatabase.Database.Version
                latestDatabase.Dispose()

                If version > Comics.Comic.Service.Database.Version Then
                    found = True
                    If (isStartup AndAlso Common.Settings.Main.AutoInstallNewComicsDatabase) OrElse _
                       MessageBox.Show("A new comics database is available (version " & version.ToString & ", yours is version " & Comics.Comic.Service.Database.Version.ToString & ")." & vbNewLine & vbNewLine & "Would you like to install it now? Your own definitions (ComicsUser.xml) are kept.", "Comics Database Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        If Not IO.CopyFile(System.IO.Path.Combine(folder, "Comics.xml"), Common.Locations.File.Comics) Then Throw New Exception("Your copy of the comics database couldn't be replaced.")
                        Common.Forms.Main.mnuComics_Definitions_Reload.PerformClick()
                        Common.Logging.Add(Enumeration.LogType.Information, "The comics database has been updated to version " & version.ToString & ".")
                    End If
                End If
                Helpers.Path.Delete(folder)

                If Not found AndAlso Not quiet Then
                    MessageBox.Show("You are running the latest version of Ixmetec and its comics database.", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                Common.Logging.Add(Enumeration.LogType.Warning, "Checking for application and database updates failed: " & ex.Message)
                If Not quiet Then MessageBox.Show("There was an error checking for updates." & vbNewLine & vbNewLine & "    Error: " & ex.Message, "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Common.Forms.Main.Cursor = Cursors.Default
            End Try
        End Sub

    End Class

End Namespace
