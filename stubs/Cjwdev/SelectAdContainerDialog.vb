' Stand-in for the Cjwdev container picker (Cjwdev.ActiveDirectory.Dialogs.SelectAdContainerDialog): a list
' dialog of the domain's organizational units and containers, read over LDAP with System.DirectoryServices.
Imports System.DirectoryServices

Namespace Cjwdev.ActiveDirectory.Dialogs
    Public Class SelectAdContainerDialog
        Inherits Form

        Private mList As New ListBox
        Private mStatus As New System.Windows.Forms.Label
        Private WithEvents mOK As New System.Windows.Forms.Button
        Private mCancel As New System.Windows.Forms.Button
        Private mSelectedPath As String = ""

        Public Property DomainName As String = ""
        Public Property Username As String = ""
        Public Property Password As String = ""

        Public Sub New()
            MyBase.New()
            Size = New Size(460, 380)
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False
            ShowInTaskbar = False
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

        Public Property Title As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ''' <summary>The chosen container as host/DN, so that "LDAP://" &amp; it binds to it.</summary>
        Public ReadOnly Property SelectedContainerPath As String
            Get
                Return mSelectedPath
            End Get
        End Property

        Private Function Domain() As String
            If DomainName <> "" Then Return DomainName
            Dim d As String = ""
            Try
                d = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
            Catch ex As Exception
            End Try
            If d = "" OrElse d = "(none)" Then d = "localhost"
            Return d
        End Function

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Try
                Dim root As New DirectoryEntry("LDAP://" & Domain())
                If Username <> "" Then
                    root.Username = Username
                    root.Password = Password
                End If
                Dim searcher As New DirectorySearcher(root)
                searcher.Filter = "(|(objectClass=organizationalUnit)(objectClass=container))"
                searcher.SearchScope = SearchScope.Subtree
                For Each r As SearchResult In searcher.FindAll()
                    Dim p As String = r.Path
                    If p.StartsWith("LDAP://", StringComparison.OrdinalIgnoreCase) Then p = p.Substring(7)
                    mList.Items.Add(p)
                Next
                mStatus.Text = mList.Items.Count & " container(s) found"
            Catch ex As Exception
                mStatus.Text = "The directory could not be read: " & ex.Message
            End Try
        End Sub

        Private Sub mOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOK.Click
            If mList.SelectedItem Is Nothing Then Exit Sub
            mSelectedPath = CStr(mList.SelectedItem)
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
