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
        Me.senderlbl = New System.Windows.Forms.Label()
        Me.connecbtn = New System.Windows.Forms.Button()
        Me.usertbx = New System.Windows.Forms.TextBox()
        Me.passtbx = New System.Windows.Forms.TextBox()
        Me.porttbx = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.poptbx = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SSLcbx = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.countlbl = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.disconnecbtn = New System.Windows.Forms.Button()
        Me.autoconcbx = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.selectedlbl = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.subjectlbl = New System.Windows.Forms.Label()
        Me.datelbl = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BacklightON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OlderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OldestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunOnStartup = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableRunOnStartup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Display = New Elnolor.Kits.K8101(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'senderlbl
        '
        Me.senderlbl.AutoSize = True
        Me.senderlbl.Location = New System.Drawing.Point(59, 29)
        Me.senderlbl.Name = "senderlbl"
        Me.senderlbl.Size = New System.Drawing.Size(10, 13)
        Me.senderlbl.TabIndex = 0
        Me.senderlbl.Text = " "
        '
        'connecbtn
        '
        Me.connecbtn.Location = New System.Drawing.Point(289, 76)
        Me.connecbtn.Name = "connecbtn"
        Me.connecbtn.Size = New System.Drawing.Size(69, 27)
        Me.connecbtn.TabIndex = 1
        Me.connecbtn.Text = "Connect"
        Me.connecbtn.UseVisualStyleBackColor = True
        '
        'usertbx
        '
        Me.usertbx.Location = New System.Drawing.Point(289, 21)
        Me.usertbx.Name = "usertbx"
        Me.usertbx.Size = New System.Drawing.Size(150, 20)
        Me.usertbx.TabIndex = 2
        '
        'passtbx
        '
        Me.passtbx.Location = New System.Drawing.Point(289, 46)
        Me.passtbx.Name = "passtbx"
        Me.passtbx.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.passtbx.Size = New System.Drawing.Size(150, 20)
        Me.passtbx.TabIndex = 3
        '
        'porttbx
        '
        Me.porttbx.Location = New System.Drawing.Point(141, 47)
        Me.porttbx.Name = "porttbx"
        Me.porttbx.Size = New System.Drawing.Size(61, 20)
        Me.porttbx.TabIndex = 4
        Me.porttbx.Text = "110"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "POP address:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(225, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Username:"
        '
        'poptbx
        '
        Me.poptbx.Location = New System.Drawing.Point(84, 21)
        Me.poptbx.Name = "poptbx"
        Me.poptbx.Size = New System.Drawing.Size(118, 20)
        Me.poptbx.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(106, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Port:"
        '
        'SSLcbx
        '
        Me.SSLcbx.AutoSize = True
        Me.SSLcbx.Location = New System.Drawing.Point(10, 49)
        Me.SSLcbx.Name = "SSLcbx"
        Me.SSLcbx.Size = New System.Drawing.Size(68, 17)
        Me.SSLcbx.TabIndex = 10
        Me.SSLcbx.Text = "Use SSL"
        Me.SSLcbx.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(225, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Password:"
        '
        'countlbl
        '
        Me.countlbl.AutoSize = True
        Me.countlbl.Location = New System.Drawing.Point(121, 84)
        Me.countlbl.Name = "countlbl"
        Me.countlbl.Size = New System.Drawing.Size(10, 13)
        Me.countlbl.TabIndex = 12
        Me.countlbl.Text = " "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Number of messages:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 236)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Selected message:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.disconnecbtn)
        Me.GroupBox1.Controls.Add(Me.autoconcbx)
        Me.GroupBox1.Controls.Add(Me.SSLcbx)
        Me.GroupBox1.Controls.Add(Me.usertbx)
        Me.GroupBox1.Controls.Add(Me.passtbx)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.connecbtn)
        Me.GroupBox1.Controls.Add(Me.porttbx)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.poptbx)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(452, 115)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Settings"
        '
        'disconnecbtn
        '
        Me.disconnecbtn.Enabled = False
        Me.disconnecbtn.Location = New System.Drawing.Point(364, 76)
        Me.disconnecbtn.Name = "disconnecbtn"
        Me.disconnecbtn.Size = New System.Drawing.Size(75, 27)
        Me.disconnecbtn.TabIndex = 13
        Me.disconnecbtn.Text = "Disconnect"
        Me.disconnecbtn.UseVisualStyleBackColor = True
        '
        'autoconcbx
        '
        Me.autoconcbx.AutoSize = True
        Me.autoconcbx.Location = New System.Drawing.Point(10, 76)
        Me.autoconcbx.Name = "autoconcbx"
        Me.autoconcbx.Size = New System.Drawing.Size(91, 17)
        Me.autoconcbx.TabIndex = 12
        Me.autoconcbx.Text = "Auto Connect"
        Me.autoconcbx.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.selectedlbl)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.countlbl)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.subjectlbl)
        Me.GroupBox2.Controls.Add(Me.datelbl)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.senderlbl)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.GroupBox2.Location = New System.Drawing.Point(12, 134)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(452, 173)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selected E-Mail"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(373, 135)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 27)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "Oldest >>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(11, 135)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 27)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "<< Newest"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'selectedlbl
        '
        Me.selectedlbl.AutoSize = True
        Me.selectedlbl.Location = New System.Drawing.Point(109, 102)
        Me.selectedlbl.Name = "selectedlbl"
        Me.selectedlbl.Size = New System.Drawing.Size(10, 13)
        Me.selectedlbl.TabIndex = 17
        Me.selectedlbl.Text = " "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(7, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Subject:"
        '
        'subjectlbl
        '
        Me.subjectlbl.AutoSize = True
        Me.subjectlbl.Location = New System.Drawing.Point(59, 65)
        Me.subjectlbl.Name = "subjectlbl"
        Me.subjectlbl.Size = New System.Drawing.Size(19, 13)
        Me.subjectlbl.TabIndex = 17
        Me.subjectlbl.Text = "    "
        '
        'datelbl
        '
        Me.datelbl.AutoSize = True
        Me.datelbl.Location = New System.Drawing.Point(59, 47)
        Me.datelbl.Name = "datelbl"
        Me.datelbl.Size = New System.Drawing.Size(13, 13)
        Me.datelbl.TabIndex = 16
        Me.datelbl.Text = "  "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Date:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Sender:"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(86, 135)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(69, 27)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "< Newer"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(297, 135)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(69, 27)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "Older >"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 300000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Mail Display"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BacklightON, Me.ToolStripMenuItem2, Me.NewestToolStripMenuItem, Me.NewerToolStripMenuItem, Me.OlderToolStripMenuItem, Me.OldestToolStripMenuItem, Me.ToolStripMenuItem1, Me.HideToolStripMenuItem, Me.ToolStripMenuItem3, Me.RunOnStartup, Me.DisableRunOnStartup, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(195, 220)
        '
        'BacklightON
        '
        Me.BacklightON.Name = "BacklightON"
        Me.BacklightON.Size = New System.Drawing.Size(194, 22)
        Me.BacklightON.Text = "Backlight ON"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(191, 6)
        '
        'NewestToolStripMenuItem
        '
        Me.NewestToolStripMenuItem.Name = "NewestToolStripMenuItem"
        Me.NewestToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.NewestToolStripMenuItem.Text = "<< Newest"
        '
        'NewerToolStripMenuItem
        '
        Me.NewerToolStripMenuItem.Name = "NewerToolStripMenuItem"
        Me.NewerToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.NewerToolStripMenuItem.Text = "< Newer"
        '
        'OlderToolStripMenuItem
        '
        Me.OlderToolStripMenuItem.Name = "OlderToolStripMenuItem"
        Me.OlderToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.OlderToolStripMenuItem.Text = "Older >"
        '
        'OldestToolStripMenuItem
        '
        Me.OldestToolStripMenuItem.Name = "OldestToolStripMenuItem"
        Me.OldestToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.OldestToolStripMenuItem.Text = "Oldest >>"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(191, 6)
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.HideToolStripMenuItem.Text = "Show Mail Display"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(191, 6)
        '
        'RunOnStartup
        '
        Me.RunOnStartup.Name = "RunOnStartup"
        Me.RunOnStartup.Size = New System.Drawing.Size(194, 22)
        Me.RunOnStartup.Text = "Run on startup"
        '
        'DisableRunOnStartup
        '
        Me.DisableRunOnStartup.Name = "DisableRunOnStartup"
        Me.DisableRunOnStartup.Size = New System.Drawing.Size(194, 22)
        Me.DisableRunOnStartup.Text = "Disable Run on Startup"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 320)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mail Display 1.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents senderlbl As System.Windows.Forms.Label
    Friend WithEvents connecbtn As System.Windows.Forms.Button
    Friend WithEvents usertbx As System.Windows.Forms.TextBox
    Friend WithEvents passtbx As System.Windows.Forms.TextBox
    Friend WithEvents porttbx As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents poptbx As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SSLcbx As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents countlbl As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents selectedlbl As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents datelbl As System.Windows.Forms.Label
    Friend WithEvents subjectlbl As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents autoconcbx As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BacklightON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents disconnecbtn As System.Windows.Forms.Button
    Friend WithEvents NewestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OldestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OlderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisableRunOnStartup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunOnStartup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Display As Elnolor.Kits.K8101

End Class
