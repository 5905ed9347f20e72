Imports System.IO
Imports Mail_Display
Imports Microsoft.Win32

' The Mail Display's jobs, through its Form1 against Dovecot and the K8101 emulator.
Public Class MailDisplayTests
    ''' <summary>
    ''' Image order as used by Sent: open is logged with 1 pixel, incoming with 2, noincoming with 3
    ''' and small with 4.
    ''' </summary>
    Private Shared ReadOnly Images() As String = {"open", "incoming", "noincoming", "small"}
    Private ReadOnly Run As String = Environment.GetEnvironmentVariable("K8101_RUN")
    Private form As Form1

    ''' <summary>
    ''' Writes the images and starts the POP3 server once for the class.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub DistinctImagesAndServer()
        Device.DistinctImages(Images)
        Device.Script("pop3")
    End Sub

    Private Shared Function Sent(image As String) As String
        Return Device.Sent(Images, image)
    End Function

    ' A box of three messages for "reader"; "empty" has none.
    <SetUp>
    Public Sub ThreeMessages()
        ' Rebuilds reader's box from nothing so every test sees messages 1 to 3. Clearing Saved
        ' and AutoCon keeps the form from connecting on its own at Load.
        If Directory.Exists(Run & "/mail/reader") Then Directory.Delete(Run & "/mail/reader", True)
        For number As Integer = 1 To 3
            Deliver(number)
        Next
        Mail_Display.My.Settings.Saved = False
        Mail_Display.My.Settings.AutoCon = False
    End Sub

    Private Sub Deliver(number As Integer)
        Dim file As String = Path.GetTempFileName()
        ' Message n is from Sender n, has the subject "Message number n" and the hour 1n. So
        ' message 3 is the newest and shows 13:00:00.
        IO.File.WriteAllText(file, String.Format("From: Sender {0} <s{0}@example.org>{1}To: reader@example.org{1}Subject: Message number {0}{1}Date: Tue, 15 Dec 2026 1{0}:00:00 +0000{1}{1}Body {0}{1}", number, vbCrLf))
        Device.Script("mail", "reader", file)
        Threading.Thread.Sleep(10)
    End Sub

    Private Sub Start(Optional created As Form1 = Nothing)
        ' Marks before showing, so the wait below finds the open image this form sent.
        Device.Mark()
        form = If(created, New Form1())
        form.Show()
        Assert.That(Device.WaitFor(Sent("open")), [Is].Not.Null)
    End Sub

    Private Sub ConnectAs(user As String, password As String)
        ' The server started in DistinctImagesAndServer, on the local address and port 1110.
        form.poptbx.Text = "127.0.0.1"
        form.porttbx.Text = "1110"
        form.usertbx.Text = user
        form.passtbx.Text = password
        ' Marks just before the click, so Commands afterwards holds only what the connection sent.
        Device.Mark()
        form.connecbtn.PerformClick()
    End Sub

    <TearDown>
    Public Sub Close()
        form.Close()
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", Device.Ports)
    End Sub

    <Test>
    Public Sub ConnectShowsTheNewestMessageAndPlaysTheAlert()
        Start()
        ConnectAs("reader", "secret")
        ' After connecting, the form shows the newest message, 3, as both the count and the
        ' selection.
        Assert.That({form.senderlbl.Text, form.datelbl.Text, form.subjectlbl.Text, form.countlbl.Text, form.selectedlbl.Text},
                    [Is].EqualTo({"Sender 3", "13:00:00, 15-12-2026", "Message number 3", "3", "3"}))
        Assert.That(Device.WaitFor("DrawText Large x1=103 y1=56"), [Is].Not.Null)
        Dim commands As List(Of String) = Device.Commands()
        ' The alert buzz comes first, then a cleared screen and the incoming image.
        Assert.That(commands.Take(3), [Is].EqualTo({"Buzzer 5", "ClearAll", Sent("incoming")}))
        Assert.That(commands, Has.Member("DrawText Large x1=0 y1=56 x2=128 ""Total:""").And.Member("DrawText Large x1=66 y1=56 x2=128 ""Shown:""") _
                    .And.Member("DrawText Large x1=0 y1=0 x2=113 ""Sender 3""").And.Member("DrawText Small x1=0 y1=9 x2=113 ""13:00:00, 15-12-2026""") _
                    .And.Member("DrawText Large x1=0 y1=20 x2=128 ""Message number 3""").And.Member("DrawText Large x1=104 y1=56 x2=128 ""3"""))
        ' The account is saved once the connection succeeds; only the password goes unchecked.
        Assert.That({Mail_Display.My.Settings.Saved, Mail_Display.My.Settings.Pop, Mail_Display.My.Settings.Port, Mail_Display.My.Settings.Username},
                    [Is].EqualTo({CObj(True), "127.0.0.1", "1110", "reader"}))
    End Sub

    <Test>
    Public Sub ButtonsMenuAndDeviceMoveThroughTheMessagesWithinTheCount()
        Start()
        ConnectAs("reader", "secret")
        Dim steps As New List(Of String)
        ' A device press is answered asynchronously, so this pumps messages until the subject
        ' changes or five seconds pass.
        Dim press As Action(Of String) = Sub(kind)
                                             Dim before As String = form.subjectlbl.Text
                                             Device.Press(kind)
                                             Dim limit As Date = Date.Now.AddSeconds(5)
                                             While form.subjectlbl.Text = before AndAlso Date.Now < limit
                                                 Application.DoEvents()
                                             End While
                                         End Sub
        ' Trace from message 3: Button3 goes older to 2, then 1, and stays at 1. Button4 goes
        ' newer to 2, Button1 to the newest 3, where Button4 stays, and Button2 to the oldest 1.
        ' The menu then steps Newer 2, Newest 3, Older 2, Oldest 1; the long press goes to 2 and
        ' the short press to 1.
        For Each move As Action In New Action() {AddressOf form.Button3.PerformClick, AddressOf form.Button3.PerformClick, AddressOf form.Button3.PerformClick,
                                                  AddressOf form.Button4.PerformClick, AddressOf form.Button1.PerformClick, AddressOf form.Button4.PerformClick,
                                                  AddressOf form.Button2.PerformClick, AddressOf form.NewerToolStripMenuItem.PerformClick,
                                                  AddressOf form.NewestToolStripMenuItem.PerformClick, AddressOf form.OlderToolStripMenuItem.PerformClick,
                                                  AddressOf form.OldestToolStripMenuItem.PerformClick, Sub() press("long"), Sub() press("short")}
            move()
            ' Each step records the selection and the last character of the subject, which must
            ' agree.
            steps.Add(form.selectedlbl.Text & ":" & form.subjectlbl.Text.Last())
        Next
        Assert.That(steps, [Is].EqualTo({"2:2", "1:1", "1:1", "2:2", "3:3", "3:3", "1:1", "2:2", "3:3", "2:2", "1:1", "2:2", "1:1"}))
    End Sub

    <Test>
    Public Sub MovesWithoutASessionDoNothing()
        Start()
        Device.Mark()
        ' No ConnectAs here, so no session exists.
        For Each button As Button In {form.Button3, form.Button4, form.Button1, form.Button2}
            button.PerformClick()
        Next
        Threading.Thread.Sleep(500)
        ' The labels keep their placeholder blanks and the emulator logs nothing.
        Assert.That({form.selectedlbl.Text, form.subjectlbl.Text}, [Is].EqualTo({" ", "    "}))
        Assert.That(Device.Lines(), [Is].Empty)
    End Sub

    <Test>
    Public Sub ADroppedSessionIsClosedAndTheRefreshConnectsAgain()
        Start()
        ConnectAs("reader", "secret")
        ' Kills the POP3 server process by its exact name, which drops the session.
        Process.Start("pkill", "-x pop3").WaitForExit()
        Dim limit As Date = Date.Now.AddSeconds(5)
        ' The form notices the drop on its own; messages are pumped until the connect button is
        ' enabled again.
        While Not form.connecbtn.Enabled AndAlso Date.Now < limit
            Application.DoEvents()
        End While
        Assert.That({form.connecbtn.Enabled, form.disconnecbtn.Enabled}, [Is].EqualTo({True, False}))
        Device.Mark()
        ' A short interval makes the next refresh, which sends the small image, come within
        ' WaitFor's five seconds. Stopping the timer afterwards keeps it from running on.
        form.Timer1.Interval = 200
        Assert.That(Device.WaitFor(Sent("small")), [Is].Not.Null)
        form.Timer1.Stop()
    End Sub

    <Test>
    Public Sub WrongPasswordShowsTheFailureAndTheNoMailImage()
        Start()
        ' The box text is returned whole, and the no-mail image follows.
        Assert.That(Device.Answer(Sub() ConnectAs("reader", "wrong")), [Is].EqualTo("Something went wrong! Unable to connect to the mail server"))
        Assert.That(Device.WaitFor("DrawImage"), Does.StartWith(Sent("noincoming")))
    End Sub

    <Test>
    Public Sub EmptyBoxShowsTheNoMailImage()
        Start()
        ConnectAs("empty", "secret")
        Assert.That(form.countlbl.Text, [Is].EqualTo("0"))
        Assert.That(Device.WaitFor(Sent("noincoming")), [Is].Not.Null)
        ' An empty box sends only the small image and then the no-mail image: no buzz and no
        ' message text.
        Assert.That(Device.Commands(), [Is].EqualTo({Sent("small"), Sent("noincoming")}))
    End Sub

    <Test>
    Public Sub RefreshPlaysTheAlertOnlyWhenTheCountRose()
        Start()
        ConnectAs("reader", "secret")
        ' The first refresh finds the same three messages, so no alert buzz may be logged.
        form.Timer1.Interval = 200
        Device.Mark()
        Assert.That(Device.WaitFor(Sent("small")), [Is].Not.Null)
        Assert.That(Device.Commands(), Has.No.Member("Buzzer 5"))
        ' A fourth message raises the count, so the next refresh must buzz.
        Deliver(4)
        Device.Mark()
        Assert.That(Device.WaitFor("Buzzer 5"), [Is].Not.Null)
        form.Timer1.Stop()
        Assert.That(form.countlbl.Text, [Is].EqualTo("4"))
    End Sub

    <Test>
    Public Sub DisconnectAndTheButtonsFollowTheSession()
        Start()
        ConnectAs("reader", "secret")
        Dim states As New List(Of Boolean)
        ' Two rounds, each pumping messages for 1.5 seconds and recording both buttons' states.
        ' The first round then clicks Disconnect; the second, with Nothing, only records.
        For Each button As Button In {form.disconnecbtn, Nothing}
            Dim limit As Date = Date.Now.AddSeconds(1.5)
            While Date.Now < limit
                Application.DoEvents()
            End While
            states.AddRange({form.connecbtn.Enabled, form.disconnecbtn.Enabled})
            If button IsNot Nothing Then button.PerformClick()
        Next
        ' While connected, connect is off and disconnect is on; after Disconnect it is the
        ' reverse.
        Assert.That(states, [Is].EqualTo({False, True, True, False}))
    End Sub

    <Test>
    Public Sub BacklightMenuTogglesAndIsSaved()
        Start()
        Device.Mark()
        ' The first click turns the backlight on and the menu then offers OFF. The second click
        ' turns it off again, and each change is saved.
        form.BacklightON.PerformClick()
        Assert.That({form.BacklightON.Text, Mail_Display.My.Settings.BacklightSaved}, [Is].EqualTo({CObj("Backlight OFF"), True}))
        form.BacklightON.PerformClick()
        Assert.That({form.BacklightON.Text, Mail_Display.My.Settings.BacklightSaved}, [Is].EqualTo({CObj("Backlight ON"), False}))
        Device.WaitFor("Backlight 0")
        ' Exactly the two backlight frames since the Mark.
        Assert.That(Device.Commands(), [Is].EqualTo({"Backlight 255", "Backlight 0"}))
    End Sub

    <Test>
    Public Sub RunOnStartupWritesTheRunValueAndDisableRemovesIt()
        Start()
        ' Read-only is enough to read what the form writes and removes.
        Dim run As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        form.RunOnStartup.PerformClick()
        Assert.That(run.GetValue("Mail Display"), [Is].EqualTo("""" & Application.ExecutablePath & """"))
        Assert.That(Mail_Display.My.Settings.Startup, [Is].True)
        form.DisableRunOnStartup.PerformClick()
        Assert.That(run.GetValue("Mail Display"), [Is].Null)
        Assert.That(Mail_Display.My.Settings.Startup, [Is].False)
    End Sub

    <Test>
    Public Sub AutoConnectIsSavedAndConnectsAtTheNextStart()
        Start()
        form.poptbx.Text = "127.0.0.1"
        form.porttbx.Text = "1110"
        form.usertbx.Text = "reader"
        form.passtbx.Text = "secret"
        ' Closing the form saves the checked auto-connect together with the account fields.
        form.autoconcbx.Checked = True
        form.Close()
        Assert.That(Mail_Display.My.Settings.AutoCon, [Is].True)
        ' A second Start with a new form: the saved settings alone must connect and show message
        ' 3's sender.
        Start()
        Assert.That(Device.WaitFor("DrawText Large x1=0 y1=0 x2=113 ""Sender 3"""), [Is].Not.Null)
        Assert.That({form.usertbx.Text, form.selectedlbl.Text}, [Is].EqualTo({"reader", "3"}))
    End Sub

    <Test>
    Public Sub ShowAndHideFromTheTrayMenu()
        Start()
        ' Hides the form; the same item then shows it again, and its text switches back to Hide.
        form.HideToolStripMenuItem.PerformClick()
        Dim shown As Boolean = form.Visible
        form.HideToolStripMenuItem.PerformClick()
        Assert.That({shown, form.Visible}, [Is].EqualTo({False, True}))
        Assert.That(form.HideToolStripMenuItem.Text, [Is].EqualTo("Hide Mail Display"))
    End Sub

    <Test>
    Public Sub ExitSaysByeByeWithBacklight5AndRemovesTheTrayIcon()
        ' Built through the program's own start, so Exit follows it.
        Start(Device.MainForm(New Mail_Display.My.MyApplication()))
        Dim iconRemoved As Boolean = False
        ' The tray icon's disposal counts as its removal.
        AddHandler form.NotifyIcon1.Disposed, Sub() iconRemoved = True
        Device.Mark()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.That(Device.WaitFor("Backlight 5"), [Is].Not.Null)
        Assert.That(Device.Commands(), [Is].EqualTo({"ClearAll", "DrawText Large x1=43 y1=25 x2=128 ""Bye Bye!""", "Backlight 5"}))
        Assert.That(iconRemoved, [Is].True)
    End Sub

    <Test>
    Public Sub WithoutDeviceSaysSoAndEnds()
        ' A saved, auto-connecting account, to show that it is not used without a device.
        Mail_Display.My.Settings.Saved = True
        Mail_Display.My.Settings.AutoCon = True
        Mail_Display.My.Settings.Pop = "127.0.0.1"
        Mail_Display.My.Settings.Port = "1110"
        Mail_Display.My.Settings.Username = "reader"
        Mail_Display.My.Settings.Password = "secret"
        form = New Form1()
        Assert.That(Device.ShowWithoutDevice(form), Does.StartWith("No device detected!"))
        Assert.That(form.IsDisposed, [Is].True)
        ' No saved account is connected: the refresh timer starts only after a connection.
        Assert.That(form.Timer1.Enabled, [Is].False)
    End Sub
End Class
