' Stand-in for Twitter's OAuth and timeline service, which cannot be had here.
' Usage: TwitterServer PREFIX TIMELINE SCREENNAME   (for example http://127.0.0.1:8102/)
' Issues request tokens for the "oob" callback, shows the PIN for a request token on its
' authorization page, gives an access token for SCREENNAME only for the right PIN, and serves the
' home timeline to an access token it issued: the statuses in the JSON file TIMELINE (an array of
' {"created_at", "text", "user": {"name"}} as Twitter sends them), newest first, at most count.
' Anything else gets 401. Consumer keys and signatures are not checked.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization

Module TwitterServer
    Private ReadOnly pins As New Dictionary(Of String, String)
    Private ReadOnly accessTokens As New HashSet(Of String)
    Private ReadOnly random As New Random()

    Sub Main(args() As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("Listening on " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim oauth As Dictionary(Of String, String) = Header(context.Request.Headers("Authorization"))
            Dim status As Integer = 200
            Dim body As String = Answer(context.Request, oauth, args(1), args(2), status)
            Console.WriteLine("{0} {1} {2}", context.Request.HttpMethod, context.Request.Url.PathAndQuery, status)
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(body)
            context.Response.StatusCode = status
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    Private Function Answer(request As HttpListenerRequest, oauth As Dictionary(Of String, String), timeline As String, screenName As String, ByRef status As Integer) As String
        Select Case request.HttpMethod & " " & request.Url.AbsolutePath
            Case "POST /oauth/request_token"
                If oauth.ContainsKey("oauth_callback") AndAlso oauth("oauth_callback") = "oob" Then
                    Dim token As String = NewToken()
                    pins(token) = random.Next(1000000, 9999999).ToString()
                    Return "oauth_token=" & token & "&oauth_token_secret=" & NewToken() & "&oauth_callback_confirmed=true"
                End If
            Case "GET /oauth/authorize"
                Dim token As String = request.QueryString("oauth_token")
                If token IsNot Nothing AndAlso pins.ContainsKey(token) Then
                    Return "<html><body><p>Authorize Social Display to use your account " & screenName & "?</p><p>PIN: <code>" & pins(token) & "</code></p></body></html>"
                End If
            Case "POST /oauth/access_token"
                If oauth.ContainsKey("oauth_token") AndAlso oauth.ContainsKey("oauth_verifier") AndAlso pins.ContainsKey(oauth("oauth_token")) _
                   AndAlso pins(oauth("oauth_token")) = oauth("oauth_verifier") Then
                    pins.Remove(oauth("oauth_token"))
                    Dim token As String = NewToken()
                    accessTokens.Add(token)
                    Return "oauth_token=" & token & "&oauth_token_secret=" & NewToken() & "&screen_name=" & screenName
                End If
            Case "GET /1.1/statuses/home_timeline.json"
                If oauth.ContainsKey("oauth_token") AndAlso accessTokens.Contains(oauth("oauth_token")) Then
                    Dim serializer As New JavaScriptSerializer()
                    Dim statuses() As Object = CType(serializer.DeserializeObject(File.ReadAllText(timeline)), Object())
                    Dim count As Integer = If(request.QueryString("count") Is Nothing, 20, CInt(request.QueryString("count")))
                    Return serializer.Serialize(statuses.OrderByDescending(Function(s) Created(CType(s, Dictionary(Of String, Object)))).Take(count).ToArray())
                End If
        End Select
        status = 401
        Return "Unauthorized"
    End Function

    ' Twitter's dates read "Wed Aug 27 13:08:45 +0000 2008".
    Private Function Created(status As Dictionary(Of String, Object)) As DateTimeOffset
        Dim text As String = Regex.Replace(CStr(status("created_at")), " ([+-]\d\d)(\d\d) ", " $1:$2 ")
        Return DateTimeOffset.ParseExact(text, "ddd MMM dd HH:mm:ss zzz yyyy", CultureInfo.InvariantCulture)
    End Function

    ' The parameters of an "OAuth k="v", ..." Authorization header.
    Private Function Header(value As String) As Dictionary(Of String, String)
        Dim parameters As New Dictionary(Of String, String)
        For Each match As Match In Regex.Matches(If(value, ""), "(\w+)=""([^""]*)""")
            parameters(match.Groups(1).Value) = Uri.UnescapeDataString(match.Groups(2).Value)
        Next
        Return parameters
    End Function

    Private Function NewToken() As String
        Return Guid.NewGuid().ToString("N")
    End Function
End Module
