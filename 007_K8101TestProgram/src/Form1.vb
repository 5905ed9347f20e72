Imports Elnolor.Kits

Public Class Form1

    'Initializes the Globals
    Private myPort As Array 'COM port Array for connection
    Private DateString As String 'String for drawing date
    Private SendDateBig As Boolean 'Boolean to determine if small or big date needs to be displayed
    ''' <summary>
    ''' These are Byte fields, so every parsed coordinate must be 0 to 255. Other text, such as 300
    ''' or a word, is refused with a message by the button that reads it (see WrongValue).
    ''' </summary>
    Private x1, y1, x2, y2, w, h As Byte 'Object coordinates

    'Function: 'Form1_load'
    'This function connects to the device, sets the label to current date and time, and starts the timer
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs before the form is first shown, so a failed connection shows its message box
        ' before the window appears. The tester can retry later with the Connect button.
        Connect()
        ' Assigning the DateTime to Text converts it with the current culture's format, so the
        ' text sent to the device depends on the PC's regional settings.
        Datelbl.Text = DateTime.Now
        ' The timer starts whether or not Connect succeeded, so the clock label keeps updating
        ' without a device.
        Timer1.Start()
    End Sub

    'Function; 'Connect'
    'This function connects to the device
    'If there is no device connected it will catch the error and show an messagebox stating that there is no device connected
    Private Sub Connect()
        Try
            ' A failure only shows a message box. The form stays usable and every later device
            ' call runs without a connection.
            Display.Connect()
        Catch ex As Exception
            MsgBox("No device detected! Connect the device and click connect in the application.", MsgBoxStyle.Exclamation, "No Device")
        End Try
    End Sub

    'Function; 'Disconnect'
    'This function disconnects from the device
    'If there is no device connected it will catch the error and ignore it
    Private Sub Disconnect()
        Try
            Display.Disconnect()
        Catch ex As Exception

        End Try
    End Sub

    'Function: 'WrongValue'
    'This function tells the user that a value box holds no whole number from 0 to 255; nothing is sent
    Private Sub WrongValue()
        MsgBox("Enter whole numbers from 0 to 255.", MsgBoxStyle.Exclamation, "Wrong Value")
    End Sub

    'Function: 'Timer1_Tick'
    'This function sets the label text on every tick to the current date and time
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Datelbl.Text = DateTime.Now
        ' The label is reset every tick (Interval 1000 ms), so a press message stays visible for
        ' at most about one second.
        Label1.Text = "Button not pressed"
    End Sub

    'Function: 'ClearAllbtn_Click'
    'This function clears all the attributes and characters on the device
    Private Sub ClearAllbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllbtn.Click
        Display.ClearAll()
    End Sub

    'Function: 'ClearAttbtn_Click'
    'This function clears the attributes on the device
    Private Sub ClearAttbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAttbtn.Click
        Display.ClearAttributes()
    End Sub

    'Function: 'Datebtn_Click'
    'This function retrieves the x1, y1 and x2 coordinates and sends them with the Datestring to the 'K8101.Drawtext' function to display the Datestring text on the device with a big font size
    Private Sub Datebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Datebtn.Click
        Try
            x1 = Int32.Parse(x1txtbx.Text)
            y1 = Int32.Parse(y1txtbx.Text)
            x2 = Int32.Parse(x2txtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        ' This is the label text from the last tick, so it can be up to one second behind the
        ' clock.
        DateString = Datelbl.Text
        Display.DrawText(DateString, K8101.TextSize.Large, x1, y1, x2)
    End Sub

    'Function: 'DateSmallbtn_Click'
    'This function retrieves the x1, y1 and x2 coordinates and sends them with the Datestring to the 'K8101.Drawtext' function to display the Datestring text on the device with a small font size
    Private Sub DateSmallbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateSmallbtn.Click
        Try
            x1 = Int32.Parse(x1txtbx.Text)
            y1 = Int32.Parse(y1txtbx.Text)
            x2 = Int32.Parse(x2txtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        DateString = Datelbl.Text
        Display.DrawText(DateString, K8101.TextSize.Small, x1, y1, x2)
    End Sub

    'Function: 'Button1_Click'
    'This function sends the 'Tekst1' string to the 'K8101.Drawtext' function to display the Tekst1 text on the device with a small font size hardcoded
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Tekst1 As String = "Watch this: 'Gangnam Style' and 'Call Me Maybe' meet at last in YouTube's Rewind 2012 mash-up video http://t.co/f3A6Be123"
        ' The values 0, 0, 128 are the same as the defaults in the x1, y1 and x2 text boxes.
        Display.DrawText(Tekst1, K8101.TextSize.Small, 0, 0, 128)
    End Sub

    'Function: 'Button3_Click'
    'This function sends the 'Tekst2' string to the 'K8101.Drawtext' function to display the Tekst2 text on the device with a big font size hardcoded
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Tekst2 As String = "Lorem Ipsum is simply dummy text of the printing and typesetting industry. Lorem Ipsum has been the industry's standard dummy text ever since the 1500s."
        Display.DrawText(Tekst2, K8101.TextSize.Large, 0, 0, 128)
    End Sub

    'Function: 'Button2_Click'
    'This function sends the buzzer value to the 'K8101.Buzzer' function which activates the buzzer with the chosen value
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The value must fit the Byte that Buzzer takes. The text box limits input to three
        ' characters, which still allows 256 to 999.
        Try
            Display.Buzzer(Int32.Parse(Buzzertxtbx.Text))
        Catch ex As Exception
            WrongValue()
        End Try
    End Sub

    'Function: 'Button4_Click'
    'This function retrieves the x1, y1, width and height coordinates and sends them to the 'K8101.DrawSquare' function to draw a square on the device with those values
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' MaxLength 3 on these boxes still allows values from 256 to 999, which do not fit the
        ' Byte fields and are refused.
        Try
            x1 = Int32.Parse(sqx1txtbx.Text)
            y1 = Int32.Parse(sqy1txtbx.Text)
            w = Int32.Parse(sqwtxtbx.Text)
            h = Int32.Parse(sqhtxtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        Display.DrawSquare(x1, y1, w, h)
    End Sub

    'Function: 'Button5_Click'
    'This function retrieves the x1, y1, width and height coordinates and sends them to the 'K8101.EraseSquare' function to erase the square on the device with those values
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            x1 = Int32.Parse(sqx1txtbx.Text)
            y1 = Int32.Parse(sqy1txtbx.Text)
            w = Int32.Parse(sqwtxtbx.Text)
            h = Int32.Parse(sqhtxtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        Display.EraseSquare(x1, y1, w, h)
    End Sub

    'Function: 'Button6_Click'
    'This function retrieves the x1 and y1 coordinates and sends them to the 'K8101.DrawPixel' function to draw a pixel on the device with those coordinates
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            x1 = Int32.Parse(pxx1txtbx.Text)
            y1 = Int32.Parse(pxy1txtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        Display.DrawPixel(x1, y1)
    End Sub

    'Function: 'Button7_Click'
    'This function retrieves the x1 and y1 coordinates and sends them to the 'K8101.ErasePixel' function to erase the pixel on the device with those coordinates
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            x1 = Int32.Parse(pxx1txtbx.Text)
            y1 = Int32.Parse(pxy1txtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        Display.ErasePixel(x1, y1)
    End Sub

    'Function: 'Contrast_Click'
    'This function retrieves the contrast value and sends it to the 'K8101.Contrast' function to set the contrast of the display to the chosen value
    Private Sub Contrast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Contrast.Click
        ' The contrast text box has no MaxLength; a value that is no Byte is refused.
        Try
            Display.Contrast(Int32.Parse(cntrsttxtbx.Text))
        Catch ex As Exception
            WrongValue()
        End Try
    End Sub

    'Function: 'Button9_Click'
    'This function retrieves the x1, y1, x2 and y2 coordinates and sends them to the 'K8101.DrawLine' function to draw a line on the device with those coordinates
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            x1 = Int32.Parse(lnx1txtbx.Text)
            y1 = Int32.Parse(lny1txtbx.Text)
            x2 = Int32.Parse(lnx2txtbx.Text)
            y2 = Int32.Parse(lny2txtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        Display.DrawLine(x1, y1, x2, y2)
    End Sub

    'Function: 'Button8_Click'
    'This function retrieves the x1, y1, x2 and y2 coordinates and sends them to the 'K8101.EraseLine' function to erase a line on the device with those coordinates
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            x1 = Int32.Parse(lnx1txtbx.Text)
            y1 = Int32.Parse(lny1txtbx.Text)
            x2 = Int32.Parse(lnx2txtbx.Text)
            y2 = Int32.Parse(lny2txtbx.Text)
        Catch ex As Exception
            WrongValue()
            Return
        End Try
        Display.EraseLine(x1, y1, x2, y2)
    End Sub

    'Function: 'ShowLabelLong'
    'This function sets the label on the form to tell the user the long button was pressed (using a Delegate)
    Private Sub ShowLabelLong()
        Label1.Text = "Button long pressed"
    End Sub

    'Function: 'ShowLabel'
    'This function sets the label on the form to tell the user the standard button pressed (using a Delegate)
    Private Sub ShowLabel()
        Label1.Text = "Button pressed"
    End Sub

    ''' <summary>
    ''' The signature has no parameters and no return value, matching ShowLabel and ShowLabelLong.
    ''' </summary>
    Private Delegate Sub startDelegate()

    'Function: 'Button10_Click'
    'This function sends the path to the image ("images/background.bmp") to the 'K8101.DrawImage' function to display the background.bmp image on the device
    'The image must be 128x64 pixels in size
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' The path is relative to the executable folder, so the image must sit in an images
        ' subfolder next to it. The forward slash is a separator on every system; a backslash
        ' would stay part of the file name under Mono.
        Display.DrawImage(Application.StartupPath & "/images/background.bmp")
    End Sub

    'Function: 'Button11_Click'
    'This function attains the backlight value and sends it to the 'K8101.Backlight' function to set the backlight of the display to the chosen value
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            Display.Backlight(Int32.Parse(Backlighttxtbx.Text))
        Catch ex As Exception
            WrongValue()
        End Try
    End Sub

    'Function: 'btnInvertON_Click'
    'This function sends the True value to the 'K8101.Invert' function to invert the display
    Private Sub btnInvertON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvertON.Click
        Display.Invert(True)
    End Sub

    'Function: 'btnInvertOFF_Click'
    'This function sends the False value to the 'K8101.Invert' function to disable the inverting of the display
    Private Sub btnInvertOFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvertOFF.Click
        Display.Invert(False)
    End Sub

    'Function: 'Button12_Click'
    'This function connects to the device (according to the 'Connect' function)
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Connect()
    End Sub

    'Function: 'Button13_Click'
    'This function disconnects from the device (according to the 'Disconnect' function)
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Disconnect()
    End Sub

    'Function: 'Display_ButtonLongPressed'
    'This function waits for a message on the device when a button with the 'long press' action has been pressed
    'If that event is triggered this functions clears all characters and attributes, draws-in the 'Button long pressed!' text on the device
    'and, with the use of a delegate, calls the 'ShowLabelLong' function to alter the label on the form to display: "Button long pressed"
    Private Sub Display_ButtonLongPressed() Handles Display.ButtonLongPressed
        Dim Tekst3 As String = "Button long pressed!"
        ' The device is cleared before the text is drawn, so the message replaces whatever was on
        ' screen.
        Display.ClearAll()
        ' The shorter message below starts at x 20 instead of 7. Both use y 25 and x2 128.
        Display.DrawText(Tekst3, K8101.TextSize.Large, 7, 25, 128)
        ' Device button events may arrive on a thread other than the UI thread, and form controls
        ' may only be changed on the UI thread. Invoke runs the label update there and waits until
        ' it finishes.
        If (Me.InvokeRequired) Then
            Me.Invoke(New startDelegate(AddressOf ShowLabelLong))
        Else
            ShowLabelLong()
        End If
    End Sub

    'Function: 'Display_ButtonPressed'
    'This function waits for a message on the device when a button with the 'press' action has been pressed
    'If that event is triggered this functions clears all characters and attributes, draws-in the 'Button pressed!' text on the device
    'and, with the use of a delegate, calls the 'ShowLabel' function to alter the label on the form to display: "Button pressed"
    Private Sub Display_ButtonPressed() Handles Display.ButtonPressed
        Dim Tekst4 As String = "Button pressed!"
        Display.ClearAll()
        Display.DrawText(Tekst4, K8101.TextSize.Large, 20, 25, 128)
        ' This is the same UI-thread check as for the long press. The device drawing above has
        ' already run on the thread that raised the event.
        If (Me.InvokeRequired) Then
            Me.Invoke(New startDelegate(AddressOf ShowLabel))
        Else
            ShowLabel()
        End If
    End Sub
End Class
