' Stand-in for the CubicOrange directory object picker (CubicOrange.Windows.Forms.ActiveDirectory): a list dialog
' of the directory's objects of the chosen types, read over LDAP with System.DirectoryServices.
Imports System.DirectoryServices

Namespace CubicOrange.Windows.Forms.ActiveDirectory
    Public Enum Locations
        None = 0
        JoinedDomain = 1
    End Enum

    <Flags>
    Public Enum ObjectTypes
        None = 0
        Users = 1
        Groups = 2
        Computers = 4
    End Enum

    Public Class DirectoryObject
        Private mName As String
        Private mPath As String

        Public Sub New(ByVal name As String, ByVal path As String)
            mName = name
            mPath = path
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        ''' <summary>The object's LDAP path (LDAP://host/DN).</summary>
        Public ReadOnly Property Path As String
            Get
                Return mPath
            End Get
        End Property
    End Class

    Public Class DirectoryObjectPickerDialog
        Inherits Form

        Private mList As New ListView
        Private mStatus As New System.Windows.Forms.Label
        Private WithEvents mOK As New System.Windows.Forms.Button
        Private mCancel As New System.Windows.Forms.Button
        Private mSelected As DirectoryObject() = New DirectoryObject() {}

        Public Property DefaultLocations As Locations = Locations.JoinedDomain
        Public Property AllowedObjectTypes As ObjectTypes = ObjectTypes.Computers
        Public Property DefaultObjectTypes As ObjectTypes = ObjectTypes.Computers
        Public Property MultiSelect As Boolean

        Public Sub New()
            MyBase.New()
            Text = "Select Objects"
            Size = New Size(460, 380)
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False
            ShowInTaskbar = False
            mList.View = View.Details
            mList.FullRowSelect = True
            mList.HideSelection = False
            mList.Columns.Add("Name", 150)
            mList.Columns.Add("Path", 260)
            mList.SetBounds(10, 10, 424, 270)
            mList.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            mStatus.SetBounds(10, 288, 424, 20)
            mStatus.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            mOK.Text = "OK"
            mOK.SetBounds(278, 312, 75, 23)
            mOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            mCancel.Text = "Cancel"
            mCancel.DialogResult = DialogResult.Cancel
            mCancel.SetBounds(359, 312, 75, 23)
            mCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Controls.AddRange(New Control() {mList, mStatus, mOK, mCancel})
            AcceptButton = mOK
            CancelButton = mCancel
        End Sub

        ''' <summary>The objects chosen when the dialog closed with OK.</summary>
        Public ReadOnly Property SelectedObjects As DirectoryObject()
            Get
                Return mSelected
            End Get
        End Property

        ''' <summary>The DNS name of the domain this machine belongs to, or localhost.</summary>
        Private Shared Function JoinedDomain() As String
            Dim d As String = ""
            Try
                d = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
            Catch ex As Exception
            End Try
            If d = "" OrElse d = "(none)" Then d = "localhost"
            Return d
        End Function

        Private Function Filter() As String
            Dim types As ObjectTypes = If(DefaultObjectTypes <> ObjectTypes.None, DefaultObjectTypes, AllowedObjectTypes)
            Dim f As String = ""
            If (types And ObjectTypes.Computers) <> 0 Then f &= "(objectClass=computer)"
            If (types And ObjectTypes.Users) <> 0 Then f &= "(&(objectClass=user)(!(objectClass=computer)))"
            If (types And ObjectTypes.Groups) <> 0 Then f &= "(objectClass=group)"
            If f = "" Then f = "(objectClass=*)"
            Return "(|" & f & ")"
        End Function

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            mList.MultiSelect = MultiSelect
            Try
                Dim root As New DirectoryEntry("LDAP://" & JoinedDomain())
                Dim searcher As New DirectorySearcher(root)
                searcher.Filter = Filter()
                searcher.SearchScope = SearchScope.Subtree
                searcher.PropertiesToLoad.Add("name")
                searcher.PropertiesToLoad.Add("cn")
                For Each r As SearchResult In searcher.FindAll()
                    Dim name As String = ""
                    If r.Properties.Contains("name") Then
                        name = CStr(r.Properties("name")(0))
                    ElseIf r.Properties.Contains("cn") Then
                        name = CStr(r.Properties("cn")(0))
                    End If
                    Dim item As ListViewItem = mList.Items.Add(name)
                    item.SubItems.Add(r.Path)
                Next
                mStatus.Text = mList.Items.Count & " object(s) found"
            Catch ex As Exception
                mStatus.Text = "The directory could not be read: " & ex.Message
            End Try
        End Sub

        Private Sub mOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOK.Click
            Dim picked As New List(Of DirectoryObject)
            For Each item As ListViewItem In mList.SelectedItems
                picked.Add(New DirectoryObject(item.Text, item.SubItems(1).Text))
            Next
            mSelected = picked.ToArray()
            DialogResult = If(picked.Count > 0, DialogResult.OK, DialogResult.Cancel)
        End Sub
    End Class
End Namespace
