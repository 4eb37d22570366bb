Partial Class frmCompanyManager
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRefreshCompanies As System.Windows.Forms.Button
    Friend WithEvents cmdNewCompany As System.Windows.Forms.Button
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdEditCompany As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstUsers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCompanyManager))
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdRefreshCompanies = New System.Windows.Forms.Button
        Me.cmdNewCompany = New System.Windows.Forms.Button
        Me.cmbCompany = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmdEditCompany = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstUsers = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdDelete)
        Me.GroupBox5.Controls.Add(Me.cmdRefreshCompanies)
        Me.GroupBox5.Controls.Add(Me.cmdNewCompany)
        Me.GroupBox5.Controls.Add(Me.cmbCompany)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.cmdEditCompany)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(456, 108)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        '
        'cmdDelete
        '
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(236, 68)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(92, 23)
        Me.cmdDelete.TabIndex = 7
        Me.cmdDelete.Text = "&Delete "
        '
        'cmdRefreshCompanies
        '
        Me.cmdRefreshCompanies.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefreshCompanies.Location = New System.Drawing.Point(340, 68)
        Me.cmdRefreshCompanies.Name = "cmdRefreshCompanies"
        Me.cmdRefreshCompanies.Size = New System.Drawing.Size(92, 23)
        Me.cmdRefreshCompanies.TabIndex = 6
        Me.cmdRefreshCompanies.Text = "&Refresh"
        '
        'cmdNewCompany
        '
        Me.cmdNewCompany.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewCompany.Location = New System.Drawing.Point(16, 68)
        Me.cmdNewCompany.Name = "cmdNewCompany"
        Me.cmdNewCompany.Size = New System.Drawing.Size(92, 23)
        Me.cmdNewCompany.TabIndex = 5
        Me.cmdNewCompany.Text = "&New Company"
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.Location = New System.Drawing.Point(16, 36)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(420, 21)
        Me.cmbCompany.Sorted = True
        Me.cmbCompany.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 20)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Company:"
        '
        'cmdEditCompany
        '
        Me.cmdEditCompany.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEditCompany.Location = New System.Drawing.Point(128, 68)
        Me.cmdEditCompany.Name = "cmdEditCompany"
        Me.cmdEditCompany.Size = New System.Drawing.Size(92, 23)
        Me.cmdEditCompany.TabIndex = 4
        Me.cmdEditCompany.Text = "&Edit"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdRefresh)
        Me.GroupBox1.Controls.Add(Me.cmdImport)
        Me.GroupBox1.Controls.Add(Me.cmdRemove)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.lstUsers)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 204)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(364, 120)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.TabIndex = 9
        Me.cmdRefresh.Text = "&Edit"
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(364, 168)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.TabIndex = 8
        Me.cmdImport.Text = "&Import"
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(364, 76)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.TabIndex = 7
        Me.cmdRemove.Text = "&Remove"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(364, 32)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.TabIndex = 6
        Me.cmdAdd.Text = "&Add"
        '
        'lstUsers
        '
        Me.lstUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lstUsers.Location = New System.Drawing.Point(8, 16)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(340, 176)
        Me.lstUsers.TabIndex = 0
        Me.lstUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "UserName"
        Me.ColumnHeader1.Width = 91
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Email Address"
        Me.ColumnHeader2.Width = 126
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Title"
        Me.ColumnHeader3.Width = 118
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(384, 336)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Text = "&Close"
        '
        'frmCompanyManager
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(476, 369)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCompanyManager"
        Me.Text = "VNCScan - Company and User Manager"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
