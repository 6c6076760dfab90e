Namespace Common
    ''' <summary>
    ''' Shared fields are initialized in the order they are written, so within Path, Application and
    ''' ApplicationData must stay above Tools and ComicsArchive, which are built from them. Moving
    ''' them below would hand Nothing to System.IO.Path.Combine, which throws. The Path fields are
    ''' not ReadOnly and can be reassigned at run time. The File paths, however, are combined only
    ''' once, when File is first used, so a later change to Path.ApplicationData does not move them.
    ''' Comics and ComicsOriginal share the name "Comics.xml" and differ only by folder: one is
    ''' under the user's roaming ApplicationData "Comical" folder, the other is beside the
    ''' executable. The Web entries are Const, so their text is copied into each place that uses
    ''' them.
    ''' </summary>
    Class Locations

        ''' <summary>
        ''' Locations of application files, data and folders
        ''' </summary>
        Friend Class Path
            ''' <summary>
            ''' Comic application path
            ''' </summary>
            Friend Shared Application As String = Windows.Forms.Application.StartupPath

            ''' <summary>
            ''' Comic application data path
            ''' </summary>
            Friend Shared ApplicationData As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Comical")

            ''' <summary>
            ''' Comic archive data path
            ''' </summary>
            Friend Shared ComicsArchive As String = System.IO.Path.Combine(ApplicationData, "Archive")

            ''' <summary>
            ''' Tools path
            ''' </summary>
            Friend Shared Tools As String = System.IO.Path.Combine(Application, "Tools")

            ''' <summary>
            ''' System temp directory path
            ''' </summary>
            ''' <remarks>This is not the application temp</remarks>
            Friend Shared Temp As String = System.IO.Path.GetTempPath

        End Class

        ''' <summary>
        ''' Locations of application files
        ''' </summary>
        Friend Class File
            ''' <summary>
            ''' Application user data database
            ''' </summary>
            ''' <remarks>This is a copy of the original data, that can be altered</remarks>
            Friend Shared Comics As String = System.IO.Path.Combine(Common.Locations.Path.ApplicationData, "Comics.xml")

            ''' <summary>
            ''' Application versions database
            ''' </summary>
            ''' <remarks>This is a copy of the original data of Comics.xml, except that
            ''' it holds the comic names and numbers, for the version control.</remarks>
            Friend Shared ComicsVersions As String = System.IO.Path.Combine(Common.Locations.Path.ApplicationData, "ComicVersions.xml")

            ''' <summary>
            ''' Application original read-only database
            ''' </summary>
            ''' <remarks>This is the application original data in the application folder.</remarks>
            Friend Shared ComicsOriginal As String = System.IO.Path.Combine(Common.Locations.Path.Application, "Comics.xml")

            ''' <summary>
            ''' Application user data added database
            ''' </summary>
            ''' <remarks>This is the data a user may add.</remarks>
            Friend Shared ComicsUser As String = System.IO.Path.Combine(Common.Locations.Path.ApplicationData, "ComicsUser.xml")

            ''' <summary>
            ''' Application settings file location
            ''' </summary>
            Friend Shared Settings As String = System.IO.Path.Combine(Common.Locations.Path.ApplicationData, "Settings.xml")

        End Class

        ''' <summary>
        ''' Internet address locations
        ''' </summary>
        Friend Class Web

            ''' <summary>
            ''' Ixmetec exception submission location
            ''' </summary>
            Friend Const ExceptionSubmission As String = "http://pique.comicsoft.example/submit.php"

            ''' <summary>
            ''' Suggest comics location
            ''' </summary>
            Friend Const SuggestComic As String = "http://services.comicsoft.example/ixmetec/suggestcomic.php"

            ''' <summary>
            ''' Ixmetec website location
            ''' </summary>
            Friend Const Website As String = "http://www.comicsoft.example"

            ''' <summary>
            ''' Ixmetec donation location
            ''' </summary>
            Friend Const Donation As String = "http://www.comicsoft.example/home/software/donation/"

            ''' <summary>
            ''' Ixmetec update location
            ''' </summary>
            Friend Const Ixmetec As String = "http://software.comicsoft.example/?id=ixmetec"

            ''' <summary>
            ''' Ixmetec database location.
            ''' </summary>
            Friend Const Database As String = "http://software.comicsoft.example/downloads/updates/Comical/Comics.7z"

            ''' <summary>
            ''' Ixmetec twitter location.
            ''' </summary>
            Friend Const Twitter As String = "http://twitter.com/comicsoft"

            ''' <summary>
            ''' Ixmetec forum location.
            ''' </summary>
            Friend Const Forum As String = "http://software.comicsoft.example/?id=ixmetec&view=forum"

            ''' <summary>
            ''' Ixmetec wiki location.
            ''' </summary>
            Friend Const Wiki As String = "http://software.comicsoft.example/?id=ixmetec&view=wiki"


        End Class

    End Class

End Namespace
