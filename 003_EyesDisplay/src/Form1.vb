' Drives a small external display as a pair of eyes that follow the mouse. A timer compares the
' cursor with a box in the middle of the combined screen area and turns the result into an image
' name. It then draws the matching bitmap from the images folder beside the executable. Animate
' writes that name into the shared Send field, and SendEyes draws only when it differs from
' SendLast, so ticks over the same spot send nothing to the device. Device button events toggle
' the window or play a short flashing effect, and menu items add or remove a per-user Run registry
' entry that is mirrored in the saved Startup setting.
Imports Elnolor.Kits
Imports System
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Public Class Form1

#Region "VARS"

    Dim sxmin, sxmax, symin, symax As Integer

#End Region

#Region "FUNCTIONS"

#End Region

#Region "FORM EVENTS"

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '' Connect to device
        Start()
        ' Without a device Connect has closed the form, so nothing more is started.
        If Not Display.Connected() Then Exit Sub

        ' The saved Startup setting decides which of the two menu items is shown, so only the one
        ' that changes the current state is offered.
        If My.Settings.Startup = True Then
            DisableRunOnStartup.Visible = True
            RunOnStartup.Visible = False
        ElseIf My.Settings.Startup = False Then
            DisableRunOnStartup.Visible = False
            RunOnStartup.Visible = True
        End If
        
        ' The backlight and timer are started here, after the connection check, so no drawing is
        ' attempted without a device.
        Display.Backlight(255)
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Because Connect calls Close when no device is found, this handler also runs in that case.
    ''' The empty Catch swallows any failure from the device calls, so the form still closes.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim Message As String = "Bye Bye!"
            ' The timer stops first so a tick cannot draw an eye image over the farewell text.
            Timer1.Stop()
            Display.ClearAll()
            Display.DrawText(Message, K8101.TextSize.Large, 43, 25, 128)
            Display.Backlight(5)
            Disconnect()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "CONNECT AND DISCONNECT"
    ''' <summary>
    ''' The form starts hidden and minimized, so the menu item is set to offer Show.
    ''' </summary>
    Private Sub Start()
        Connect()
        Display.Backlight(255)
        Me.Hide()
        Me.WindowState = FormWindowState.Minimized
        If Me.WindowState = FormWindowState.Minimized Then
            HideToolStripMenuItem.Text = "Show Eyes Display"
        ElseIf Me.WindowState = FormWindowState.Normal Then
            HideToolStripMenuItem.Text = "Hide Eyes Display"
        End If
    End Sub

    ''' <summary>
    ''' Any exception from Display.Connect is treated as no device being present.
    ''' </summary>
    Private Sub Connect()
        Try
            Display.Connect()
        Catch ex As Exception
            MsgBox("No device detected! Click OK to exit the application.", vbExclamation, "No Device")
            Close()
        End Try
    End Sub

    Private Sub Disconnect()
        ''Disconnect from device
        Try
            Display.Disconnect()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "MOUSE TRACKING"

    ''' <summary>
    ''' Cursor.Position is in screen coordinates, matching the box from GetBoundsRect. The corners
    ''' are tested first, then the sides, and only a cursor inside the box's column reaches the
    ''' Y-only tests. The comparisons are strict, so a point exactly on an edge counts as inside on
    ''' that axis. With bounds 720,405 to 1200,675, a cursor at (100,500) has X below Left and Y
    ''' between Top and Bottom, so it gives MiddleLeft.
    ''' </summary>
    Public Function GetCursorPosition(ByVal bounds As Rectangle) As CursorPosition

        If (Cursor.Position.X < bounds.Left And Cursor.Position.Y < bounds.Top) Then
            Return CursorPosition.TopLeft
        ElseIf (Cursor.Position.X > bounds.Right And Cursor.Position.Y < bounds.Top) Then
            Return CursorPosition.TopRight
        ElseIf (Cursor.Position.X < bounds.Left And Cursor.Position.Y < bounds.Bottom) Then
            Return CursorPosition.MiddleLeft
        ElseIf (Cursor.Position.X > bounds.Right And Cursor.Position.Y < bounds.Bottom) Then
            Return CursorPosition.MiddleRight
        ElseIf (Cursor.Position.X < bounds.Left And Cursor.Position.Y > bounds.Bottom) Then
            Return CursorPosition.BottomLeft
        ElseIf (Cursor.Position.X > bounds.Right And Cursor.Position.Y > bounds.Bottom) Then
            Return CursorPosition.BottomRight
        Else
            If Cursor.Position.Y < bounds.Top Then
                Return CursorPosition.TopCenter
            ElseIf Cursor.Position.Y > bounds.Bottom Then
                Return CursorPosition.BottomCenter
            Else
                Return CursorPosition.MiddleCenter
            End If
        End If

    End Function

    ''' <summary>
    ''' Each tick reclassifies the cursor and reads the buttons, then draws only if the resulting
    ''' image name changed.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Animate(GetCursorPosition(GetBoundsRect), System.Windows.Forms.Control.MouseButtons)
        SendEyes()
    End Sub

    ''' <summary>
    ''' The min and max values start at 0, so the origin is always inside the combined area, even
    ''' when every screen lies at positive coordinates.
    ''' </summary>
    Public Function GetBoundsRect() As Rectangle

        Dim ratio As Double = 0.25

        Dim minLeft, minTop, maxRight, maxBottom, height, width As Integer
        For Each screen As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
            minLeft = Math.Min(screen.Bounds.Left, minLeft)
            maxRight = Math.Max(screen.Bounds.Right, maxRight)
            minTop = Math.Min(screen.Bounds.Top, minTop)
            maxBottom = Math.Max(screen.Bounds.Bottom, maxBottom)
        Next
        width = maxRight - minLeft
        height = maxBottom - minTop

        ' The box is a quarter of the width and height, centred on the combined area. For one
        ' 1920x1080 screen: X = 0 + 960 - 240 = 720, Y = 0 + 540 - 135 = 405, size 480x270. Adding
        ' a 1920-wide screen to the left gives minLeft -1920 and width 3840, so X = -480 and width
        ' 960.
        Dim rect As New Rectangle(CInt(minLeft + (((width / 2) - (((width) * ratio) / 2)))), CInt(minTop + (((height / 2) - (((height) * ratio) / 2)))), CInt((width) * ratio), CInt((height) * ratio))
        Return rect
    End Function

    ''' <summary>
    ''' The member names matter beyond the enum, because Animate and SendEyes compare them as
    ''' strings and SendEyes uses them as bitmap file names.
    ''' </summary>
    Public Enum CursorPosition
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

#End Region

#Region "ANIMATION"

    ''' <summary>
    ''' Every enum value copies its own name into Send, so before the button checks Send always
    ''' equals position.ToString.
    ''' </summary>
    Public Sub Animate(ByVal position As CursorPosition, ByVal buttons As System.Windows.Forms.MouseButtons)
        ''DONT CHANGE ON CHANGE CURSOR FUNCTION
        lblPosition.Text = position.ToString
        If position.ToString = "MiddleCenter" Then
            Send = position.ToString
        ElseIf position.ToString = "BottomCenter" Then
            Send = position.ToString
        ElseIf position.ToString = "TopCenter" Then
            Send = position.ToString
        ElseIf position.ToString = "TopLeft" Then
            Send = position.ToString
        ElseIf position.ToString = "TopRight" Then
            Send = position.ToString
        ElseIf position.ToString = "BottomLeft" Then
            Send = position.ToString
        ElseIf position.ToString = "BottomRight" Then
            Send = position.ToString
        ElseIf position.ToString = "MiddleRight" Then
            Send = position.ToString
        ElseIf position.ToString = "MiddleLeft" Then
            Send = position.ToString
        End If

        ' These checks run after the position, so a held button replaces the position image. If
        ' several are held, the last one set (middle) wins.
        If (Control.MouseButtons And System.Windows.Forms.MouseButtons.Left) Then
            lblMouseLeft.Text = "Down"
            Send = "LeftClick"
        Else
            lblMouseLeft.Text = "Up"
        End If

        If (Control.MouseButtons And System.Windows.Forms.MouseButtons.Right) Then
            lblMouseRight.Text = "Down"
            Send = "RightClick"
        Else
            lblMouseRight.Text = "Up"
        End If

        If (Control.MouseButtons And System.Windows.Forms.MouseButtons.Middle) Then
            lblMouseMiddle.Text = "Down"
            Send = "MiddleClick"
        Else
            lblMouseMiddle.Text = "Up"
        End If
    End Sub

    ''' <summary>
    ''' Send and SendLast are shared by Animate, SendEyes and Crazy. Both start as Nothing, so the
    ''' first tick with a position always draws.
    ''' </summary>
    Dim Send As String
    Dim SendLast As String
    ''' <summary>
    ''' Sleep blocks the calling thread. Crazy runs on the UI thread, so the form stops responding
    ''' during its effect.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' Each image path is StartupPath plus "/images/" plus the name plus ".bmp". The click images
    ''' set the backlight to 0 and the position images set it to 255.
    ''' </summary>
    Sub SendEyes()
        If Send = SendLast Then
            Exit Sub
        End If
        SendLast = Send
        If Send = "MiddleCenter" Then
            Display.DrawImage(Application.StartupPath & "/images/MiddleCenter.bmp")
            Display.Backlight(255)
        ElseIf Send = "BottomCenter" Then
            Display.DrawImage(Application.StartupPath & "/images/BottomCenter.bmp")
            Display.Backlight(255)
        ElseIf Send = "TopCenter" Then
            Display.DrawImage(Application.StartupPath & "/images/TopCenter.bmp")
            Display.Backlight(255)
        ElseIf Send = "TopLeft" Then
            Display.DrawImage(Application.StartupPath & "/images/TopLeft.bmp")
            Display.Backlight(255)
        ElseIf Send = "TopRight" Then
            Display.DrawImage(Application.StartupPath & "/images/TopRight.bmp")
            Display.Backlight(255)
        ElseIf Send = "BottomLeft" Then
            Display.DrawImage(Application.StartupPath & "/images/BottomLeft.bmp")
            Display.Backlight(255)
        ElseIf Send = "BottomRight" Then
            Display.DrawImage(Application.StartupPath & "/images/BottomRight.bmp")
            Display.Backlight(255)
        ElseIf Send = "MiddleLeft" Then
            Display.DrawImage(Application.StartupPath & "/images/MiddleLeft.bmp")
            Display.Backlight(255)
        ElseIf Send = "MiddleRight" Then
            Display.DrawImage(Application.StartupPath & "/images/MiddleRight.bmp")
            Display.Backlight(255)
        ElseIf Send = "LeftClick" Then
            Display.DrawImage(Application.StartupPath & "/images/LeftClick.bmp")
            Display.Backlight(0)
        ElseIf Send = "RightClick" Then
            Display.DrawImage(Application.StartupPath & "/images/RightClick.bmp")
            Display.Backlight(0)
        ElseIf Send = "MiddleClick" Then
            Display.DrawImage(Application.StartupPath & "/images/MiddleClick.bmp")
            Display.Backlight(0)
        End If
    End Sub

    ''' <summary>
    ''' Device events are passed through this delegate to the UI thread whenever InvokeRequired
    ''' reports that they arrived on another thread.
    ''' </summary>
    Private Delegate Sub startDelegate()

    Private Sub Display_ButtonLongPressed() Handles Display.ButtonLongPressed
        If Me.InvokeRequired Then
            Me.Invoke(New startDelegate(AddressOf HideShow))
        Else
            HideShow()
        End If
    End Sub

    ''' <summary>
    ''' The menu text is always set to the action the next call would take.
    ''' </summary>
    Private Sub HideShow()
       ' Only the Minimized and Normal states toggle. Any other state leaves the window as it is.
       ' A hidden window counts as minimized, as Windows keeps it: Mono reads its state as Normal.
       If Me.WindowState = FormWindowState.Minimized Or Not Me.Visible Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            HideToolStripMenuItem.Text = "Hide Eyes Display"
        ElseIf Me.WindowState = FormWindowState.Normal Then
        Me.Hide()
        Me.WindowState = FormWindowState.Minimized
           HideToolStripMenuItem.Text = "Show Eyes Display"
        End If
    End Sub

    Private Sub HideToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HideToolStripMenuItem.Click
        HideShow()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub DisableRunOnStartup_Click(sender As System.Object, e As System.EventArgs) Handles DisableRunOnStartup.Click
        Try
            ' The Run key under HKEY_CURRENT_USER is opened writable. If the value is absent or
            ' the key cannot be opened, the Catch still resets the menu and saves Startup as
            ' False, so both paths end in the same state.
            Using versionkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion"), runkey As Microsoft.Win32.RegistryKey = versionkey.OpenSubKey("Run", True)
                runkey.DeleteValue("Eyes Display")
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

    Private Sub RunOnStartup_Click(sender As System.Object, e As System.EventArgs) Handles RunOnStartup.Click
        ' The executable path is wrapped in quotes so that a path containing spaces is read as one
        ' command. There is no Try here, so if the registry write fails, the menu and the setting
        ' stay unchanged.
        Using versionkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion"), runkey As Microsoft.Win32.RegistryKey = versionkey.OpenSubKey("Run", True)
            runkey.SetValue("Eyes Display", Chr(34) & System.Windows.Forms.Application.ExecutablePath() & Chr(34))
        End Using
        RunOnStartup.Visible = False
        DisableRunOnStartup.Visible = True
        My.Settings.Startup = True
        My.Settings.Save()
    End Sub


    Private Sub Display_ButtonPressed() Handles Display.ButtonPressed
        If Me.InvokeRequired Then
            Me.Invoke(New startDelegate(AddressOf Crazy))
        Else
            Crazy()
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped so no tick draws over the flashing image while the effect runs.
    ''' </summary>
    Private Sub Crazy()
        Timer1.Stop()
        Display.DrawImage(Application.StartupPath & "/images/MiddleClick.bmp")
        Display.Buzzer(20)
        ' The loop runs 11 times at 60 ms each, so the flashing lasts about 660 ms plus the time
        ' taken by the device calls.
        For cc As Byte = 0 To 10
            Sleep(30)
            Display.Backlight(0)
            Sleep(30)
            Display.Backlight(255)
        Next
        ' Clearing SendLast forces the next SendEyes to redraw whatever Animate picks, replacing
        ' the click image left on the display.
        SendLast = ""
        Send = "MiddleCenter"
        Timer1.Start()
    End Sub

#End Region

End Class
