' Runs an external command-line archiver as a child process. Callers set Filename, the archive
' type and the options, fill Items when compressing, then call Compress or Decompress. Each call
' builds its argument string from the current property values, runs the executable hidden with
' redirected output and waits for it to finish. It records the elapsed wall-clock time in
' LastOperationTime and reports success as an exit code of zero. Only the SevenZip and Zip types
' produce arguments; every other enum value makes argument building throw.
Imports System.ComponentModel
Imports System.IO

Namespace Helpers

    Friend Class Archive
        Friend Event CompressingFile()
        Friend Event DecompressingFile()

        ''' <summary>
        ''' Paths to add when compressing. Items exposes this same list, so callers fill it
        ''' directly, and nothing here ever clears it.
        ''' </summary>
        Private ReadOnly _items As New List(Of String)

        ''' <summary>
        ''' Only Decompress writes these two fields, with the tool's full standard output and
        ''' standard error; Compress leaves both as they were.
        ''' </summary>
        Private _lastOutput As String = ""
        Private _lastError As String = ""

        'Compression Information
        Private _filename As String = ""

        'Decompression Information
        Private _extractionMethod As ExtractionType = ExtractionType.ExtractWithFullPaths
        Private _decompressionDestination As String = ""

        Private _archiver As ArchiveType = ArchiveType.SevenZip
        Private _archiverExecutable As String = ""
        ''' <summary>
        ''' Written verbatim after -mx= in the compression arguments with no range check, so the
        ''' default 9 gives -mx=9.
        ''' </summary>
        Private _compressionLevel As Integer = 9

        Private _solidArchive As Boolean = True
        Private _recurseSubdirectories As Boolean
        Private _multiThreaded As Boolean = True

        ''' <summary>
        ''' Wall-clock span from before the arguments are built to after the process exits, so it
        ''' includes process start-up.
        ''' </summary>
        Private _lastOperationTime As TimeSpan

#Region "Public Members"
        Public Sub New(ByVal archiverExecutable As String)
            Me.ArchiverExecutable = archiverExecutable
        End Sub

        ''' <summary>
        ''' Returns the live list rather than a copy, so anything callers add appears in the next
        ''' GetItems result.
        ''' </summary>
        <Browsable(True), Description(""), Category("")> Friend ReadOnly Property Items() As List(Of String)
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property LastOutput() As String
            Get
                Return _lastOutput
            End Get
        End Property

        Public ReadOnly Property LastError() As String
            Get
                Return _lastError
            End Get
        End Property

        <Browsable(True), Description("The archive filename."), Category(""), DefaultValue("")> Friend Property Filename() As String
            Get
                Return _filename
            End Get
            Set(ByVal value As String)
                _filename = value
            End Set
        End Property

        ''' <summary>
        ''' Only Zip, Tar and SevenZip map to an extension; any other Archiver value throws here.
        ''' </summary>
        <Browsable(True), Description(""), Category(""), DefaultValue("")> Friend ReadOnly Property ArchiveExtension() As String
            Get
                Select Case Me.Archiver
                    Case ArchiveType.Zip
                        Return ".zip"
                    Case ArchiveType.Tar
                        Return ".tar"
                    Case ArchiveType.SevenZip
                        Return ".7z"
                    Case Else
                        Throw New Exception("The Archiver property is of an unknown value: " + Me.Archiver.ToString())
                End Select
            End Get
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue("")> Friend Property ExtractionMethod() As ExtractionType
            Get
                Return _extractionMethod
            End Get
            Set(ByVal value As ExtractionType)
                _extractionMethod = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue("")> Friend Property DecompressionDestination() As String
            Get
                Return _decompressionDestination
            End Get
            Set(ByVal value As String)
                _decompressionDestination = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue(GetType(ArchiveType), "SevenZip")> Friend Property Archiver() As ArchiveType
            Get
                Return _archiver
            End Get
            Set(ByVal value As ArchiveType)
                _archiver = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue("")> Friend Property ArchiverExecutable() As String
            Get
                Return _archiverExecutable
            End Get
            Set(ByVal value As String)
                _archiverExecutable = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue(9)> Friend Property CompressionLevel() As Integer
            Get
                Return _compressionLevel
            End Get
            Set(ByVal value As Integer)
                _compressionLevel = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue(True)> Friend Property SolidArchive() As Boolean
            Get
                Return _solidArchive
            End Get
            Set(ByVal value As Boolean)
                _solidArchive = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue(False)> Friend Property RecurseSubdirectories() As Boolean
            Get
                Return _recurseSubdirectories
            End Get
            Set(ByVal value As Boolean)
                _recurseSubdirectories = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue(True)> Friend Property MultiThreaded() As Boolean
            Get
                Return _multiThreaded
            End Get
            Set(ByVal value As Boolean)
                _multiThreaded = value
            End Set
        End Property

        <Browsable(True), Description(""), Category(""), DefaultValue(GetType(TimeSpan), "")> Friend ReadOnly Property LastOperationTime() As TimeSpan
            Get
                Return _lastOperationTime
            End Get
        End Property

        ''' <summary>
        ''' Only SevenZip and Zip have branches in GetCompressionParameters and
        ''' GetDecompressionParameters; choosing any other value makes Compress and Decompress throw
        ''' while building arguments.
        ''' </summary>
        Friend Enum ArchiveType
            External
            'BZip2 Archival utitility.
            BZip2
            'GZip Archival utitility.
            GZip
            'SevenZip Archival utitility.
            SevenZip
            'Tar Archival utitility.
            Tar
            'Zip Archival utitility.
            Zip
        End Enum

        Friend Enum ExtractionType
            'With Path()
            ExtractWithFullPaths
            'No Path()
            [Extract]
        End Enum

        ''' <summary>
        ''' Requires a non-empty Filename and returns True only when the archiver exits with code 0.
        ''' </summary>
        Friend Function Compress() As Boolean
            If _filename.Length = 0 Then
                Throw New ArgumentException("The paramater hasn't been set to a valid filename.", "Filename")
            End If

            Dim shell As ProcessStartInfo = New ProcessStartInfo(Me.ArchiverExecutable)
            Dim archiverProcess As Process = Nothing
            Dim startDateTime As Date

            startDateTime = DateTime.Now

            shell.Arguments = GetCompressionParameters()
            shell.UseShellExecute = False
            shell.CreateNoWindow = True
            shell.RedirectStandardOutput = True

            'Process Archival & Monitor Progress
            archiverProcess = Process.Start(shell)

            If Not (archiverProcess Is Nothing) Then
                ' Standard output is read to the end and thrown away before the wait, so the child
                ' cannot block on a full pipe while this thread waits for it to exit.
                archiverProcess.StandardOutput.ReadToEnd()
                If Not (archiverProcess.HasExited) Then
                    archiverProcess.WaitForExit()
                End If
            End If

            _lastOperationTime = DateTime.Now - startDateTime

            ' A nonzero exit code gives False without raising, so callers must check the result.
            ' The process is disposed only after its exit code has been read.
            Compress = (archiverProcess.ExitCode = 0)
            archiverProcess.Dispose()
        End Function

        ''' <summary>
        ''' Follows the same flow as Compress but with the extraction arguments, and also keeps both
        ''' output streams in LastOutput and LastError.
        ''' </summary>
        Friend Function Decompress() As Boolean
            If _filename.Length = 0 Then
                Throw New ArgumentException("The paramater hasn't been set to a valid filename.", "Filename")
            End If

            Dim shell As ProcessStartInfo = New ProcessStartInfo(Me.ArchiverExecutable)
            Dim archiverProcess As Process = Nothing
            Dim startDateTime As Date

            startDateTime = DateTime.Now

            shell.Arguments = GetDecompressionParameters()
            shell.UseShellExecute = False
            shell.CreateNoWindow = True
            ' Unlike Compress, standard error is redirected too, and its text feeds LastError.
            shell.RedirectStandardError = True
            shell.RedirectStandardOutput = True

            'Process Archival & Monitor Progress
            archiverProcess = Process.Start(shell)

            Dim errorReader As StreamReader = archiverProcess.StandardError
            Dim outputReader As StreamReader = archiverProcess.StandardOutput

            ' Both streams are fully read before the wait, so LastOutput and LastError hold
            ' everything the tool printed. Standard error is read alongside, so neither pipe fills.
            Dim errRead As Task(Of String) = errorReader.ReadToEndAsync()
            _lastOutput = outputReader.ReadToEnd()
            _lastError = errRead.Result

            If Not (archiverProcess Is Nothing) Then
                If Not (archiverProcess.HasExited) Then
                    archiverProcess.WaitForExit()
                End If
            End If

            _lastOperationTime = DateTime.Now - startDateTime

            Decompress = (archiverProcess.ExitCode = 0)
            archiverProcess.Dispose()
        End Function

        ''' <summary>
        ''' Builds the add command: the type switch, the optional solid and multithread switches,
        ''' the level, optional recursion, the quoted archive name, then the quoted items. SevenZip
        ''' with default options, no recursion, Filename a.7z and Items x and y gives a -t7z -ms
        ''' -mmt=on -mx=9 "a.7z" "x" "y".
        ''' </summary>
        Public Function GetCompressionParameters() As String
            Dim recurseSwitch As String = ""
            Dim solidSwitch As String = ""
            Dim multiThreadSwitch As String = ""

            If _recurseSubdirectories = True Then
                recurseSwitch = " -r"
            End If

            If _solidArchive = True Then
                solidSwitch = " -ms"
            End If

            If _multiThreaded = True Then
                multiThreadSwitch = " -mmt=on"
            End If

            Select Case Me.Archiver
                Case ArchiveType.SevenZip
                    Return "a -t7z" + solidSwitch & multiThreadSwitch + " -mx=" + Me.CompressionLevel.ToString() + recurseSwitch + " """ + Me.Filename + """ " + GetItems()
                Case ArchiveType.Zip
                    ' The Zip branch leaves out the solid switch, so SolidArchive has no effect
                    ' for Zip.
                    Return "a -tzip" + multiThreadSwitch + " -mx=" + Me.CompressionLevel.ToString() + recurseSwitch + " """ + Me.Filename + """ " + GetItems()
                Case Else
                    Throw New Exception("The Archiver property is of an unknown value: " + Me.Archiver.ToString())
            End Select
        End Function

        Public Function GetDecompressionParameters() As String
            ' The default x matches ExtractWithFullPaths; the Extract method switches it to e.
            Dim command = "x"

            'Determine whether or not to use paths.
            If _extractionMethod = ExtractionType.Extract Then
                command = "e"
            End If

            'Determine file
            Select Case Me.Archiver
                Case ArchiveType.SevenZip
                    ' %s is replaced first with the quoted Filename, then %d with the quoted
                    ' destination. Extract with Filename c.cbr and destination out gives e "c.cbr"
                    ' -o"out" -y.
                    Return command + " %s -o%d -y".Replace("%s", """" + Me.Filename + """").Replace("%d", """" + Me.DecompressionDestination + """")
                Case ArchiveType.Zip
                    ' Zip yields exactly the same arguments as SevenZip, because the archive type
                    ' is not passed to the tool on extraction.
                    Return command + " %s -o%d -y".Replace("%s", """" + Me.Filename + """").Replace("%d", """" + Me.DecompressionDestination + """")
                Case Else
                    Throw New Exception("The Archiver property is of an unknown value: " + Me.Archiver.ToString())
            End Select
        End Function
#End Region

#Region "Private Members"
        ''' <summary>
        ''' Wraps each item in double quotes and joins them with single spaces, so the items a b and
        ''' c give "a b" "c".
        ''' </summary>
        Private Function GetItems() As String
            Dim itemList = ""

            For Each item As String In Me.Items
                itemList = itemList + """" + item + """" + " "
            Next

            ' Trim removes the trailing separator. An empty Items list returns an empty string,
            ' which leaves the command ending in a space after the quoted archive name.
            Return itemList.Trim()
        End Function

        ''' <summary>
        ''' Writes the line from an output event to the console and ignores a Nothing argument.
        ''' </summary>
        Private Sub ReadDataFromProcess(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
            If e Is Nothing Then
                Exit Sub
            End If

            Console.WriteLine(e.Data)
        End Sub
#End Region

    End Class

End Namespace
