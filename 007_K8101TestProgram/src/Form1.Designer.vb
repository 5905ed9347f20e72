<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Datelbl = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Datebtn = New System.Windows.Forms.Button()
        Me.ClearAttbtn = New System.Windows.Forms.Button()
        Me.ClearAllbtn = New System.Windows.Forms.Button()
        Me.x1txtbx = New System.Windows.Forms.TextBox()
        Me.y1txtbx = New System.Windows.Forms.TextBox()
        Me.x2txtbx = New System.Windows.Forms.TextBox()
        Me.DateSmallbtn = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Buzzertxtbx = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.sqx1txtbx = New System.Windows.Forms.TextBox()
        Me.sqy1txtbx = New System.Windows.Forms.TextBox()
        Me.sqwtxtbx = New System.Windows.Forms.TextBox()
        Me.sqhtxtbx = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.pxy1txtbx = New System.Windows.Forms.TextBox()
        Me.pxx1txtbx = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Contrast = New System.Windows.Forms.Button()
        Me.cntrsttxtbx = New System.Windows.Forms.TextBox()
        Me.lny2txtbx = New System.Windows.Forms.TextBox()
        Me.lnx2txtbx = New System.Windows.Forms.TextBox()
        Me.lny1txtbx = New System.Windows.Forms.TextBox()
        Me.lnx1txtbx = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Backlighttxtbx = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.btnInvertON = New System.Windows.Forms.Button()
        Me.btnInvertOFF = New System.Windows.Forms.Button()
        Me.Display = New Elnolor.Kits.K8101(Me.components)
        Me.Button12 = New System.Windows.Forms.Button()
        Me.gpConnection = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.gpConnection.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Datelbl
        '
        Me.Datelbl.AutoSize = True
        Me.Datelbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Datelbl.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Datelbl.Location = New System.Drawing.Point(10, 261)
        Me.Datelbl.Name = "Datelbl"
        Me.Datelbl.Size = New System.Drawing.Size(40, 13)
        Me.Datelbl.TabIndex = 0
        Me.Datelbl.Text = "Datelbl"
        Me.Datelbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Datebtn
        '
        Me.Datebtn.Location = New System.Drawing.Point(10, 287)
        Me.Datebtn.Name = "Datebtn"
        Me.Datebtn.Size = New System.Drawing.Size(67, 28)
        Me.Datebtn.TabIndex = 27
        Me.Datebtn.Text = "Date"
        Me.Datebtn.UseVisualStyleBackColor = True
        '
        'ClearAttbtn
        '
        Me.ClearAttbtn.Location = New System.Drawing.Point(83, 221)
        Me.ClearAttbtn.Name = "ClearAttbtn"
        Me.ClearAttbtn.Size = New System.Drawing.Size(108, 28)
        Me.ClearAttbtn.TabIndex = 28
        Me.ClearAttbtn.Text = "Clear Attributes"
        Me.ClearAttbtn.UseVisualStyleBackColor = True
        '
        'ClearAllbtn
        '
        Me.ClearAllbtn.Location = New System.Drawing.Point(10, 221)
        Me.ClearAllbtn.Name = "ClearAllbtn"
        Me.ClearAllbtn.Size = New System.Drawing.Size(67, 28)
        Me.ClearAllbtn.TabIndex = 29
        Me.ClearAllbtn.Text = "Clear All"
        Me.ClearAllbtn.UseVisualStyleBackColor = True
        '
        'x1txtbx
        '
        Me.x1txtbx.Location = New System.Drawing.Point(169, 292)
        Me.x1txtbx.Name = "x1txtbx"
        Me.x1txtbx.Size = New System.Drawing.Size(27, 20)
        Me.x1txtbx.TabIndex = 30
        Me.x1txtbx.Text = "0"
        '
        'y1txtbx
        '
        Me.y1txtbx.Location = New System.Drawing.Point(202, 292)
        Me.y1txtbx.Name = "y1txtbx"
        Me.y1txtbx.Size = New System.Drawing.Size(27, 20)
        Me.y1txtbx.TabIndex = 31
        Me.y1txtbx.Text = "0"
        '
        'x2txtbx
        '
        Me.x2txtbx.Location = New System.Drawing.Point(235, 292)
        Me.x2txtbx.Name = "x2txtbx"
        Me.x2txtbx.Size = New System.Drawing.Size(27, 20)
        Me.x2txtbx.TabIndex = 32
        Me.x2txtbx.Text = "128"
        '
        'DateSmallbtn
        '
        Me.DateSmallbtn.Location = New System.Drawing.Point(83, 287)
        Me.DateSmallbtn.Name = "DateSmallbtn"
        Me.DateSmallbtn.Size = New System.Drawing.Size(79, 28)
        Me.DateSmallbtn.TabIndex = 33
        Me.DateSmallbtn.Text = "Date (small)"
        Me.DateSmallbtn.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 188)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(99, 28)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "Send small text"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(10, 155)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 28)
        Me.Button2.TabIndex = 35
        Me.Button2.Text = "Buzzer"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Buzzertxtbx
        '
        Me.Buzzertxtbx.Location = New System.Drawing.Point(91, 159)
        Me.Buzzertxtbx.MaxLength = 3
        Me.Buzzertxtbx.Name = "Buzzertxtbx"
        Me.Buzzertxtbx.Size = New System.Drawing.Size(26, 20)
        Me.Buzzertxtbx.TabIndex = 36
        Me.Buzzertxtbx.Text = "0"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(115, 188)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(99, 28)
        Me.Button3.TabIndex = 37
        Me.Button3.Text = "Send big text"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(10, 87)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(85, 28)
        Me.Button4.TabIndex = 38
        Me.Button4.Text = "Draw Square"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'sqx1txtbx
        '
        Me.sqx1txtbx.Location = New System.Drawing.Point(101, 92)
        Me.sqx1txtbx.MaxLength = 3
        Me.sqx1txtbx.Name = "sqx1txtbx"
        Me.sqx1txtbx.Size = New System.Drawing.Size(26, 20)
        Me.sqx1txtbx.TabIndex = 39
        Me.sqx1txtbx.Text = "0"
        '
        'sqy1txtbx
        '
        Me.sqy1txtbx.Location = New System.Drawing.Point(133, 92)
        Me.sqy1txtbx.MaxLength = 3
        Me.sqy1txtbx.Name = "sqy1txtbx"
        Me.sqy1txtbx.Size = New System.Drawing.Size(26, 20)
        Me.sqy1txtbx.TabIndex = 40
        Me.sqy1txtbx.Text = "0"
        '
        'sqwtxtbx
        '
        Me.sqwtxtbx.Location = New System.Drawing.Point(165, 92)
        Me.sqwtxtbx.MaxLength = 3
        Me.sqwtxtbx.Name = "sqwtxtbx"
        Me.sqwtxtbx.Size = New System.Drawing.Size(26, 20)
        Me.sqwtxtbx.TabIndex = 41
        Me.sqwtxtbx.Text = "0"
        '
        'sqhtxtbx
        '
        Me.sqhtxtbx.Location = New System.Drawing.Point(197, 92)
        Me.sqhtxtbx.MaxLength = 3
        Me.sqhtxtbx.Name = "sqhtxtbx"
        Me.sqhtxtbx.Size = New System.Drawing.Size(26, 20)
        Me.sqhtxtbx.TabIndex = 42
        Me.sqhtxtbx.Text = "0"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(229, 88)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 28)
        Me.Button5.TabIndex = 43
        Me.Button5.Text = "Erase Square"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'pxy1txtbx
        '
        Me.pxy1txtbx.Location = New System.Drawing.Point(123, 57)
        Me.pxy1txtbx.MaxLength = 3
        Me.pxy1txtbx.Name = "pxy1txtbx"
        Me.pxy1txtbx.Size = New System.Drawing.Size(26, 20)
        Me.pxy1txtbx.TabIndex = 46
        Me.pxy1txtbx.Text = "0"
        '
        'pxx1txtbx
        '
        Me.pxx1txtbx.Location = New System.Drawing.Point(91, 57)
        Me.pxx1txtbx.MaxLength = 3
        Me.pxx1txtbx.Name = "pxx1txtbx"
        Me.pxx1txtbx.Size = New System.Drawing.Size(26, 20)
        Me.pxx1txtbx.TabIndex = 45
        Me.pxx1txtbx.Text = "0"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(10, 53)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 28)
        Me.Button6.TabIndex = 44
        Me.Button6.Text = "Draw Pixel"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(155, 52)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 28)
        Me.Button7.TabIndex = 47
        Me.Button7.Text = "Erase Pixel"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Contrast
        '
        Me.Contrast.Location = New System.Drawing.Point(10, 321)
        Me.Contrast.Name = "Contrast"
        Me.Contrast.Size = New System.Drawing.Size(67, 28)
        Me.Contrast.TabIndex = 48
        Me.Contrast.Text = "Contrast"
        Me.Contrast.UseVisualStyleBackColor = True
        '
        'cntrsttxtbx
        '
        Me.cntrsttxtbx.Location = New System.Drawing.Point(83, 326)
        Me.cntrsttxtbx.Name = "cntrsttxtbx"
        Me.cntrsttxtbx.Size = New System.Drawing.Size(27, 20)
        Me.cntrsttxtbx.TabIndex = 49
        Me.cntrsttxtbx.Text = "10"
        '
        'lny2txtbx
        '
        Me.lny2txtbx.Location = New System.Drawing.Point(197, 126)
        Me.lny2txtbx.MaxLength = 3
        Me.lny2txtbx.Name = "lny2txtbx"
        Me.lny2txtbx.Size = New System.Drawing.Size(26, 20)
        Me.lny2txtbx.TabIndex = 54
        Me.lny2txtbx.Text = "0"
        '
        'lnx2txtbx
        '
        Me.lnx2txtbx.Location = New System.Drawing.Point(165, 126)
        Me.lnx2txtbx.MaxLength = 3
        Me.lnx2txtbx.Name = "lnx2txtbx"
        Me.lnx2txtbx.Size = New System.Drawing.Size(26, 20)
        Me.lnx2txtbx.TabIndex = 53
        Me.lnx2txtbx.Text = "0"
        '
        'lny1txtbx
        '
        Me.lny1txtbx.Location = New System.Drawing.Point(133, 126)
        Me.lny1txtbx.MaxLength = 3
        Me.lny1txtbx.Name = "lny1txtbx"
        Me.lny1txtbx.Size = New System.Drawing.Size(26, 20)
        Me.lny1txtbx.TabIndex = 52
        Me.lny1txtbx.Text = "0"
        '
        'lnx1txtbx
        '
        Me.lnx1txtbx.Location = New System.Drawing.Point(101, 126)
        Me.lnx1txtbx.MaxLength = 3
        Me.lnx1txtbx.Name = "lnx1txtbx"
        Me.lnx1txtbx.Size = New System.Drawing.Size(26, 20)
        Me.lnx1txtbx.TabIndex = 51
        Me.lnx1txtbx.Text = "0"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(10, 121)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(85, 28)
        Me.Button9.TabIndex = 50
        Me.Button9.Text = "Draw Line"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(229, 122)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 28)
        Me.Button8.TabIndex = 55
        Me.Button8.Text = "Erase Line"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(166, 363)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Button not pressed"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(10, 19)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 28)
        Me.Button10.TabIndex = 57
        Me.Button10.Text = "Draw Image"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Backlighttxtbx
        '
        Me.Backlighttxtbx.Location = New System.Drawing.Point(204, 159)
        Me.Backlighttxtbx.MaxLength = 3
        Me.Backlighttxtbx.Name = "Backlighttxtbx"
        Me.Backlighttxtbx.Size = New System.Drawing.Size(26, 20)
        Me.Backlighttxtbx.TabIndex = 59
        Me.Backlighttxtbx.Text = "0"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(123, 155)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 28)
        Me.Button11.TabIndex = 58
        Me.Button11.Text = "Backlight"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'btnInvertON
        '
        Me.btnInvertON.Location = New System.Drawing.Point(10, 355)
        Me.btnInvertON.Name = "btnInvertON"
        Me.btnInvertON.Size = New System.Drawing.Size(67, 28)
        Me.btnInvertON.TabIndex = 60
        Me.btnInvertON.Text = "Invert ON"
        Me.btnInvertON.UseVisualStyleBackColor = True
        '
        'btnInvertOFF
        '
        Me.btnInvertOFF.Location = New System.Drawing.Point(83, 355)
        Me.btnInvertOFF.Name = "btnInvertOFF"
        Me.btnInvertOFF.Size = New System.Drawing.Size(67, 28)
        Me.btnInvertOFF.TabIndex = 61
        Me.btnInvertOFF.Text = "Invert OFF"
        Me.btnInvertOFF.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(10, 19)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(152, 28)
        Me.Button12.TabIndex = 62
        Me.Button12.Text = "Connect"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'gpConnection
        '
        Me.gpConnection.Controls.Add(Me.Button13)
        Me.gpConnection.Controls.Add(Me.Button12)
        Me.gpConnection.Location = New System.Drawing.Point(12, 408)
        Me.gpConnection.Name = "gpConnection"
        Me.gpConnection.Size = New System.Drawing.Size(331, 62)
        Me.gpConnection.TabIndex = 63
        Me.gpConnection.TabStop = False
        Me.gpConnection.Text = "Connection"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnInvertOFF)
        Me.GroupBox1.Controls.Add(Me.btnInvertON)
        Me.GroupBox1.Controls.Add(Me.Datelbl)
        Me.GroupBox1.Controls.Add(Me.Backlighttxtbx)
        Me.GroupBox1.Controls.Add(Me.Datebtn)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.ClearAttbtn)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.ClearAllbtn)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.x1txtbx)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.y1txtbx)
        Me.GroupBox1.Controls.Add(Me.lny2txtbx)
        Me.GroupBox1.Controls.Add(Me.x2txtbx)
        Me.GroupBox1.Controls.Add(Me.lnx2txtbx)
        Me.GroupBox1.Controls.Add(Me.DateSmallbtn)
        Me.GroupBox1.Controls.Add(Me.lny1txtbx)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.lnx1txtbx)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Buzzertxtbx)
        Me.GroupBox1.Controls.Add(Me.cntrsttxtbx)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Contrast)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.sqx1txtbx)
        Me.GroupBox1.Controls.Add(Me.pxy1txtbx)
        Me.GroupBox1.Controls.Add(Me.sqy1txtbx)
        Me.GroupBox1.Controls.Add(Me.pxx1txtbx)
        Me.GroupBox1.Controls.Add(Me.sqwtxtbx)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.sqhtxtbx)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(331, 394)
        Me.GroupBox1.TabIndex = 64
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Test Parameters"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(169, 19)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(153, 28)
        Me.Button13.TabIndex = 63
        Me.Button13.Text = "Disconnect"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 481)
        Me.Controls.Add(Me.gpConnection)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "K8101 Test Application 1.0"
        Me.gpConnection.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Datelbl As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Datebtn As System.Windows.Forms.Button
    Friend WithEvents ClearAttbtn As System.Windows.Forms.Button
    Friend WithEvents ClearAllbtn As System.Windows.Forms.Button
    Friend WithEvents x1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents y1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents x2txtbx As System.Windows.Forms.TextBox
    Friend WithEvents DateSmallbtn As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Buzzertxtbx As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents sqx1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents sqy1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents sqwtxtbx As System.Windows.Forms.TextBox
    Friend WithEvents sqhtxtbx As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents pxy1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents pxx1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Contrast As System.Windows.Forms.Button
    Friend WithEvents cntrsttxtbx As System.Windows.Forms.TextBox
    Friend WithEvents lny2txtbx As System.Windows.Forms.TextBox
    Friend WithEvents lnx2txtbx As System.Windows.Forms.TextBox
    Friend WithEvents lny1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents lnx1txtbx As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Backlighttxtbx As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents btnInvertON As System.Windows.Forms.Button
    Friend WithEvents btnInvertOFF As System.Windows.Forms.Button
    Friend WithEvents Display As Elnolor.Kits.K8101
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents gpConnection As System.Windows.Forms.GroupBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
