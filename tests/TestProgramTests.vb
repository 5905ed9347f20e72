Imports K8101_Test_Program

' The Test Program's jobs, through its Form1 and the K8101 component against the emulator.
Public Class TestProgramTests
    Private form As Form1

    ''' <summary>
    ''' Opens the form and waits until the emulator reports "Buzzer 1" before any test step runs.
    ''' The second Device.Mark comes after that startup buzzer, so later checks of Device.Lines and
    ''' Device.Commands are taken from a point after the form's opening traffic.
    ''' </summary>
    Private Sub Start()
        Device.Mark()
        form = New Form1()
        form.Show()
        Assert.That(Device.WaitFor("Buzzer 1"), [Is].Not.Null)
        Device.Mark()
    End Sub

    ''' <summary>
    ''' Values come in pairs of a TextBox and its text, and each pair is filled before the one
    ''' button click. For example, Click(form.Button2, form.Buzzertxtbx, "3") sets the buzzer box to
    ''' "3" and then clicks Button2. An odd count leaves boxes(index + 1) out of range.
    ''' </summary>
    Private Sub Click(button As Button, ParamArray boxes() As Object)
        For index As Integer = 0 To boxes.Length - 1 Step 2
            CType(boxes(index), TextBox).Text = CStr(boxes(index + 1))
        Next
        button.PerformClick()
    End Sub

    ''' <summary>
    ''' Every test sets form, through Start or directly, so it is never Nothing here.
    ''' WMI_SERIAL_PORTS is reset to Device.Ports so a test that changed it cannot affect the next
    ''' one.
    ''' </summary>
    <TearDown>
    Public Sub Close()
        form.Display.Disconnect()
        form.Close()
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", Device.Ports)
    End Sub

    <Test>
    Public Sub StartConnectsAndRunsTheClock()
        Start()
        Assert.That(form.Display.Connected(), [Is].True)
        Assert.That(Date.Parse(form.Datelbl.Text), [Is].EqualTo(Date.Now).Within(5).Seconds)
        ' Label1 is forced to the pressed text, so only a later rewrite by the running form can
        ' bring back "Button not pressed". The loop pumps messages for up to three seconds to let
        ' that happen.
        form.Label1.Text = "Button pressed"
        Dim limit As Date = Date.Now.AddSeconds(3)
        While form.Label1.Text <> "Button not pressed" AndAlso Date.Now < limit
            Application.DoEvents()
        End While
        Assert.That(form.Label1.Text, [Is].EqualTo("Button not pressed"))
    End Sub

    <Test>
    Public Sub WithoutDeviceSaysSoAndConnectsLater()
        form = New Form1()
        Assert.That(Device.ShowWithoutDevice(form), Does.StartWith("No device detected!"))
        Assert.That(form.Visible, [Is].True)
        ' The port list is restored before Button12 is clicked so that the reconnect can find the
        ' emulator.
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", Device.Ports)
        ' Marking before the click means the "Buzzer 1" that is found comes from the reconnect,
        ' not from an earlier attempt.
        Device.Mark()
        form.Button12.PerformClick()
        Assert.That(Device.WaitFor("Buzzer 1"), [Is].Not.Null)
    End Sub

    <Test>
    Public Sub DisconnectStopsSending()
        Start()
        ' Nothing sent after the disconnect may reach the emulator, so after 500 ms Lines must
        ' still be empty.
        form.Button13.PerformClick()
        Assert.That(form.Display.Connected(), [Is].False)
        Click(form.Button2, form.Buzzertxtbx, "2")
        form.Button1.PerformClick()
        Threading.Thread.Sleep(500)
        Assert.That(Device.Lines(), [Is].Empty)
    End Sub

    <Test>
    Public Sub TextButtonsDrawTheirText()
        Start()
        ' DateSmallbtn reuses the coordinates typed for Datebtn. Button1 and Button3 use the fixed
        ' 0, 0, 128 instead. Their expected strings have no closing quote, so only the start of
        ' the text is checked.
        Click(form.Datebtn, form.x1txtbx, "5", form.y1txtbx, "10", form.x2txtbx, "100")
        Assert.That(Device.WaitFor("DrawText Large x1=5 y1=10 x2=100 """ & form.Datelbl.Text & """"), [Is].Not.Null)
        form.DateSmallbtn.PerformClick()
        Assert.That(Device.WaitFor("DrawText Small x1=5 y1=10 x2=100 """ & form.Datelbl.Text & """"), [Is].Not.Null)
        form.Button1.PerformClick()
        Assert.That(Device.WaitFor("DrawText Small x1=0 y1=0 x2=128 ""Watch this:"), [Is].Not.Null)
        form.Button3.PerformClick()
        Assert.That(Device.WaitFor("DrawText Large x1=0 y1=0 x2=128 ""Lorem Ipsum"), [Is].Not.Null)
    End Sub

    <Test>
    Public Sub BuzzerContrastAndBacklightSendTheBoxValues()
        Start()
        Click(form.Button2, form.Buzzertxtbx, "3")
        Click(form.Contrast, form.cntrsttxtbx, "25")
        Click(form.Button11, form.Backlighttxtbx, "20")
        ' The test waits for the last command before comparing, so all three commands have arrived
        ' and their order can be checked.
        Assert.That(Device.WaitFor("Backlight 20"), [Is].Not.Null)
        Assert.That(Device.Commands(), [Is].EqualTo({"Buzzer 3", "Contrast 25", "Backlight 20"}))
    End Sub

    <Test>
    Public Sub ShapesAreDrawnAndErasedWithTheBoxValues()
        Start()
        Click(form.Button4, form.sqx1txtbx, "0", form.sqy1txtbx, "0", form.sqwtxtbx, "10", form.sqhtxtbx, "10")
        ' WaitFor matches on the start of a line and returns the full line, checksum included.
        Assert.That(Device.WaitFor("DrawSquare 0 0 10 10"), [Is].EqualTo("DrawSquare 0 0 10 10 checksum=&H2B"))
        form.Button5.PerformClick()
        Click(form.Button6, form.pxx1txtbx, "100", form.pxy1txtbx, "40")
        form.Button7.PerformClick()
        Click(form.Button9, form.lnx1txtbx, "0", form.lny1txtbx, "63", form.lnx2txtbx, "127", form.lny2txtbx, "0")
        form.Button8.PerformClick()
        Assert.That(Device.WaitFor("EraseLine"), [Is].Not.Null)
        Assert.That(Device.Commands(),
                    [Is].EqualTo({"DrawSquare 0 0 10 10", "EraseSquare 0 0 10 10", "DrawPixel 100 40", "ErasePixel 100 40", "DrawLine 0 63 127 0", "EraseLine 0 63 127 0"}))
    End Sub

    <Test>
    Public Sub ValuesThatAreNoByteAreRefusedAndNothingSent()
        Start()
        ' 300 and 999 are above 255, and "five" is not a number. Each attempt must be answered
        ' with the message, and none may be sent.
        For Each refused As Action In New Action() {Sub() Click(form.Button4, form.sqx1txtbx, "300"), Sub() Click(form.Datebtn, form.x1txtbx, "five"),
                                                     Sub() Click(form.Button2, form.Buzzertxtbx, "999")}
            Assert.That(Device.Answer(refused), [Is].EqualTo("Enter whole numbers from 0 to 255."))
        Next
        Threading.Thread.Sleep(500)
        Assert.That(Device.Lines(), [Is].Empty)
    End Sub

    <Test>
    Public Sub InvertAndClearButtonsSendTheirCommands()
        Start()
        form.btnInvertON.PerformClick()
        form.btnInvertOFF.PerformClick()
        form.ClearAllbtn.PerformClick()
        form.ClearAttbtn.PerformClick()
        Assert.That(Device.WaitFor("ClearAttributes"), [Is].Not.Null)
        Assert.That(Device.Commands(),
                    [Is].EqualTo({"Invert On", "Invert Off", "ClearAll", "ClearAttributes"}))
    End Sub

    <Test>
    Public Sub DrawImageSendsTheBackground()
        Start()
        form.Button10.PerformClick()
        ' The default background is expected to send a DrawImage of 0 pixels.
        Assert.That(Device.WaitFor("DrawImage"), Does.StartWith("DrawImage 0 pixels"))
    End Sub

    <Test>
    Public Sub DeviceButtonShowsOnTheLcdAndTheLabel()
        Start()
        ' Timer1 is stopped so that only the presses change Label1 before it is checked.
        form.Timer1.Stop()
        Device.Press("short")
        ' A short press draws at x1=20 and a long press at x1=7. DoEvents lets the form update
        ' Label1 first.
        Assert.That(Device.WaitFor("DrawText Large x1=20 y1=25 x2=128 ""Button pressed!"""), [Is].Not.Null)
        Application.DoEvents()
        Assert.That(form.Label1.Text, [Is].EqualTo("Button pressed"))
        Device.Press("long")
        Assert.That(Device.WaitFor("DrawText Large x1=7 y1=25 x2=128 ""Button long pressed!"""), [Is].Not.Null)
        Application.DoEvents()
        Assert.That(form.Label1.Text, [Is].EqualTo("Button long pressed"))
        ' A frame that reaches the port in two parts is one press.
        Device.Mark()
        ' The emulator's device file is opened with a one-byte buffer, and Flush pushes the first
        ' three bytes out before the 300 ms pause. The five bytes must still be read as one short
        ' press.
        Using port As New IO.FileStream(Environment.GetEnvironmentVariable("K8101_RUN") & "/device", IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.ReadWrite, 1)
            port.Write({&HFF, &H5, &HFF}, 0, 3)
            port.Flush()
            Threading.Thread.Sleep(300)
            port.Write({&H4, &H0}, 0, 2)
        End Using
        Assert.That(Device.WaitFor("DrawText Large x1=20 y1=25 x2=128 ""Button pressed!"""), [Is].Not.Null)
    End Sub
End Class
