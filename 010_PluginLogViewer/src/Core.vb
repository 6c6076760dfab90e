' Adds a "Display Logs..." item and a separator to the top of the host's Tools menu, removes them
' again, and opens the log viewer window when the item is clicked. SetupGui and RemoveGui share
' the IsGuiSetup flag, so each does its work only when the state actually changes. Services must
' be assigned before either is called, since both find menu items through it.
Imports System.Windows.Forms
Imports VellaZa.Suite.Controls
Imports Ixmetec.General
Imports Ixmetec.PluginCore

Public Class Core

#Region " Properties "
    Friend Shared Property MainForm As Forms.Main
    Friend Shared Property Services As Services
    Friend Shared Property IsGuiSetup As Boolean
#End Region

#Region " Events "
    Public Shared Event LaunchLogViewer()
#End Region

#Region " Gui Setup "
    Friend Shared Function SetupGui() As InitialiseResult
        ' Repeated setup calls return success without inserting duplicate items.
        If IsGuiSetup Then Return InitialiseResult.Successful

        ' Tools
        Dim mnuIxmetecTools As ToolStripMenuItem = DirectCast(Services.Gui.FindMenuItemByName("mnuTools"), ToolStripMenuItem)

        ' If the Tools menu can't be found, a warning is logged and setup fails with IsGuiSetup
        ' still False.
        If mnuIxmetecTools Is Nothing Then
            Services.Logging.AddEntry(Logging.LogType.Warning, Plugin.PluginName, "The Tools menu doesn't seem to be present within Ixmetec's interface. Has another plugin removed/renamed it?")
            Return InitialiseResult.Failed
        End If

        ' Tools | Display Logs...
        Dim mnuIxmetecTools_DisplayLogs As ToolStripMenuItem = New ToolStripMenuItem("Display Logs...", My.Resources.document_time16, AddressOf mnuTools_DisplayLogs_Click) With {.Name = "mnuTools_DisplayLogs_LV"}
        ' Index 0 puts the item first, so the separator inserted at index 1 sits between it and
        ' the menu's existing items; the item's Name is what RemoveGui searches for.
        mnuIxmetecTools.DropDownItems.Insert(0, mnuIxmetecTools_DisplayLogs)

        ' [Sep]
        mnuIxmetecTools.DropDownItems.Insert(1, New ToolStripSeparator() With {.Name = "mnuTools_DisplayLogs_Seperator_LV"})

        IsGuiSetup = True
        Return InitialiseResult.Successful
    End Function

    Friend Shared Sub RemoveGui()
        If Not IsGuiSetup Then Exit Sub

        ' Tools | Display Logs...
        Dim mnuIxmetecTools_DisplayLogs As ToolStripMenuItem = DirectCast(Services.Gui.FindMenuItemByName("mnuTools_DisplayLogs_LV"), ToolStripMenuItem)

        If mnuIxmetecTools_DisplayLogs IsNot Nothing Then
            ' The item is removed through its Owner rather than the Tools menu, so removal follows
            ' the item wherever it sits.
            mnuIxmetecTools_DisplayLogs.Owner.Items.Remove(mnuIxmetecTools_DisplayLogs)
        End If

        ' [Sep]
        Dim mnuTools_DisplayLogs_Seperator As ToolStripSeparator = DirectCast(Services.Gui.FindMenuItemByName("mnuTools_DisplayLogs_Seperator_LV"), ToolStripSeparator)

        If mnuTools_DisplayLogs_Seperator IsNot Nothing Then
            mnuTools_DisplayLogs_Seperator.Owner.Items.Remove(mnuTools_DisplayLogs_Seperator)
        End If

        ' The flag is cleared even when either item was not found, so a later SetupGui inserts
        ' fresh ones.
        IsGuiSetup = False
    End Sub

#End Region

#Region " Event Handlers "
#Region " Main Menu "
    Private Shared Sub mnuTools_DisplayLogs_Click(sender As Object, e As EventArgs)
        ' Only one viewer window is kept; once it has been closed and disposed, a new one is
        ' created and shown as owned by the host's main form.
        If MainForm Is Nothing OrElse MainForm.IsDisposed Then
            MainForm = New Forms.Main
            MainForm.Show(Core.Services.Gui.MainForm)
        Else
            MainForm.Activate()
        End If
    End Sub
#End Region
#End Region
End Class
