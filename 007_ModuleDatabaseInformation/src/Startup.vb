' Entry point that sets up text rendering and visual styles, keeps the command-line arguments,
' then runs the single window until it closes.
Imports [Module].DatabaseInformation.Forms

Public Class Startup

#Region "Variables"

    Friend Shared Property Arguments As String()

#End Region

#Region "Main"

    <STAThread()> _
    Public Shared Sub Main(ByVal args() As String)

        Application.SetCompatibleTextRenderingDefault(False)
        Application.EnableVisualStyles()

        Arguments = args

        Common.Forms.Main = New MainOld
        Application.Run(Common.Forms.Main)

    End Sub

#End Region

End Class
