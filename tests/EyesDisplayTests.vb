Imports System.Drawing
Imports Eyes_Display
Imports Microsoft.Win32

' The Eyes Display's jobs, through its Form1 and the K8101 component against the emulator.
Public Class EyesDisplayTests
    ''' <summary>
    ''' Order sets each image's mark in the log: DistinctImages gives the image at index i exactly
    ''' i+1 black pixels. TopLeft is therefore logged as "DrawImage 1 pixels" and BottomRight, at
    ''' index 8, as "DrawImage 9 pixels".
    ''' </summary>
    Private Shared ReadOnly Images() As String = {"TopLeft", "TopCenter", "TopRight", "MiddleLeft", "MiddleCenter", "MiddleRight",
                                                  "BottomLeft", "BottomCenter", "BottomRight", "LeftClick", "RightClick", "MiddleClick"}
    ''' <summary>
    ''' The form under test, set by Start or by a test itself and closed by Close after every test.
    ''' </summary>
    Private form As Form1

    ''' <summary>
    ''' Runs once before this class's tests, so every form they create loads these distinct images.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub DistinctImages()
        Device.DistinctImages(Images)
    End Sub

    Private Shared Function Sent(image As String) As String
        Return Device.Sent(Images, image)
    End Function

    ''' <summary>
    ''' Parks the pointer near the screen's top-left and marks the log. It then shows the form and
    ''' waits up to five seconds for the TopLeft image, which proves the form reached the emulator.
    ''' A form passed in, such as one from Device.MainForm, is used instead of a fresh one.
    ''' </summary>
    Private Sub Start(Optional created As Form1 = Nothing)
        Cursor.Position = New Point(10, 10)
        Device.Mark()
        form = If(created, New Form1())
        form.Show()
        Assert.That(Device.WaitFor(Sent("TopLeft")), [Is].Not.Null)
    End Sub

    <TearDown>
    Public Sub Close()
        ' Restores the serial port list, since ShowWithoutDevice replaces it for the rest of the
        ' process.
        form.Close()
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", Device.Ports)
    End Sub

    <Test>
    Public Sub StartConnectsWithBacklightAndTheSavedStartupMenu()
        ' With run-on-startup saved, the startup menu offers only Disable. The click at the end
        ' sets the saved value back so later tests start alike.
        Eyes_Display.My.Settings.Startup = True
        Start()
        ' These are the commands since Start's Mark, with checksums stripped: a buzzer, then two
        ' full-backlight frames.
        Assert.That(Device.Commands().Take(3),
                    [Is].EqualTo({"Buzzer 1", "Backlight 255", "Backlight 255"}))
        Assert.That(form.HideToolStripMenuItem.Text, [Is].EqualTo("Show Eyes Display"))
        Assert.That({form.DisableRunOnStartup.Available, form.RunOnStartup.Available}, [Is].EqualTo({True, False}))
        form.DisableRunOnStartup.PerformClick()
    End Sub

    <Test>
    Public Sub WithoutDeviceSaysSoAndEnds()
        ' Not shown through Start, because no TopLeft image can come without a device.
        ' ShowWithoutDevice swallows the ObjectDisposedException that Show raises.
        form = New Form1()
        Assert.That(Device.ShowWithoutDevice(form), Does.StartWith("No device detected!"))
        Assert.That(form.IsDisposed, [Is].True)
        Assert.That(form.Timer1.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub EyesFollowThePointerAndAreSentOncePerChange()
        Start()
        Dim bounds As Rectangle = form.GetBoundsRect()
        ' Ten pixels past the form's bottom-right corner, so the eyes turn to BottomRight.
        Cursor.Position = New Point(bounds.Right + 10, bounds.Bottom + 10)
        Assert.That(Device.WaitFor(Sent("BottomRight")), [Is].Not.Null)
        ' Lets further timer ticks run while the pointer stays still. Exactly two DrawImage lines
        ' since Start's Mark, TopLeft and BottomRight, show that an unchanged position is not sent
        ' again.
        Threading.Thread.Sleep(300)
        Application.DoEvents()
        Assert.That(form.lblPosition.Text, [Is].EqualTo("BottomRight"))
        Assert.That(Device.Lines().Where(Function(line) line.StartsWith("DrawImage")).Count(), [Is].EqualTo(2))
        Assert.That(Device.Lines().Last(), Does.StartWith("Backlight 255"))
    End Sub

    <Test>
    Public Sub HeldButtonSendsItsImageWithBacklightOff()
        Start()
        Dim centre As Point = form.PointToScreen(New Point(form.ClientSize.Width \ 2, form.ClientSize.Height \ 2))
        Device.Mark()
        ' xdotool's button 3 is the right button, pressed and held over the form's centre.
        Process.Start("xdotool", String.Format("mousemove {0} {1} mousedown 3", centre.X, centre.Y)).WaitForExit()
        Dim found As String = Device.WaitFor(Sent("RightClick"))
        ' The label as it is while the button is held: after the release the next tick shows "Up".
        Dim held As String = form.lblMouseRight.Text
        Process.Start("xdotool", "mouseup 3").WaitForExit()
        Assert.That(found, [Is].Not.Null)
        Assert.That(Device.WaitFor("Backlight 0"), [Is].Not.Null)
        Assert.That(held, [Is].EqualTo("Down"))
    End Sub

    <Test>
    Public Sub ShortPressFlashesThenShowsTheEyes()
        Start()
        Device.Mark()
        ' The form answers the short press with the MiddleClick image and a buzz. The log then
        ' holds eleven Backlight 0 frames before the eyes come back to TopLeft, where WaitFor
        ' stops.
        Device.Press("short")
        Assert.That(Device.WaitFor(Sent("TopLeft")), [Is].Not.Null)
        Dim commands As List(Of String) = Device.Commands()
        Assert.That(commands.Take(2), [Is].EqualTo({Sent("MiddleClick"), "Buzzer 20"}))
        Assert.That(commands.Where(Function(line) line = "Backlight 0").Count(), [Is].EqualTo(11))
    End Sub

    <Test>
    Public Sub LongPressAndMenuItemShowAndHideTheWindow()
        Start()
        form.HideToolStripMenuItem.PerformClick()
        Assert.That(form.Visible, [Is].False)
        Assert.That(form.HideToolStripMenuItem.Text, [Is].EqualTo("Show Eyes Display"))
        Device.Press("long")
        ' Pumps the form's messages, since the long press reaches the form only through them.
        ' After five seconds it gives up and lets the next assert fail.
        Dim limit As Date = Date.Now.AddSeconds(5)
        While Not form.Visible AndAlso Date.Now < limit
            Application.DoEvents()
        End While
        Assert.That(form.Visible, [Is].True)
        Assert.That(form.HideToolStripMenuItem.Text, [Is].EqualTo("Hide Eyes Display"))
    End Sub

    <Test>
    Public Sub RunOnStartupWritesTheRunValueAndDisableRemovesIt()
        Start()
        ' Opened read-only, which is enough to read the value the form writes and removes.
        Dim run As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        form.RunOnStartup.PerformClick()
        Assert.That(run.GetValue("Eyes Display"), [Is].EqualTo("""" & Application.ExecutablePath & """"))
        Assert.That(Eyes_Display.My.Settings.Startup, [Is].True)
        form.DisableRunOnStartup.PerformClick()
        Assert.That(run.GetValue("Eyes Display"), [Is].Null)
        Assert.That(Eyes_Display.My.Settings.Startup, [Is].False)
        Assert.That({form.DisableRunOnStartup.Available, form.RunOnStartup.Available}, [Is].EqualTo({False, True}))
    End Sub

    <Test>
    Public Sub ExitSaysByeByeWithBacklight5AndRemovesTheTrayIcon()
        ' Created as the program's own start creates it, so Exit runs with whatever that start
        ' joins to the form.
        Start(Device.MainForm(New Eyes_Display.My.MyApplication()))
        Dim iconRemoved As Boolean = False
        AddHandler form.NotifyIcon1.Disposed, Sub() iconRemoved = True
        Device.Mark()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.That(Device.WaitFor("Backlight 5"), [Is].Not.Null)
        ' Exactly these three frames come after the Mark: nothing follows the goodbye.
        Assert.That(Device.Commands(),
                    [Is].EqualTo({"ClearAll", "DrawText Large x1=43 y1=25 x2=128 ""Bye Bye!""", "Backlight 5"}))
        Assert.That(form.Display.Connected(), [Is].False)
        Assert.That(iconRemoved, [Is].True)
    End Sub

    ' Around the rectangle, corners come before the sides, and a pointer on an edge counts as inside.
    <TestCase(50, 50, "TopLeft"), TestCase(200, 50, "TopCenter"), TestCase(350, 50, "TopRight"),
     TestCase(50, 150, "MiddleLeft"), TestCase(200, 150, "MiddleCenter"), TestCase(350, 150, "MiddleRight"),
     TestCase(50, 250, "BottomLeft"), TestCase(200, 250, "BottomCenter"), TestCase(350, 250, "BottomRight"),
     TestCase(100, 100, "MiddleCenter"), TestCase(300, 200, "MiddleCenter")>
    Public Sub CursorPositionAroundTheRectangle(x As Integer, y As Integer, expected As String)
        ' The form is never shown: GetCursorPosition reads the pointer against the rectangle it is
        ' given, here x 100 to 300 and y 100 to 200. So (350, 50), right of and above it, gives
        ' TopRight.
        form = New Form1()
        Cursor.Position = New Point(x, y)
        Assert.That(form.GetCursorPosition(New Rectangle(100, 100, 200, 100)).ToString(), [Is].EqualTo(expected))
    End Sub
End Class
