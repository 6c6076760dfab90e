' Holds the shared state of the comic browser and acts on the main form's comic list view. That
' state is the comic service, the active category, the selected definition and filename, and the
' in-memory alt text list. Assigning the current comic or filename has UI side effects. The
' selection routines search the list view for items flagged as new, starting after the current
' selection and wrapping once to the start. Alt text goes to and from a "!AltText.xml" file in a
' comic folder, reports on selected comics are posted to a web endpoint, and service events are
' forwarded to update and logging code.
Imports VellaZa.Libraries.Comic
Imports Ixmetec.Common
Imports Ixmetec.Enumeration
Imports Ixmetec.Types
Imports System.IO

Namespace Comics
	Friend Class Comic

#Region " Main Variables "
		''' <summary>
		''' Declared WithEvents so that the Handles clauses at the end of this class receive its
		''' update-check and log events.
		''' </summary>
		Friend Shared WithEvents Service As New VellaZa.Libraries.Comic.Comics
		Friend Shared Property CurrentCategory As ComicsCategory = ComicsCategory.AllComics
		Friend Shared Property AltText As New List(Of AltItem)

		Private Shared _currentComic As Definition
		Friend Shared Property CurrentComic() As Definition
			Get
				Return _currentComic
			End Get
			Set(ByVal value As Definition)
				' The value is stored before the check, so the getter already returns Nothing when
				' the controls are hidden. Only the Nothing case touches the UI; assigning a
				' definition does not show these items again here.
				_currentComic = value
				If _currentComic Is Nothing Then
					' Disable comic navigation tools when no comic is selected
					Archive.SetNavigationControls(False, False, False, False)
					' Disable navigation comic menu items when no comic is selected
					Common.Forms.Main.mnuGoWebsiteFirst.Visible = False
					Common.Forms.Main.mnuGoWebsitePrevious.Visible = False
					Common.Forms.Main.mnuGoWebsiteNext.Visible = False
					Common.Forms.Main.mnuGoWebsiteLast.Visible = False
				End If
			End Set
		End Property

		Private Shared _currentFilename As String
		Public Shared Property CurrentFilename() As String
			Get
				Return _currentFilename
			End Get
			Set(ByVal value As String)
				' Every assignment is passed to the archive browser, including Nothing or a repeat
				' of the same name.
				_currentFilename = value
				ArchiveBrowser.SetActiveComicFilename(value)
			End Set
		End Property
#End Region

#Region " Methods "
		''' <summary>
		''' A directory with this name in the archive folder wins and gives Copy, even if the INI
		''' also lists the name. Otherwise a section name matching case-insensitively gives Link,
		''' e.g. name "Foo" against section "foo". Anything else gives Unknown.
		''' </summary>
		Friend Shared Function GetVirtualComicType(ByVal name As String) As VirtualType
			If Helpers.IO.DirectoryExists(Path.Combine(Locations.Path.ComicsArchive, name)) Then
				' An existing directory with the same name exists in the Comics folder.
				Return VirtualType.Copy
			Else

				' Get all sections from the Virtual.ini file.
				Dim sections As List(Of String) = Helpers.INI.GetSectionNames(Locations.File.ComicsVirtual)
				' If the file could not be loaded or does not contain any sections, return unknown.
				If sections Is Nothing Then
					' An empty section list is not caught here; it skips the loop and reaches the
					' Unknown at the end.
					Return VirtualType.Unknown
				End If

				' Find out if there's a matching section name in the Virtual.ini file.
				For Each section As String In sections
					If section.ToLower = name.ToLower Then
						Return VirtualType.Link
					End If
				Next
			End If

			Return VirtualType.Unknown
		End Function

		Private Delegate Sub SelectNextNewComicCB(ByVal autoDownload As Boolean)

		Friend Shared Sub SelectNextNewComic(ByVal autoDownload As Boolean)
			' On a worker thread the method re-invokes itself synchronously on the form's thread
			' and returns, so the body below only ever runs on the UI thread.
			If Common.Forms.Main.InvokeRequired Then
				Dim d As New SelectNextNewComicCB(AddressOf SelectNextNewComic)
				Common.Forms.Main.Invoke(d, New Object() {autoDownload})
				Exit Sub
			End If

			If Common.Forms.Main.lvwComics.Items.Count = 0 Then
				Exit Sub
			End If

			' The search starts after the first selected item, or at 0 when nothing is selected.
			' If the last item is selected, the start equals the count, so the first pass checks
			' nothing and goes straight to the wrap.
			Dim lastIndex As Integer = Common.Forms.Main.lvwComics.Items.Count - 1
			Dim newComicIndex As Integer = -1

			Dim index As Integer
			Dim startedAtFirstComic As Boolean

			If Common.Forms.Main.lvwComics.SelectedItems.Count > 0 Then
				index = Common.Forms.Main.lvwComics.SelectedItems.Item(0).Index + 1
			End If

			' At most two passes: from the start index to the end, then from 0 to the end. With 5
			' items and item 3 selected, pass one checks item 4; if nothing qualifies, pass two
			' checks items 0 through 4, including the selected item itself.
			Do
				For i As Integer = index To lastIndex
					' Virtual comics qualify whenever they are new. A definition that is new
					' qualifies at once, except during a download of all unread comics. In that
					' mode it needs the ArchiveComics setting to be All, or Favourites with the
					' definition marked favourite.
					If TypeOf Common.Forms.Main.lvwComics.Items(i).Tag Is VirtualComic Then
						If DirectCast(Common.Forms.Main.lvwComics.Items(i).Tag, VirtualComic).IsNew Then
							newComicIndex = i
							Exit For
						End If
					ElseIf TypeOf Common.Forms.Main.lvwComics.Items(i).Tag Is Definition AndAlso _
					   DirectCast(Common.Forms.Main.lvwComics.Items(i).Tag, Definition).IsNew Then
						If Update.IsDownloadingAllUnread Then
							If Common.Settings.Main.ArchiveComics = ArchiveComicsType.All Then
								newComicIndex = i
								Exit For
							ElseIf Common.Settings.Main.ArchiveComics = ArchiveComicsType.Favourites AndAlso _
								   DirectCast(Common.Forms.Main.lvwComics.Items(i).Tag, Definition).IsFavourite Then
								newComicIndex = i
								Exit For
							End If
						Else
							newComicIndex = i
							Exit For
						End If
					End If
				Next

				If newComicIndex > -1 Then
					Common.Forms.Main.lvwComics.SelectedItems.Clear()
					Common.Forms.Main.lvwComics.Items(newComicIndex).Selected = True
					Common.Forms.Main.lvwComics.Items(newComicIndex).Focused = True
					Common.Forms.Main.lvwComics.Items(newComicIndex).EnsureVisible()
					If autoDownload Then
						' DoEvents lets the list repaint the new selection before the double-click
						' handler is called directly with no event arguments, which starts the
						' download.
						Application.DoEvents()
						Common.Forms.Main.lvwComics_DoubleClick(Common.Forms.Main.lvwComics, Nothing)
					End If
					Exit Sub
				Else
					If startedAtFirstComic Then
						Exit Do
					End If

					startedAtFirstComic = True
					index = 0
				End If
			Loop

			' Reached only when neither pass finds a match, so download-all-unread mode ends and
			' the category box is re-enabled. An empty list returns earlier and skips this reset.
			Update.IsDownloadingAllUnread = False
			If Not Common.Forms.Main.cboCategory.Enabled Then Common.Forms.Main.cboCategory.Enabled = True
		End Sub

		''' <summary>
		''' Same two-pass wrapping search as SelectNextNewComic, but definitions are tested with
		''' IsDownloadedNew and nothing is downloaded. There is no Invoke check, so callers need to
		''' be on the UI thread.
		''' </summary>
		Friend Shared Sub SelectNextNewUnreadComic()
			If Common.Forms.Main.lvwComics.Items.Count = 0 Then
				Exit Sub
			End If

			Dim lastIndex As Integer = Common.Forms.Main.lvwComics.Items.Count - 1
			Dim newComicIndex As Integer = -1

			Dim index As Integer
			Dim startedAtFirstComic As Boolean

			If Common.Forms.Main.lvwComics.SelectedItems.Count > 0 Then
				index = Common.Forms.Main.lvwComics.SelectedItems.Item(0).Index + 1
			End If

			Do
				For i As Integer = index To lastIndex
					If TypeOf Common.Forms.Main.lvwComics.Items(i).Tag Is VirtualComic Then
						If DirectCast(Common.Forms.Main.lvwComics.Items(i).Tag, VirtualComic).IsNew Then
							newComicIndex = i
							Exit For
						End If
					ElseIf TypeOf Common.Forms.Main.lvwComics.Items(i).Tag Is Definition AndAlso _
					   DirectCast(Common.Forms.Main.lvwComics.Items(i).Tag, Definition).IsDownloadedNew Then
						If Update.IsDownloadingAllUnread Then
							If Common.Settings.Main.ArchiveComics = ArchiveComicsType.All Then
								newComicIndex = i
								Exit For
							ElseIf Common.Settings.Main.ArchiveComics = ArchiveComicsType.Favourites AndAlso _
								   DirectCast(Common.Forms.Main.lvwComics.Items(i).Tag, Definition).IsFavourite Then
								newComicIndex = i
								Exit For
							End If
						Else
							newComicIndex = i
							Exit For
						End If
					End If
				Next

				If newComicIndex > -1 Then
					Common.Forms.Main.lvwComics.SelectedItems.Clear()
					Common.Forms.Main.lvwComics.Items(newComicIndex).Selected = True
					Common.Forms.Main.lvwComics.Items(newComicIndex).Focused = True
					Common.Forms.Main.lvwComics.Items(newComicIndex).EnsureVisible()
					Exit Sub
				Else
					If startedAtFirstComic Then
						Exit Do
					End If

					startedAtFirstComic = True
					index = 0
				End If
			Loop

			Update.IsDownloadingAllUnread = False
			If Not Common.Forms.Main.cboCategory.Enabled Then Common.Forms.Main.cboCategory.Enabled = True
		End Sub

		''' <summary>
		''' Only definitions count; virtual comics and the archive settings are not considered.
		''' </summary>
		Friend Shared Function HasUndownloadedComic() As Boolean
			For Each item As ListViewItem In Common.Forms.Main.lvwComics.Items
				If TypeOf item.Tag Is Definition AndAlso DirectCast(item.Tag, Definition).IsNew Then
					Return True
				End If
			Next
			Return False
		End Function
#End Region

#Region " AltText Methods "
		''' <summary>
		''' Replaces the shared list wholesale. A Nothing result from the loader becomes an empty
		''' list, so other alt text methods can add to it without a null check.
		''' </summary>
		Friend Shared Sub LoadAltText(ByVal folderPath As String)
			folderPath = Path.Combine(folderPath, "!AltText.xml")
			AltText = Helpers.Xml.Load(Of List(Of AltItem))(folderPath)
			If AltText Is Nothing Then AltText = New List(Of AltItem)
		End Sub

		Friend Shared Sub SaveAltText(ByVal folderPath As String)
			folderPath = Path.Combine(folderPath, "!AltText.xml")
			' A failed save is logged at Fatal level and not rethrown, so callers carry on as if
			' it succeeded.
			Try
				Helpers.Xml.Save(AltText, folderPath)
			Catch ex As Exception
				Common.Logging.Add(Enumeration.LogType.Fatal, "The alt text could not be saved to " & folderPath & ": " & ex.Message)

			End Try
		End Sub

		''' <summary>
		''' Acts as an upsert on the in-memory list only. Any entry matching case-insensitively is
		''' removed and a new one appended, so the entry moves to the end and takes the casing given
		''' here. SaveAltText must be called to persist it.
		''' </summary>
		Friend Shared Sub SetAltText(ByVal comicImageFileName As String, ByVal comicAltText As String)
			Dim altItem As AltItem = GetAltText(comicImageFileName)
			If altItem IsNot Nothing Then
				' Remove existing alt text entry for the specified comic
				AltText.Remove(altItem)
			End If

			' Add new alt text entry for the specified comic
			Dim newSelectedAlt As New AltItem
			With newSelectedAlt
				.ComicFilename = comicImageFileName
				.AltText = comicAltText
			End With
			AltText.Add(newSelectedAlt)
		End Sub

		Friend Shared Function GetAltText(ByVal comicImageFilename As String) As AltItem
			If AltText Is Nothing Then Return Nothing
			If AltText.Count = 0 Then Return Nothing

			' The argument is lowercased once, each stored name is lowercased per comparison, and
			' the first match is returned.
			comicImageFilename = comicImageFilename.ToLower()

			For Each item As AltItem In AltText
				If item.ComicFilename.ToLower = comicImageFilename Then
					Return item
				End If
			Next

			Return Nothing
		End Function

		''' <summary>
		''' Works on the XML file on disk rather than the shared list. The folder comes from the
		''' image path and the key is the file name without extension. For example,
		''' "C:\x\strip01.png" uses "C:\x\!AltText.xml" and key "strip01".
		''' </summary>
		Friend Shared Sub AddAltTextForNonSelectedComic(ByVal comicImageFileName As String, ByVal comicAltText As String)
			' If an alt text changes for a comic that isn't selected (in Common.Forms.Main.lvwComics),
			' the AltText property within Comics.Comic needs updating as it will be used again.
			' Deselection will load a clean version of the !AltText.xml file to update possibly
			' changed alt text.

			Dim altList As New List(Of AltItem)

			Dim altTextFile As String = Path.Combine(Path.GetDirectoryName(comicImageFileName), "!AltText.xml")
			Dim comicFilename As String = Path.GetFileNameWithoutExtension(comicImageFileName)

			altList = Helpers.Xml.Load(Of List(Of AltItem))(altTextFile)
			If altList Is Nothing Then altList = New List(Of AltItem)

			For Each alt As AltItem In altList
				' Unlike SetAltText, an existing entry is kept unchanged and nothing is saved.
				If alt.ComicFilename.ToLower = comicFilename.ToLower Then
					' There's already an entry for this comic.
					Return
				End If
			Next

			' Add new alt text entry for the specified comic
			Dim newSelectedAlt As New AltItem
			With newSelectedAlt
				.ComicFilename = comicFilename
				.AltText = comicAltText
			End With
			altList.Add(newSelectedAlt)

			' Save the updated alt text details for restoration when the selected comic changes
			Helpers.Xml.Save(altList, altTextFile)
		End Sub
#End Region

#Region " Methods "
		''' <summary>
		''' An item is skipped when its text starts with "&lt;" or ends with "&gt;", even if it
		''' carries a definition. The function returns Nothing rather than an empty list when no
		''' item qualifies.
		''' </summary>
		Friend Shared Function GetSelectedComics() As List(Of Definition)
			Dim comics As New List(Of Definition)

			Dim item As ListViewItem
			For Each item In Common.Forms.Main.lvwComics.SelectedItems
				If TypeOf item.Tag Is Definition Then
					If Not item.Text.StartsWith("<") AndAlso Not item.Text.EndsWith(">") Then
						comics.Add(DirectCast(item.Tag, Definition))
					End If
				End If
			Next

			If comics.Count = 0 Then Return Nothing
			Return comics
		End Function
#End Region

#Region " Reporting "
		Friend Shared Sub ReportComics(ByVal type As ReportType)
			Dim comics As List(Of Definition) = GetSelectedComics()
			If comics Is Nothing Then
				MessageBox.Show("Please select at least one comic to report.", "Report Comics", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Return
			End If


			Dim name As String = type.ToString()
			Dim comicList As String = ""
			Dim comicCount As Integer
			For Each selectedComic As Definition In comics
				comicList += selectedComic.Name + ","
				comicCount += 1
			Next
			' Drops the trailing comma, e.g. "A,B," becomes "A,B". The selection is non-empty
			' here, so the string always ends in a comma.
			If comicList.Length > 1 Then comicList = comicList.Substring(0, comicList.Length - 1)
			' comicList = Comma-delimited comic names.

			Dim data As String = "comics=" + Utility.String.UrlEncode(comicList)
			data &= "&reason=" + Utility.String.UrlEncode(name)
			data &= "&version=" + Utility.String.UrlEncode(Application.ProductVersion.Substring(0, 4))
			data &= "&id=" + Utility.String.UrlEncode(My.Computer.Name)
			' Removes every run of three spaces from the encoded form data before it is sent.
			data = data.Replace("   ", "")

			Dim message As String = Nothing
			' Any other report type leaves the message Nothing, so the prompt shows only the comic
			' list.
			Select Case type
				Case ReportType.NotWorking
					message = "Are you sure you want to notify the Ixmetec server that the following comics are no longer working? Ensure that the comic's server isn't offline (and the comic is simply unavailable as opposed to actually broken) and that the latest strip for the comics aren't one-off special editions."

				Case ReportType.Ended
					message = "Are you sure you want to notify the Ixmetec server that the following comics have ended their run?"
			End Select

			Dim extraMessage As String = ""
			If comicCount = 1 Then extraMessage = vbCrLf + vbCrLf + _
				"Please note that you can select more than one comic to report at a time."

			' Commas become line breaks plus a tab, so each comic appears on its own indented
			' line. Answering No sends nothing.
			If MessageBox.Show(message + vbCrLf + vbCrLf + vbTab + comicList.Replace(",", vbCrLf + vbTab) + extraMessage, "Report Comics", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return

			Application.DoEvents()

			Try
				' A Nothing response is shown as a connection failure. Otherwise each "|" in the
				' server's reply becomes a line break.
				Dim result As String = Helpers.Http.SendRequest(Common.Locations.Web.ReportComic, data, Application.ProductName)
				If result Is Nothing Then
					result = "Could not connect to server. Please try again later."
				Else
					result = result.Replace("|", vbCrLf)
				End If

				MessageBox.Show(result, "Result", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Catch ex As Exception
				' A missing endpoint is recognised only by "404" appearing in the exception
				' message; every other error shows its message text.
				If ex.Message.Contains("404") Then
					MessageBox.Show("It appears the " & Application.ProductName & " server isn't currently accepting reports at this time. Please check the http://www.report-host.example website for any further information.", "Couldn't Send Report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Else
					MessageBox.Show("Could not send the report: " & ex.Message & ".", "Couldn't Send Report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End If
			End Try
		End Sub
#End Region

#Region " Service Events "
		''' <summary>
		''' The service passes its arguments ByRef, and they are forwarded unchanged to the update
		''' module.
		''' </summary>
		Private Shared Sub Comic_CheckingForUpdateStarted(ByRef comics As VellaZa.Libraries.Comic.Comics, ByRef comicDefinition As VellaZa.Libraries.Comic.Definition) Handles Service.CheckingForUpdateStarted
			Update.Comic_CheckingForUpdateStarted(comics, comicDefinition)
		End Sub

		Private Shared Sub Comic_CheckingForUpdateFinished(ByRef comics As VellaZa.Libraries.Comic.Comics, ByRef comicDefinition As VellaZa.Libraries.Comic.Definition) Handles Service.CheckingForUpdateFinished
			Update.Comic_CheckingForUpdateFinished(comics, comicDefinition)
		End Sub

		Private Shared Sub Comic_DebugLog(ByVal logType As VellaZa.Libraries.Comic.LogType, ByVal definition As VellaZa.Libraries.Comic.Definition, ByVal data As String) Handles Service.DebugLog
			' The log line is prefixed with the definition's name so entries can be traced to a
			' comic.
			Logging.Add(logType, "Definition: " & definition.Name & ". " & data)
		End Sub

		Private Shared Sub Comic_DeveloperLog(ByVal method As VellaZa.Libraries.Comic.DevelopersLogType, ByVal data As Object) Handles Service.DeveloperLog
			' Developer log events are dropped while the log form does not exist.
			If Common.Forms.Log Is Nothing Then Exit Sub
			Logging.DeveloperLog(method, data)
		End Sub
#End Region

	End Class
End Namespace
