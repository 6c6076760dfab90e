' Keeps the application's in-memory logs and mirrors them into the Log form while it is open. User
' entries added through Add go into Log and, with a converted type, into Main. Calls from other
' threads are re-posted to the Log form's thread, and a form opened later rebuilds its list from
' Log through Display. Save writes Log to a text file. Developer entries trace one comic
' definition at a time: DeveloperLog records them and redraws the form's method list and
' definition label.
Imports VellaZa.Libraries.Comic

Namespace Common
    Friend Class Logging
        ''' <summary>
        ''' User log entries in the order they were added; both the Log form's list and the saved
        ''' text file are built from this list.
        ''' </summary>
        Friend Shared Log As New List(Of Ixmetec.Types.LogItem)
        ''' <summary>
        ''' Trace entries for the current definition only; the list is emptied whenever a
        ''' GetDefinition or Started entry arrives.
        ''' </summary>
        Friend Shared DevelopersLog As New List(Of Ixmetec.Types.DeveloperLogItem)
        ''' <summary>
        ''' The same entries as Log, in the shared log type that plug-ins read (Plugins.Handler
        ''' hands both lists to them); Plugins holds what plug-ins add.
        ''' </summary>
        Friend Shared Main As New List(Of Ixmetec.General.Logging.LogItem)
        Friend Shared Plugins As New List(Of Ixmetec.General.Logging.LogItem)


#Region "User Log Methods"
        ''' <summary>
        ''' Adds an empty Information entry, which Display and the Log form show as a blank
        ''' separator row.
        ''' </summary>
        Friend Shared Sub Add()
            Add(Enumeration.LogType.Information, "")
        End Sub

        Friend Shared Sub Add(ByVal type As Enumeration.LogType, ByVal text As String)
            ' From another thread, the call is re-posted to the Log form's thread and this call
            ' returns at once, so the entry is added later; with no form open it runs directly on
            ' the caller's thread.
            If Forms.Log IsNot Nothing AndAlso Forms.Log.InvokeRequired Then
                Dim cb As New AddCB(AddressOf Common.Logging.Add)
                Forms.Log.BeginInvoke(cb, New Object() {type, text})
                Return
            End If

            Dim item As New Ixmetec.Types.LogItem With {.Type = type, .Text = text}
            Log.Add(item)
            ' Kinds the shared type lacks (Question, Tip) are kept as Information.
            Dim sharedType As Ixmetec.General.Logging.LogType
            ' The match is by enum name, so a kind only has to share its name to carry over.
            If Not [Enum].TryParse(type.ToString, sharedType) Then sharedType = Ixmetec.General.Logging.LogType.Information
            Main.Add(New Ixmetec.General.Logging.LogItem With {.Type = sharedType, .Text = text})

            If Forms.Log IsNot Nothing Then
                ' If we have a Log form, also add it to the listview. If we
                ' don't have a Log form, this will be reconstructed later
                ' when the form is opened.
                Dim li As New ListViewItem(item.Time.ToLongTimeString) With {.ImageKey = item.Type.ToString, .Tag = item}
                li.SubItems.Add(item.Text)
                Forms.Log.lvwLog.Items.Add(li)
                Forms.Log.lvwLog.SelectedItems.Clear()
                ' Scrolls so the newest entry is visible; the item count is at least one here
                ' because an item was just added.
                Forms.Log.lvwLog.Items(Forms.Log.lvwLog.Items.Count - 1).EnsureVisible()
            End If
        End Sub

        ''' <summary>
        ''' Empties only the user log lists; DevelopersLog and Plugins keep their entries.
        ''' </summary>
        Friend Shared Sub Clear()
            Log.Clear()
            Main.Clear()
        End Sub

        ''' <summary>
        ''' Rebuilds the listview from Log between BeginUpdate and EndUpdate so the control redraws
        ''' once.
        ''' </summary>
        Friend Shared Sub Display(ByVal listview As ListView)
            listview.BeginUpdate()
            listview.Items.Clear()
            For Each item As Ixmetec.Types.LogItem In Log
                Dim li As ListViewItem
                ' Entries with empty text become rows with no time or icon, giving the blank
                ' separators made by Add().
                If item.Text.Length > 0 Then
                    li = New ListViewItem(item.Time.ToLongTimeString) With {.ImageKey = item.Type.ToString, .Tag = item}
                    li.SubItems.Add(item.Text)
                Else
                    li = New ListViewItem With {.Tag = item}
                End If
                listview.Items.Add(li)
            Next

            If listview.Items.Count > 0 Then
                listview.SelectedItems.Clear()
                listview.Items(listview.Items.Count - 1).EnsureVisible()
            End If

            listview.EndUpdate()
        End Sub

        ''' <summary>
        ''' Writes each entry's time and text, tab-separated, between two ruler lines, then an entry
        ''' count; the type is not written. Returns False on any exception, such as a path that
        ''' cannot be created, and True otherwise.
        ''' </summary>
        Friend Shared Function Save(ByVal fileName As String) As Boolean
            Try
                ' CreateText creates the file or overwrites an existing one.
                Using writer As IO.TextWriter = IO.File.CreateText(fileName)

                    writer.WriteLine("=======================================================================================")
                    For Each entry As Ixmetec.Types.LogItem In Log
                        writer.WriteLine(String.Concat(vbTab & entry.Time.ToLongTimeString, vbTab, entry.Text))
                    Next
                    writer.WriteLine("=======================================================================================")
                    ' N0 groups thousands in the current culture, so 1234 entries print as 1,234
                    ' Entries.
                    writer.WriteLine("                                                                             " & Log.Count.ToString("N0") & " Entries")

                    writer.Flush()
                    writer.Close()
                End Using
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
#End Region


#Region "Developers Log Methods"
        ''' <summary>
        ''' Does nothing while no Log form exists; the entries stay in DevelopersLog until the form
        ''' is opened.
        ''' </summary>
        Friend Shared Sub DisplayDevelopersLog(ByVal lvwMethods As ListView, ByVal tvwDetails As TreeView)
            If Forms.Log Is Nothing Then Return

            lvwMethods.BeginUpdate() : tvwDetails.BeginUpdate()
            lvwMethods.Items.Clear() : tvwDetails.Nodes.Clear()

            For Each item As Types.DeveloperLogItem In Common.Logging.DevelopersLog
                ' Each row shows the method name and carries its DeveloperLogItem in Tag.
                lvwMethods.Items.Add(New ListViewItem(item.Method.ToString) With {.Tag = item})
            Next

            If lvwMethods.Items.Count > 0 Then
                ' Selects and focuses the first entry, the start of the trace.
                lvwMethods.Items(0).Selected = True
                lvwMethods.Items(0).Focused = True
                lvwMethods.Items(0).EnsureVisible()
            End If
            tvwDetails.EndUpdate() : lvwMethods.EndUpdate()
            tvwDetails.Refresh()
        End Sub

        Friend Shared Sub DeveloperLog(ByVal method As DevelopersLogType, ByVal data As Object)

            ' Same thread hand-off as Add: off the UI thread the call is re-posted to the Log form
            ' and returns.
            If Forms.Log IsNot Nothing AndAlso Forms.Log.InvokeRequired Then
                Dim cb As New DeveloperLogCB(AddressOf Common.Logging.DeveloperLog)
                Forms.Log.BeginInvoke(cb, New Object() {method, data})
                Return
            End If

            Dim stale As Boolean = Common.Logging.AddDeveloperLogItem(method, data)
            ' Closed meanwhile: the entry is kept for the next time the Log form shows.
            If Forms.Log Is Nothing Then Return
            If stale = False Then DisplayDevelopersLog(Forms.Log.lvwDevelopers_Methods, Forms.Log.tvwDevelopers_Details)
            ' For GetDefinition and Started, data must be a Definition, or CType throws.
            If method = DevelopersLogType.GetDefinition OrElse method = DevelopersLogType.Started Then
                Dim comicDefinition As Definition = CType(data, Definition)
                Forms.Log.labDevelopers_ComicDefinition.Text = comicDefinition.Name
            End If
        End Sub

        Private Shared Function AddDeveloperLogItem(ByVal method As DevelopersLogType, ByVal data As Object) As Boolean
            ' A GetDefinition or Started call starts a new trace, so earlier entries are dropped first.
            If method = DevelopersLogType.GetDefinition OrElse method = DevelopersLogType.Started Then Common.Logging.DevelopersLog.Clear()
            DevelopersLog.Add(New Types.DeveloperLogItem(method, data))
        End Function
#End Region


#Region "Debugging" '...logging.
        Friend Shared Sub LogStartupInformation()
            Try
                Common.Logging.Add(Enumeration.LogType.Information, "Ixmetec v" & Application.ProductVersion.Substring(0, 4) & " initalised.")
                Common.Logging.Add(Enumeration.LogType.Information, "    OS: " & My.Computer.Info.OSFullName & " " & My.Computer.Info.OSVersion & " (" & My.Computer.Info.OSPlatform & "). CPUs: " & Environment.ProcessorCount.ToString & ".")
                ' Byte counts become whole megabytes through two integer divisions, e.g.
                ' 8,589,934,592 bytes gives 8,192MB.
                Common.Logging.Add(Enumeration.LogType.Information, "    Memory: " & (CLng(My.Computer.Info.AvailablePhysicalMemory) \ 1024 \ 1024).ToString("N0") & "MB free of " & (CLng(My.Computer.Info.TotalPhysicalMemory) \ 1024 \ 1024).ToString("N0") & "MB.")
                Common.Logging.Add(Enumeration.LogType.Information, "    UI Culture: " & System.Globalization.CultureInfo.CurrentCulture.EnglishName & ".")
                ' Blank separator after the startup block.
                Common.Logging.Add()
            Catch ex As Exception
                Common.Logging.Add(Enumeration.LogType.Fatal, "There was a problem getting basic system details (OS, memory, UI culture): " & ex.Message)
            End Try
        End Sub
#End Region

#Region "Threading"
        ''' <summary>
        ''' These signatures match Add and DeveloperLog so BeginInvoke can re-post those calls with
        ''' the same arguments.
        ''' </summary>
        Private Delegate Sub AddCB(ByVal type As Enumeration.LogType, ByVal text As String)
        Private Delegate Sub DeveloperLogCB(ByVal method As VellaZa.Libraries.Comic.DevelopersLogType, ByVal data As Object)
#End Region

    End Class ' Logging
End Namespace
