' Configures rendering, keeps the command-line arguments, runs the main form until it closes, then
' returns the stored exit code to the process.
Partial Public Class Startup

    Friend Shared Property Arguments() As String()

    <STAThread()>
    Public Shared Sub Main(ByVal args() As String)

        ' Must run before any form is created, or Windows Forms throws an
        ' InvalidOperationException.
        Application.SetCompatibleTextRenderingDefault(False)
        Application.EnableVisualStyles()

        Startup.Arguments = args

        'Main
        Common.Forms.Main = New Forms.Main()
        Application.Run(Common.Forms.Main)

        ' Runs only after Application.Run returns, once the main form has closed.
        Environment.ExitCode = CInt(Startup.ExitCode)

    End Sub

End Class
