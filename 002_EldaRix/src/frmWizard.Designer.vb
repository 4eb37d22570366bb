<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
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
        Me.lblStep = New System.Windows.Forms.Label()
        Me.pnlVNC = New System.Windows.Forms.Panel()
        Me.lblVNCInfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtVNCPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVNCConfirm = New System.Windows.Forms.TextBox()
        Me.pnlWindows = New System.Windows.Forms.Panel()
        Me.lblWindowsInfo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtWinUserName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtWinPassword = New System.Windows.Forms.TextBox()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdFinish = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.pnlVNC.SuspendLayout()
        Me.pnlWindows.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStep
        '
        Me.lblStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep.Location = New System.Drawing.Point(12, 9)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(370, 20)
        Me.lblStep.TabIndex = 0
        Me.lblStep.Text = "Step 1 of 2: VNC password"
        '
        'pnlVNC
        '
        Me.pnlVNC.Controls.Add(Me.lblVNCInfo)
        Me.pnlVNC.Controls.Add(Me.Label1)
        Me.pnlVNC.Controls.Add(Me.txtVNCPassword)
        Me.pnlVNC.Controls.Add(Me.Label2)
        Me.pnlVNC.Controls.Add(Me.txtVNCConfirm)
        Me.pnlVNC.Location = New System.Drawing.Point(12, 35)
        Me.pnlVNC.Name = "pnlVNC"
        Me.pnlVNC.Size = New System.Drawing.Size(370, 130)
        Me.pnlVNC.TabIndex = 1
        '
        'lblVNCInfo
        '
        Me.lblVNCInfo.Location = New System.Drawing.Point(3, 3)
        Me.lblVNCInfo.Name = "lblVNCInfo"
        Me.lblVNCInfo.Size = New System.Drawing.Size(364, 40)
        Me.lblVNCInfo.TabIndex = 0
        Me.lblVNCInfo.Text = "The default VNC password is used for every computer and group that has no password of its own."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Password:"
        '
        'txtVNCPassword
        '
        Me.txtVNCPassword.Location = New System.Drawing.Point(110, 52)
        Me.txtVNCPassword.Name = "txtVNCPassword"
        Me.txtVNCPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtVNCPassword.TabIndex = 2
        Me.txtVNCPassword.UseSystemPasswordChar = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Confirm:"
        '
        'txtVNCConfirm
        '
        Me.txtVNCConfirm.Location = New System.Drawing.Point(110, 78)
        Me.txtVNCConfirm.Name = "txtVNCConfirm"
        Me.txtVNCConfirm.Size = New System.Drawing.Size(200, 20)
        Me.txtVNCConfirm.TabIndex = 4
        Me.txtVNCConfirm.UseSystemPasswordChar = True
        '
        'pnlWindows
        '
        Me.pnlWindows.Controls.Add(Me.lblWindowsInfo)
        Me.pnlWindows.Controls.Add(Me.Label3)
        Me.pnlWindows.Controls.Add(Me.txtDomain)
        Me.pnlWindows.Controls.Add(Me.Label4)
        Me.pnlWindows.Controls.Add(Me.txtWinUserName)
        Me.pnlWindows.Controls.Add(Me.Label5)
        Me.pnlWindows.Controls.Add(Me.txtWinPassword)
        Me.pnlWindows.Location = New System.Drawing.Point(12, 35)
        Me.pnlWindows.Name = "pnlWindows"
        Me.pnlWindows.Size = New System.Drawing.Size(370, 130)
        Me.pnlWindows.TabIndex = 2
        Me.pnlWindows.Visible = False
        '
        'lblWindowsInfo
        '
        Me.lblWindowsInfo.Location = New System.Drawing.Point(3, 3)
        Me.lblWindowsInfo.Name = "lblWindowsInfo"
        Me.lblWindowsInfo.Size = New System.Drawing.Size(364, 40)
        Me.lblWindowsInfo.TabIndex = 0
        Me.lblWindowsInfo.Text = "The Windows login is used for remote management. Leave the domain empty (%HOST%) for a local account."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Domain:"
        '
        'txtDomain
        '
        Me.txtDomain.Location = New System.Drawing.Point(110, 47)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.Size = New System.Drawing.Size(200, 20)
        Me.txtDomain.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "User name:"
        '
        'txtWinUserName
        '
        Me.txtWinUserName.Location = New System.Drawing.Point(110, 73)
        Me.txtWinUserName.Name = "txtWinUserName"
        Me.txtWinUserName.Size = New System.Drawing.Size(200, 20)
        Me.txtWinUserName.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Password:"
        '
        'txtWinPassword
        '
        Me.txtWinPassword.Location = New System.Drawing.Point(110, 99)
        Me.txtWinPassword.Name = "txtWinPassword"
        Me.txtWinPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtWinPassword.TabIndex = 6
        Me.txtWinPassword.UseSystemPasswordChar = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(63, 176)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(75, 23)
        Me.cmdBack.TabIndex = 3
        Me.cmdBack.Text = "< &Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(144, 176)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 4
        Me.cmdNext.Text = "&Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdFinish
        '
        Me.cmdFinish.Location = New System.Drawing.Point(225, 176)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(75, 23)
        Me.cmdFinish.TabIndex = 5
        Me.cmdFinish.Text = "&Finish"
        Me.cmdFinish.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(307, 176)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(394, 211)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdFinish)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.pnlWindows)
        Me.Controls.Add(Me.pnlVNC)
        Me.Controls.Add(Me.lblStep)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Passwords"
        Me.pnlVNC.ResumeLayout(False)
        Me.pnlVNC.PerformLayout()
        Me.pnlWindows.ResumeLayout(False)
        Me.pnlWindows.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents pnlVNC As System.Windows.Forms.Panel
    Friend WithEvents lblVNCInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVNCPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVNCConfirm As System.Windows.Forms.TextBox
    Friend WithEvents pnlWindows As System.Windows.Forms.Panel
    Friend WithEvents lblWindowsInfo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtWinUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtWinPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
