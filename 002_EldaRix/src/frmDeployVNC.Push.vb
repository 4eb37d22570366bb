Imports System.Threading

Partial Class frmDeployVNC
    ''' <summary>
    ''' Deploys the selected profile to every listed computer and shows the push script's output. With
    ''' "Add computers to group" the computers are added to, or updated in, the chosen group; that runs
    ''' on a thread named after the group.
    ''' </summary>
    Private Sub cmdPush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lstSelected.Items.Count < 1 Then Exit Sub
        PS.LastProfile = MyProfile
        PS.DeployDriver = chkDeployVideoDriver.Checked
        PS.NoDeployIcons = chkNoIcons.Checked
        SettingsFile = New clsXML.Settings("vnc", PS.ProfilePath & "\" & MyProfile & "\" & MyProfile & ".xml")

        Dim hosts As New ArrayList
        For Each host As Object In lstSelected.Items
            hosts.Add(CStr(host))
        Next
        Dim user As String = txtUserName.Text
        If txtDomain.Text <> "" And user <> "" Then user = txtDomain.Text & "\" & user

        OutputWindow = New frmOutput
        OutputWindow.Show()
        DeployClass = New clsDeployVNC
        DeployClass.Deploy(hosts, MyProfile, user, txtpPassword.Text)

        If chkAddComputers.Checked And cmbGroups.Text <> "" Then
            Dim t As New Thread(AddressOf AddComputersToGroup)
            t.Name = cmbGroups.Text
            t.Start()
        End If
    End Sub
End Class
