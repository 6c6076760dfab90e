''' <summary>
''' Finds the plugins (Plugin.*.dll) in one folder.
''' </summary>
Public Class Core

    Private ReadOnly _path As String

    Public Property List As New List(Of Container)

    Public Sub New(path As String)
        _path = path
    End Sub

    ''' <summary>
    ''' Fills List afresh with every plugin file in the folder; files that hold no plugin are skipped.
    ''' </summary>
    Public Sub Scan()
        Me.List.Clear()
        If Not Directory.Exists(_path) Then Exit Sub
        For Each file As String In Directory.GetFiles(_path, "Plugin.*.dll")
            Dim pc As Container = GetSupportedPlugin(file)
            If pc IsNot Nothing Then Me.List.Add(pc)
        Next
    End Sub

    ''' <summary>
    ''' Returns the first type in the file that implements IPlugin, made into a Container, or Nothing
    ''' when the file can't be loaded or holds no such type. The file is read into memory, so it isn't
    ''' held open and the Plugin Manager can replace or delete it.
    ''' </summary>
    Public Shared Function GetSupportedPlugin(file As String) As Container
        Try
            For Each t As Type In Assembly.Load(IO.File.ReadAllBytes(file)).GetTypes
                If t.IsClass AndAlso Not t.IsAbstract AndAlso GetType(IPlugin).IsAssignableFrom(t) Then
                    Return New Container With {.Filename = file, .IPlugin = CType(Activator.CreateInstance(t), IPlugin)}
                End If
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

End Class
