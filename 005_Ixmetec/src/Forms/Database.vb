' Shows a popup describing the loaded comics database: its news, release number, comic count and
' changelog, or setup help when no definitions are loaded. The load handler assembles the text,
' turns the data's markers into label formatting, and sizes the label to fit through
' GetTextHeight. Clicks on its labels, panel or background, any key press, and losing focus all
' close the window, so it acts as a dismiss-on-anything popup.
Imports Ixmetec.Comics
Imports Ixmetec.Forms
Imports System.Drawing.Drawing2D

Namespace Forms
Friend Class Database

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' The base creation parameters pass through a shared helper, and its result is used
            ' whenever the window handle is created.
            Return Global.Ixmetec.General.Utility.Windows.Forms.GetCreateParamsForDropShadow(MyBase.CreateParams)
        End Get
    End Property

    Private Sub Database_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failed load leaves the service's database empty rather than Nothing.
        If Comic.Service.Database Is Nothing OrElse Comic.Service.Database.Definitions.Count = 0 Then
            ' This help text is assigned directly, so unlike the other branch it gets no ampersand
            ' or marker processing.
            Me.labInformation.Text = "    A comics database has not been loaded. This happens if Ixmetec hasn't been installed correctly, or the Comics.xml database file is missing from Ixmetec's application data directory. Use the link at the bottom of the About window to go to the application data directory to confirm if it is missing." & Environment.NewLine + vbNewLine + _
                                     "    You can press the F7 key once you have closed this Database Information window (click once on it) to make Ixmetec download the latest available database."
            Me.labInformation.Height = GetTextHeight(Me.labInformation.Text, Me.labInformation.Font, Me.labInformation.Width)
        Else
            ' Each section is a heading line followed by body lines, where a leading "|" marks an
            ' indent.
            Dim content as String = "News" + Environment.NewLine
            If Comic.Service.Database.News.Length > 0 Then
                content += Comic.Service.Database.News
            Else
                content += "|There is no news available."
            End If
            content += (Environment.NewLine + Environment.NewLine)
            
            content += "Statistics" + Environment.NewLine
            ' N0 formats the count with group separators and no decimals, so 12345 becomes
            ' "12,345" under an English culture.
            content += "|This is release #" + Comic.Service.Database.Version.ToString() + " of the database." + Environment.NewLine + _
                       "|There are " + Comic.Service.Database.Definitions.Count.ToString("N0") + " comics listed."
            content += (Environment.NewLine + Environment.NewLine)

            content += "Changes" + Environment.NewLine
            If Comic.Service.Database.Changelog.Length > 0 Then
                content += Comic.Service.Database.Changelog
            Else
                content += "|There is no changelog available."
            End If

            ' Doubling "&" stops the label from treating it as a mnemonic prefix. Tabs are removed
            ' and each "|" becomes four spaces, so "|There are 5 comics listed." displays indented
            ' by four spaces.
            Me.labInformation.Text = content.Replace("&", "&&").Replace(vbTab, "").Replace("|", "    ")
            ' The height is recomputed for the text wrapped at the label's current width, so all
            ' the content shows while the width stays fixed.
            Me.labInformation.Height = GetTextHeight(Me.labInformation.Text, Me.labInformation.Font, Me.labInformation.Width)
        End If
    End Sub

    Private Sub Database_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ' Under Mono, closing destroys the window, which raises LostFocus again while it is disposed.
        If Disposing Then Exit Sub
        Me.Close()
    End Sub

    Private Sub Database_KeyPress(ByVal sender as Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Any character key dismisses the window.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the pixel height the text needs when wrapped to the given width. It measures on the
    ''' label's own graphics surface so the result matches its display.
    ''' </summary>
    Private Function GetTextHeight(ByVal text As String, ByVal font As Font, ByVal width As Integer) As Integer
        'initialize string format
        Dim textFormat As StringFormat
        ' Right-to-left forms are measured with right-to-left direction. Trailing spaces are
        ' counted in both cases so padded lines are not undersized.
        If Me.RightToLeft <> Windows.Forms.RightToLeft.Yes Then
            textFormat = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
        Else
            textFormat = New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.MeasureTrailingSpaces)
        End If

        'Get the Graphics object
        Dim g As Graphics
        g = Me.labInformation.CreateGraphics()
        'Measure the string
        Dim textSize As SizeF = g.MeasureString(text, font, width, textFormat)
        'dispose the Graphics object
        g.Dispose()
        ' Both the Graphics and the StringFormat are released as soon as the measurement is taken.
        textFormat.Dispose()
        'return
        GetTextHeight = CInt(textSize.Height)

    End Function

    ''' <summary>
    ''' Each of these click handlers closes the window, so one click on any visible part dismisses
    ''' it, as the help text's "click once on it" expects.
    ''' </summary>
    Private Sub labTitle_Click(sender As System.Object, e As System.EventArgs) Handles labTitle.Click
        Me.Close()
    End Sub

    Private Sub labBody_Click(sender As System.Object, e As System.EventArgs) Handles labBody.Click
        Me.Close()
    End Sub

    Private Sub panelInformation_Click(sender As System.Object, e As System.EventArgs) Handles panelInformation.Click
        Me.Close()
    End Sub

    Private Sub labInformation_Click(sender As System.Object, e As System.EventArgs) Handles labInformation.Click
        Me.Close()
    End Sub

    Private Sub graBkg_Click(sender As System.Object, e As System.EventArgs) Handles graBkg.Click
        Me.Close()
    End Sub

End Class
End Namespace
