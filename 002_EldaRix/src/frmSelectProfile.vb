''' <summary>
''' Lists every subfolder of PS.ProfilePath as a profile in lstProfiles, showing the first line of
''' that folder's flavor.txt as a second column, and lets the user edit, create or delete profiles.
''' FillProfiles gets the names from GetProfiles, which also sets the shared ProfileRoot field that
''' FillProfiles then uses to build each flavor.txt path. Edit and New open a frmDeployEditor whose
''' FormClosed handler reloads the list. Delete removes the profile's folder and reloads the list.
''' </summary>
Public Class frmSelectProfile
    ''' <summary>
    ''' Refreshed by every GetProfiles call, so it always matches PS.ProfilePath at the last reload.
    ''' </summary>
    Private ProfileRoot As String = ""
#Region "Handle Events"
    Private WithEvents Editor As frmDeployEditor
    ''' <summary>
    ''' Attached with AddHandler when an editor is opened, so closing any editor rebuilds the list
    ''' from disk.
    ''' </summary>
    Private Sub Editor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        FillProfiles()
    End Sub
#End Region

    Private Sub frmSelectProfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillProfiles()
    End Sub
    Private Sub FillProfiles()
        lstProfiles.Items.Clear()
        Dim Profiles As New ArrayList
        Profiles = GetProfiles()
        Try
            If Profiles.Count > 0 Then
                For i As Integer = 0 To Profiles.Count - 1
                    If Profiles.Item(i) <> "" Then
                        Dim ListItem As New ListViewItem
                        ListItem.Text = Profiles.Item(i)
                        ListItem.ImageIndex = 0
                        Try
                            ' A profile whose flavor.txt is missing or unreadable is still listed,
                            ' just without a second column, because the empty Catch swallows the
                            ' failure; e.g. folder "Web" whose flavor.txt starts with "Basic"
                            ' shows as Web | Basic.
                            Dim strm As New IO.StreamReader(ProfileRoot + "\" + Profiles.Item(i).ToString + "\" + "flavor.txt")
                            ListItem.SubItems.Add(strm.ReadLine())
                            strm.Close()
                        Catch ex As Exception

                        End Try
                        lstProfiles.Items.Add(ListItem)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Function GetProfiles() As ArrayList
        GetProfiles = New ArrayList
        ProfileRoot = PS.ProfilePath
        Try
            ' If the root folder cannot be created, an empty list comes back after the message,
            ' leaving the list view empty.
            If System.IO.Directory.Exists(ProfileRoot) = False Then
                System.IO.Directory.CreateDirectory(ProfileRoot)
            End If
        Catch e As Exception
            MsgBox("Failed to create the profiles directory.  The error was: " + e.Message)
            Return GetProfiles
        End Try
        Dim Dir As New System.IO.DirectoryInfo(ProfileRoot)
        ' Only immediate subfolders count as profiles; files in the root are ignored, and an empty
        ' root gives UBound -1, so the loop adds nothing.
        Dim SubDirs() As System.IO.DirectoryInfo = Dir.GetDirectories
        For i As Integer = 0 To UBound(SubDirs)
            GetProfiles.Add(SubDirs(i).Name)
        Next
        Return GetProfiles
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If lstProfiles.SelectedItems.Count > 0 Then
                ' Only the first selected item is opened, and the editor gets its folder name.
                Editor = New frmDeployEditor(lstProfiles.SelectedItems.Item(0).Text)
                AddHandler Editor.FormClosed, AddressOf Editor_FormClosed
                Editor.Visible = True
                Editor.Show()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdNewProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewProfile.Click
        Try
            ' An empty name tells the editor to start a new profile.
            Editor = New frmDeployEditor("")
            AddHandler Editor.FormClosed, AddressOf Editor_FormClosed
            Editor.Visible = True
            Editor.Show()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lstProfiles.Items.Count > 0 Then
            If lstProfiles.SelectedItems.Count > 0 Then
                Dim BeingDeleted As String = lstProfiles.SelectedItems.Item(0).Text

                Try
                    ' The recursive delete removes the folder and everything in it.
                    System.IO.Directory.Delete(PS.ProfilePath + "\" + BeingDeleted, True)
                    FillProfiles()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            End If
        End If
    End Sub
End Class
