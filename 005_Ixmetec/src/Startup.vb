' Program entry point and command-line handling. Main lets only one instance run, using both a
' named mutex and a lock on a file in the temp folder. It then installs the exception handlers,
' reads the switches, shows the splash, loads the settings and runs the main form. The mutex is
' released once the form's message loop ends. The switches are kept in shared properties for other
' code to read, and StartupSplashStatus writes progress text onto the splash while it is open.
Imports System.Threading

Public Class Startup

#Region "Properties"

    Private Shared _arguments As String()

    Friend Shared ReadOnly Property Arguments As String()
        Get
            Return _arguments
        End Get
    End Property
    Friend Shared ReadOnly Property ArgumentsToString As String
        Get
            ' Each argument is trimmed of spaces and joined with a single space, and the trailing
            ' space is then cut: { " -a ", "-b" } gives "-a -b".
            If Arguments.Length = 0 Then Return ""

            Dim args As String = ""

            For Each argument In Arguments
                args += argument.Trim(" "c) & " "c
            Next

            If args.Length > 0 Then
                args = args.Substring(0, args.Length - 1)
            End If

            Return args
        End Get
    End Property

    Friend Shared Property IsStartingUp As Boolean = True

    Friend Shared Property StartMinimised As Boolean
    Friend Shared Property HideSystemMenu As Boolean
    Friend Shared Property NoStartupUpdateChecks As Boolean
    Friend Shared Property NoLanguageConversions As Boolean

    Friend Shared Property ExceptionHandler As VellaZa.Pique.PiqueExceptionHandler

#End Region


#Region "Startup methods"

    <STAThread()> _
    Public Shared Sub Main(ByVal args As String())
        ' Ensure we are the first instance
        Dim firstInstance As Boolean
        Dim mutex As New System.Threading.Mutex(True, "bqs_comical", firstInstance)
        ' A second instance exits silently if the mutex already existed or if the file lock is
        ' held elsewhere.
        If (Not firstInstance) Then Exit Sub
        If Not LockInstanceFile() Then Exit Sub

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' The arguments must be stored before HandleParameters runs, because it reads them through
        ' the helper methods.
        _arguments = args

        ' The exception handlers are hooked in before the later startup steps, so errors in those
        ' steps reach them.
        SetupPique()
        ' Parameters are read before the splash because -hidesplash decides whether it is shown,
        ' and any -delay wait happens first.
        HandleParameters()
        If Not hideSplash Then Common.Forms.ShowSplash()
        Common.Settings.Load()
        Common.Logging.LogStartupInformation()
        Common.Settings.DetectOs()

        Common.Forms.Main = New Forms.Main()
        Application.Run(Common.Forms.Main)

        mutex.ReleaseMutex()
    End Sub

    Private Shared Sub HandleParameters()
        StartMinimised = (IsParameterPresent("-minimise") OrElse IsParameterPresent("-minimize"))
        NoStartupUpdateChecks = IsParameterPresent("-nostartupupdatechecks")
        NoLanguageConversions = IsParameterPresent("-staticlang")
        HideSystemMenu = IsParameterPresent("-hidesysmenu")
        hideSplash = IsParameterPresent("-hidesplash")

        Dim delay As String = GetParameterValue("-delay")
            If delay IsNot Nothing Then
                ' Val reads the leading number, so "-delay=2.5" sleeps 2500 ms, while a zero or
                ' non-numeric value skips the wait.
                If Val(delay) > 0 Then
                    Thread.Sleep(Val(delay) * 1000)
                End If
            End If
    End Sub

#End Region


#Region "Helper methods"

    Private Shared Function IsParameterPresent(ByVal parameter As String) As Boolean
        If _arguments Is Nothing OrElse _arguments.Length = 0 Then Return False

        For Each argument In _arguments
            ' Matching is a lowercase substring test, so "-MINIMISE" and "-minimised" both count,
            ' and the parameter passed in must itself be lowercase.
            If argument.Length > 0 AndAlso argument.ToLower.Contains(parameter) Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Shared Function GetParameterValue(ByVal parameter As String) As String
        If _arguments Is Nothing Then Return Nothing
        If _arguments.Length = 0 Then Return Nothing

        For Each argument In _arguments
            If argument.Length > 0 Then
                Dim parts As String() = argument.Split("="c)
                If parts.Length > 0 Then
                    ' Only an exact, case-sensitive "-delay" before the first '=' is recognised.
                    ' "-delay=3" and "-delay=3=4" both yield "3", while "-delay" alone or
                    ' "-Delay=3" yield Nothing.
                    Select Case parts(0)
                        Case "-delay" : If parts.Length > 1 Then Return parts(1)
                    End Select
                End If
            End If
        Next

        Return Nothing
    End Function

    Private Shared Sub SetupPique()
        ExceptionHandler = New VellaZa.Pique.PiqueExceptionHandler("http://reports.vendor.example/submit.php", Application.ProductName, Application.ProductVersion, "vendor.example")
        ' Exceptions on the UI thread and unhandled exceptions from any thread in the domain all
        ' go to the same handler.
        AddHandler Application.ThreadException, AddressOf ExceptionHandler.OnThreadException
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf ExceptionHandler.OnThreadExceptionAppDomain
    End Sub

    Friend Shared Sub StartupSplashStatus(ByVal text As String)
        If Common.Forms.Splash IsNot Nothing Then
            Common.Forms.Splash.graBkg.Body = text
            ' Refresh repaints the splash at once instead of waiting for a queued paint message.
            Common.Forms.Splash.graBkg.Refresh()
        End If
    End Sub

    Private Shared hideSplash As Boolean

    ''' <summary>
    ''' Under Mono a named mutex is seen by its own process only, so a lock on a file in the temp
    ''' folder, which every process sees, keeps a second instance out as well. The lock is held
    ''' until the process ends.
    ''' </summary>
    Private Shared instanceLock As IO.FileStream
    Private Shared Function LockInstanceFile() As Boolean
        Try
            instanceLock = New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath, "bqs_comical.lock"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            ' If another process holds byte 0, Lock throws an IOException and this returns False.
            ' FileShare.ReadWrite lets the open itself succeed, so only the lock decides.
            instanceLock.Lock(0, 1)
            Return True
        Catch ex As IO.IOException
            Return False
        End Try
    End Function

#End Region

End Class
