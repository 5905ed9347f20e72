' Stand-in for Twitterizer, which the package registry here does not serve: only the members that
' Social Display calls. It makes the OAuth 1.0a requests (HMAC-SHA1) over HTTP to the Twitter API
' address that the setting TWITTER_API_URL names (Twitter's own by default).
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Script.Serialization

Public Class OAuthTokenResponse
    Public Property Token As String
    Public Property TokenSecret As String
    Public Property ScreenName As String
End Class

Public Class OAuthTokens
    Public Property ConsumerKey As String
    Public Property ConsumerSecret As String
    Public Property AccessToken As String
    Public Property AccessTokenSecret As String
End Class

Public Class TimelineOptions
    Public Property Count As Integer
End Class

Public Class TwitterUser
    Public Property Name As String
End Class

Public Class TwitterStatus
    Public Property User As TwitterUser
    Public Property Text As String
    Public Property CreatedDate As Date
End Class

Public Class TwitterStatusCollection
    Inherits List(Of TwitterStatus)
End Class

Public Class TwitterResponse(Of T)
    Public Property ResponseObject As T
End Class

Public Class OAuthUtility
    Friend Shared ReadOnly Property ApiUrl As String
        Get
            Return If(Environment.GetEnvironmentVariable("TWITTER_API_URL"), "https://api.twitter.com").TrimEnd("/"c)
        End Get
    End Property

    Public Shared Function GetRequestToken(consumerKey As String, consumerSecret As String, callbackAddress As String) As OAuthTokenResponse
        Dim answer As NameValueCollection = HttpUtility.ParseQueryString(Send("POST", "/oauth/request_token", consumerKey, consumerSecret, Nothing, Nothing,
                                                                              New Dictionary(Of String, String) From {{"oauth_callback", callbackAddress}}))
        Return New OAuthTokenResponse With {.Token = answer("oauth_token"), .TokenSecret = answer("oauth_token_secret")}
    End Function

    Public Shared Function BuildAuthorizationUri(requestToken As String) As Uri
        Return New Uri(ApiUrl & "/oauth/authorize?oauth_token=" & Uri.EscapeDataString(requestToken))
    End Function

    Public Shared Function GetAccessToken(consumerKey As String, consumerSecret As String, requestToken As String, verifier As String) As OAuthTokenResponse
        Dim answer As NameValueCollection = HttpUtility.ParseQueryString(Send("POST", "/oauth/access_token", consumerKey, consumerSecret, requestToken, Nothing,
                                                                              New Dictionary(Of String, String) From {{"oauth_verifier", verifier}}))
        Return New OAuthTokenResponse With {.Token = answer("oauth_token"), .TokenSecret = answer("oauth_token_secret"), .ScreenName = answer("screen_name")}
    End Function

    ' One signed request: the oauth_ parameters go in the Authorization header, the others in the query.
    Friend Shared Function Send(method As String, path As String, consumerKey As String, consumerSecret As String, token As String, tokenSecret As String,
                                parameters As Dictionary(Of String, String)) As String
        Dim oauth As New Dictionary(Of String, String) From {
            {"oauth_consumer_key", consumerKey}, {"oauth_nonce", Guid.NewGuid().ToString("N")}, {"oauth_signature_method", "HMAC-SHA1"},
            {"oauth_timestamp", CLng((Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds).ToString()}, {"oauth_version", "1.0"}}
        If token IsNot Nothing Then oauth("oauth_token") = token
        Dim query As New Dictionary(Of String, String)
        For Each parameter In parameters
            If parameter.Key.StartsWith("oauth_") Then oauth(parameter.Key) = parameter.Value Else query(parameter.Key) = parameter.Value
        Next
        Dim signed As String = String.Join("&", oauth.Concat(query).Select(Function(p) Encode(p.Key) & "=" & Encode(p.Value)).OrderBy(Function(p) p, StringComparer.Ordinal))
        Dim baseString As String = method & "&" & Encode(ApiUrl & path) & "&" & Encode(signed)
        Using hmac As New HMACSHA1(Encoding.ASCII.GetBytes(Encode(consumerSecret) & "&" & Encode(If(tokenSecret, ""))))
            oauth("oauth_signature") = Convert.ToBase64String(hmac.ComputeHash(Encoding.ASCII.GetBytes(baseString)))
        End Using
        Dim address As String = ApiUrl & path
        If query.Count > 0 Then address &= "?" & String.Join("&", query.Select(Function(p) Encode(p.Key) & "=" & Encode(p.Value)))
        Dim request As HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
        request.Method = method
        request.Headers("Authorization") = "OAuth " & String.Join(", ", oauth.Select(Function(p) Encode(p.Key) & "=""" & Encode(p.Value) & """"))
        If method = "POST" Then request.ContentLength = 0
        Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function

    ' RFC 3986 percent-encoding, as OAuth 1.0a signs it.
    Private Shared Function Encode(value As String) As String
        Return Regex.Replace(Uri.EscapeDataString(value), "[!*'()]", Function(m) "%" & Convert.ToByte(m.Value(0)).ToString("X2"))
    End Function
End Class

Public Class TwitterTimeline
    Public Shared Function HomeTimeline(tokens As OAuthTokens, options As TimelineOptions) As TwitterResponse(Of TwitterStatusCollection)
        Dim json As String = OAuthUtility.Send("GET", "/1.1/statuses/home_timeline.json", tokens.ConsumerKey, tokens.ConsumerSecret, tokens.AccessToken,
                                               tokens.AccessTokenSecret, New Dictionary(Of String, String) From {{"count", options.Count.ToString()}})
        Dim statuses As New TwitterStatusCollection()
        For Each status As Dictionary(Of String, Object) In CType(New JavaScriptSerializer().DeserializeObject(json), Object())
            ' Twitter's dates read "Wed Aug 27 13:08:45 +0000 2008".
            Dim created As String = Regex.Replace(CStr(status("created_at")), " ([+-]\d\d)(\d\d) ", " $1:$2 ")
            ' Only the user's name, the text and the date are filled in. Twitterizer's status has
            ' many more fields, and this stub leaves those out.
            statuses.Add(New TwitterStatus With {
                .User = New TwitterUser With {.Name = CStr(CType(status("user"), Dictionary(Of String, Object))("name"))},
                .Text = CStr(status("text")),
                .CreatedDate = DateTimeOffset.ParseExact(created, "ddd MMM dd HH:mm:ss zzz yyyy", CultureInfo.InvariantCulture).LocalDateTime})
        Next
        Return New TwitterResponse(Of TwitterStatusCollection) With {.ResponseObject = statuses}
    End Function
End Class
