' Lists installed plugins and lets the user install, delete and inspect them. On load the form
' registers itself in Common.Forms.Main, then has Plugins.Handler initialise and fill the list.
' Selecting a row sets SelectedPlugin, which enables the delete button and rebuilds the details
' list, and the first selection also expands the details panel. Installing checks the chosen file
' with Core.GetSupportedPlugin, asks for confirmation, then passes it to
' Installer.InstallUnsignedPlugin. Deleting collects the Container in each selected row's Tag and
' passes them to Installer.DeletePlugins, and the panel switches the form between heights 334 and
' 523.
Imports System.IO
Imports VellaZa.Suite.Controls
Imports Ixmetec.PluginCore

Namespace Forms
Friend Class Main
    ''' <summary>
    ''' True while the details panel is shown; the selection handler reads it to decide whether to
    ''' expand the panel, and the toolbar handler keeps it in step with the button's Checked state.
    ''' </summary>
    Private detailsExpanded As Boolean

    ''' <summary>
    ''' Backing field for SelectedPlugin; Nothing while no row in lvwPlugins is selected.
    ''' </summary>
    Private _selectedPlugin As Container

#Region "New/Load/Close/Unload Events"
    ''' <summary>
    ''' The global reference is assigned before the Plugins.Handler calls, so it is already in place
    ''' while they run.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Set us a nice icon as we don't have a title bar...
        Me.Icon = Drawing.Icon.FromHandle(My.Resources.plug32.GetHicon)

        ' Create a global reference so we can access this dialog through the common class...
        Common.Forms.Main = Me

        ' Set our button font as bold for default action...
        Me.graBottom.Button1.Font = New Font(Me.graBottom.Button2.Font.Name, Me.graBottom.Button2.Font.Size, FontStyle.Bold)

        ' Enable the buttons we want enabled on the form...
        Me.AcceptButton = Me.graBottom.Button2
        ' Button1 closes the form through graBottom_Button1Clicked.
        Me.CancelButton = Me.graBottom.Button1

        ' Revert ourselves back to the original height...
        Me.Height = 334

        ' Initialise the plugins handler class...
        Plugins.Handler.Initialise()

        ' Display the plugins in the list...
        Plugins.Handler.Display()
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Only the first selected row feeds the details panel; with several rows selected, the others
    ''' matter only to the delete command.
    ''' </summary>
    Private Sub lvwPlugins_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwPlugins.SelectedIndexChanged
        If Me.lvwPlugins.SelectedItems.Count = 0 Then
            Me.SelectedPlugin = Nothing
        Else
            ' Each row's Tag is read as the Container for that plugin.
            Me.SelectedPlugin = Me.lvwPlugins.SelectedItems(0).Tag

            ' If we haven't got the details thing docked yet, then just dock it...
            If Not Me.detailsExpanded Then
                ' PerformClick runs tbrMain_PluginDetails_Click, which flips Checked, so the
                ' detailsExpanded guard keeps a later selection from collapsing a panel that is
                ' already open.
                Me.tbrMain_PluginDetails.PerformClick()
            End If
        End If
    End Sub

    Private Sub tbrMain_InstallNewPlugin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrMain_InstallNewPlugin.Click
        ' Ask the user for the plugin file to install...
        Me.dlgOpen.Title = "Select a plugin to install..."
        ' The first filter shows only names shaped like Plugin.*.dll; the second allows any file,
        ' which GetSupportedPlugin then checks.
        Me.dlgOpen.Filter = "Ixmetec Plugins (Plugin.*.dll)|Plugin.*.dll|All Files (*.*)|*.*"
        If Me.dlgOpen.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

        ' See if we can get a plugin out of it...
        Dim pc As PluginCore.Container = PluginCore.Core.GetSupportedPlugin(Me.dlgOpen.FileName)
        ' Nothing means the file was not recognised as a plugin, so the user is told and nothing
        ' is installed.
        If pc Is Nothing Then
            MessageBox.Show("The selected file does not appear to be a valid Ixmetec plugin.", "Install New Plugin", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Confirm with the user that they really want to install it, as this plugin WON'T be digitally signed...
        Dim msg As String
        ' The confirmation text is built from the Information the plugin reports about itself and
        ' its author.
        With pc.IPlugin.Information
            msg = "PLUGIN DETAILS" & vbNewLine & "        Plugin: " & .Plugin.Name & _
                vbNewLine & "        Version: " & .Plugin.Version.ToString & _
                vbNewLine & "        Type: " & .Plugin.Type.ToString & _
                vbNewLine & "        Website: " & .Plugin.Website & _
                vbNewLine & "        Description: " & .Plugin.Description & _
                vbNewLine & vbNewLine & "AUTHOR DETAILS" & vbNewLine & "        Name: " & .Author.Name & _
                vbNewLine & "        Email: " & .Author.Email & _
                vbNewLine & "        Website: " & .Author.Website & _
                vbNewLine & "        Notes: " & .Author.Notes & _
                vbNewLine & vbNewLine & "Plugins are unrestricted in what they can do to Ixmetec and to your system, so you should only install plugins from a trusted source." & _
                vbNewLine & vbNewLine & "THIS PLUGIN IS NOT DIGITALLY SIGNED BY THE IXMETEC AUTHOR." & _
                vbNewLine & vbNewLine & "Are you absolutely sure you want to install this plugin?"
            ' Only an explicit No cancels; Yes falls through to installation.
            If MessageBox.Show(msg, "Install New Plugin: Pre-install Notice", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return
        End With
        ' Reached only after the file was recognised and the user confirmed.
        Ixmetec.PluginManager.Plugins.Installer.InstallUnsignedPlugin(pc)
    End Sub

    ''' <summary>
    ''' The prompt's count is the number of selected rows.
    ''' </summary>
    Private Sub tbrMain_DeletedSelectedPlugins_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrMain_DeletedSelectedPlugins.Click
        ' Confirm with the user that they really want to delete them from disk...
        If MessageBox.Show("Are you sure you want to delete the " & Me.lvwPlugins.SelectedItems.Count & " selected plugin(s) from disk?", "Delete Selected Plugin(s)", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return
        ' The Containers are copied into a separate list, so the installer receives a fixed set
        ' rather than the live selection collection.
        Dim selected As New List(Of Container)
        For Each lvi As ListViewItem In Me.lvwPlugins.SelectedItems
            selected.Add(lvi.Tag)
        Next
        Plugins.Installer.DeletePlugins(selected)
    End Sub

    ''' <summary>
    ''' Each click flips Checked; checked means expanded to height 523 with the up arrow, unchecked
    ''' means height 334 with the down arrow.
    ''' </summary>
    Private Sub tbrMain_PluginDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrMain_PluginDetails.Click
        Me.tbrMain_PluginDetails.Checked = Not Me.tbrMain_PluginDetails.Checked
        If Me.tbrMain_PluginDetails.Checked Then
            Me.tbrMain_PluginDetails.Image = My.Resources.navigate_up
            Me.Height = 523
            Me.detailsExpanded = True
        Else
            Me.tbrMain_PluginDetails.Image = My.Resources.navigate_down
            Me.Height = 334
            Me.detailsExpanded = False
        End If
        ' The details list is shown only while the panel is expanded, and detailsExpanded is then
        ' set from that visibility.
        Me.lvwPluginDetails.Visible = Me.tbrMain_PluginDetails.Checked
        Me.detailsExpanded = Me.lvwPluginDetails.Visible
    End Sub

    Private Sub lvwPluginDetails_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwPluginDetails.DoubleClick
        ' Double-clicking empty space, with no row selected, does nothing.
        If Me.lvwPluginDetails.SelectedItems.Count = 0 Then Return
        ' Shows the field name in capitals above its full value; SubItems(1) is the value column
        ' that AddPluginDetail fills.
        MessageBox.Show(Me.lvwPluginDetails.SelectedItems(0).Text.ToUpper & vbNewLine & Me.lvwPluginDetails.SelectedItems(0).SubItems(1).Text, "Plugin Details", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub lnkDetails_PluginWebsite_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lnkDetails_Author_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' The value is accepted if it starts with "http" in any letter case or contains "@";
        ' anything else is refused and never launched.
        If Not (Me.SelectedPlugin.IPlugin.Information.Author.Email.ToLower.StartsWith("http") OrElse Me.SelectedPlugin.IPlugin.Information.Author.Email.ToLower.Contains("@")) Then
            ' Does not appear to be a valid email address...
            MessageBox.Show("The website link you clicked on doesn't appear to start with HTTP. Because of this, automatic launching has been disabled in case it poses a security risk.", "Plugin Website", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Open the user's default email client up, or the browser for a web address...
        Dim url As String = "mailto:" & Me.SelectedPlugin.IPlugin.Information.Author.Email
        ' Values starting with "http" are launched as given; others, such as those containing "@",
        ' get the "mailto:" prefix so the mail client opens.
        If Me.SelectedPlugin.IPlugin.Information.Author.Email.ToLower.StartsWith("http") Then url = Me.SelectedPlugin.IPlugin.Information.Author.Email
        Try
            ' Process.Start hands the string to the shell; any exception, such as no program
            ' registered for it, is shown to the user instead of escaping the event.
            Process.Start(url)
        Catch ex As Exception
            MessageBox.Show("There was a problem trying to launch the author's website." & vbNewLine & vbNewLine & "    Email: " & url & vbNewLine & "    Error: " & ex.Message, "Author Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkDetails_AuthorWebsite_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub labDetails_Notes_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub graBottom_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graBottom.Button1Clicked
        Me.Close()
    End Sub
#End Region

#Region "Property Procedures"
    ''' <summary>
    ''' Assigning this drives the UI: the delete button is enabled only for a non-Nothing value, and
    ''' the details list is rebuilt or emptied to match.
    ''' </summary>
    Public Property SelectedPlugin() As PluginCore.Container
        Get
            Return Me._selectedPlugin
        End Get
        Set(ByVal value As PluginCore.Container)
            Me._selectedPlugin = value
            Me.tbrMain_DeletedSelectedPlugins.Enabled = Not (Me._selectedPlugin Is Nothing)

            ' Enable the plugin details display and change it to match a new selected plugin...
            If Not Me._selectedPlugin Is Nothing Then
                Me.DisplayPluginDetails(Me.SelectedPlugin)
            Else
                Me.DisplayPluginDetails(Nothing)
            End If
        End Set
    End Property
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' BeginUpdate and EndUpdate wrap the rebuild so the list repaints once; the early exit calls
    ''' EndUpdate itself so the list is not left suspended.
    ''' </summary>
    Private Sub DisplayPluginDetails(ByVal pc As Container)
        ' Display the details of the selected plugin in the details panel...
        Me.lvwPluginDetails.BeginUpdate()
        ' Clear removes the rows but leaves the groups, which AddPluginDetail reuses by name.
        Me.lvwPluginDetails.Items.Clear()
        If pc Is Nothing Then
            Me.lvwPluginDetails.EndUpdate()
            Exit Sub
        End If

        ' Every "Plugin." in the file name is removed, so "Plugin.Notes.dll" is shown as
        ' "Notes.dll".
        Me.AddPluginDetail("Basic", "Filename", Path.GetFileName(Me.SelectedPlugin.Filename).Replace("Plugin.", ""))
        Me.AddPluginDetail("Basic", "Guid", Me.SelectedPlugin.IPlugin.Information.Plugin.Guid)
        Me.AddPluginDetail("Basic", "Type", Me.SelectedPlugin.IPlugin.Information.Plugin.Type.ToString)
        Me.AddPluginDetail("Basic", "Website", Me.SelectedPlugin.IPlugin.Information.Plugin.Website)
        Me.AddPluginDetail("Basic", "Description", Me.SelectedPlugin.IPlugin.Information.Plugin.Description)
        Me.AddPluginDetail("Plugin Author", "Name", Me.SelectedPlugin.IPlugin.Information.Author.Name)
        Me.AddPluginDetail("Plugin Author", "Email", Me.SelectedPlugin.IPlugin.Information.Author.Email)
        Me.AddPluginDetail("Plugin Author", "Website", Me.SelectedPlugin.IPlugin.Information.Author.Website)
        Me.AddPluginDetail("Plugin Author", "Notes", Me.SelectedPlugin.IPlugin.Information.Author.Notes)

        Me.lvwPluginDetails.EndUpdate()
    End Sub

    ''' <summary>
    ''' The group is looked up by Name and created on first use with the same string as name and
    ''' header, so rows that pass the same group string appear together.
    ''' </summary>
    Private Sub AddPluginDetail(ByVal group As String, ByVal name As String, ByVal value As String)
        ' Create a new group if one doesn't exist and get it...
        Dim detailGroup As ListViewGroup = Nothing
        For Each existingGroup As ListViewGroup In Me.lvwPluginDetails.Groups
            If existingGroup.Name = group Then
                detailGroup = existingGroup
                Exit For
            End If
        Next
        If detailGroup Is Nothing Then
            detailGroup = New ListViewGroup(group, group)
            Me.lvwPluginDetails.Groups.Add(detailGroup)
        End If

        ' Create a new item...
        Dim lvi As New ListViewItem(name, detailGroup)
        ' The value goes into the second column, where lvwPluginDetails_DoubleClick reads it back
        ' as SubItems(1).
        lvi.SubItems.Add(value)
        Me.lvwPluginDetails.Items.Add(lvi)
    End Sub
#End Region

End Class
End Namespace
