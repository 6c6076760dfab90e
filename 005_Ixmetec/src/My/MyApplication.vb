' Prepares the application at startup by wiring unhandled-exception reporting and creating a named
' mutex. One PiqueExceptionHandler instance receives exceptions from both UI threads and the whole
' AppDomain.
Imports Ixmetec.Common
Imports Ixmetec.Common.Enumeration
Imports Ixmetec.Common.StringStatic
Imports Ixmetec.Common.Delegates
Imports VellaZa.Suite.Controls
Imports Ixmetec.Common.My
Imports System.Threading
Imports System.Windows.Forms
Imports VellaZa.Pique
Imports Ixmetec.Types
Imports Ixmetec.Forms

Namespace My

    Partial Class MyApplication



        Private Sub myapplication_startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim pique As New PiqueExceptionHandler("http://reports.vendor.example/submit.php",
                                               System.Windows.Forms.Application.ProductName, System.Windows.Forms.Application.ProductVersion,
                                               "vendor.example")

            ' The Windows Forms hook covers exceptions on UI threads, and the AppDomain hook
            ' covers exceptions raised on any other thread.
            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf pique.OnThreadException
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf pique.OnThreadExceptionAppDomain

            ' Requests initial ownership of a named mutex; the createdNew output goes into a
            ' temporary Boolean that is never read.
            Dim mut As New Threading.Mutex(True, "garvirio_comical", New Boolean)

        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        End Sub
    End Class

End Namespace
