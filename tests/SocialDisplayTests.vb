Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Social_Display

' The Social Display's jobs, through its Form1 against the Twitter stand-in, with a browser of the test's own.
Public Class SocialDisplayTests
    ''' <summary>
    ''' The folder shared with the shell scripts; the timeline file goes there.
    ''' </summary>
    Private ReadOnly Run As String = Environment.GetEnvironmentVariable("K8101_RUN")
    ''' <summary>
    ''' The service address as the run sets it; tests that change it get it back in Close.
    ''' </summary>
    Private ReadOnly Api As String = Environment.GetEnvironmentVariable("TWITTER_API_URL")
    Private ReadOnly Browser As String = Path.Combine(Path.GetTempPath(), "k8101-browser")
    Private form As Form1

    ' 25 statuses, oldest first, as the tester writes them; and a browser that notes the address it is asked to open.
    <OneTimeSetUp>
    Public Sub ServerTimelineAndBrowser()
        ' Status n has minute n and "&amp;" in its text, so both the order and the entity decoding
        ' show in the list.
        Dim statuses As New List(Of String)
        For number As Integer = 1 To 25
            statuses.Add(String.Format("{{""created_at"": ""Mon Dec 14 10:{0:00}:00 +0000 2026"", ""text"": ""Status {0} &amp; more"", ""user"": {{""name"": ""User {0}""}}}}", number))
        Next
        File.WriteAllText(Run & "/timeline.json", "[" & String.Join("," & vbLf, statuses) & "]")
        Device.Script("twitter")
        Directory.CreateDirectory(Browser)
        ' The browser is a shell script named xdg-open that writes its first argument into the
        ' opened file. With its folder first in PATH, it is found before any other xdg-open.
        File.WriteAllText(Browser & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > " & Browser & "/opened" & vbLf)
        Process.Start("chmod", "+x " & Browser & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Browser & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    <SetUp>
    Public Sub Open()
        ' Removes the previous test's address so that Opened waits for a new one.
        File.Delete(Browser & "/opened")
        form = New Form1()
        form.Show()
    End Sub

    <TearDown>
    Public Sub Close()
        form.Close()
        Environment.SetEnvironmentVariable("TWITTER_API_URL", Api)
    End Sub

    ' The address the browser was asked to open.
    Private Function Opened() As String
        Dim limit As Date = Date.Now.AddSeconds(5)
        ' Polls for up to five seconds; if the file never appears, ReadAllText throws.
        While Not File.Exists(Browser & "/opened") AndAlso Date.Now < limit
            Threading.Thread.Sleep(50)
        End While
        Return File.ReadAllText(Browser & "/opened").Trim()
    End Function

    ' Get Code, then the PIN that the authorization page shows, typed in, and Authenticate.
    Private Sub LogIn()
        form.bntGetCode.PerformClick()
        ' Downloads the authorization page the form asked the browser to open and takes the digits
        ' between the code tags as the PIN.
        Dim page As String = New WebClient().DownloadString(Opened())
        form.txtCode.Text = Regex.Match(page, "<code>(\d+)</code>").Groups(1).Value
        form.btnAuthenticate.PerformClick()
    End Sub

    <Test>
    Public Sub GetCodeOpensTheAuthorizationPage()
        form.bntGetCode.PerformClick()
        Assert.That(Opened(), Does.Match("^" & Regex.Escape(Api) & "/oauth/authorize\?oauth_token=\w+$"))
        Assert.That(form.btnAuthenticate.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub GetCodeWithoutTheServiceSaysSo()
        ' Port 1 on the local address takes no connection, so the request fails.
        Environment.SetEnvironmentVariable("TWITTER_API_URL", "http://127.0.0.1:1")
        Assert.That(Device.Answer(AddressOf form.bntGetCode.PerformClick), Does.StartWith("Social Display was unable to get an authentication URL."))
        Assert.That(form.btnAuthenticate.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub AuthenticateWithThePinSavesTheUserAndHidesTheBox()
        LogIn()
        Assert.That(form.lblUsername.Text, [Is].EqualTo("Connected as: k8101_tester"))
        Assert.That(form.gbAuthentication.Visible, [Is].False)
        Assert.That({Social_Display.My.Settings.AuthSaved, Social_Display.My.Settings.ScreenNameSaved <> "", Social_Display.My.Settings.AccesTokenSaved <> ""},
                    [Is].EqualTo({True, True, True}))
    End Sub

    <Test>
    Public Sub EmptyOrWrongPinGivesItsMessage()
        form.bntGetCode.PerformClick()
        form.txtCode.Text = ""
        ' An empty box gets one message and a wrong PIN another; either way the authentication box
        ' stays.
        Assert.That(Device.Answer(AddressOf form.btnAuthenticate.PerformClick), [Is].EqualTo("Please copy an authentication code in the textbox."))
        form.txtCode.Text = "1"
        Assert.That(Device.Answer(AddressOf form.btnAuthenticate.PerformClick), Does.StartWith("An authentication problem has occured."))
        Assert.That(form.gbAuthentication.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub RefreshListsTheTwentyNewestFourRowsEach()
        LogIn()
        form.Button1.PerformClick()
        Dim rows As List(Of String) = form.lbEntry.Items.Cast(Of Object)().Select(Function(item) item.ToString()).ToList()
        ' The twenty newest of the 25 statuses, four rows each: 20 × 4 = 80.
        Assert.That(rows.Count, [Is].EqualTo(80))
        ' Newest first, with the time converted from UTC to local.
        Assert.That(rows.Take(4), [Is].EqualTo({"User 25", "Status 25 & more", New Date(2026, 12, 14, 10, 25, 0, DateTimeKind.Utc).ToLocalTime().ToString(), " "}))
        ' Row 76 opens the twentieth group, so it holds status 25 − 19 = 6.
        Assert.That(rows(76), [Is].EqualTo("User 6"))
    End Sub

    <Test>
    Public Sub RefreshRetriesAndTheFifthFailureSaysSo()
        LogIn()
        ' Set after logging in, so only the refresh meets the unreachable address.
        Environment.SetEnvironmentVariable("TWITTER_API_URL", "http://127.0.0.1:1")
        Assert.That(Device.Answer(AddressOf form.Button1.PerformClick), Does.StartWith("A problem occured when refreshing your timeline."))
    End Sub

    <Test>
    Public Sub ClickingTheUserNameAndOkLogsOut()
        LogIn()
        ' A Label has no PerformClick, so Control's protected OnClick is called through
        ' reflection.
        Dim click As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' Answer presses the box's first button, which confirms the logout.
        Assert.That(Device.Answer(Sub() click.Invoke(form.lblUsername, {EventArgs.Empty})), [Is].EqualTo("Logout and forget user k8101_tester?"))
        Assert.That({Social_Display.My.Settings.AuthSaved, form.gbAuthentication.Visible, form.btnAuthenticate.Enabled}, [Is].EqualTo({False, True, False}))
        ' The saved token is cleared, to either null or empty.
        Assert.That(Social_Display.My.Settings.AccesTokenSaved, [Is].Null.Or.Empty)
    End Sub
End Class
