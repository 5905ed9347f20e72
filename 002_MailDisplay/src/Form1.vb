' Polls a POP3 mailbox and shows the header of one message at a time on an external display
' device, with navigation from form buttons, tray menu items and the device's own button.
' Form1_Load connects to the device, restores saved settings and can connect to the server at
' once. ConnectToServer saves the fields, authenticates, counts messages, plays an alert when the
' count has risen, shows the highest-numbered message and starts Timer1, whose ticks reconnect to
' repeat the cycle. Navigation shares SelectedMessage, TotalMessage and ZeroMessages: GetShow
' copies the chosen header into the labels, and DisplayStuff redraws the screen from those labels,
' so GetShow must run first.
Imports OpenPop
Imports OpenPop.Pop3
Imports System.Net.NetworkInformation
Imports System.Net.Mail
Imports System.Windows
Imports Elnolor.Kits


Public Class Form1

    '||------------------------------ Declarations ------------------------------||
    'Define PInvoke signature for Win32 Sleep function'
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    '###############################################################################################################'
    Private SSL As Boolean = False
    Private Connected As Boolean = False
    ''' <summary>
    ''' True when the last RefreshTotal counted no messages; every navigation path and GetShow check
    ''' it before asking for a header, because there is no message number to fetch.
    ''' </summary>
    Private ZeroMessages As Boolean = False
    '###############################################################################################################'
    Private SelectedMessage As Integer
    ''' <summary>
    ''' Message count from the most recent RefreshTotal; GetNewer clamps SelectedMessage to it and
    ''' GetOlder clamps it to 1 from below.
    ''' </summary>
    Private TotalMessage As Integer
    ''' <summary>
    ''' Count kept from the previous poll, set only by Timer1_Tick just before a reconnect, so
    ''' ConnectToServer can tell whether mail arrived.
    ''' </summary>
    Private Holdmessage As Integer
    '###############################################################################################################'
    Dim Client As New Pop3Client()
    ''' <summary>
    ''' Header of the message last fetched by GetShow.
    ''' </summary>
    Dim header As OpenPop.Mime.Header.MessageHeader
    '||--------------------------------------------------------------------------||
   

#Region "Form Load, Start"
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NotifyIcon1.BalloonTipText = "Mail Display can be minimized to the taskbar by right-clicking on it's icon and choosing: " & Chr(34) & "Show/Hide Mail Display" & Chr(34)
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        NotifyIcon1.ShowBalloonTip(500)
        NotifyIcon1.BalloonTipTitle = "Message"

        ' Timer2 runs from load onwards, so the connect and disconnect buttons track the session
        ' even before any server connection.
        Timer2.Start()

        Start() 'chech if show is connected
        ' Without a device Connect has closed the form, so no settings are loaded and no server
        ' is connected.
        If Not Display.Connected() Then Exit Sub
        CheckSavedSettings()
        ' Auto-connect relies on the fields CheckSavedSettings has just filled, because
        ' ConnectToServer first calls Save, which would otherwise store the empty text boxes.
        If autoconcbx.CheckState = CheckState.Checked Then ConnectToServer()
    End Sub
    Private Sub Start() 'clear displayscreen, show opening image
        Connect()
        Display.ClearAll()
        Display.Backlight(20)
        Display.DrawImage(Application.StartupPath & "/images/open.bmp")
        ' The form starts hidden and minimized and is reached through the tray menu;
        ' HideToolStripMenuItem_Click reverses this pair.
        Me.Hide()
        Me.WindowState = FormWindowState.Minimized
    End Sub
#End Region
'###############################################################################################################'
#Region "Connect/Disconnect to Device"
    ''' <summary>
    ''' Any exception from the device connection is treated as no device: the user is told and the
    ''' form is closed, and Form1_Load then checks Display.Connected to stop.
    ''' </summary>
    Private Sub Connect()
        Try
            Display.Connect()
        Catch ex As Exception
            MsgBox("No device detected! Click OK to exit the application.", MsgBoxStyle.Exclamation, "No Device")
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Errors are discarded so that FormClosing can finish even when the device is already gone.
    ''' </summary>
    Private Sub Disconnect()
        Try
            Display.Disconnect()
        Catch ex As Exception

        End Try
    End Sub
#End Region
'###############################################################################################################'
#Region "Display Stuff"
    ''' <summary>
    ''' With mail, the fixed frame and the label texts are drawn; with an empty mailbox only the
    ''' no-incoming image is drawn.
    ''' </summary>
    Private Sub DisplayStuff() 'check if static or not static and display
        If ZeroMessages = False Then
            Display.ClearAttributes()
            DisplayStatic()
            DisplayNotStatic()
        Else
            Display.DrawImage(Application.StartupPath & "/images/noincoming.bmp")
        End If
    End Sub
    Private Sub DisplayNotStatic()
        'All that is here is not static on the screen
        'Texts on the sender, date, subject line and number of messages and selected message go here

        Display.DrawText(senderlbl.Text, K8101.TextSize.Large, 0, 0, 113)
        Display.DrawText(datelbl.Text, K8101.TextSize.Small, 0, 9, 113)
        Display.DrawText(subjectlbl.Text, K8101.TextSize.Large, 0, 20, 128)
        '###############################################################################################################'
        Display.DrawText(countlbl.Text, K8101.TextSize.Large, 37, 56, 128)
        Display.DrawText(countlbl.Text, K8101.TextSize.Large, 38, 56, 128)
        Display.DrawText(selectedlbl.Text, K8101.TextSize.Large, 104, 56, 128)
        Display.DrawText(selectedlbl.Text, K8101.TextSize.Large, 103, 56, 128)
    End Sub
    Private Sub DisplayStatic()
        'all that is static on the screen, the texts and the lines

        Dim totalmailtxt As String = "Total:"
        Dim shownmailtxt As String = "Shown:"

        ' The two rules at rows 18 and 54 frame the header block (sender at 0, date at 9, subject
        ' at 20) and separate it from the footer row at 56.
        Display.DrawLine(0, 18, 127, 18)
        Display.DrawLine(0, 54, 127, 54)

        Display.DrawText(totalmailtxt, K8101.TextSize.Large, 0, 56, 128)
        Display.DrawText(shownmailtxt, K8101.TextSize.Large, 66, 56, 128)
    End Sub
#End Region
'###############################################################################################################'

#Region "Load and Save Settings"
    ''' <summary>
    ''' Restores only after an earlier Save has set Saved; until then the designer defaults stay and
    ''' the backlight keeps the level 20 set in Start.
    ''' </summary>
    Private Sub CheckSavedSettings() 'check if settings are save and loading them
        If My.Settings.Saved = True Then
            poptbx.Text = My.Settings.Pop
            porttbx.Text = My.Settings.Port
            usertbx.Text = My.Settings.Username
            passtbx.Text = My.Settings.Password
            If My.Settings.SSL = True Then SSLcbx.CheckState = CheckState.Checked Else SSLcbx.CheckState = CheckState.Unchecked
            If My.Settings.AutoCon = True Then autoconcbx.CheckState = CheckState.Checked Else autoconcbx.CheckState = CheckState.Unchecked

            ' The backlight goes to 0 or 255 from the stored state, and the button text names what
            ' the next click will do; BacklightON_Click and ConnectToServer test that exact text.
            If My.Settings.BacklightSaved = False Then Display.Backlight(0) : BacklightON.Text = "Backlight ON"
            If My.Settings.BacklightSaved = True Then Display.Backlight(255) : BacklightON.Text = "Backlight OFF"

            ' Exactly one of the two startup menu items is visible, matching the stored Startup
            ' flag.
            If My.Settings.Startup = True Then DisableRunOnStartup.Visible = True : RunOnStartup.Visible = False
            If My.Settings.Startup = False Then DisableRunOnStartup.Visible = False : RunOnStartup.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' This is the only place the SSL field is set, so Authenticate uses the checkbox state from
    ''' the latest Save.
    ''' </summary>
    Private Sub Save() 'save the current settings
        My.Settings.Saved = True
        My.Settings.Pop = poptbx.Text
        My.Settings.Port = porttbx.Text
        My.Settings.Username = usertbx.Text
        My.Settings.Password = passtbx.Text
        If SSLcbx.CheckState = CheckState.Checked Then
            SSL = True
            My.Settings.SSL = True
        Else
            SSL = False
            My.Settings.SSL = False
        End If
        If autoconcbx.CheckState = CheckState.Checked Then
            My.Settings.AutoCon = True
        Else
            My.Settings.AutoCon = False
        End If
        My.Settings.Save()
    End Sub
#End Region

#Region "MailServer Funksjoner"
    ''' <summary>
    ''' Resets the selection to the highest message number each time. Example: 7 messages gives
    ''' countlbl 7 and SelectedMessage 7; 0 messages sets ZeroMessages, and GetShow then fetches
    ''' nothing.
    ''' </summary>
    Private Sub RefreshTotal() 'Get the total number of messages in mailbox
        TotalMessage = Client.GetMessageCount
        If TotalMessage = 0 Then ZeroMessages = True Else ZeroMessages = False
        countlbl.Text = TotalMessage
        SelectedMessage = TotalMessage
        selectedlbl.Text = SelectedMessage
    End Sub
    ''' <summary>
    ''' The port text is converted to Integer implicitly; text that is not a number throws, which
    ''' ConnectToServer catches and reports as a failed connection.
    ''' </summary>
    Private Sub Authenticate() 'Authenticate with popserver
        Client.Connect(poptbx.Text, porttbx.Text, SSL)
        Client.Authenticate(usertbx.Text, passtbx.Text)
    End Sub
    Private Sub ConnectToServer() 'connect to the mailserver, refresh the total number and show the newest mail
        Me.Cursor = Cursors.WaitCursor
        ' Settings are written before the attempt, so the field values are stored even when the
        ' connection then fails.
        Save() 'save information written in the textboxes
        Try
            Authenticate()
            RefreshTotal()
            ' Holdmessage is only set by Timer1_Tick, so on the first connect it is still 0 and
            ' any non-empty mailbox plays the new-mail sequence. Only a rise in the count triggers
            ' it; mail deleted between two polls does not.
            If Holdmessage < TotalMessage Then 'test if total number of messages have increased (if true, show new mail)
                Display.Buzzer(5)
                Display.ClearAll()
                Display.DrawImage(Application.StartupPath & "/images/incoming.bmp")
                ' Together the two pauses hold the alert images for 1.5 seconds before the header
                ' view is drawn.
                Sleep(1000)
                Display.DrawImage(Application.StartupPath & "/images/open.bmp")
                Sleep(500)
                ' When the stored backlight is off the button reads Backlight ON, and the level is
                ' set to 10 after the alert rather than back to 0.
                If BacklightON.Text = "Backlight ON" Then Display.Backlight(10)
            End If
            GetShow()
            ' Starting a Timer1 that is already running changes nothing; once started it keeps
            ' ticking after a failed reconnect, because the failure path does not stop it.
            Timer1.Start()
            ' DisplayStuff draws over this image; with an empty mailbox it replaces the image with
            ' the no-incoming one.
            Display.DrawImage(Application.StartupPath & "/images/small.bmp")
            DisplayStuff()
        Catch ex As Exception
            ' A failure in authentication, counting, header fetching or drawing all end up here
            ' with the same message.
            MsgNotConnected()
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub DisconnectFromServer()
        ' The session may be closed already (a manual disconnect or a failed reconnect before a
        ' refresh) or dropped by the server; either way the client is left disconnected.
        Try
            Client.Disconnect()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Example: at message 1 the decrement gives 0, which is clamped back to 1, so the oldest
    ''' message is fetched again.
    ''' </summary>
    Private Sub GetOlder() 'get the last message (minus 1) and show it on the screen, same for all below but in different ways
        If ZeroMessages = False And Client.Connected Then
            SelectedMessage -= 1
            If SelectedMessage <= 1 Then SelectedMessage = 1
            GetShow()
            DisplayStuff()
        End If
    End Sub
    Private Sub GetOldest()
        If ZeroMessages = False And Client.Connected Then
            SelectedMessage = 1
            GetShow()
            DisplayStuff()
        End If
    End Sub
    ''' <summary>
    ''' Example: with 5 messages and 5 selected, the increment gives 6, which is clamped back to 5.
    ''' </summary>
    Private Sub GetNewer()
        If ZeroMessages = False And Client.Connected Then
            SelectedMessage += 1
            If SelectedMessage >= TotalMessage Then
                SelectedMessage = TotalMessage
            End If
            GetShow()
            DisplayStuff()
        End If
    End Sub
    ''' <summary>
    ''' Re-counts over the open session; Holdmessage is left unchanged, so mail found here triggers
    ''' no alert.
    ''' </summary>
    Private Sub GetNewest()
        If ZeroMessages = False And Client.Connected Then
            RefreshTotal()
            GetShow()
            DisplayStuff()
        End If
    End Sub
    ''' <summary>
    ''' Only headers are fetched, never message bodies, and the labels it fills are what
    ''' DisplayStuff later draws.
    ''' </summary>
    Private Sub GetShow() 'quick function to make other code look nicer
        If ZeroMessages = False Then
            selectedlbl.Text = SelectedMessage
            header = Client.GetMessageHeaders(SelectedMessage)
            senderlbl.Text = header.From.DisplayName
            Try 'try changing the date, if it cant, just show it as it is
                ' A date the parser accepts is shown time first, then day-month-year; any other
                ' text stays as the header gave it.
                datelbl.Text = Date.Parse(header.DateSent).ToString("HH:mm:ss, dd-MM-yyyy")
            Catch ex As Exception
                datelbl.Text = header.DateSent.ToString
            End Try
            subjectlbl.Text = header.Subject
        End If
    End Sub
#End Region

#Region "Form Buttons"
    Private Sub connecbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connecbtn.Click
        ConnectToServer()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        GetOlder()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        GetNewer()
    End Sub
    ''' <summary>
    ''' The error image is drawn only after the user closes the box, since MessageBox.Show waits for
    ''' it.
    ''' </summary>
    Private Sub MsgNotConnected()
        MessageBox.Show("Something went wrong! Unable to connect to the mail server", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Display.DrawImage(Application.StartupPath & "/images/noincoming.bmp")
    End Sub
    ''' <summary>
    ''' Toggling auto-connect stores all current field values as well, through Save.
    ''' </summary>
    Private Sub autoconcbx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoconcbx.CheckedChanged
        Save()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GetNewest()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        GetOldest()
    End Sub
#End Region

#Region "Timers"
    ''' <summary>
    ''' Holdmessage takes the count before the reconnect so ConnectToServer can compare; each tick
    ''' runs the whole ConnectToServer path again, Save included.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Holdmessage = TotalMessage
        DisconnectFromServer()
        ConnectToServer()
    End Sub
    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        ' A hidden window counts as minimized, as Windows keeps it: Mono reads its state as Normal.
        If Me.WindowState = FormWindowState.Minimized Or Not Me.Visible Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            HideToolStripMenuItem.Text = "Hide Mail Display"
        ElseIf Me.WindowState = FormWindowState.Normal Then
            Me.Hide()
            Me.WindowState = FormWindowState.Minimized
            HideToolStripMenuItem.Text = "Show Mail Display"
        End If
    End Sub
    ''' <summary>
    ''' Both timers stop first, so no tick reconnects or polls while the farewell text is shown;
    ''' device errors are discarded and e.Cancel is never set, so closing always continues.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim endtext As String = "Bye Bye!"
        Try
            Timer1.Stop()
            Timer2.Stop()
            Display.ClearAll()
            Display.DrawText(endtext, K8101.TextSize.Large, 43, 25, 128)
            Display.Backlight(5)
            ' Hiding the tray icon here keeps it from lingering in the tray after the process
            ' ends.
            NotifyIcon1.Visible = False
            Disconnect()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Switches between full brightness and off, keyed on the button text, and stores the state at
    ''' once so CheckSavedSettings can restore it.
    ''' </summary>
    Private Sub BacklightON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BacklightON.Click
        If BacklightON.Text = "Backlight ON" Then
            Display.Backlight(255)
            BacklightON.Text = "Backlight OFF"
            My.Settings.BacklightSaved = True
        ElseIf BacklightON.Text = "Backlight OFF" Then
            Display.Backlight(0)
            BacklightON.Text = "Backlight ON"
            My.Settings.BacklightSaved = False
        End If
        My.Settings.Save()
    End Sub
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        If Client.Connected = True Then
            ' A session that the server dropped fails its NOOP and is closed, so that the next
            ' tick offers Connect again.
            Try
                Client.NoOperation()
            Catch ex As Exception
                DisconnectFromServer()
            End Try
            ' These states follow Client.Connected as it was tested at the start of this tick.
            connecbtn.Enabled = False
            disconnecbtn.Enabled = True
        Else
            connecbtn.Enabled = True
            disconnecbtn.Enabled = False
        End If
    End Sub
#End Region

#Region "Button Presses"

    Private Sub disconnecbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles disconnecbtn.Click
        DisconnectFromServer()
    End Sub
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisplayStuff()
    End Sub
    Private Sub OlderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OlderToolStripMenuItem.Click
        GetOlder()
    End Sub
    Private Sub OldestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OldestToolStripMenuItem.Click
        GetOldest()
    End Sub
    Private Sub NewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewerToolStripMenuItem.Click
        GetNewer()
    End Sub
    Private Sub NewestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewestToolStripMenuItem.Click
        GetNewest()
    End Sub
#End Region

#Region "Run On Startup"
    Private Sub RunOnStartup_Click(sender As System.Object, e As System.EventArgs) Handles RunOnStartup.Click
        ' Writes the quoted executable path under the current user's Run key, from which Windows
        ' starts programs at sign-in; the quotes keep paths with spaces intact.
        Using versionkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion"), runkey As Microsoft.Win32.RegistryKey = versionkey.OpenSubKey("Run", True)
            runkey.SetValue("Mail Display", Chr(34) & Application.ExecutablePath & Chr(34))
        End Using
        RunOnStartup.Visible = False
        DisableRunOnStartup.Visible = True
        My.Settings.Startup = True
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' The flag and the menu items are reset whether or not the delete succeeded, so a missing
    ''' value still returns the menu to its enable state.
    ''' </summary>
    Private Sub DisableRunOnStartup_Click(sender As System.Object, e As System.EventArgs) Handles DisableRunOnStartup.Click
        Try
            Using versionkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion"), runkey As Microsoft.Win32.RegistryKey = versionkey.OpenSubKey("Run", True)
                runkey.DeleteValue("Mail Display")
            End Using
            DisableRunOnStartup.Visible = False
            RunOnStartup.Visible = True
            My.Settings.Startup = False
            My.Settings.Save()
        Catch ex As Exception
            DisableRunOnStartup.Visible = False
            RunOnStartup.Visible = True
            My.Settings.Startup = False
            My.Settings.Save()
        End Try
    End Sub
#End Region

#Region "Menu-buttons clicked"
    ''' <summary>
    ''' Matches the parameterless navigation methods so Me.Invoke can run them on the UI thread.
    ''' </summary>
    Private Delegate Sub startDelegate()

    ''' <summary>
    ''' Device events may arrive on another thread, and GetShow writes to form labels, so the call
    ''' is passed to the UI thread when needed.
    ''' </summary>
    Private Sub Display_ButtonLongPressed() Handles Display.ButtonLongPressed
        ' When Button is pressed longer than 1 second then this code will be executed 

        If Me.InvokeRequired Then
            Me.Invoke(New startDelegate(AddressOf GetNewer))
        Else
            GetNewer()
        End If
    End Sub

    ''' <summary>
    ''' A short press moves to an older message and a long press to a newer one, so the device
    ''' button alone can move in both directions.
    ''' </summary>
    Private Sub Display_ButtonPressed() Handles Display.ButtonPressed
        ' When Button is pressed shortly then this code will be executed

        If Me.InvokeRequired Then
            Me.Invoke(New startDelegate(AddressOf GetOlder))
        Else
            GetOlder()
        End If
    End Sub
#End Region

End Class
