' Links the application to a Twitter account through Twitterizer's PIN-based OAuth flow and posts
' status updates built from probe readings. TwittInitialize must run first: it stores a request
' token and opens the authorization page in the browser. TwittFinalize then trades that token and
' the PIN typed into TwitterForm for an access token, kept in the shared SavedToken fields.
' SendTwitterMessage signs every update with those saved tokens, and TwitterInterval builds its
' text from StokerLog's saved probe data. Errors from the token exchange and from updates appear
' in red in TwitterForm's status box.
Imports System.Windows.Forms
Imports Twitterizer

Public Class Twitter2
    Private Shared requestToken As OAuthTokenResponse
    Private Shared accessToken As OAuthTokenResponse

    Private Shared consumerKey As String = "YOUR_CONSUMER_KEY"
    Private Shared consumerSecret As String = "YOUR_CONSUMER_SECRET"

    Public Shared SavedToken As String
    Public Shared SavedTokenSecret As String

    Public Shared Sub TwittInitialize()
        ' The "oob" callback selects the PIN flow; requestToken is kept for TwittFinalize, which
        ' fails inside its Try if this has not run.
        requestToken = OAuthUtility.GetRequestToken(consumerKey, consumerSecret, "oob")

        Dim uri As Uri = OAuthUtility.BuildAuthorizationUri(requestToken.Token)
        System.Diagnostics.Process.Start(uri.ToString())
    End Sub

    Public Shared Sub TwittFinalize()

        Try
            accessToken = OAuthUtility.GetAccessToken(consumerKey, consumerSecret, requestToken.Token, TwitterForm.TwitterPinTextBox.Text)
            SavedToken = accessToken.Token
            SavedTokenSecret = accessToken.TokenSecret
            ' Posts a timestamped message as a live check of the newly saved tokens.
            SendTwitterMessage("Twitter Initialized at " & Now)
            TwitterForm.TwitterStatusTextBox.ForeColor = Drawing.Color.Black
            TwitterForm.TwitterStatusTextBox.Text = "Success!  Check your account for a message."
            TwitterForm.TwitterTest.Enabled = False
        Catch ex As Exception
            TwitterForm.TwitterStatusTextBox.ForeColor = Drawing.Color.Red
            TwitterForm.TwitterStatusTextBox.Text = "Error: " & ex.Message
        End Try

    End Sub

    Public Shared Sub SendTwitterMessage(ByVal message As String)

        Dim tokens As New OAuthTokens()
        tokens.AccessToken = SavedToken
        tokens.AccessTokenSecret = SavedTokenSecret
        tokens.ConsumerKey = consumerKey
        tokens.ConsumerSecret = consumerSecret

        Try
            Dim statusResponse As TwitterResponse(Of TwitterStatus) = TwitterStatus.Update(tokens, message)
            WhenUpdateIsCompleted(statusResponse)
        Catch ex As Exception
            TwitterForm.TwitterStatusTextBox.ForeColor = Drawing.Color.Red
            TwitterForm.TwitterStatusTextBox.Text = "Error: " & ex.Message
        End Try


    End Sub

    Public Shared Sub TwitterInterval()
        Dim Message As String

        With My.Forms.StokerLog.save
            ' Each line reads name, current and target, e.g. "Fire(Pit) =225/230".
            Message = "Fire(" & .ControlProbe.Name.name & ") =" & .ControlProbe.Current.value & "/" _
                & .ControlProbe.Target.value & vbCrLf
            If My.Forms.StokerLog.SecondWindowUp = True Then
                Message = Message & "Fire 2 Current/Target=" & .ControlProbe2.Current.value & "/" _
                    & .ControlProbe2.Target.value & ";" & vbCrLf
            End If
            For i = 0 To .ProbeCount - 1
                ' Only probes whose DoGraph box is checked are added to the message.
                If My.Forms.StokerLog.probedisplaypointer(i).DoGraph.Checked Then
                    Message = Message & "Probe(" & .Probe(i).Name.name.Trim(" ") & ") =" & .Probe(i).Current.value & "/" _
                            & .Probe(i).Target.value & ";" & vbCrLf
                End If
            Next
        End With

        SendTwitterMessage(Message)

    End Sub


    Public Shared Sub WhenUpdateIsCompleted(ByVal updateResponse As TwitterResponse(Of TwitterStatus))
        ' A non-success result is shown by its enum name; success leaves the status box unchanged.
        If updateResponse.Result <> RequestResult.Success Then
            TwitterForm.TwitterStatusTextBox.ForeColor = Drawing.Color.Red
            TwitterForm.TwitterStatusTextBox.Text = "Error: " & updateResponse.Result.ToString
        End If
    End Sub
End Class
