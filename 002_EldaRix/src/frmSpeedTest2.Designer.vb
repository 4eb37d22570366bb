<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpeedTest2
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
        Dim PopupItemStyle1 As PureComponents.EntrySet.Controls.LabelStyle = New PureComponents.EntrySet.Controls.LabelStyle
        Dim ButtonStyle1 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim ButtonStyle2 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim ButtonStyle3 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim ButtonStyle4 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim ButtonStyle5 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpeedTest2))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New PureComponents.EntrySet.Controls.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtShare = New System.Windows.Forms.TextBox
        Me.lblTo = New System.Windows.Forms.Label
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New PureComponents.EntrySet.Controls.Button
        Me.cmdClose = New PureComponents.EntrySet.Controls.Button
        Me.Button3 = New PureComponents.EntrySet.Controls.Button
        Me.Button4 = New PureComponents.EntrySet.Controls.Button
        Me.cmdTest = New PureComponents.EntrySet.Controls.Button
        Me.txtlog = New System.Windows.Forms.RichTextBox
        Me.GroupBox3.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdTest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(518, 46)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(512, 27)
        PopupItemStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Style = PopupItemStyle1
        Me.Label3.TabIndex = 6
        Me.Label3.TabStop = False
        Me.Label3.Text = "This tool will send a dynamically generated file of a specified size to a share o" & _
            "n the remote computer.  The transfer will be timed and the speed will be calculat" & _
            "ed for you in both directions."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtShare)
        Me.GroupBox2.Controls.Add(Me.lblTo)
        Me.GroupBox2.Controls.Add(Me.txtSize)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(518, 49)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(337, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "on \\servername"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtShare
        '
        Me.txtShare.Location = New System.Drawing.Point(212, 16)
        Me.txtShare.Name = "txtShare"
        Me.txtShare.Size = New System.Drawing.Size(119, 20)
        Me.txtShare.TabIndex = 3
        Me.txtShare.Text = "ADMIN$"
        Me.txtShare.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(143, 16)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(75, 20)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "MB to share:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSize
        '
        Me.txtSize.Location = New System.Drawing.Point(84, 16)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(58, 20)
        Me.txtSize.TabIndex = 1
        Me.txtSize.Text = "30"
        Me.txtSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Transfer"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtlog)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(515, 142)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output:"
        '
        'Button1
        '
        Me.Button1.Description = Nothing
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(0, 0)
        ButtonStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Style = ButtonStyle1
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        '
        'cmdClose
        '
        Me.cmdClose.Description = Nothing
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdClose.Location = New System.Drawing.Point(449, 267)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        ButtonStyle2.BackColor = System.Drawing.Color.White
        ButtonStyle2.BorderColor = System.Drawing.Color.Gray
        ButtonStyle2.FadeColor = System.Drawing.Color.Silver
        ButtonStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ButtonStyle2.Theme = PureComponents.EntrySet.Controls.ButtonTheme.Vista
        Me.cmdClose.Style = ButtonStyle2
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "&Close"
        '
        'Button3
        '
        Me.Button3.Description = Nothing
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button3.Location = New System.Drawing.Point(0, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(0, 0)
        ButtonStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Style = ButtonStyle3
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Button3"
        '
        'Button4
        '
        Me.Button4.Description = Nothing
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button4.Location = New System.Drawing.Point(0, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(0, 0)
        ButtonStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Style = ButtonStyle4
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "Button4"
        '
        'cmdTest
        '
        Me.cmdTest.Description = Nothing
        Me.cmdTest.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmdTest.Location = New System.Drawing.Point(359, 267)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(75, 23)
        ButtonStyle5.BackColor = System.Drawing.Color.White
        ButtonStyle5.BorderColor = System.Drawing.Color.Gray
        ButtonStyle5.FadeColor = System.Drawing.Color.Silver
        ButtonStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ButtonStyle5.Theme = PureComponents.EntrySet.Controls.ButtonTheme.Vista
        Me.cmdTest.Style = ButtonStyle5
        Me.cmdTest.TabIndex = 13
        Me.cmdTest.Text = "Start"
        '
        'txtlog
        '
        Me.txtlog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtlog.Location = New System.Drawing.Point(3, 16)
        Me.txtlog.Name = "txtlog"
        Me.txtlog.Size = New System.Drawing.Size(509, 123)
        Me.txtlog.TabIndex = 0
        Me.txtlog.Text = ""
        '
        'frmSpeedTest2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 297)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSpeedTest2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selrolio Speed Test"
        Me.TopMost = True
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdTest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As PureComponents.EntrySet.Controls.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtShare As System.Windows.Forms.TextBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtSize As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As PureComponents.EntrySet.Controls.Button
    Friend WithEvents cmdClose As PureComponents.EntrySet.Controls.Button
    Friend WithEvents Button3 As PureComponents.EntrySet.Controls.Button
    Friend WithEvents Button4 As PureComponents.EntrySet.Controls.Button
    Friend WithEvents cmdTest As PureComponents.EntrySet.Controls.Button
    Friend WithEvents txtlog As System.Windows.Forms.RichTextBox
End Class
