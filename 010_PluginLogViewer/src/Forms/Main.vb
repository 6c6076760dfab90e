' Shows the main and plugin log streams, each in its own list view with a type filter, and lets
' the user open single entries, save a stream to a file or copy it to the clipboard. Load fills
' both filter boxes with the same items. DisplayLog is reached only through the filter selection
' handler, which passes the chosen item's Data as the level. The shared handlers tell main from
' plugin controls by comparing sender, and DisplayLog does the same by comparing the list view.
' GenerateLog turns a whole stream into text for both saving and copying.
Imports Ixmetec.General.Logging
Imports VellaZa.Suite.Controls
Imports System.IO

Namespace Forms
Friend Class Main

    ''' <summary>
    ''' Sentinel stored in the All item's Data; DisplayLog converts the level back to Integer and
    ''' compares it with this to skip type filtering.
    ''' </summary>
    Private Const FILTER_ALL As Integer = 999

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = Icon.FromHandle(My.Resources.document_time32.GetHicon)
        Me.CancelButton = Me.graBottom.Button1

        ' Each item's Data holds the LogType it filters on, or FILTER_ALL for All. Note that
        ' "Errors" maps to LogType.Fatal.
        Dim items() As ComboBoxEx.ComboBoxExItem = New ComboBoxEx.ComboBoxExItem() {New ComboBoxEx.ComboBoxExItem("All", Me.cboMain_Filtering.TransparentImage) With {.Data = FILTER_ALL},
                                                                                    New ComboBoxEx.ComboBoxExItem("Debug", Me.imlLogType.Images.Item("Debug")) With {.Data = LogType.Debug},
                                                                                    New ComboBoxEx.ComboBoxExItem("Information", Me.imlLogType.Images.Item("Information")) With {.Data = LogType.Information},
                                                                                    New ComboBoxEx.ComboBoxExItem("Warnings", Me.imlLogType.Images.Item("Warning")) With {.Data = LogType.Warning},
                                                                                    New ComboBoxEx.ComboBoxExItem("Errors", Me.imlLogType.Images.Item("Fatal")) With {.Data = LogType.Fatal}}
        Me.cboMain_Filtering.Items.AddRange(items)
        ' The same item instances are added to both boxes.
        Me.cboPlugins_Filter.Items.AddRange(items)
        Me.cboMain_Filtering.SelectedIndex = 0
        Me.cboPlugins_Filter.SelectedIndex = 0
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared reference to this form once it closes.
        Core.MainForm = Nothing
    End Sub

    Private Sub Listview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLogs_Plugins.DoubleClick, lvwLogs_Main.DoubleClick
        Dim oListview As System.Windows.Forms.ListView = CType(sender, System.Windows.Forms.ListView)
        If oListview.SelectedItems.Count = 0 Then Exit Sub

        ' Tag holds the LogItem that DisplayLog attached to the row.
        Dim log As LogItem = CType(oListview.SelectedItems(0).Tag, LogItem)
        Dim icon As MessageBoxIcon = MessageBoxIcon.Information
        ' Entries with empty text appear as blank rows in DisplayLog, and here they open no
        ' message box.
        If log.Text.Length = 0 Then Exit Sub
        Select Case log.Type
            Case LogType.Fatal
                icon = MessageBoxIcon.Error
            Case LogType.Warning
                icon = MessageBoxIcon.Exclamation
        End Select

        MessageBox.Show(log.Time.ToString & vbCrLf & "      " & log.Text, "Log Entry", MessageBoxButtons.OK, icon)
    End Sub

    Private Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMain_Save.Click, cmdPlugins_Save.Click
        Me.dlgSave.Title = "Save log to disk..."
        If Me.dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Sender identity decides which stream is written; any other sender falls to the
            ' plugin stream.
            If sender Is cmdMain_Save Then
                SaveLog(GenerateLog(Core.Services.Logging.Main), Me.dlgSave.FileName)
            Else
                SaveLog(GenerateLog(Core.Services.Logging.Plugins), Me.dlgSave.FileName)
            End If
        End If
    End Sub

    Private Sub CopyToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMain_CopyToClipboard.Click, cmdPlugins_CopyToClipboard.Click
        Dim logData As String
        If sender Is cmdMain_CopyToClipboard Then
            logData = GenerateLog(Core.Services.Logging.Main)
        Else
            logData = GenerateLog(Core.Services.Logging.Plugins)
        End If
        If logData Is Nothing Then Exit Sub
        Try
            ' Clipboard access can throw when another process holds the clipboard, so failures are
            ' reported instead of propagated.
            Clipboard.SetText(logData, TextDataFormat.Text)
        Catch ex As Exception
            MessageBox.Show("There was an error accessing the clipboard." & vbCrLf &
                            "Please try again." & vbCrLf & vbCrLf & _
                            "    Error: " & ex.Message, "Copy to Clipboard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Filtering_SelectedItemChanged(ByVal sender As Object, ByVal e As VellaZa.Suite.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboMain_Filtering.SelectedItemChanged, cboPlugins_Filter.SelectedItemChanged
        If sender Is cboMain_Filtering Then
            ' Data is cast to LogType even for All; DisplayLog recovers 999 with CInt, matches
            ' FILTER_ALL and adds every entry.
            DisplayLog(Me.lvwLogs_Main, CType(e.NewItem.Data, LogType))
        Else
            DisplayLog(Me.lvwLogs_Plugins, CType(e.NewItem.Data, LogType))
        End If
    End Sub

    Private Sub graBottom_Button1Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles graBottom.Button1Clicked
        Me.Close()
    End Sub

    Private Sub DisplayLog(ByVal listView As System.Windows.Forms.ListView, ByVal logLevel As LogType)
        Dim addItem As Boolean
        Dim oLogStream As System.Collections.ObjectModel.ReadOnlyCollection(Of LogItem) = Core.Services.Logging.Main
        Dim lastItem As ListViewItem = Nothing

        If listView Is lvwLogs_Plugins Then oLogStream = Core.Services.Logging.Plugins

        ' Redrawing is suspended while the list is cleared and rebuilt, and resumed by EndUpdate
        ' below.
        listView.BeginUpdate()
        listView.Items.Clear()
        '#-----------------------------------------------------------
        '# Display log.
        '#-----------------------------------------------------------
        For Each oEntry As LogItem In oLogStream

            '#-----------------------------------------------------------
            '# Determine if we should the item be displayed.
            '#-----------------------------------------------------------
            If CInt(logLevel) <> FILTER_ALL Then
                ' Together these four lines show only entries whose type equals the filter. For
                ' example, a Warning filter and a Debug entry leave addItem False, so the row is
                ' skipped.
                If logLevel = LogType.Debug AndAlso oEntry.Type = LogType.Debug Then addItem = True
                If logLevel = LogType.Information AndAlso oEntry.Type = LogType.Information Then addItem = True
                If logLevel = LogType.Warning AndAlso oEntry.Type = LogType.Warning Then addItem = True
                If logLevel = LogType.Fatal AndAlso oEntry.Type = LogType.Fatal Then addItem = True
            Else
                addItem = True
            End If

            '#-----------------------------------------------------------
            '# Create the actual log entry.
            '#-----------------------------------------------------------
            If addItem = True Then
                ' The image key is the type's name, so it must match an image key for each type
                ' that gets an icon.
                lastItem = New ListViewItem(oEntry.Time.ToLongTimeString) With {.ImageKey = oEntry.Type.ToString, .Tag = oEntry}
                ' Empty-text entries become rows with no time and no icon.
                If oEntry.Text.Length = 0 Then
                    lastItem.Text = ""
                    lastItem.ImageKey = Nothing
                End If
                ' The plugin list has an extra plugin column before the text, so the subitem order
                ' must follow the column order.
                If listView Is lvwLogs_Plugins Then lastItem.SubItems.Add(oEntry.Plugin)
                lastItem.SubItems.Add(oEntry.Text)
                listView.Items.Add(lastItem)
            End If

            ' Reset on every pass because the filter branch only ever sets True.
            addItem = False
        Next

        ' The last row added is selected, focused and scrolled into view; if nothing passed the
        ' filter, there is no selection.
        If lastItem IsNot Nothing Then
            lastItem.Selected = True
            lastItem.Focused = True
            lastItem.EnsureVisible()
        End If
        listView.EndUpdate()
    End Sub

    Private Function GenerateLog(ByVal logStream As System.Collections.ObjectModel.ReadOnlyCollection(Of LogItem)) As String
        Dim logText As String = "==============================================================================================" & vbCrLf
        For Each oEntry As LogItem In logStream
            ' The text ignores the current filter: it includes every entry in the stream, even
            ' those with empty text, each line tab-indented.
            logText = logText & vbTab & oEntry.Time.ToLongTimeString & vbTab & oEntry.Text & vbCrLf
        Next
        ' The footer shows the total entry count with group separators from the current culture,
        ' for example 1234 as "1,234" under en-US.
        logText = logText & "==============================================================================================" & vbCrLf & "                                                                             " & logStream.Count.ToString("N0") & " Entries"
        Return logText
    End Function

    Private Sub SaveLog(ByVal logData As String, ByVal fileName As String)
        Try
            ' File.CreateText overwrites any existing file. Using disposes the writer even when
            ' Write throws, and the error is shown rather than rethrown.
            Using sw As TextWriter = File.CreateText(fileName)
                sw.Write(logData)
                sw.Flush()
                sw.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show("There was a problem saving the log file." & vbCrLf & vbCrLf & _
                            "    Error: " & ex.Message & vbCrLf & _
                            "    File: " & fileName, "Save Log File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
