''' <summary>
''' The per-user folder of every test in this assembly. The program's locations are shared fields
''' that are filled once per process, so the folder is set once; each test class touches Folder in
''' its constructor, before a test method that reads the locations is compiled.
''' </summary>
Friend Module TestHome
    Friend ReadOnly Folder As String = MakeFolder()
    Friend ReadOnly Data As String = Path.Combine(Folder, "Comical")

    Private Function MakeFolder() As String
        Dim home As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "IxmetecTests" & Guid.NewGuid.ToString("N"))).FullName
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        Directory.CreateDirectory(Path.Combine(home, "Comical"))
        Return home
    End Function
End Module
