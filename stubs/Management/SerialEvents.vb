' Stand-in for the serial event thread of Windows, loaded with the WMI stand-in: Mono's SerialPort
' never raises DataReceived. Once a port has been found through WMI, this thread looks for that
' port, open, in the fields of the program's open forms and their components, and raises
' DataReceived whenever bytes wait on it, as Windows does.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

Namespace System.Management

    Friend Module SerialEvents
        Private Const Fields As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Private ReadOnly watched As New HashSet(Of String)
        Private watcher As Thread

        Sub Watch(portName As String)
            SyncLock watched
                watched.Add(portName)
                If watcher Is Nothing Then
                    watcher = New Thread(AddressOf Run) With {.IsBackground = True, .Name = "Serial events"}
                    watcher.Start()
                End If
            End SyncLock
        End Sub

        Private Sub Run()
            Dim raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", Fields, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
            Dim chars As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), Fields, Nothing, New Object() {SerialData.Chars}, Nothing)
            Do
                Thread.Sleep(20)
                For Each port As SerialPort In OpenPorts()
                    Try
                        If port.BytesToRead > 0 Then raise.Invoke(port, New Object() {chars})
                    Catch ex As Exception
                        ' The port was closed meanwhile, or the handler failed: Windows' event
                        ' thread goes on too.
                    End Try
                Next
            Loop
        End Sub

        Private Function OpenPorts() As List(Of SerialPort)
            Dim ports As New List(Of SerialPort)
            Try
                For Each form As Form In Application.OpenForms
                    For Each field As FieldInfo In form.GetType().GetFields(Fields)
                        Dim owner As Object = field.GetValue(form)
                        If owner Is Nothing Then Continue For
                        For Each inner As FieldInfo In owner.GetType().GetFields(Fields)
                            If inner.FieldType IsNot GetType(SerialPort) Then Continue For
                            Dim port As SerialPort = CType(inner.GetValue(owner), SerialPort)
                            SyncLock watched
                                If port IsNot Nothing AndAlso port.IsOpen AndAlso watched.Contains(port.PortName) Then ports.Add(port)
                            End SyncLock
                        Next
                    Next
                Next
            Catch ex As InvalidOperationException
                ' The list of forms changed while it was read: the next round reads it again.
            End Try
            Return ports
        End Function
    End Module
End Namespace
