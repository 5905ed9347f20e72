' Stand-in for the K8101 board on USB: the display's end of a pty pair made by socat.
' Usage: K8101Emulator DEVICE PNG
' Reads the frames that the K8101 component writes to DEVICE, prints one decoded line per frame,
' keeps a 128x64 picture of the LCD and writes it to PNG after each frame. A line "short" or
' "long" on standard input presses the button: the matching frame is sent back on DEVICE.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Module Emulator
    Private device As FileStream
    Private lcd As New Bitmap(128, 64, PixelFormat.Format24bppRgb)
    Private inverted As Boolean

    Sub Main(args() As String)
        device = New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Dim answer As New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim buttons As New Threading.Thread(Sub() PressButtons(answer)) With {.IsBackground = True}
        buttons.Start()
        Draw(Sub(g) g.Clear(Color.White))
        Save(args(1))
        Do
            Dim start As Integer = device.ReadByte()
            If start = -1 Then Exit Do
            ' A byte between frames is no command: it is logged and skipped.
            If start <> &HAA Then
                Log(String.Format("Stray byte &H{0:X2}", start))
                Continue Do
            End If
            Dim head() As Byte = ReadBytes(3)
            Dim frame() As Byte
            Dim size As Integer = FrameSize(head)
            If size = 0 Then
                Log(String.Format("Unknown command &H{0:X2}", head(2)))
                Continue Do
            End If
            frame = {CByte(&HAA)}.Concat(head).Concat(ReadBytes(size - 4)).ToArray()
            Dim sum As Integer = 0
            For index As Integer = 1 To size - 3
                sum = (sum + frame(index)) Mod 256
            Next
            If frame(size - 2) <> sum Or frame(size - 1) <> &H55 Then
                Log(String.Format("Bad checksum: got &H{0:X2}, expected &H{1:X2}, end &H{2:X2}", frame(size - 2), sum, frame(size - 1)))
                Continue Do
            End If
            Log(Decode(frame) & String.Format(" checksum=&H{0:X2}", sum))
            Save(args(1))
        Loop
    End Sub

    ' The whole frame's length, from its start byte to its end byte &H55, by command code.
    Private Function FrameSize(head() As Byte) As Integer
        Select Case head(2)
            Case &H1 : Return 1031                         ' image: &HAA &H06 &H04 &H01, 1024 bytes, 0, checksum, end
            Case &H2, &H3 : Return 6                       ' clear all, clear attributes
            Case &H4, &H5 : Return head(0) + head(1) * 256    ' text: its own length
            Case &H6, &H11, &H14, &H15 : Return 7          ' buzzer, contrast, backlight, invert
            Case &H7, &H8, &H12, &H13 : Return 10          ' squares and lines
            Case &H9, &H10 : Return 8                      ' pixels
        End Select
        Return 0
    End Function

    Private Function Decode(f() As Byte) As String
        Select Case f(3)
            Case &H1
                Dim shown As Integer = 0
                For x As Integer = 0 To 127
                    For y As Integer = 0 To 63
                        Dim black As Boolean = (f(4 + (y \ 8) * 128 + x) >> (y Mod 8) And 1) = 1
                        If black Then shown += 1
                        lcd.SetPixel(x, y, If(black, Color.Black, Color.White))
                    Next
                Next
                Return "DrawImage " & shown & " pixels"
            Case &H2
                Draw(Sub(g) g.Clear(Color.White))
                inverted = False
                Return "ClearAll"
            Case &H3
                inverted = False
                Return "ClearAttributes"
            Case &H4, &H5
                Dim length As Integer = f(1) + f(2) * 256 - 9
                Dim text As String = System.Text.Encoding.GetEncoding(28591).GetString(f, 7, length)
                Dim large As Boolean = f(3) = &H4
                Draw(Sub(g)
                         g.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit
                         Using font As New Font(FontFamily.GenericMonospace, If(large, 8, 6), GraphicsUnit.Pixel)
                             g.DrawString(text, font, Brushes.Black, New RectangleF(f(4), f(5), Math.Max(1, f(6) - f(4)), 64 - f(5)))
                         End Using
                     End Sub)
                Return String.Format("DrawText {0} x1={1} y1={2} x2={3} ""{4}""", If(large, "Large", "Small"), f(4), f(5), f(6), text)
            ' The board itself sounds its buzzer and changes contrast and backlight; these three
            ' commands only produce a log line here and leave the picture as it is.
            Case &H6 : Return "Buzzer " & f(4)
            Case &H11 : Return "Contrast " & f(4)
            Case &H14 : Return "Backlight " & f(4)
            Case &H15
                inverted = f(4) <> 0
                Return "Invert " & If(inverted, "On", "Off")
            Case &H7, &H8
                Dim pen As Pen = If(f(3) = &H7, Pens.Black, Pens.White)
                Draw(Sub(g) g.DrawRectangle(pen, f(4), f(5), Math.Max(0, f(6) - 1), Math.Max(0, f(7) - 1)))
                Return String.Format("{0} {1} {2} {3} {4}", If(f(3) = &H7, "DrawSquare", "EraseSquare"), f(4), f(5), f(6), f(7))
            Case &H12, &H13
                Dim pen As Pen = If(f(3) = &H12, Pens.Black, Pens.White)
                Draw(Sub(g) g.DrawLine(pen, f(4), f(5), f(6), f(7)))
                Return String.Format("{0} {1} {2} {3} {4}", If(f(3) = &H12, "DrawLine", "EraseLine"), f(4), f(5), f(6), f(7))
            Case Else
                If f(4) < 128 And f(5) < 64 Then lcd.SetPixel(f(4), f(5), If(f(3) = &H9, Color.Black, Color.White))
                Return String.Format("{0} {1} {2}", If(f(3) = &H9, "DrawPixel", "ErasePixel"), f(4), f(5))
        End Select
    End Function

    Private Sub Draw(paint As Action(Of Graphics))
        Using g As Graphics = Graphics.FromImage(lcd)
            paint(g)
        End Using
    End Sub

    ' The picture as the LCD shows it: inverted when the device is told so.
    Private Sub Save(path As String)
        Using shown As New Bitmap(lcd)
            If inverted Then
                For x As Integer = 0 To 127
                    For y As Integer = 0 To 63
                        Dim c As Color = shown.GetPixel(x, y)
                        shown.SetPixel(x, y, Color.FromArgb(255 - c.R, 255 - c.G, 255 - c.B))
                    Next
                Next
            End If
            shown.Save(path & ".new", ImageFormat.Png)
        End Using
        File.Copy(path & ".new", path, True)
    End Sub

    Private Function ReadBytes(count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim read As Integer = device.Read(data, done, count - done)
            If read = 0 Then Throw New EndOfStreamException()
            done += read
        End While
        Return data
    End Function

    Private Sub PressButtons(answer As FileStream)
        Do
            Dim request As String = Console.ReadLine()
            If request Is Nothing Then Return
            Select Case request.Trim().ToLowerInvariant()
                Case "short" : answer.Write({&HFF, &H5, &HFF, &H4, &H0}, 0, 5)
                Case "long" : answer.Write({&HFF, &H5, &HAA, &HAF, &H0}, 0, 5)
                Case Else : Continue Do
            End Select
            answer.Flush()
            Log("Button " & request.Trim())
        Loop
    End Sub

    Private Sub Log(line As String)
        SyncLock lcd
            Console.WriteLine(line)
            Console.Out.Flush()
        End SyncLock
    End Sub
End Module
