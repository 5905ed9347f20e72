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
        Me.bntGetCode = New System.Windows.Forms.Button()
        Me.btnAuthenticate = New System.Windows.Forms.Button()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.gbAuthentication = New System.Windows.Forms.GroupBox()
        Me.gbSelected = New System.Windows.Forms.GroupBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblConnectedAs = New System.Windows.Forms.Label()
        Me.gbControl = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lbEntry = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbAuthentication.SuspendLayout()
        Me.gbSelected.SuspendLayout()
        Me.gbControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'bntGetCode
        '
        Me.bntGetCode.Location = New System.Drawing.Point(313, 30)
        Me.bntGetCode.Name = "bntGetCode"
        Me.bntGetCode.Size = New System.Drawing.Size(76, 32)
        Me.bntGetCode.TabIndex = 0
        Me.bntGetCode.Text = "Get Code"
        Me.bntGetCode.UseVisualStyleBackColor = True
        '
        'btnAuthenticate
        '
        Me.btnAuthenticate.Enabled = False
        Me.btnAuthenticate.Location = New System.Drawing.Point(597, 31)
        Me.btnAuthenticate.Name = "btnAuthenticate"
        Me.btnAuthenticate.Size = New System.Drawing.Size(124, 32)
        Me.btnAuthenticate.TabIndex = 1
        Me.btnAuthenticate.Text = "Auhtenticate"
        Me.btnAuthenticate.UseVisualStyleBackColor = True
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.txtCode.Location = New System.Drawing.Point(430, 31)
        Me.txtCode.MaxLength = 7
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(161, 32)
        Me.txtCode.TabIndex = 2
        Me.txtCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbAuthentication
        '
        Me.gbAuthentication.Controls.Add(Me.Label5)
        Me.gbAuthentication.Controls.Add(Me.Label4)
        Me.gbAuthentication.Controls.Add(Me.Label3)
        Me.gbAuthentication.Controls.Add(Me.Label2)
        Me.gbAuthentication.Controls.Add(Me.Label1)
        Me.gbAuthentication.Controls.Add(Me.txtCode)
        Me.gbAuthentication.Controls.Add(Me.bntGetCode)
        Me.gbAuthentication.Controls.Add(Me.btnAuthenticate)
        Me.gbAuthentication.Location = New System.Drawing.Point(19, 14)
        Me.gbAuthentication.Name = "gbAuthentication"
        Me.gbAuthentication.Size = New System.Drawing.Size(746, 87)
        Me.gbAuthentication.TabIndex = 3
        Me.gbAuthentication.TabStop = False
        Me.gbAuthentication.Text = "Authenticate"
        '
        'gbSelected
        '
        Me.gbSelected.Controls.Add(Me.lbEntry)
        Me.gbSelected.Controls.Add(Me.lblUsername)
        Me.gbSelected.Controls.Add(Me.lblConnectedAs)
        Me.gbSelected.Location = New System.Drawing.Point(19, 107)
        Me.gbSelected.Name = "gbSelected"
        Me.gbSelected.Size = New System.Drawing.Size(746, 239)
        Me.gbSelected.TabIndex = 4
        Me.gbSelected.TabStop = False
        Me.gbSelected.Text = "Selected Entry"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblUsername.Location = New System.Drawing.Point(7, 218)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(0, 13)
        Me.lblUsername.TabIndex = 3
        '
        'lblConnectedAs
        '
        Me.lblConnectedAs.AutoSize = True
        Me.lblConnectedAs.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblConnectedAs.Location = New System.Drawing.Point(7, 218)
        Me.lblConnectedAs.Name = "lblConnectedAs"
        Me.lblConnectedAs.Size = New System.Drawing.Size(0, 13)
        Me.lblConnectedAs.TabIndex = 2
        '
        'gbControl
        '
        Me.gbControl.Controls.Add(Me.Button1)
        Me.gbControl.Location = New System.Drawing.Point(19, 352)
        Me.gbControl.Name = "gbControl"
        Me.gbControl.Size = New System.Drawing.Size(746, 87)
        Me.gbControl.TabIndex = 4
        Me.gbControl.TabStop = False
        Me.gbControl.Text = "Display Control"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(655, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lbEntry
        '
        Me.lbEntry.BackColor = System.Drawing.SystemColors.Control
        Me.lbEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbEntry.FormattingEnabled = True
        Me.lbEntry.Location = New System.Drawing.Point(7, 19)
        Me.lbEntry.Name = "lbEntry"
        Me.lbEntry.Size = New System.Drawing.Size(733, 195)
        Me.lbEntry.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(403, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "->"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label2.Location = New System.Drawing.Point(6, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(269, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "This application needs to be authenthicated by Twitter  "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label3.Location = New System.Drawing.Point(8, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "to use data from your account."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(210, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Click on the authentication URL and log in."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label5.Location = New System.Drawing.Point(8, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(250, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Copy the PIN code in the box, click ""Authenticate""."
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 456)
        Me.Controls.Add(Me.gbControl)
        Me.Controls.Add(Me.gbAuthentication)
        Me.Controls.Add(Me.gbSelected)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "Social Display 1.0"
        Me.gbAuthentication.ResumeLayout(False)
        Me.gbAuthentication.PerformLayout()
        Me.gbSelected.ResumeLayout(False)
        Me.gbSelected.PerformLayout()
        Me.gbControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bntGetCode As System.Windows.Forms.Button
    Friend WithEvents btnAuthenticate As System.Windows.Forms.Button
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents gbAuthentication As System.Windows.Forms.GroupBox
    Friend WithEvents gbSelected As System.Windows.Forms.GroupBox
    Friend WithEvents gbControl As System.Windows.Forms.GroupBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblConnectedAs As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lbEntry As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
