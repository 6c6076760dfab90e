''' <summary>
''' What the host hands each plugin: its paths, logs, settings, system, window and comic archive.
''' </summary>
Public Class Services

    Public Property Locations As New Types.Services.Locations

    Public ReadOnly Property Logging As Types.Services.Logging

    Public Property Settings As New Types.Services.Settings

    Public Property System As New Types.Services.System

    Public Property Gui As New Types.Services.Gui

    Public Property Comic As New Types.Services.Comic

    ''' <summary>
    ''' The host's own log lists, which plugins read through Logging and add to its plugin log.
    ''' </summary>
    Public Sub New(mainLog As List(Of Ixmetec.General.Logging.LogItem), pluginLog As List(Of Ixmetec.General.Logging.LogItem))
        Me.Logging = New Types.Services.Logging(mainLog, pluginLog)
    End Sub

End Class

Namespace Types.Services

    Public Class Gui

        ''' <summary>
        ''' The item selected in the main window's category list.
        ''' </summary>
        Public Property ComicsCategory As Object

        Public Property ComicsList As ListView

        Public Property ComicStripViewer As PictureBox

        Public Property MainForm As Form

        Public Property Menu As MenuStrip

        ''' <summary>
        ''' Finds an item of the main menu by name, at any depth of its submenus; Nothing if none.
        ''' </summary>
        Public Function FindMenuItemByName(name As String) As ToolStripItem
            Return FindMenuItemByName(Me.Menu.Items, name)
        End Function

        Private Function FindMenuItemByName(items As ToolStripItemCollection, name As String) As ToolStripItem
            For Each item As ToolStripItem In items
                If item.Name = name Then Return item
                If TypeOf item Is ToolStripDropDownItem Then
                    Dim found As ToolStripItem = FindMenuItemByName(DirectCast(item, ToolStripDropDownItem).DropDownItems, name)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Return Nothing
        End Function

    End Class

    Public Class Comic

        ''' <summary>
        ''' The file names of the strips in the local archive.
        ''' </summary>
        Public Property Archive As List(Of String)

    End Class

End Namespace
