' Shows a drop-shadowed window that loads the catalogue file on open and fills labInformation with
' three sections: News, Statistics and Changes. If loading fails, it shows a help message instead.
' Before display, "&" is doubled so the label does not read it as a mnemonic marker, tabs are
' removed, and each "|" becomes four spaces of indent. The label is then resized to the measured
' text height. Clicking any part of the window, pressing a key or moving focus away closes it,
' which ends Application.Run in Startup.
Imports System.Globalization
Imports VellaZa.Libraries.Comic

Namespace Forms
Class MainOld

#Region "Variables"

    ''' <summary>
    ''' Stays Nothing when the file could not be loaded. Only the Load handler reads it.
    ''' </summary>
    Private Property Comics As Comics

#End Region

#Region "Properties"

    Protected Overloads Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' CreateParams is read when the window handle is created, so the drop-shadow style is
            ' applied before the window first appears.
            Return Global.Ixmetec.General.Utility.Windows.Forms.GetCreateParamsForDropShadow(MyBase.CreateParams)
        End Get
    End Property

#End Region

#Region "Handles"

    Private Sub Database_Load(ByVal sender As Object, _
                              ByVal e As EventArgs) Handles MyBase.Load

        'Load the database.
        Comics = New Comics(Common.Locations.File.Comics, Nothing, Nothing)
        ' A False result from Load discards the object, so the Nothing check below takes the
        ' fallback path.
        If Not Comics.Load() Then Comics = Nothing

        'If there isn't a database then provide the relevant information.
        If Comics Is Nothing Then
            labInformation.Text = "    A comics database has not been loaded. This happens if Ixmetec hasn't been installed correctly, or the Comics.xml database file is missing from Ixmetec's application data directory. Use the link at the bottom of the About window to go to the application data directory to confirm if it is missing." & Environment.NewLine & vbCrLf & _
                                  "    You can press the F7 key once you have closed this Database Information window (click once on it) to make Ixmetec download the latest available database."
            labInformation.Height = GetTextHeight(labInformation.Text, labInformation.Font, labInformation.Width)
            ' Leaving here skips the section building, which would dereference the missing
            ' database.
            Exit Sub
        End If

        'Get and prepare the text.
        Dim information As String

        'Get the news information.
        information = "News" & Environment.NewLine
        If Comics.Database.News.Length > 0 Then
            information &= Comics.Database.News
        Else
            ' The leading "|" is a marker that the final Replace turns into a four-space indent.
            information &= "|There is no news available."
        End If

        'Separate sections.
        information &= Environment.NewLine & Environment.NewLine

        'Get the statistic information.
        information &= "Statistics" & Environment.NewLine
        ' "N0" adds group separators with no decimals, so 12345 shows as "12,345" under an English
        ' (US) culture.
        information &= "|This is release #" & Comics.Database.Version.ToString(CultureInfo.CurrentCulture) & " of the database." & Environment.NewLine & _
                       "|There are " & Comics.Database.Definitions.Count.ToString("N0", CultureInfo.CurrentCulture) & " comics listed."

        'Separate sections.
        information &= Environment.NewLine & Environment.NewLine

        'Get the changelog information.
        information &= "Changes" & Environment.NewLine
        If Comics.Database.Changelog.Length > 0 Then
            information &= Comics.Database.Changelog
        Else
            information &= "|There is no changelog available."
        End If

        'Replace invalid text.
        labInformation.Text = information.Replace("&", "&&").Replace(vbTab, "").Replace("|", "    ")

        'Resize the information label.
        labInformation.Height = GetTextHeight(labInformation.Text, labInformation.Font, labInformation.Width)

    End Sub

    ''' <summary>
    ''' Moving focus to another window dismisses this one, so it behaves like a popup.
    ''' </summary>
    Private Sub Database_LostFocus(ByVal sender As Object, _
                                   ByVal e As EventArgs) Handles MyBase.LostFocus

        ' Under Mono, closing destroys the window, which raises LostFocus again while it is disposed.
        If Disposing Then Exit Sub
        Close()

    End Sub

    ''' <summary>
    ''' Any character key closes the window, including the key press the fallback message relies on
    ''' before F7.
    ''' </summary>
    Private Sub Database_KeyPress(ByVal sender As Object, _
                                  ByVal e As Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Close()

    End Sub

    ''' <summary>
    ''' Returns the height the text needs when wrapped to the given width, measured with the label's
    ''' own Graphics so the result matches what the label draws. Trailing spaces are measured so the
    ''' indents count.
    ''' </summary>
    Private Function GetTextHeight(ByVal text As String, _
                                   ByVal font As Font, _
                                   ByVal width As Integer) As Integer

        Dim stringFormat As StringFormat

        'Check the RightToLeft property and set up the string so it renders correctly for either left to right or right to left reading.
        If Me.RightToLeft <> Windows.Forms.RightToLeft.Yes Then
            stringFormat = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
        Else
            ' The right-to-left flag is added only when the form reads right to left, so line
            ' wrapping matches the displayed direction.
            stringFormat = New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.MeasureTrailingSpaces)
        End If

        'Run the measurement.
        Dim graphics As Graphics = labInformation.CreateGraphics
        Dim size As SizeF = graphics.MeasureString(text, font, width, stringFormat)

        ' Releases the Graphics created above before returning, so repeated calls do not hold the
        ' handle.
        graphics.Dispose()

        ' CInt rounds to the nearest integer, so a measured 153.6 becomes 154.
        Return CInt(size.Height)

    End Function

    ''' <summary>
    ''' One handler for the background, title, body, panel and text, so a click anywhere on the
    ''' window closes it.
    ''' </summary>
    Private Sub ControlClicked(ByVal sender As Object, _
                               ByVal e As EventArgs) Handles graBkg.Click, _
                                                             labTitle.Click, _
                                                             labBody.Click, _
                                                             panelInformation.Click, _
                                                             labInformation.Click

        Close()

    End Sub

#End Region

End Class
End Namespace
