Imports Microsoft.Win32

Namespace Utility.Win32.Registry

    Public Class Common

        Public Sub New()
        End Sub

        ' ============================================================================
        ' GET EXECUTABLE PATH
        ' Passed the filename of an executable (e.g., "winfax.exe" or "winword.exe") 
        ' gets it's path by checking the registry.  Returns nothing if not found.  
        ' Returns a zero-length string if the application is in the path (i.e., one 
        ' should just execute the desired application without trying to fire up 
        ' explorer or something).
        ' ============================================================================
        Public Overloads Shared Function GetExecutablePath(ByVal executableFilename As String) As String

            ' Null gives Nothing (not found), but an empty name gives "" (the "in the path"
            ' result). The two must not be swapped.
            If executableFilename Is Nothing Then Return Nothing
            If executableFilename.Length = 0 Then Return ""

            Try
                ' Looks only under HKEY_LOCAL_MACHINE App Paths, with the key opened read-only. It
                ' returns the key's default value, which is Nothing if no default is set. Any
                ' registry error also gives Nothing.
                Dim key As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\" & executableFilename, False)
                If Not key Is Nothing Then
                    Dim value As String = CType(key.GetValue(""), String)
                    key.Close()
                    Return value
                End If
            Catch ex As Exception
            Finally

            End Try

            Return Nothing

        End Function
        Public Overloads Shared Function GetKeyValue(ByVal hive As Microsoft.Win32.RegistryKey, ByVal path As String, ByVal key As String) As String

            Try
                ' A null hive falls back to HKEY_LOCAL_MACHINE. key names the value to read. A
                ' missing subkey, a missing value or any error returns Nothing.
                Dim root As RegistryKey = If(hive, Microsoft.Win32.Registry.LocalMachine)
                Dim subkey As RegistryKey = root.OpenSubKey(path, False)
                If Not subkey Is Nothing Then
                    Dim value As String = CType(subkey.GetValue(key), String)
                    subkey.Close()
                    Return value
                End If
            Catch ex As Exception
            Finally

            End Try

            Return Nothing

        End Function

        ' ============================================================================
        ' STARTUP WITH WINDOWS
        ' Enables or disables a program so that it starts with the user
        ' ============================================================================
        Public Shared Function StartWithWindows(ByVal name As String, ByVal fileName As String, ByVal parameters As String, ByVal enable As Boolean) As Boolean

            Dim key As Microsoft.Win32.RegistryKey = Nothing
            Dim success As Boolean = False

            If parameters Is Nothing Then parameters = ""

            Try
                ' The per-user Run key is read at the user's logon. If the key cannot be opened,
                ' the following call on Nothing throws and the method returns False.
                key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                ' The executable is stored in quotes so spaces in its path survive, e.g.
                ' "C:\Apps\Reader.exe" /min. With no parameters, a trailing space remains.
                If enable Then
                    ' add the program to the startup list
                    key.SetValue(name, """" & fileName & """ " & parameters)
                    success = True
                Else
                    ' remove the program from the startup list
                    key.DeleteValue(name, False)
                    ' DeleteValue with False does not throw when the value is absent, so disabling
                    ' twice still succeeds.
                    success = True
                End If
            Catch ex As Exception
                Return False
            Finally
                ' Runs on every exit, including the Return False in the catch, so an opened key is
                ' always closed.
                If Not key Is Nothing Then key.Close()
            End Try

            Return success

        End Function

        ' ============================================================================
        ' DOES START WITH WINDOWS
        ' Returns whether or not the application is set up to run automatically
        ' at startup
        ' ============================================================================
        Public Shared Function DoesStartWithWindows(ByVal name As String) As Boolean

            ' A null or empty name returns False without opening the registry.
            If name Is Nothing OrElse name.Length = 0 Then Return False

            Dim key As Microsoft.Win32.RegistryKey = Nothing
            Dim value As Object = Nothing

            Try
                key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)
                value = key.GetValue(name, Nothing)
            Catch ex As Exception
            Finally
                If Not key Is Nothing Then key.Close()
            End Try

            ' Only the presence of a value under this name is checked, not the command it holds. A
            ' missing Run key or any error gives False.
            Return (Not value Is Nothing)

        End Function

    End Class

End Namespace
