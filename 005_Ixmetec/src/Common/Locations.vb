Namespace Common
    ''' <summary>
    ''' Central table of file and folder locations. Per-user files sit under the roaming application
    ''' data folder in a "Comical" subfolder. The bundled files sit next to the executable.
    ''' </summary>
    Friend Class Locations
        Friend Class Path
            Friend Shared Application As String = System.Windows.Forms.Application.StartupPath
            ''' <summary>
            ''' Every per-user path below is combined from this folder.
            ''' InitialiseApplicationDataDirectory creates it before anything is written there.
            ''' </summary>
            Friend Shared ApplicationData As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Comical")
            Friend Shared ComicsArchive As String = IO.Path.Combine(ApplicationData, "Archive")
            Friend Shared Tools As String = IO.Path.Combine(Application, "Tools")
            Friend Shared Plugins As String = IO.Path.Combine(Application, "Plugins")
            Friend Shared Temp As String = IO.Path.GetTempPath
        End Class ' Path

        Friend Class File
            Friend Shared Application As String = System.Windows.Forms.Application.ExecutablePath

            Friend Shared ComicImage As String = IO.Path.Combine(Path.ApplicationData, "LastDownloaded.tmp")
            Friend Shared Comics As String = IO.Path.Combine(Path.ApplicationData, "Comics.xml")
            Friend Shared ComicsDownloadArchive As String = IO.Path.Combine(Path.ApplicationData, "Comics.7z")
            Friend Shared ComicsVersions As String = IO.Path.Combine(Path.ApplicationData, "ComicVersions.xml")
            ''' <summary>
            ''' This is the bundled database shipped beside the executable. Comics is the user's
            ''' working copy, and copies always run from this file to that one.
            ''' </summary>
            Friend Shared ComicsOriginal As String = IO.Path.Combine(Path.Application, "Comics.xml")
            Friend Shared ComicsUser As String = IO.Path.Combine(Path.ApplicationData, "ComicsUser.xml")
            Friend Shared ComicsVirtual As String = IO.Path.Combine(Path.ComicsArchive, "Virtual.ini")
            Friend Shared Settings As String = IO.Path.Combine(Path.ApplicationData, "Settings.xml")
            Friend Shared SettingsUser As String = IO.Path.Combine(Path.ApplicationData, "SettingsUser.xml")
            Friend Shared SettingsSystem As String = IO.Path.Combine(Path.ApplicationData, "SettingsSystem.xml")
            Friend Shared ReadMe As String = IO.Path.Combine(Path.Application, "Ixmetec.txt")
            Friend Shared DeveloperPreview As String = IO.Path.Combine(Path.ApplicationData, "DeveloperPreview.tmp")

            Friend Shared Editor As String = IO.Path.Combine(Path.Application, "Definition Editor.exe")
        End Class ' File

        Friend Class Tools
            Friend Shared Archiver As String = IO.Path.Combine(Path.Tools, "7z.exe")
        End Class ' Tools

        Friend Class Modules
            Friend Shared SuggestComic As String = IO.Path.Combine(Path.Application, "Module.SuggestComic.exe")
        End Class ' Modules

        Friend Class Web
            Friend Const ExceptionSubmission As String = "http://pique.makersite.example/submit.php"
            Friend Const ReportComic As String = "http://services.makersite.example/ixmetec/submitreport.php"
            Friend Const Website As String = "http://www.makersite.example"
            Friend Const Donation As String = "http://www.makersite.example/donate.php"
            Friend Const Ixmetec As String = "http://software.makersite.example/?id=ixmetec"
            Friend Const Database As String = "http://software.makersite.example/downloads/updates/Comical/Comics.7z"
            Friend Const Twitter As String = "http://twitter.com/example_user"
            Friend Const Forum As String = "http://software.makersite.example/?id=ixmetec&view=forum"
            Friend Const Wiki As String = "http://software.makersite.example/?id=ixmetec&view=wiki"
        End Class ' Web

        ''' <summary>
        ''' Files to delete when CleanUp runs. AddToCleanUpQueue keeps entries unique.
        ''' </summary>
        Friend Shared CleanUpQueue As New List(Of String)

#Region "Location Management Methods"
        ''' <summary>
        ''' Must run before anything reads or writes under ApplicationData. DetectOs has to run
        ''' first, because OsPlatform stays Windows until then and the Linux archiver name would
        ''' never be chosen.
        ''' </summary>
        Friend Shared Sub InitialiseApplicationDataDirectory()
            ' The Linux archiver has no .exe extension. This overwrites the shared field, so it
            ' only helps if it runs before the archiver path is used.
            If Settings.OsPlatform = Enumeration.OsPlatform.Linux Then Locations.Tools.Archiver = IO.Path.Combine(Locations.Path.Tools, "7z")

            If Not Helpers.IO.DirectoryExists(Path.ApplicationData) Then Helpers.IO.CreateDirectory(Path.ApplicationData)
            ' ComicsArchive lives inside ApplicationData, so the parent folder is created first.
            If Not Helpers.IO.DirectoryExists(Path.ComicsArchive) Then Helpers.IO.CreateDirectory(Path.ComicsArchive)
        End Sub

        Friend Shared Sub CopyDefaultComicsToApplicationDataDirectory(ByVal renameIfExists As Boolean)
            ' If we're upgrading, this will move the existing user's comics.xml file
            ' so it's not overwritten.

            If renameIfExists Then
                ' An older .HasErrors copy is removed first so the rename below does not collide
                ' with it.
                Dim errorsFile As String = File.Comics & ".HasErrors"
                If Helpers.IO.FileExists(errorsFile) Then Helpers.IO.DeleteFile(errorsFile)
                ' Failures are ignored, for example on a first run with no Comics.xml yet, so the
                ' copy below still happens.
                Try
                    My.Computer.FileSystem.RenameFile(File.Comics, "Comics.xml.HasErrors")
                    Helpers.IO.DeleteFile(File.Comics)
                Catch ex As Exception

                End Try
            End If


            ' The size threshold is 1 * 1024 = 1,024 bytes and is inclusive, so a file of exactly
            ' 1,024 bytes is still replaced.
            If Helpers.IO.FileExists(File.Comics) Then
                ' If the comics.xml file already exists, overwrite it if it's less than 
                ' or equal to 1kb. This kind of size indicates that geoSynch (or download 
                ' of Comics.7z from the website) created it, assuming the user couldn't 
                ' download it on startup.
                '
                ' It's also possible that the comics.xml file exists, but is an empty or
                ' incomplete file. This stops that from being a problem. 
                If Helpers.IO.Filesize(File.Comics) <= 1 * 1024 Then Helpers.IO.CopyFile(File.ComicsOriginal, File.Comics)
            Else
                ' With nothing to copy from, the user is told and startup continues with no
                ' default comics.
                If Not Helpers.IO.FileExists(File.ComicsOriginal) Then
                    System.Windows.Forms.MessageBox.Show("The 'Comics.xml' file does not appear to exist within the Ixmetec directory. Because of this, there won't be any comics installed by default." & vbNewLine & vbNewLine & _
                                                         "Press the F7 key to redownload the file.", "Comics.xml is missing", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Else
                    ' If the comics.xml file doesn't exist, copy the original over to the data directory.
                    Helpers.IO.CopyFile(File.ComicsOriginal, File.Comics)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns True only when the bundled database is newer than the one the service holds, and
        ''' both the copy and the reload succeed. Every False path leaves ComicalVersion unchanged,
        ''' so the check runs again on the next start.
        ''' </summary>
        Friend Shared Function UpdateDefaultComicsAfterComicalInstallation() As Boolean
            If Settings.Main.ComicalVersion = System.Windows.Forms.Application.ProductVersion Then Return False
            ' Return false here, as the upgrade code hasn't been changed. This is a case
            ' of blindly opening and closing a 3.1 beta. Opening the database file below
            ' will trigger an upgrade-save. This will happen everytime the Comics.xml file
            ' is unreadable by the version of Ixmetec you're running. As you can't back-track
            ' if you've opened an older Comics.xml file with a newer Ixmetec version, here
            ' you don't want to try again.

            Dim original As New VellaZa.Libraries.Comic.Comics(Common.Locations.File.ComicsOriginal, Nothing, Nothing)
            ' Each exit disposes the temporary bundled database, so keep a Dispose paired with
            ' every Return.
            If original.Load() = False Then original.Dispose() : Return False
            If original.Database.Version > Comics.Comic.Service.Database.Version Then
                ' This is the same path as Locations.File.Comics.
                Dim destination As String = IO.Path.Combine(Common.Locations.Path.ApplicationData, "Comics.xml")
                If Helpers.IO.CopyFile(Common.Locations.File.ComicsOriginal, destination) = False Then
                    MessageBox.Show("Couldn't update your existing copy of the comics database." & Environment.NewLine & _
                                    "Please press F7 within Ixmetec to update it manually.", "Post-Installation Comics Database Upgrade", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    original.Dispose() : Return False
                End If
                ' If the reload fails after a successful copy, the newer file stays on disk but
                ' the result is still False.
                If Comics.Comic.Service.Load() = False Then
                    MessageBox.Show("There was an error loading the upgraded comics database." & Environment.NewLine & _
                                    "Please press F7 within Ixmetec to re-download it.", "Post-Installation Comics Database Upgrade - Load", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    original.Dispose() : Return False
                End If
                ' The version is recorded only after both the copy and the reload have succeeded.
                Settings.Main.ComicalVersion = System.Windows.Forms.Application.ProductVersion
            Else
                original.Dispose()
                Return False
            End If
            original.Dispose() : Return True
        End Function

        ''' <summary>
        ''' List.Contains compares strings ordinally, so two spellings of one path are both queued.
        ''' </summary>
        Friend Shared Sub AddToCleanUpQueue(ByVal file As String)
            If CleanUpQueue.Contains(file) = False Then CleanUpQueue.Add(file)
        End Sub

        Friend Shared Sub CleanUp()
            ' These fixed temporary files are deleted before the queued ones.
            Helpers.IO.DeleteFile(Comics.Comic.Service.Settings.ImageFilename)
            Helpers.IO.DeleteFile(File.DeveloperPreview)
            Helpers.IO.DeleteFile(File.ComicImage)
            ' geoSynch modules hate filenames without extensions, so save as a .tmp file.

            For Each queuedFile As String In CleanUpQueue
                ' The queue is not emptied afterwards, so calling CleanUp again repeats these
                ' deletes.
                VellaZa.Libraries.Comic.Utility.File.Delete(queuedFile, False)
            Next
        End Sub
#End Region

    End Class ' Locations
End Namespace
