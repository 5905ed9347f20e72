Imports System.Drawing
Imports Elnolor.Kits

' The K8101 component's own rules: the device lookup, text padding, checksums and image size.
Public Class K8101Tests
    ''' <summary>
    ''' One component per test instance; Close disconnects it after every test, whether it connected
    ''' or not.
    ''' </summary>
    Private ReadOnly display As New K8101()

    <TearDown>
    Public Sub Close()
        display.Disconnect()
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", Device.Ports)
    End Sub

    <Test>
    Public Sub ConnectWithoutTheDeviceThrowsNoDeviceFound()
        ' A port list that leaves out the emulator's port, so Connect finds no device.
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", "COM1=ACPI\PNP0501\1;COM2=USB\VID_10CF&PID_8100\1")
        Assert.That(Sub() display.Connect(), Throws.Exception.With.Message.EqualTo("No device found"))
        Assert.That(display.Connected(), [Is].False)
    End Sub

    <Test>
    Public Sub TextFramesAreWholeAndTextsOf119And120CharactersArePadded()
        display.Connect()
        Device.Mark()
        ' These lengths sit around a limit. As the expected padding below shows, 119 characters
        ' gain two spaces and 120 gain one, both reaching 121, while 121 and 600 pass unchanged.
        display.DrawText(New String("a"c, 119), K8101.TextSize.Small, 0, 0, 128)
        display.DrawText(New String("b"c, 120), K8101.TextSize.Large, 0, 0, 128)
        display.DrawText(New String("c"c, 121), K8101.TextSize.Large, 0, 0, 128)
        display.DrawText(New String("d"c, 600), K8101.TextSize.Small, 0, 0, 128)
        ' Waits for the last frame, so all four are logged before they are read.
        Assert.That(Device.WaitFor("DrawText Small x1=0 y1=0 x2=128 ""d"), [Is].Not.Null)
        Assert.That(Device.Lines().Select(Function(line) line.Split(""""c)(1)),
                    [Is].EqualTo({New String("a"c, 119) & "  ", New String("b"c, 120) & " ", New String("c"c, 121), New String("d"c, 600)}))
    End Sub

    <Test>
    Public Sub ChecksumWrapsAround()
        display.Connect()
        Device.Mark()
        ' The four coordinates of 200 alone sum to 800, more than one byte holds, so the logged
        ' checksum can only come out by wrapping.
        display.DrawSquare(200, 200, 200, 200)
        Assert.That(Device.WaitFor("DrawSquare"), [Is].EqualTo("DrawSquare 200 200 200 200 checksum=&H37"))
    End Sub

    <Test>
    Public Sub WronglySizedImageIsRefusedAndNothingSent()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "k8101-wrong.bmp")
        Using image As New Bitmap(64, 64)
            image.Save(file)
        End Using
        display.Connect()
        Device.Mark()
        ' A 64 by 64 image is refused with a message box, which Answer reads and closes.
        Assert.That(Device.Answer(Sub() display.DrawImage(file)), Does.StartWith("Image has wrong dimensions."))
        ' Gives any frame time to arrive; none may.
        Threading.Thread.Sleep(500)
        Assert.That(Device.Lines(), [Is].Empty)
    End Sub
End Class
