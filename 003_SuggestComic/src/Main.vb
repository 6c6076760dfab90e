' Implements a form for suggesting a new comic: it loads the existing comic database, enables
' submission once the name and URL fields look plausible, and warns the user if the entry matches
' an existing comic. On submission it builds a URL-encoded form body and POSTs it through the
' shared SendRequest helper. It then shows the server's reply, which is parsed as a status and a
' message separated by "^". The Comics property is created on load, used by the duplicate check
' and disposed when the form closes.
Imports System.IO
Imports System.Net

Partial Friend Class Main
    Private Property Comics As VellaZa.Libraries.Comic.Comics

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = Icon.FromHandle(My.Resources.hand_present_film_16.GetHicon)
        ' The submit button starts disabled; the TextChanged handlers enable it once both fields
        ' have enough text.
        graBottom.Button2.Enabled = False
        graBottom.Button2.Font = New Font(graBottom.Button2.Font, FontStyle.Bold)

        ' The three file locations feed the Comics library, whose definitions CanSend later
        ' compares against the suggestion.
        Comics = New VellaZa.Libraries.Comic.Comics(Common.Locations.File.Comics, Common.Locations.File.ComicsUser, Common.Locations.File.ComicsVersions)
        If Comics IsNot Nothing Then
            LoadComics()
        Else
            graBottom.Button2.Enabled = False
        End If

        ' The server-checking panel stays hidden for the whole flow.
        panelCheckingServer.Visible = False
        txtComicName.Focus()
    End Sub

    Private Sub Main_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Assumes Main_Load ran, since Comics is only assigned there.
        Comics.Dispose()
    End Sub

#Region "Hints"

    Private Sub lnkComicName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkComicName.LinkClicked
        MessageBox.Show("Enter the name of the comic that you are suggesting." & vbCrLf & vbCrLf & _
                        "This should be the name on the comic's site as-is," & vbCrLf & _
                        "including all punctuation.", "Comic Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub lnkComicWebsiteUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkComicWebsiteUrl.LinkClicked
        MessageBox.Show("Enter the website URL of the comic that you are suggesting." & vbCrLf & vbCrLf & _
                        "This should be the URL of the page that the latest edition of the comic resides on.", "Comic URL", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub lnkComments_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkComments.LinkClicked
        MessageBox.Show("Enter any optional comments that you feel are relevant for this comic suggestion." & vbCrLf & vbCrLf & _
                        "This is typically used for supplying special instructions. There is no need to 'advocate' the comic for inclusion as it will be included regardless." & vbCrLf & vbCrLf & _
                        "Only the comic database admin will see this comment; it will not be included within the actual database itself.", "Optional Comments", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

    Private Sub txtComicName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComicName.TextChanged
        ' Both fields must pass: for example, a three-character name and a five-character URL
        ' enable the button, but a two-character name keeps it disabled whatever the URL. The same
        ' expression appears in the URL handler, so typing in either box re-evaluates it.
        graBottom.Button2.Enabled = ((txtComicName.Text.Length > 2) And (txtComicWebsiteUrl.Text.Length > 4))
    End Sub

    Private Sub txtComicWebsiteUrl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComicWebsiteUrl.TextChanged
        graBottom.Button2.Enabled = ((txtComicName.Text.Length > 2) And (txtComicWebsiteUrl.Text.Length > 4))
    End Sub

    ''' <summary>
    ''' Only a sent and accepted suggestion closes the form; a cancelled dialog, a duplicate refusal
    ''' or a server error leaves it open for another try.
    ''' </summary>
    Private Sub graBottom_Button2Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles graBottom.Button2Clicked
        If CanSend() Then
            If SendSuggestion() Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub graBottom_Button1Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles graBottom.Button1Clicked
        Me.Close()
    End Sub

    Private Sub LoadComics()

        ' A failed database load disables submit, but later typing in either text box can enable
        ' it again.
        If Not Comics.Load Then
            graBottom.Button2.Enabled = False
        End If

    End Sub

    Private Function CanSend() As Boolean
        If txtComicName.Text.Length = 0 Then
            MessageBox.Show("Please enter a name for this comic you're suggesting.", "Incomplete Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If txtComicWebsiteUrl.Text.Length = 0 Then
            MessageBox.Show("Please enter the comic's website URL.", "Incomplete Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Dim testComicName As String = txtComicName.Text.ToLower.Replace(" ", "").Replace("-", "")
        Dim testComicWebsiteUrl As String = txtComicWebsiteUrl.Text.ToLower.Replace("http://", "").Replace("/", "").Replace("www.", "")

        ' Each definition whose name or latest-comic URL matches raises a Yes/No prompt. Yes moves
        ' on to the remaining definitions, so several prompts can appear; the first No cancels the
        ' send.
        For Each existing As VellaZa.Libraries.Comic.Definition In Comics.Database.Definitions
            If testComicName = existing.Name.ToLower.Replace(" ", "").Replace("-", "") OrElse testComicWebsiteUrl = existing.LatestComicUrl.ToLower.Replace("http://", "").Replace("/", "").Replace("www.", "") Then
                If (MessageBox.Show("Your Suggestion" & vbCrLf & _
                                    vbTab & "Comic Name: " & txtComicName.Text & vbCrLf & _
                                    vbTab & "Comic Url: " & txtComicWebsiteUrl.Text & vbCrLf & vbCrLf & _
                                    "Existing Comic" & vbCrLf & _
                                    vbTab & "Comic Name: " & existing.Name & vbCrLf & _
                                    vbTab & "Comic Url: " & existing.PublisherUrl & vbCrLf & vbCrLf & _
                                    "Can you absolutely confirm that your comic is different from the existing entry? If you can, please click on Yes to continue and submit your suggestion." & vbCrLf & vbCrLf & _
                                    "Please do not suggest existing comics for inclusion.", "Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No) Then Return False
            End If
        Next

        Return True
    End Function

    Private Function SendSuggestion() As Boolean
        ' Truncates name, URL and comments to 128, 255 and 600 characters before encoding, so the
        ' limits apply to the raw text and not to the encoded form.
        Dim name As String = txtComicName.Text.Substring(0, Math.Min(txtComicName.Text.Length, 128))
        Dim url As String = txtComicWebsiteUrl.Text.Substring(0, Math.Min(txtComicWebsiteUrl.Text.Length, 255))
        Dim comments As String = VellaZa.Libraries.Comic.Utility.String.UrlEncode(txtComments.Text.Substring(0, Math.Min(txtComments.Text.Length, 600)))
        ' An empty comment box is sent as an encoded "-", so the comments field is never blank.
        If txtComments.IsEmpty Then comments = VellaZa.Libraries.Comic.Utility.String.UrlEncode("-")

        Dim request As String = "name=" & VellaZa.Libraries.Comic.Utility.String.UrlEncode(name)
        request &= "&url=" & VellaZa.Libraries.Comic.Utility.String.UrlEncode(url)
        request &= "&comments=" & comments
        ' Sends the first four characters of the product version; a version string shorter than
        ' four characters would throw here, before the Try block.
        request &= "&version=" & VellaZa.Libraries.Comic.Utility.String.UrlEncode(Application.ProductVersion.Substring(0, 4))
        request &= "&id=" & VellaZa.Libraries.Comic.Utility.String.UrlEncode(My.Computer.Name)

        request = request.Replace("   ", "")
        Dim success As Boolean = False

        ' The confirmation shows the truncated values, which are what actually gets sent.
        If MessageBox.Show("          " & name & vbCrLf & _
                           "          " & url & vbCrLf & vbCrLf & _
                           "Are you sure you want to recommend that" & vbCrLf & _
                           "this comic gets included within Ixmetec?", "Suggest Comic", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return False

        ' Lets the form repaint after the dialog closes, before the network call blocks the UI
        ' thread.
        Application.DoEvents()

        Try
            ' The server uses "|" for line breaks and "^" to separate status from message. For
            ' example, "OK^Thanks|Bye" gives success with a two-line message.
            Dim response As String = SendRequest(Common.Locations.Web.SuggestComic, request, Application.ProductName).Replace("|", vbCrLf)
            If response IsNot Nothing AndAlso response.Length > 0 Then
                Dim responses() As String = response.Split("^")
                ' A write failure in SendRequest returns a plain error sentence without "^". That
                ' sentence is not "OK" and has only one part, so it ends in the unknown-error
                ' message.
                success = (responses(0) = "OK")

                If responses.Length > 1 Then
                    If success Then
                        MessageBox.Show(responses(1), "Suggestion Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(responses(1), "Suggestion Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("There was an unknown error sending your suggestion. Please try again later.", "Suggestion Result", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Could not connect to server. Please try again later.", "Suggestion Result", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' HTTP error statuses from GetResponse surface as exceptions here; messages containing
            ' "404" get the dedicated not-accepting text.
            If ex.Message.Contains("404") Then
                MessageBox.Show("It appears the " & Application.ProductName & " server isn't currently accepting suggestions at this time. Please check the http://www.suggest-host.example website for any further information.", "Couldn't Send Suggestion", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Could not send the suggestion: " & ex.Message & "." & vbNewLine & vbNewLine & "This may happen if you have entered a non-Latin character into suggestion field. If this is the case, please remove them and try again.", "Couldn't Send Suggestion", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Posts a form-encoded body and returns the response text. Referer and User-Agent are both set
    ''' to Referrer, and the caller passes the product name. Failures while writing the body come
    ''' back as a returned message, while failures in GetResponse propagate to the caller.
    ''' </summary>
    Friend Shared Function SendRequest(ByVal server As String, ByVal request As String, Optional ByVal Referrer As String = "VellaZa.Network.HTTP") As String

        Dim webReq As HttpWebRequest
        Dim res As HttpWebResponse
        Dim sw As StreamWriter
        Dim sr As StreamReader
        Dim result As String = ""

        webReq = CType(WebRequest.Create(server), HttpWebRequest)
        ' Redirects are followed automatically.
        webReq.AllowAutoRedirect = True

        webReq.Method = "POST"
        webReq.Referer = Referrer
        ' ContentLength counts characters while StreamWriter writes UTF-8 bytes. The request must
        ' therefore be ASCII-only for the two to agree; the caller URL-encodes every value, so it
        ' is.
        webReq.ContentLength = request.Length
        webReq.ContentType = "application/x-www-form-urlencoded"
        webReq.UserAgent = webReq.Referer

        sw = Nothing
        Try
            ' GetRequestStream opens the connection, so connection errors are caught here and
            ' returned as text.
            sw = New StreamWriter(webReq.GetRequestStream())
            sw.Write(request)
        Catch ex As Exception
            If sw IsNot Nothing Then sw.Close()
            Return "Couldn't not send: " & ex.Message

        Finally
            ' Closing the writer flushes the body and is needed before GetResponse; Finally also
            ' runs after the Return in Catch.
            If sw IsNot Nothing Then sw.Close()
        End Try

        res = CType(webReq.GetResponse(), HttpWebResponse)

        sr = New StreamReader(res.GetResponseStream())
        ' Peek returns -1 on an empty body, so result stays "" and the caller reports it as a
        ' failed connection.
        If sr.Peek > 0 Then result = sr.ReadToEnd

        If result Is Nothing Then result = ""
        sr.Close()
        res.Close()
        Return result
    End Function

End Class
