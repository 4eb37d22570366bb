<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPing))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstPingResponse = New System.Windows.Forms.ListBox()
        Me.cmbConnectAction = New System.Windows.Forms.ComboBox()
        Me.chkAlive = New System.Windows.Forms.CheckBox()
        Me.txtDelay = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstPingResponse)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(655, 282)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ping Response:"
        '
        'lstPingResponse
        '
        Me.lstPingResponse.BackColor = System.Drawing.Color.Black
        Me.lstPingResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPingResponse.ForeColor = System.Drawing.Color.White
        Me.lstPingResponse.FormattingEnabled = True
        Me.lstPingResponse.Location = New System.Drawing.Point(6, 19)
        Me.lstPingResponse.Name = "lstPingResponse"
        Me.lstPingResponse.ScrollAlwaysVisible = True
        Me.lstPingResponse.Size = New System.Drawing.Size(643, 249)
        Me.lstPingResponse.TabIndex = 0
        '
        'cmbConnectAction
        '
        Me.cmbConnectAction.FormattingEnabled = True
        Me.cmbConnectAction.Location = New System.Drawing.Point(341, 300)
        Me.cmbConnectAction.Name = "cmbConnectAction"
        Me.cmbConnectAction.Size = New System.Drawing.Size(226, 21)
        Me.cmbConnectAction.TabIndex = 1
        '
        'chkAlive
        '
        Me.chkAlive.AutoSize = True
        Me.chkAlive.Location = New System.Drawing.Point(18, 304)
        Me.chkAlive.Name = "chkAlive"
        Me.chkAlive.Size = New System.Drawing.Size(95, 17)
        Me.chkAlive.TabIndex = 2
        Me.chkAlive.Text = "When alive for"
        Me.chkAlive.UseVisualStyleBackColor = True
        '
        'txtDelay
        '
        Me.txtDelay.Location = New System.Drawing.Point(120, 302)
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.Size = New System.Drawing.Size(45, 20)
        Me.txtDelay.TabIndex = 3
        Me.txtDelay.Text = "10"
        Me.txtDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(171, 305)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "pings in a row, run this command:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(586, 300)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "&Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmPing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 335)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.chkAlive)
        Me.Controls.Add(Me.cmbConnectAction)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VNCScan - Ping Remote Computer"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstPingResponse As System.Windows.Forms.ListBox
    Friend WithEvents cmbConnectAction As System.Windows.Forms.ComboBox
    Friend WithEvents chkAlive As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
