Imports Twitterizer

Public Class Form1
    Dim consumerKey As String = "YOUR_CONSUMER_KEY" 'Default Consumer Key
    Dim consumerSecret As String = "YOUR_CONSUMER_SECRET" 'Default Consumer Secret


    Dim requestToken As OAuthTokenResponse
    Private _accessToken As OAuthTokenResponse 'Access Token (for user authentication)
    Dim AuthURL As String 'URL used for twitter authentication

    ''' <summary>
    ''' Kept between clicks, so failures from earlier refreshes still count.
    ''' </summary>
    Dim RetryCounter As Integer 'A variable to keep track of the amount of retries to refresh smart tags. 

    Private Sub bntGetCode_Click(sender As Object, e As EventArgs) Handles bntGetCode.Click 'Get/Create authentication code and lead user to Twitter with it. 
        Try
            ' The "oob" callback asks Twitter to show a PIN instead of redirecting, which the user
            ' then types into txtCode.
            requestToken = OAuthUtility.GetRequestToken(consumerKey, consumerSecret, "oob") 'Get a token to authenticate the user.
            AuthURL = OAuthUtility.BuildAuthorizationUri(requestToken.Token).ToString 'Create the authentication URL (unique for every user)
            System.Diagnostics.Process.Start(AuthURL) 'Open default web browser and take user to the page generated above
            btnAuthenticate.Enabled = True 'Enable Athentication button (user can't try and authenticate before having an auth ccode)
        Catch ex As Exception 'A problem has occured :-( 
            MsgBox("Social Display was unable to get an authentication URL. Please check your internet settings and try again.", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Property AccessToken() As OAuthTokenResponse 'Properti to hold the access token (used for stuff like user name etc.)
        Get 'Get the accesstoken
            Return Me._accessToken
        End Get
        Set(value As OAuthTokenResponse) 'Set the accesstoken
            Me._accessToken = value
        End Set
    End Property


    Private Sub btnAuthenticate_Click(sender As Object, e As EventArgs) Handles btnAuthenticate.Click 'Authenticate with twitter using the.. well.. auth code
        Try
            ' In VB an empty string equals Nothing, so this also catches a cleared textbox.
            If txtCode.Text = Nothing Then 'If the auth code textbox is empty
                MsgBox("Please copy an authentication code in the textbox.", MsgBoxStyle.Exclamation)
            Else 'if not
                ' requestToken is set only by Get Code, which is why btnAuthenticate starts
                ' disabled and is enabled only there.
                AccessToken = OAuthUtility.GetAccessToken(consumerKey, consumerSecret, requestToken.Token, txtCode.Text) 'Get an access token
                My.Settings.ConsumerKeySaved = "YOUR_CONSUMER_KEY" 'Save the consumer key
                My.Settings.ConsumerSecretSaved = "YOUR_CONSUMER_SECRET" 'Save the consumer secret
                My.Settings.AccesTokenSaved = AccessToken.Token 'Save the accesstoken
                My.Settings.AccesTokenSecretSaved = AccessToken.TokenSecret 'Save the accesstoksecret
                My.Settings.ScreenNameSaved = AccessToken.ScreenName 'Save the screen name
                My.Settings.AuthSaved = True 'Save the fact that user is now authenticated
                My.Settings.Save() 'Save all settings.

                lblUsername.Text = "Connected as: " & My.Settings.ScreenNameSaved.ToString 'Update the user name so that the user knows who's account is connected
                HideAuthentication() 'Hide the authentication group box

            End If
        Catch ex As Exception 'A problem has occured :-(
            MsgBox("An authentication problem has occured. Please check your internet settings and try again.", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub HideAuthentication() 'Hide authentication controls
        gbAuthentication.Visible = False  'Disable the visibilcity of the authentication group box
        ' Moves both groups up by 93 (107 to 14, 352 to 259) and shrinks the form by 93 (484 to
        ' 391); keep these in step with ShowAuthentication.
        gbSelected.Location = New Point(19, 14)
        gbControl.Location = New Point(19, 259)
        Me.Height = 391

    End Sub

    Private Sub ShowAuthentication()
        gbAuthentication.Visible = True
        gbSelected.Location = New Point(19, 107)
        gbControl.Location = New Point(19, 352)
        Me.Height = 484
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        HideAuthentication() 'Hide the authentication group box for debug purposes.
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ShowAuthentication() 'Show the authentication group box for debug purposes.
    End Sub


    Private Sub lblUsername_Click(sender As Object, e As EventArgs) Handles lblUsername.Click 'Show user connection state.
        Dim msgInt As Integer
        msgInt = MsgBox("Logout and forget user " & My.Settings.ScreenNameSaved.ToString & "?", MsgBoxStyle.OkCancel, "Forget User?")
        If msgInt = MsgBoxResult.Ok Then 'User answers OK
            UnAuth() 'Unauthenticate

        Else 'Cancel is clicked, do nothing.

        End If
    End Sub

    Private Sub UnAuth()
        lblUsername.Text = ""
        txtCode.Text = ""
        ' Forces a new Get Code before the next login, so a fresh request token is used.
        btnAuthenticate.Enabled = False 'cannot authenticate with empty code, disable button
        My.Settings.AuthSaved = False 'Save that we are logged out.
        My.Settings.ConsumerKeySaved = Nothing
        My.Settings.ConsumerSecretSaved = Nothing
        My.Settings.AccesTokenSaved = Nothing
        My.Settings.AccesTokenSecretSaved = Nothing
        My.Settings.ScreenNameSaved = Nothing
        My.Settings.Save()

        AccessToken = Nothing 'Delete access token
        ShowAuthentication()


    End Sub

    Private Sub RefreshEntry()
        Dim tweetCount As Integer = 20
        Try
            Dim tokens As New OAuthTokens()
            tokens.ConsumerKey = "YOUR_CONSUMER_KEY"
            tokens.ConsumerSecret = "YOUR_CONSUMER_SECRET"
            ' Tokens are read from the saved settings, not from AccessToken, so a refresh works
            ' after a restart without logging in again.
            tokens.AccessToken = My.Settings.AccesTokenSaved
            tokens.AccessTokenSecret = My.Settings.AccesTokenSecretSaved

            Dim options As New TimelineOptions() With {.Count = tweetCount}
            Dim timeline As TwitterResponse(Of TwitterStatusCollection) = TwitterTimeline.HomeTimeline(tokens, options)

            ' The list is cleared only after the timeline call returned, so a failed refresh
            ' leaves the earlier entries on screen.
            lbEntry.Items.Clear()
            ' Each status adds four rows (name, text, time, blank separator), so 20 tweets fill 80
            ' rows.
            For Each status As TwitterStatus In timeline.ResponseObject
                lbEntry.Items.Add(status.User.Name)
                ' Turns HTML entities such as &amp; in the status text back into plain characters.
                lbEntry.Items.Add(Web.HttpUtility.HtmlDecode(status.Text))
                lbEntry.Items.Add(status.CreatedDate)
                lbEntry.Items.Add(" ")
            Next
        Catch ex As Exception
            ' Each failure counts; the fifth shows the message and resets the count, otherwise the
            ' refresh runs again at once, so one click can send up to five requests.
            RetryCounter = RetryCounter + 1

            If RetryCounter = 5 Then
                RetryCounter = 0
                MsgBox("A problem occured when refreshing your timeline. Check Your internet settings.", MsgBoxStyle.Exclamation)
            Else
                RefreshEntry()
            End If

        End Try
    End Sub


    Private Sub lblUsername_MouseHover(sender As Object, e As EventArgs) Handles lblUsername.MouseHover
        Cursor = Cursors.Hand
    End Sub

    Private Sub lblUsername_MouseLeave(sender As Object, e As EventArgs) Handles lblUsername.MouseLeave
        Cursor = Cursors.Arrow
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        RefreshEntry()
    End Sub
End Class
