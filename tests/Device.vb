Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading

' The K8101 emulator from stubs/ for the tests: started once for the run, read through its log.
<SetUpFixture>
Public Class Device
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "../../../.."))
    Private Shared ReadOnly Run As String = Environment.GetEnvironmentVariable("K8101_RUN")
    Private Shared seen As Integer
    ' This machine's serial ports as the WMI stand-in lists them: the emulator's port.
    Public Shared ReadOnly Ports As String = Environment.GetEnvironmentVariable("WMI_SERIAL_PORTS")

    <OneTimeSetUp>
    Public Shared Sub Start()
        Script("emulator")
    End Sub

    <OneTimeTearDown>
    Public Shared Sub [Stop]()
        Script("stop")
    End Sub

    Public Shared Sub Script(ParamArray args() As String)
        Using p As Process = Process.Start("bash", Root & "/stubs/k8101.sh " & String.Join(" ", args))
            p.WaitForExit()
        End Using
    End Sub

    Public Shared Sub Press(kind As String)
        Script("press", kind)
    End Sub

    ' The decoded lines the emulator logged since the last call of Mark.
    Public Shared Function Lines() As List(Of String)
        Using reader As New StreamReader(New FileStream(Run & "/emulator.log", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(seen).ToList()
        End Using
    End Function

    ' The same, for the frames only, without their checksums.
    Public Shared Function Commands() As List(Of String)
        Return Lines().Where(Function(line) line.Contains(" checksum=")).Select(Function(line) line.Substring(0, line.IndexOf(" checksum="))).ToList()
    End Function

    Public Shared Sub Mark()
        Thread.Sleep(200)
        seen += Lines().Count
    End Sub

    ' Waits, with the forms' messages handled, until the emulator has logged the line that begins so.
    Public Shared Function WaitFor(start As String) As String
        Dim limit As Date = Date.Now.AddSeconds(5)
        Do
            Application.DoEvents()
            Dim found As String = Lines().FirstOrDefault(Function(line) line.StartsWith(start))
            If found IsNot Nothing OrElse Date.Now > limit Then Return found
            Thread.Sleep(20)
        Loop
    End Function

    ' The programs' images are blank: each named one gets as many black pixels as its place in the list, plus one, so the log tells them apart.
    Public Shared Sub DistinctImages(names() As String)
        For index As Integer = 0 To names.Length - 1
            Using image As New Bitmap(128, 64)
                Using g As Graphics = Graphics.FromImage(image)
                    g.Clear(Color.White)
                End Using
                For x As Integer = 0 To index
                    image.SetPixel(x, 0, Color.Black)
                Next
                image.Save(Application.StartupPath & "/images/" & names(index) & ".bmp", Imaging.ImageFormat.Bmp)
            End Using
        Next
    End Sub

    ' The line the emulator logs for one of those images.
    Public Shared Function Sent(names() As String, image As String) As String
        Return "DrawImage " & (Array.IndexOf(names, image) + 1) & " pixels"
    End Function

    ' The main form as the program's own start (its My.MyApplication) creates it, with what that start joins to it.
    Public Shared Function MainForm(program As ApplicationServices.WindowsFormsApplicationBase) As Form
        Dim members As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        program.GetType().GetMethod("OnCreateMainForm", members).Invoke(program, Nothing)
        Return CType(program.GetType().GetProperty("MainForm", members).GetValue(program), Form)
    End Function

    ' Shows the form with no K8101 among this machine's serial ports, and returns the text of the message box that it meets.
    ' The programs that end then close the form inside Load, which Mono answers with an ObjectDisposedException from Show.
    Public Shared Function ShowWithoutDevice(form As Form) As String
        Environment.SetEnvironmentVariable("WMI_SERIAL_PORTS", "COM1=ACPI\PNP0501\1")
        Return Answer(Sub()
                          Try
                              form.Show()
                          Catch ex As ObjectDisposedException
                          End Try
                      End Sub)
    End Function

    ' Runs an action that shows a message box, reads the box's text and closes it with its first button, as a user would.
    Public Shared Function Answer(action As Action) As String
        Dim text As String = Nothing
        Dim user As New Thread(
            Sub()
                Dim limit As Date = Date.Now.AddSeconds(10)
                While text Is Nothing AndAlso Date.Now < limit
                    Thread.Sleep(100)
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If box.GetType().Name <> "MessageBoxForm" Then Continue For
                        Dim fields As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                        box.Invoke(Sub()
                                       CType(box.GetType().GetField("buttons", fields).GetValue(box), Button())(0).PerformClick()
                                   End Sub)
                        text = CStr(box.GetType().GetField("msgbox_text", fields).GetValue(box))
                    Next
                End While
            End Sub)
        user.Start()
        action()
        user.Join()
        Return text
    End Function
End Class
