' Stand-in for the Twitterizer library and the sign-in and posting service behind it, which can't
' be had here. It issues a request token and a PIN for it, shown on a local authorization page;
' it trades that PIN, and only that one, for an access token; and it appends each status posted
' with filled-in tokens, with its time, to twitter_timeline.txt in My Documents.
Imports System.IO

Public Enum RequestResult
    Success
    Unauthorized
End Enum

Public Class OAuthTokenResponse
    Public Token As String
    Public TokenSecret As String
End Class

Public Class OAuthTokens
    Public AccessToken As String
    Public AccessTokenSecret As String
    Public ConsumerKey As String
    Public ConsumerSecret As String
End Class

Public Class TwitterResponse(Of T)
    Public Result As RequestResult
End Class

Public Class OAuthUtility
    Private Shared ReadOnly IssuedPins As New Dictionary(Of String, String)
    Private Shared ReadOnly Random As New Random()

    Private Shared Function NewToken() As String
        Return Guid.NewGuid().ToString("N")
    End Function

    Public Shared Function GetRequestToken(consumerKey As String, consumerSecret As String, callback As String) As OAuthTokenResponse
        Dim response As New OAuthTokenResponse With {.Token = NewToken(), .TokenSecret = NewToken()}
        IssuedPins(response.Token) = Random.Next(1000000, 9999999).ToString()
        Return response
    End Function

    ''' <summary>Writes the authorization page, which shows the PIN, and returns its file Uri.</summary>
    Public Shared Function BuildAuthorizationUri(requestToken As String) As Uri
        Dim page As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "twitter_authorize.html")
        File.WriteAllText(page, "<html><body><h1>Authorize StokerLog</h1><p>Your PIN: <b>" & IssuedPins(requestToken) & "</b></p></body></html>")
        Return New Uri(page)
    End Function

    Public Shared Function GetAccessToken(consumerKey As String, consumerSecret As String, requestToken As String, verifier As String) As OAuthTokenResponse
        Dim pin As String = Nothing
        If requestToken Is Nothing OrElse Not IssuedPins.TryGetValue(requestToken, pin) OrElse pin <> verifier.Trim() Then
            Throw New InvalidOperationException("The PIN does not match the request token.")
        End If
        IssuedPins.Remove(requestToken)
        Return New OAuthTokenResponse With {.Token = NewToken(), .TokenSecret = NewToken()}
    End Function
End Class

Public Class TwitterStatus
    Public Shared Function Update(tokens As OAuthTokens, text As String) As TwitterResponse(Of TwitterStatus)
        If String.IsNullOrEmpty(tokens.AccessToken) OrElse String.IsNullOrEmpty(tokens.AccessTokenSecret) Then
            Return New TwitterResponse(Of TwitterStatus) With {.Result = RequestResult.Unauthorized}
        End If
        Dim timeline As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "twitter_timeline.txt")
        File.AppendAllText(timeline, DateTime.Now.ToString("s") & vbTab & text.Replace(vbCrLf, " ") & Environment.NewLine)
        Return New TwitterResponse(Of TwitterStatus) With {.Result = RequestResult.Success}
    End Function
End Class
