''' <summary>
''' Lets the user choose one launch action and apply it to a set of computers in a group. The
''' constructor stores the computer list and group name, which the Load handler later uses to fill
''' the list view with names and the combo box with four built-in clients plus each named command
''' from the commands file. Clicking Set writes the chosen action and an override flag for every
''' listed computer, raises Completed with the group name and closes the form.
''' </summary>
Public Class frmConnectAction
    Public Event Completed(ByVal GroupName As String)
    Public Canceled As Boolean = False
    Private ComputerNames As New ArrayList
    Private Groupname As String
    Private Sub frmConnectAction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FillComputers()

        Call FillGroups()
    End Sub

    Public Sub New(ByVal _ComputerNames As ArrayList, ByVal _GroupName As String)

        ComputerNames = _ComputerNames
        Groupname = _GroupName

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FillComputers()
        For Each ComputerName As String In ComputerNames

            If ComputerName <> "" Then
                ' Blank entries are skipped; an address is shown as its computer's name. Every
                ' item uses image 0, the list's only icon.
                Dim HostName As String = Module1.GroupSettings.GetHostNameFromIP(ComputerName, Groupname)
                If HostName = "" Then HostName = ComputerName
                lstComputers.Items.Add(HostName, 0)
            End If

        Next
    End Sub

    Private Sub FillGroups()
        cmbLaunchAction.Items.Clear()
        cmbLaunchAction.Items.Add("VNC Viewer")
        cmbLaunchAction.Items.Add("Terminal Services Client")
        cmbLaunchAction.Items.Add("Telnet (Putty)")
        cmbLaunchAction.Items.Add("SSH (Putty)")
        'Load the Commands File Into the combo box
        Dim Sections As Array
        Dim X As Integer
        'Display all Commands In the commands file
        Dim CommandSettings As New clsXML.Settings("Commands", Module1.GetCommandsPath)
        Sections = CommandSettings.GetSectionNames

        If Sections.Length > 0 Then
            For X = 0 To UBound(Sections)
                ' Sections without a Name value are left out, so an unnamed command can never be
                ' chosen.
                If CommandSettings.GetSettingStr(CStr(Sections(X)), "Name", "") <> "" Then
                    cmbLaunchAction.Items.Add(CommandSettings.GetSettingStr(CStr(Sections(X)), "Name", ""))
                End If
            Next
        End If

    End Sub


    Private Sub cmdSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSet.Click
        ' With nothing selected, nothing is saved and the form stays open.
        If cmbLaunchAction.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Dim cs As New VNCScanSettings.ClientSettings

        For Each lvItm As ListViewItem In lstComputers.Items
            If lvItm.Text <> "" Then
                ' The key is the shown text, which is the host name wherever one was found, not
                ' always the entry that was passed in.
                cs.ConnectAction(lvItm.Text, Groupname) = cmbLaunchAction.SelectedItem.ToString

                cs.OverrideAction(lvItm.Text, Groupname) = True
            End If
        Next
        RaiseEvent Completed(Groupname)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without saving or raising Completed.
        Me.Close()
    End Sub


End Class
