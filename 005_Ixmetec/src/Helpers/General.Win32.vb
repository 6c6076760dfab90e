Namespace Helpers

    Partial Friend Class General

        ''' <summary>
        ''' The Windows shell-link (.lnk) declarations that ResolveLnkToFile uses. They exist on
        ''' Windows only; interface members are listed up to the last one called, in the order
        ''' of the COM interface.
        ''' </summary>
        Private Class Utility
            Friend Class Win32
                Friend Class Constants

                    ''' <summary>
                    ''' Creating this class with New makes the shell link COM object for this CLSID;
                    ''' casting the instance to IShellLinkW or IPersistFile asks that object for the
                    ''' interface.
                    ''' </summary>
                    <ComImport(), Guid("00021401-0000-0000-C000-000000000046")>
                    Friend Class ShellLink
                    End Class

                    Friend Enum STGM As Integer
                        ''' <summary>
                        ''' Zero sets no flags, so Load opens the file in direct mode with read
                        ''' access.
                        ''' </summary>
                        DIRECT = &H0
                    End Enum

                    ''' <summary>
                    ''' Unicode marshals the strings as UTF-16 to match the W variant, and GetPath
                    ''' fills the fields by position, so their order and sizes must follow the
                    ''' native structure.
                    ''' </summary>
                    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
                    Friend Structure WIN32_FIND_DATAW
                        Public dwFileAttributes As Integer
                        Public ftCreationTime As ComTypes.FILETIME
                        Public ftLastAccessTime As ComTypes.FILETIME
                        Public ftLastWriteTime As ComTypes.FILETIME
                        ''' <summary>
                        ''' The size comes in two 32-bit halves: high 1 and low 0 give 4294967296
                        ''' bytes. Both are signed here, so they must be read as unsigned before
                        ''' combining.
                        ''' </summary>
                        Public nFileSizeHigh As Integer
                        Public nFileSizeLow As Integer
                        Public dwReserved0 As Integer
                        Public dwReserved1 As Integer
                        ''' <summary>
                        ''' The strings are inline fixed buffers, so changing SizeConst shifts the
                        ''' layout.
                        ''' </summary>
                        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public cFileName As String
                        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)> Public cAlternateFileName As String
                    End Structure

                    <ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("0000010b-0000-0000-C000-000000000046")>
                    Friend Interface IPersistFile
                        Sub GetClassID(ByRef pClassID As Guid)
                        ''' <summary>
                        ''' PreserveSig hands back the raw HRESULT, while the other members throw
                        ''' COMException when a call fails.
                        ''' </summary>
                        <PreserveSig()> Function IsDirty() As Integer
                        Sub Load(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFileName As String, ByVal dwMode As STGM)
                    End Interface

                    <ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("000214F9-0000-0000-C000-000000000046")>
                    Friend Interface IShellLinkW
                        ''' <summary>
                        ''' GetPath writes at most cch characters into pszFile, so the StringBuilder
                        ''' needs at least that capacity.
                        ''' </summary>
                        Sub GetPath(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As System.Text.StringBuilder, ByVal cch As Integer, ByRef pfd As WIN32_FIND_DATAW, ByVal fFlags As Integer)
                    End Interface

                End Class
            End Class
        End Class

    End Class

End Namespace
