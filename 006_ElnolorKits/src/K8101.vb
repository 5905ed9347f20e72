Imports System.Management
Imports System.IO.Ports
Imports System.Drawing

Public Class K8101
    Inherits System.ComponentModel.Component

#Region " Component Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call        
    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

    'Text sizes of the LCD
    Public Enum TextSize
        Small = 0
        Large = 1
    End Enum

    'Port
    Private WithEvents port As New SerialPort

    'Events
    Event ButtonPressed()
    Event ButtonLongPressed()

    'Findport K8101
    Protected Function GetPort() As String
        Dim Scope As ManagementScope = New ManagementScope("root\CIMV2")
        Scope.Options.EnablePrivileges = True
        ' Matches the module by the USB vendor and product IDs inside its PNP device ID. With
        ' several modules attached, only the first one returned is used.
        Dim Query As ObjectQuery = New ObjectQuery("SELECT * FROM Win32_SerialPort WHERE PNPDeviceID LIKE '%VID_10CF&PID_8101%'")
        Dim Searcher As ManagementObjectSearcher = New ManagementObjectSearcher(Scope, Query)
        Dim Collection As ManagementObjectCollection = Searcher.Get()
        If (Collection.Count <= 0) Then
            ' A plain Exception propagates out of Connect, and the port stays closed.
            Throw New System.Exception("No device found")
        End If
        Dim Device As ManagementObject = Collection.Cast(Of ManagementObject)().First()
        ' DeviceID of Win32_SerialPort is the port name, such as "COM3", that
        ' SerialPort.PortName expects.
        Return Device("DeviceID").ToString
    End Function

    'Connect K8101
    Sub Connect()
        port.BaudRate = 9600
        port.Parity = Parity.None
        port.StopBits = StopBits.One
        port.DataBits = 8
        ' PortName cannot be changed on an open SerialPort, so calling Connect while already
        ' connected throws here.
        port.PortName = GetPort()
        port.Open()

        ' Must come after Open, because Buzzer sends nothing while the port is closed. The
        ' single beep confirms the connection.
        Buzzer(1)
    End Sub

    'Check K8101 connected
    Function Connected() As Boolean
        Return port.IsOpen
    End Function

    'Disconnect K8101
    Sub Disconnect()
        port.Close()
    End Sub

    'Detect incoming data
    Private Sub PortDataReceived(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles port.DataReceived
        'Buttons data
        Dim BtnPress() As Byte = {&HFF, &H5, &HFF, &H4, &H0}
        Dim btnLongPress() As Byte = {&HFF, &H5, &HAA, &HAF, &H0}

        'Read incoming data
        Dim Data(4) As Byte
        ' A frame split across two events is read whole at the later one: its first bytes wait
        ' in the port's buffer until all 5 have arrived.
        If port.BytesToRead < 5 Then Exit Sub
        port.Read(Data, 0, 5)

        'Check which event is being fired
        If (Data(0) = BtnPress(0) And Data(1) = BtnPress(1) And Data(2) = BtnPress(2) And Data(3) = BtnPress(3) And Data(4) = BtnPress(4)) Then
            ' This handler runs on a thread-pool thread, so both events reach subscribers off
            ' the UI thread.
            RaiseEvent ButtonPressed()
        ElseIf (Data(0) = btnLongPress(0) And Data(1) = btnLongPress(1) And Data(2) = btnLongPress(2) And Data(3) = btnLongPress(3) And Data(4) = btnLongPress(4)) Then
            RaiseEvent ButtonLongPressed()
        End If
    End Sub

    'Draw Text
    Sub DrawText(ByVal str As String, ByVal size As K8101.TextSize, ByVal x1 As Byte, ByVal y1 As Byte, ByVal x2 As Byte)

        ' 513-byte buffer, sized to the frame once its length is known.
        Dim Data(512) As Byte
        Dim checksum As Byte = &H0
        Dim intCount As Integer
        Dim intCount2 As Integer
        Dim intLength As Integer = 0

        Dim [char] As Integer
        Dim fill As String = " "

        'Set all data to 0
        For intCount = 0 To 512
            Data(intCount) = &H0
        Next

        'Begin byte
        Data(0) = &HAA

        'Draw Text length
        intLength = Len(str)

        'If text is 120 characters long, add an extra space
        If (Len(str) = 120) Then
            intLength = intLength + 1
            str = str.Insert(120, fill)
        End If
        'If text is 119 characters long, add two extra spaces
        If (Len(str) = 119) Then
            intLength = intLength + 2
            str = str.Insert(119, fill)
            str = str.Insert(119, fill)
        End If

        'Total command length
        intLength = intLength + 9
        ReDim Preserve Data(intLength - 1)

        'command length LSB
        Data(1) = intLength And &HFF

        'command length MSB
        Data(2) = (intLength >> 8) And &HFF

        'LCD font size
        If (size = K8101.TextSize.Large) Then
            ' Large sends font code 4 and Small sends 5; the enum values themselves are never
            ' sent.
            Data(3) = &H4
        ElseIf (size = K8101.TextSize.Small) Then
            Data(3) = &H5
        End If

        'X1 position
        Data(4) = x1

        'Y1 position
        Data(5) = y1

        'X2 position
        Data(6) = x2

        'Fill text in series
        For intCount2 = 1 To (intLength - 9)
            ' Mid is 1-based, so character n goes to Data(n + 6), right after the three
            ' position bytes.
            [char] = Asc(Mid(str, intCount2, 1))
            Data(intCount2 + 6) = [char]
        Next

        'Calculate checksum
        checksum = &H0

        ' The checksum covers indices 1 to intLength - 3: length bytes, font, positions and
        ' text, but not the start byte. E.g. "Hi" gives intLength 11 and sums indices 1 to 8.
        For intCount = 1 To (intLength - 3)
            ' The sum is taken wider than a Byte and reduced mod 256, so it wraps instead of
            ' overflowing the Byte checksum.
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next

        'Add checksum
        ' After the loop intCount2 is one past the last character, so the checksum follows the
        ' text and the end byte closes the frame at the declared length.
        Data(intCount2 + 6) = checksum

        'End byte
        Data(intCount2 + 1 + 6) = &H55

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, intLength)
    End Sub

    Sub Invert(ByVal inverted As Boolean)
        'Variables
        Dim Data() As Byte = {&HAA, &H7, &H0, &H15, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Check if text has to be inverted
        If (inverted = True) Then
            Data(4) = &H1
        ElseIf (inverted = False) Then
            Data(4) = &H0
        End If

        'Calculate checksum
        For intCount = 1 To (4)
            ' Invert(True) sums 07 + 00 + 15 + 01 = 0x1D.
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(5) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 7)
    End Sub

    'Clear all text and graphics
    Sub ClearAll()
        'Data
        Dim Data() As Byte = {&HAA, &H6, &H0, &H2, &H8, &H55}
        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 6)
    End Sub

    'Clear text attributes
    Sub ClearAttributes()
        'Variables
        Dim Data() As Byte = {&HAA, &H6, &H0, &H3, &H9, &H55}

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 6)
    End Sub

    'Turn on buzzer
    Sub Buzzer(ByVal beeps As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H7, &H0, &H6, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change buzzer in data
        Data(4) = beeps

        'Calculate checksum
        For intCount = 1 To (4)
            ' Buzzer(1) sums 07 + 00 + 06 + 01 = 0x0E. ClearAll and ClearAttributes carry the
            ' same kind of sum precomputed in place: 06 + 00 + 02 = 08 and 06 + 00 + 03 = 09.
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(5) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 7)
    End Sub

    'Set backlight time
    Sub Backlight(ByVal seconds As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H7, &H0, &H14, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change backlight in data
        Data(4) = seconds

        'Calculate checksum
        For intCount = 1 To (4)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(5) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 7)
    End Sub

    'Set contrast
    Sub Contrast(ByVal contrast As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H7, &H0, &H11, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change contrast in data
        Data(4) = contrast

        'Calculate checksum
        For intCount = 1 To (4)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(5) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 7)
    End Sub

    'Draw Square
    Sub DrawSquare(ByVal x1 As Byte, ByVal y1 As Byte, ByVal w As Byte, ByVal h As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H10, &H0, &H7, &H0, &H0, &H0, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change square parameters in data
        Data(4) = x1
        Data(5) = y1
        Data(6) = w
        Data(7) = h

        'Calculate checksum
        For intCount = 1 To (7)
            ' Indices 1 to 7 are summed. E.g. DrawSquare(0, 0, 10, 10) gives 0x10 + 0x07 + 10
            ' + 10 = 0x2B.
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(8) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 10)
    End Sub

    'Erase Square
    Sub EraseSquare(ByVal x1 As Byte, ByVal y1 As Byte, ByVal w As Byte, ByVal h As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H10, &H0, &H8, &H0, &H0, &H0, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change square parameters in data
        Data(4) = x1
        Data(5) = y1
        Data(6) = w
        Data(7) = h

        'Calculate checksum
        For intCount = 1 To (7)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(8) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 10)
    End Sub

    'Draw Line
    Sub DrawLine(ByVal x1 As Byte, ByVal y1 As Byte, ByVal x2 As Byte, ByVal y2 As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H10, &H0, &H12, &H0, &H0, &H0, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change line parameters in data
        Data(4) = x1
        Data(5) = y1
        Data(6) = x2
        Data(7) = y2

        'Calculate checksum
        For intCount = 1 To (7)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(8) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 10)
    End Sub

    'Erase Line
    Sub EraseLine(ByVal x1 As Byte, ByVal y1 As Byte, ByVal x2 As Byte, ByVal y2 As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H10, &H0, &H13, &H0, &H0, &H0, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change line parameters in data
        Data(4) = x1
        Data(5) = y1
        Data(6) = x2
        Data(7) = y2

        'Calculate checksum
        For intCount = 1 To (7)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(8) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 10)
    End Sub

    'Draw Pixel
    Sub DrawPixel(ByVal x1 As Byte, ByVal y1 As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H8, &H0, &H9, &H0, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change pixel parameters in data
        Data(4) = x1
        Data(5) = y1

        'Calculate checksum
        For intCount = 1 To (5)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(6) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 8)
    End Sub

    'Erase Pixel
    Sub ErasePixel(ByVal x1 As Byte, ByVal y1 As Byte)
        'Variables
        Dim Data() As Byte = {&HAA, &H8, &H0, &H10, &H0, &H0, &H0, &H55}
        Dim checksum As Byte = &H0
        Dim intCount As Integer

        'Change pixel parameters in data
        Data(4) = x1
        Data(5) = y1

        'Calculate checksum
        For intCount = 1 To (5)
            checksum = ((Int(Data(intCount)) + checksum) Mod 256)
        Next
        'Add checksum
        Data(6) = checksum

        'Send data
        If (Connected() = True) Then port.Write(Data, 0, 8)
    End Sub

    'Draw image from png
    Sub DrawImage(ByVal strFileName As String)
        Dim intcount As Integer
        Dim intcount2 As Integer
        Dim Data(1030) As Byte
        Dim checksum As Byte
        Dim intbitcount As Integer
        Dim temp As Byte
        ' Throws if the file is missing or is not an image, before any size check is made.
        Dim bm As New Bitmap(strFileName)
        ' temparray has 1025 elements and the last is never written, so CopyTo puts a zero at
        ' Data(1028), which the checksum still covers.
        Dim temparray(1024) As Byte
        Dim arraycount As Integer = 1024
        Dim pixel As Color

        'Check the image dimensions
        If (bm.Height <> &H40) Or (bm.Width <> &H80) Then
            ' A wrongly sized image shows a modal message box, sends nothing and returns
            ' without an exception.
            MsgBox("Image has wrong dimensions. Dimensions should be 128 x 64.")
        ElseIf (bm.Height = &H40) And (bm.Width = &H80) Then
            ' Packs the 128x64 image into 1024 bytes: 8 horizontal bands of 8 rows, one byte
            ' per column, filled from the end of the array backwards.
            For intcount = 0 To 7
                For intcount2 = 0 To 127
                    temp = &H0
                    For intbitcount = 0 To 7
                        ' The mirrored x and band, together with the backward fill, cancel
                        ' out. Pixel (x, y) lands in temparray(y \ 8 * 128 + x) at bit y Mod
                        ' 8, with the top row of a band in the least significant bit. E.g. (5,
                        ' 10) goes to index 133, bit 2.
                        pixel = bm.GetPixel(127 - intcount2, ((7 - intcount) * 8) + (7 - intbitcount))
                        ' A pixel counts as set when any one channel is below 127, so a pure
                        ' red pixel is set.
                        If (pixel.R < 127) Or (pixel.G < 127) Or (pixel.B < 127) Then
                            temp = temp << 1
                            temp = temp Or &H1
                        Else
                            temp = temp << 1
                        End If
                    Next
                    arraycount -= 1
                    temparray(arraycount) = temp
                Next
            Next

            'Start byte
            Data(0) = &HAA
            'Command type
            Data(1) = &H6
            'Packet size LB
            Data(2) = &H4
            'Packet size UB
            Data(3) = &H1
            'Image data
            temparray.CopyTo(Data, 4)
            'Checksum
            For intcount = 1 To 1028
                checksum = ((Int(Data(intcount)) + checksum) Mod 256)
            Next
            Data(1029) = checksum
            'End byte
            Data(1030) = &H55

            'Send data
            If (Connected() = True) Then port.Write(Data, 0, Data.Length)
        End If
        bm.Dispose()
    End Sub
End Class
