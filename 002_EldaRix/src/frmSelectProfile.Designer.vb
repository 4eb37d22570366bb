<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectProfile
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectProfile))
        Me.GradientPanel1 = New Ascend.Windows.Forms.GradientPanel
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.lstProfiles = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.GradientCaption1 = New Ascend.Windows.Forms.GradientCaption
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdNewProfile = New System.Windows.Forms.Button
        Me.GradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GradientPanel1
        '
        Me.GradientPanel1.Controls.Add(Me.cmdDelete)
        Me.GradientPanel1.Controls.Add(Me.lstProfiles)
        Me.GradientPanel1.Controls.Add(Me.cmdEdit)
        Me.GradientPanel1.Controls.Add(Me.GradientCaption1)
        Me.GradientPanel1.Controls.Add(Me.cmdClose)
        Me.GradientPanel1.Controls.Add(Me.cmdNewProfile)
        Me.GradientPanel1.Location = New System.Drawing.Point(12, 12)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(535, 319)
        Me.GradientPanel1.TabIndex = 7
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdDelete.Location = New System.Drawing.Point(215, 287)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(100, 23)
        Me.cmdDelete.TabIndex = 8
        Me.cmdDelete.Text = "&Delete Profile "
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'lstProfiles
        '
        Me.lstProfiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstProfiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstProfiles.LargeImageList = Me.ImageList1
        Me.lstProfiles.Location = New System.Drawing.Point(3, 30)
        Me.lstProfiles.Name = "lstProfiles"
        Me.lstProfiles.ShowGroups = False
        Me.lstProfiles.Size = New System.Drawing.Size(529, 251)
        Me.lstProfiles.SmallImageList = Me.ImageList1
        Me.lstProfiles.TabIndex = 7
        Me.lstProfiles.UseCompatibleStateImageBehavior = False
        Me.lstProfiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 260
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "VNC Version"
        Me.ColumnHeader2.Width = 120
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "l33t_DES_desktop.png")
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdEdit.Location = New System.Drawing.Point(109, 287)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(100, 23)
        Me.cmdEdit.TabIndex = 6
        Me.cmdEdit.Text = "&Edit Profile "
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'GradientCaption1
        '
        Me.GradientCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GradientCaption1.Location = New System.Drawing.Point(0, 0)
        Me.GradientCaption1.Name = "GradientCaption1"
        Me.GradientCaption1.Size = New System.Drawing.Size(535, 24)
        Me.GradientCaption1.TabIndex = 5
        Me.GradientCaption1.Text = "Available VNC Deployment Profiles"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdClose.Location = New System.Drawing.Point(432, 287)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 23)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdNewProfile
        '
        Me.cmdNewProfile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdNewProfile.Location = New System.Drawing.Point(3, 287)
        Me.cmdNewProfile.Name = "cmdNewProfile"
        Me.cmdNewProfile.Size = New System.Drawing.Size(100, 23)
        Me.cmdNewProfile.TabIndex = 1
        Me.cmdNewProfile.Text = "&New Profile"
        Me.cmdNewProfile.UseVisualStyleBackColor = True
        '
        'frmSelectProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 337)
        Me.Controls.Add(Me.GradientPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectProfile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selrolio VNC Deployment Profile Selector"
        Me.GradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GradientPanel1 As Ascend.Windows.Forms.GradientPanel
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents GradientCaption1 As Ascend.Windows.Forms.GradientCaption
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdNewProfile As System.Windows.Forms.Button
    Friend WithEvents lstProfiles As System.Windows.Forms.ListView
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
