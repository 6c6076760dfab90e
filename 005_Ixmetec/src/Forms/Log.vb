' A window for viewing the shared application log and a developer log. On load, the log is drawn
' into a listview, and from there the user can show one entry in a message box, copy every entry
' to the clipboard, save the log to a file, or clear it. On the developer tab, choosing a
' developer log entry rebuilds a tree of its data, laid out according to the entry's method type.
' A top-level tree node can be previewed: a URL is taken from the node's text and downloaded on a
' background worker to a fixed preview file, which is then loaded into a picture box when the
' worker completes. Closing the window clears the shared Common.Forms.Log reference.
Imports VellaZa.Libraries.Comic

Namespace Forms
Friend Class Log

    Private Sub Log_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the logged items in the listview
        Common.Logging.Display(lvwLog)
    End Sub

    Private Sub Log_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' After closing, any code that reaches the form through Common.Forms.Log finds Nothing
        ' there.
        Common.Forms.Log = Nothing
    End Sub

    Private Sub Log_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Whatever width the header-size auto-sizing picks is then cut by 20 pixels, so the column
        ' always ends up narrower than the space it was given.
        colLog_Text.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        colLog_Text.Width -= 20
    End Sub

    Private Sub lvwLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLog.DoubleClick
        ' Only the first selected item is used, and nothing happens when no item is selected.
        If lvwLog.SelectedItems.Count = 0 Then Exit Sub
        Dim msgIcon As MessageBoxIcon
        ' The item's Tag must hold a Types.LogItem, because DirectCast throws on any other type.
        With DirectCast(lvwLog.SelectedItems(0).Tag, Types.LogItem)
            ' An entry with empty text shows no message box at all.
            If .Text.Length = 0 Then Exit Sub
            ' A log type not listed here leaves msgIcon at its default value of 0, which is
            ' MessageBoxIcon.None, so the box shows no icon.
            Select Case .Type
                Case Ixmetec.Enumeration.LogType.Information
                    msgIcon = MessageBoxIcon.Information
                Case Ixmetec.Enumeration.LogType.Question
                    msgIcon = MessageBoxIcon.Question
                Case Ixmetec.Enumeration.LogType.Warning
                    msgIcon = MessageBoxIcon.Warning
                Case Ixmetec.Enumeration.LogType.Fatal
                    msgIcon = MessageBoxIcon.Error
            End Select
            ' The message shows the time, then a blank line, then the entry's text.
            MessageBox.Show(.Time.ToString & ControlChars.NewLine & ControlChars.NewLine & .Text, "Logged Item", MessageBoxButtons.OK, msgIcon)
        End With
    End Sub

    Private Sub lnkCopyToClipboard_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopyToClipboard.LinkClicked
        ' The text is built from Common.Logging.Log itself rather than from the listview, one line
        ' per entry: a tab, the time in the current culture's long time format, a tab, then the
        ' text.
        Dim Buffer = ""
        For Each entry In Common.Logging.Log
            With entry
                Buffer &= vbTab & .Time.ToLongTimeString & vbTab & .Text & vbNewLine
            End With
        Next
        ' Clipboard access can throw, for example when another process holds the clipboard, and
        ' the catch turns that into a request to try again. With an empty log the buffer is empty,
        ' which Clipboard.SetText rejects, so that case also ends in the catch.
        Try
            Clipboard.Clear()
            Clipboard.SetText(Buffer)
            MessageBox.Show("Log has been copied to the clipboard.", "Copy to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Error accessing clipboard. Please click the Copy to Clipboard link again.", "Clipboard Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub lnkLog_Save_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLog_Save.LinkClicked
        Dim dialog As New SaveFileDialog
        With dialog
            .Title = "Enter the filename for the log file..."
            ' This name is suggested in the dialog, and the user can change it.
            .FileName = "Ixmetec Log.txt"
            If .ShowDialog(Me) = DialogResult.OK Then
                ' Save reports success as a Boolean, and only a failure is shown to the user.
                If Not Common.Logging.Save(.FileName) Then
                    MessageBox.Show("There was a problem saving the log file.", "Save Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End With
    End Sub

    Private Sub lnkLog_Clear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLog_Clear.LinkClicked
        ' The listview is redrawn after clearing, so it matches the emptied log.
        Common.Logging.Clear()
        Common.Logging.Display(lvwLog)
    End Sub

    Private Sub lnkDevelopers_Refresh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDevelopers_Refresh.LinkClicked
        ' Reloads the developer log into the method list and the details tree.
        Common.Logging.DisplayDevelopersLog(lvwDevelopers_Methods, tvwDevelopers_Details)
    End Sub

    Private Sub lvwDevelopers_Methods_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwDevelopers_Methods.SelectedIndexChanged
        If lvwDevelopers_Methods.SelectedItems.Count = 0 Then Exit Sub
        ' The details tree is emptied before each rebuild, so a new selection replaces the
        ' previous tree instead of adding to it.
        tvwDevelopers_Details.Nodes.Clear()
        Dim logItem As Types.DeveloperLogItem = DirectCast(lvwDevelopers_Methods.SelectedItems(0).Tag, Types.DeveloperLogItem)
        With logItem
            ' Each case casts Data to the type it expects for that method, and a Data of any other
            ' type makes DirectCast throw. GetImageUrlsData, NavigationalDebug,
            ' ComicDefinitionsAreNull and any method not listed leave the tree empty.
            Select Case .Method
                Case DevelopersLogType.AddDefinition, DevelopersLogType.Started
                    ' For AddDefinition and Started, Data must be a Definition.
                    With DirectCast(.Data, Definition)
                        tvwDevelopers_Details.Nodes.Add("Name: " & .Name & " (" & .NameOsFriendly & ")")
                        ' Genre is shown as its integer value rather than its name, and AltText
                        ' below is shown the same way.
                        tvwDevelopers_Details.Nodes.Add("Genre: " & CInt(.Genre))
                        tvwDevelopers_Details.Nodes.Add("Version: " & .Version)
                        tvwDevelopers_Details.Nodes.Add("Notes: " & .Notes)
                        tvwDevelopers_Details.Nodes.Add("Data: " & .Data)
                        tvwDevelopers_Details.Nodes.Add("LastError: " & .LastError)
                        Dim definitionNode As New TreeNode("Definition")
                        definitionNode.Nodes.Add("AltText: " & CInt(.AltText))
                        definitionNode.Nodes.Add("ComicImage: " & .ComicImage)
                        definitionNode.Nodes.Add("ComicImageIndex: " & .ComicImageIndex)
                        definitionNode.Nodes.Add("GoUpPath: " & .GoUpPath.ToString)
                        definitionNode.Nodes.Add("IgnoreImages: " & .IgnoreImages)
                        definitionNode.Nodes.Add("IsCustom: " & .IsCustom.ToString)
                        definitionNode.Nodes.Add("IsFavourite: " & .IsFavourite.ToString)
                        definitionNode.Nodes.Add("IsNew: " & .IsNew.ToString)
                        definitionNode.Nodes.Add("LatestComicUrl: " & .LatestComicUrl)
                        definitionNode.Nodes.Add("PublisherUrl: " & .PublisherUrl)
                        definitionNode.Nodes.Add("Rating: " & .Rating.ToString)
                        definitionNode.Nodes.Add("RedirectUrl: " & .RedirectUrl)
                        definitionNode.Nodes.Add("RedirectUrlIndex: " & .RedirectUrlIndex)
                        definitionNode.Nodes.Add("StringStrings: " & .StripStrings)
                        ' The definition's parent is shown in three groups: its file names and
                        ' Tag, its main database, and its user database.
                        With .Parent
                            Dim parentNode As New TreeNode("Parent.Comics")
                            parentNode.Nodes.Add("Filename: " & .DefinitionsFilename)
                            parentNode.Nodes.Add("VersionsFilename: " & .VersionsFilename)
                            parentNode.Nodes.Add("UserDefinitionsFilename: " & .UserDefinitionsFilename)
                            parentNode.Nodes.Add("Tag: " & .Tag)
                            Dim parentDatabaseNode As New TreeNode("Parent.Database")
                            parentDatabaseNode.Nodes.Add("Name: " & .Database.Name)
                            parentDatabaseNode.Nodes.Add("Version: " & .Database.Version)
                            parentDatabaseNode.Nodes.Add("Definitions: " & .Database.Definitions.Count.ToString("N0"))
                            ' Pipe characters are removed from News and Changelog before they are
                            ' shown.
                            parentDatabaseNode.Nodes.Add("News: " & .Database.News.Replace("|", ""))
                            parentDatabaseNode.Nodes.Add("Changelog: " & .Database.Changelog.Replace("|", ""))
                            parentDatabaseNode.Nodes.Add("PublisherName: " & .Database.PublisherName)
                            parentDatabaseNode.Nodes.Add("PublisherUrl: " & .Database.PublisherUrl)
                            parentDatabaseNode.Nodes.Add("PublishUrl: " & .Database.PublishUrl)
                            Dim parentUserDatabaseNode As New TreeNode("Parent.UserDatabase")
                            ' The user database may be Nothing, in which case its group holds a
                            ' single "Not available." node.
                            If .UserDatabase IsNot Nothing Then
                                parentUserDatabaseNode.Nodes.Add("Name: " & .UserDatabase.Name)
                                parentUserDatabaseNode.Nodes.Add("Version: " & .UserDatabase.Version)
                                parentUserDatabaseNode.Nodes.Add("Definitions: " & .UserDatabase.Definitions.Count.ToString("N0"))
                                parentUserDatabaseNode.Nodes.Add("News: " & .UserDatabase.News.Replace("|", ""))
                                parentUserDatabaseNode.Nodes.Add("Changelog: " & .UserDatabase.Changelog.Replace("|", ""))
                                parentUserDatabaseNode.Nodes.Add("PublisherName: " & .UserDatabase.PublisherName)
                                parentUserDatabaseNode.Nodes.Add("PublisherUrl: " & .UserDatabase.PublisherUrl)
                                parentUserDatabaseNode.Nodes.Add("PublishUrl: " & .UserDatabase.PublishUrl)
                            Else
                                parentUserDatabaseNode.Nodes.Add("Not available.")
                            End If
                            ' The four groups are added after the flat definition fields, in a
                            ' fixed order.
                            tvwDevelopers_Details.Nodes.AddRange(New TreeNode() {definitionNode, parentNode, parentDatabaseNode, parentUserDatabaseNode})
                        End With
                    End With
                Case DevelopersLogType.ComicDefinitions
                    ' Each string becomes one top-level node, so a single name can be previewed by
                    ' its whole text. An empty list adds nothing.
                    If DirectCast(.Data, Collections.Generic.List(Of String)).Count > 0 Then tvwDevelopers_Details.Nodes.AddRange(DirectCast(.Data, Collections.Generic.List(Of String)).ConvertAll(Function(name) New TreeNode(name)).ToArray) Else tvwDevelopers_Details.Nodes.Clear()
                Case DevelopersLogType.DownloadFile, DevelopersLogType.RedirectUrl, DevelopersLogType.RedirectUrls, DevelopersLogType.RedirectUrlsMatches
                    ' Rows are numbered from 1 as "[n]: value", a form that the preview handler
                    ' strips back to the value.
                    Dim n As Integer = 1
                    For Each item As String In DirectCast(.Data, Collections.Generic.List(Of String))
                        tvwDevelopers_Details.Nodes.Add("[" & n.ToString & "]: " & item)
                        n += 1
                    Next
                Case DevelopersLogType.GetImageUrlsData
                Case DevelopersLogType.GetProvidersListWithXMLNode, DevelopersLogType.RedirectUrlMatch, DevelopersLogType.RedirectUrlsMatch
                    ' A single string becomes one top-level node.
                    tvwDevelopers_Details.Nodes.Add(DirectCast(.Data, String))
                Case DevelopersLogType.NavigationalDebug
                Case DevelopersLogType.ParseImageUrls, DevelopersLogType.ImageFiles, DevelopersLogType.ImageFilesMatches
                    ' Image rows use "[n] url" with no colon, and a non-empty title text is
                    ' URL-decoded into a child node, which cannot itself be previewed.
                    Dim p As Integer = 1
                    For Each imageItem As Definition.ComicItem In DirectCast(.Data, Collections.Generic.List(Of Definition.ComicItem))
                        Dim imageItemNode As New TreeNode("[" & p & "] " & imageItem.ImageUrl)
                        If imageItem.TitleText.Length > 0 Then imageItemNode.Nodes.Add("AltText: " & Utility.String.UrlDecode(imageItem.TitleText))
                        tvwDevelopers_Details.Nodes.Add(imageItemNode)
                        p += 1
                    Next
                Case DevelopersLogType.ComicDefinitionsAreNull
                Case DevelopersLogType.RunScript, DevelopersLogType.ImageFilesMatch
                    ' A Nothing item adds no node. Otherwise the image URL node carries the whole
                    ' log item in its Tag.
                    Dim scriptItem As Definition.ComicItem = DirectCast(.Data, Definition.ComicItem)
                    If scriptItem IsNot Nothing Then
                        Dim imageUrlNode As New TreeNode(scriptItem.ImageUrl) With {.Tag = logItem}
                        imageUrlNode.Expand()
                        If scriptItem.TitleText.Length > 0 Then imageUrlNode.Nodes.Add(Utility.String.UrlDecode(scriptItem.TitleText))
                        tvwDevelopers_Details.Nodes.Add(imageUrlNode)
                    End If
            End Select
        End With
    End Sub

#Region "Developers - Context Menu"

    ''' <summary>
    ''' Preview is enabled only when the selected node is top-level, since child nodes hold details
    ''' rather than URLs.
    ''' </summary>
    Private Sub tvwDevelopers_Details_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwDevelopers_Details.Click
        ' Enable or disable preview context item
        ctxDevelopers_Preview.Enabled = (tvwDevelopers_Details.SelectedNode IsNot Nothing)
        If tvwDevelopers_Details.SelectedNode Is Nothing Then Exit Sub
        If tvwDevelopers_Details.SelectedNode.Parent IsNot Nothing Then
            ' Child Node, disable preview
            ctxDevelopers_Preview.Enabled = False
        End If
    End Sub

    Private Sub tvwDevelopers_Details_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwDevelopers_Details.DoubleClick
        ' Preview on double click
        ctxDevelopers_Preview.PerformClick()
    End Sub

    Private Sub tvwDevelopers_Details_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwDevelopers_Details.MouseDown
        ' Handle the right-click on the node so that when the shortcut menu appears, the selected item is highlighted correctly (it automatically makes this node selected)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' GetNodeAt returns Nothing over empty space, and in that case the old selection is
            ' kept.
            Dim theNode As TreeNode = tvwDevelopers_Details.GetNodeAt(e.Location)
            If Not theNode Is Nothing Then tvwDevelopers_Details.SelectedNode = theNode
        End If
    End Sub

    Private Sub ctxDevelopers_Details_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxDevelopers_Details.Opening
        ' Enable or disable preview context item
        ctxDevelopers_Preview.Enabled = (tvwDevelopers_Details.SelectedNode IsNot Nothing)
    End Sub

    Private Sub ctxDevelopers_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxDevelopers_Preview.Click
        ' Make sure there's something in the developers log details to view
        If tvwDevelopers_Details.SelectedNode Is Nothing Then Exit Sub
        If tvwDevelopers_Details.SelectedNode.Parent IsNot Nothing Then
            Exit Sub
        End If
        ' One preview downloads at a time.
        If bkgPreview.IsBusy Then Exit Sub
        ' The picture is hidden and cleared, and a waiting message shown, before the download
        ' starts. The cursor set here is restored when the worker completes.
        labDevelopers_ImagePreview.Text = "Please wait, downloading preview..."
        labDevelopers_ImagePreview.Visible = True
        picDevelopers_ImagePreview.Visible = False
        picDevelopers_ImagePreview.Image = Nothing
        Me.Cursor = Cursors.AppStarting
        ' "[n] link" and "[n]: link" rows both give the link.
        Dim imageUrl As String = tvwDevelopers_Details.SelectedNode.Text.Substring(tvwDevelopers_Details.SelectedNode.Text.IndexOf("]"c) + 1).TrimStart(":"c, " "c)
        ' An earlier preview is removed, so a failed download doesn't show it again.
        Helpers.IO.DeleteFile(Common.Locations.File.DeveloperPreview)
        ' A string is passed here, which DoWork's first branch handles.
        bkgPreview.RunWorkerAsync(imageUrl)
    End Sub

    ''' <summary>
    ''' This runs on a worker thread and touches no controls. Failures come back as an error message
    ''' in e.Result instead of being thrown, and success leaves e.Result as Nothing.
    ''' </summary>
    Private Sub bkgPreview_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkgPreview.DoWork
        If TypeOf e.Argument Is String Then
            Try
                ' The arguments give no credentials, no progress UI, a 4000 ms connection timeout,
                ' and overwriting of any existing file.
                My.Computer.Network.DownloadFile(New Uri(DirectCast(e.Argument, String)), Common.Locations.File.DeveloperPreview, "", "", False, 4000, True)
            Catch ex As Exception
                e.Result = "Error during download: " & ex.Message & "."
            End Try
        ElseIf TypeOf e.Argument Is Definition.ComicItem Then
            Try
                My.Computer.Network.DownloadFile(New Uri(DirectCast(e.Argument, Definition.ComicItem).ImageUrl), Common.Locations.File.DeveloperPreview, "", "", False, 4000, True)
            Catch ex As Exception
                e.Result = "Error during download: " & ex.Message & "."
            End Try
        End If
    End Sub

    Private Sub bkgPreview_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkgPreview.RunWorkerCompleted
        ' This runs on the UI thread once DoWork returns, whether the download succeeded or not. A
        ' failed download's error replaces the preview's own message.
        DisplayPreview()
        ' On a failed download, DisplayPreview has just set the "not an image" text, and this
        ' replaces it with the download error.
        If e.Result IsNot Nothing Then labDevelopers_ImagePreview.Text = CStr(e.Result)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DisplayPreview()
        ' Load image into preview panel
        Dim previewImage As Image = Nothing
        ' A result of Nothing, whether from a file that is missing or is not an image, is treated
        ' as "not an image" on the next line.
        previewImage = Utility.Imaging.LoadImage(Common.Locations.File.DeveloperPreview, Nothing)
        If previewImage Is Nothing Then labDevelopers_ImagePreview.Text = "The downloaded file is not an image."
        ' Exactly one of the label and the picture box is visible afterwards.
        labDevelopers_ImagePreview.Visible = (previewImage Is Nothing)
        picDevelopers_ImagePreview.Visible = (previewImage IsNot Nothing)
        picDevelopers_ImagePreview.Image = previewImage
    End Sub

#End Region

End Class
End Namespace
