' Shell helpers: opening a file or URL through Process.Start, with failures turned into a False
' result or a message box, and resolving a Windows shortcut to its target path through the shell's
' COM link object.
Imports System.Windows.Forms

Namespace Helpers

    Friend Class General
        Private Sub New()
        End Sub

        Friend Shared Function Launch(ByVal fileName As String) As Boolean
            Try
                System.Diagnostics.Process.Start(fileName)
                Return True
            Catch ex As Exception
                ' Any exception during the start is swallowed and reported only as False.
                Return False
            End Try
        End Function

        Friend Shared Sub LaunchBrowser(ByVal url As String)
            LaunchBrowser(url, "There was an error viewing the following website." + ControlChars.NewLine + _
                            "    URL: %url%" + ControlChars.NewLine + _
                            "    Error: %err%")
        End Sub

        Friend Shared Sub LaunchBrowser(ByVal url As String, ByVal errorMessage As String)
            ' %url% is filled in before the attempt and %err% only after a failure, so the message
            ' names both the address and the exception text.
            errorMessage = errorMessage.Replace("%url%", url)

            Try
                System.Diagnostics.Process.Start(url)
            Catch ex As Exception
                errorMessage = errorMessage.Replace("%err%", ex.Message)
                MessageBox.Show(errorMessage, "Launch Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

        Friend Shared Function ResolveLnkToFile(lnkFilename As String) As String
            Dim link = New Utility.Win32.Constants.ShellLink()
            ' The shortcut file must be loaded through IPersistFile before IShellLinkW can report
            ' its target.
            DirectCast(link, Utility.Win32.Constants.IPersistFile).Load(lnkFilename, Utility.Win32.Constants.STGM.DIRECT)

            Dim retrievedPath = New System.Text.StringBuilder(260)
            Dim data As Utility.Win32.Constants.WIN32_FIND_DATAW = New Utility.Win32.Constants.WIN32_FIND_DATAW()
            ' GetPath writes the target into the builder, up to its 260-character capacity, with
            ' flags 0.
            DirectCast(link, Utility.Win32.Constants.IShellLinkW).GetPath(retrievedPath, retrievedPath.Capacity, data, 0)

            Return retrievedPath.ToString()
        End Function
    End Class

End Namespace
