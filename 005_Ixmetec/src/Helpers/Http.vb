Imports System
Imports System.IO
Imports System.Net

Namespace Helpers

    Friend Class Http
        Friend Enum RequestType
            [Post]
        End Enum

        ''' <summary>
        ''' POSTs the request string as form-urlencoded data and returns the response body. A
        ''' failure while writing the body returns an error text instead. Failures from GetResponse
        ''' propagate to the caller. Referrer is also sent as the user agent.
        ''' </summary>
        Friend Shared Function SendRequest(server As String, request As String, Optional Referrer As String = "VellaZa.Network.HTTP") As String
            Dim myStreamWriter As StreamWriter = Nothing
            Dim result As String = ""
            'resulting string
            Dim myReader As StreamReader

            'stream reader
            Dim myWebRequest As HttpWebRequest
            'Web request
            Dim myWebResponse As HttpWebResponse
            'Web response

            'Call the API
            myWebRequest = CType(WebRequest.Create(server), HttpWebRequest)

            myWebRequest.AllowAutoRedirect = True
            myWebRequest.Method = "POST"

            myWebRequest.Referer = Referrer
            ' ContentLength is set from the character count. It equals the byte count only when
            ' the body is plain ASCII, such as already url-encoded text.
            myWebRequest.ContentLength = request.Length
            myWebRequest.ContentType = "application/x-www-form-urlencoded"
            myWebRequest.UserAgent = myWebRequest.Referer

            'initialize StreamWriter
            myStreamWriter = Nothing
            Try
                myStreamWriter = New StreamWriter(myWebRequest.GetRequestStream())
                'stream the post data to the API
                myStreamWriter.Write(request)

            Catch e As Exception
                If myStreamWriter IsNot Nothing Then
                    myStreamWriter.Close()
                End If
                Return "Couldn't not send: " & e.Message
                'something is really wrong
            Finally
                ' Closing the writer flushes the body and closes the request stream, which must
                ' happen before GetResponse.
                If myStreamWriter IsNot Nothing Then
                    myStreamWriter.Close()
                End If
            End Try

            'Start the Web request
            myWebResponse = CType(myWebRequest.GetResponse(), HttpWebResponse)

            'Read the Web response
            myReader = New StreamReader(myWebResponse.GetResponseStream())

            'read through the response if there is one
            If myReader.Peek() > 0 Then
                ' An empty response body leaves result as "".
                result = myReader.ReadToEnd()
            End If

            If result Is Nothing Then
                result = ""
            End If

            myReader.Close()
            myWebResponse.Close()
            Return result
        End Function
    End Class

End Namespace
