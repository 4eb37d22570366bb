Imports System.IO
''' <summary>
''' Imports computers from VNC connection files (*.vnc, section "connection" with host and port)
''' found in a folder into a managed group.
''' </summary>
Public Class frmImportWizard

    Private Sub frmImportWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillGroupsBox(cmbGroups)
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim fbd As New FolderBrowserDialog
        fbd.Description = "Folder that holds the VNC connection files (*.vnc)"
        If txtFolder.Text <> "" Then fbd.SelectedPath = txtFolder.Text
        If fbd.ShowDialog() = DialogResult.OK Then
            txtFolder.Text = fbd.SelectedPath
            FindFiles()
        End If
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        FindFiles()
    End Sub

    ''' <summary>
    ''' Lists one row per connection file: computer name, host, port, file. The host may carry
    ''' its port as host::port or a display as host:n (port 5900 + n).
    ''' </summary>
    Private Sub FindFiles()
        lstComputers.Items.Clear()
        If Not Directory.Exists(txtFolder.Text) Then
            lblStatus.Text = "Folder not found."
            Exit Sub
        End If
        Try
            For Each f As String In Directory.GetFiles(txtFolder.Text, "*.vnc")
                Dim Host As String = ini2.INIRead(f, "connection", "host", "")
                Dim Port As String = ini2.INIRead(f, "connection", "port", "")
                If Host = "" Then Continue For
                If InStr(Host, "::") Then
                    Dim parts() As String = Split(Host, "::", 2)
                    Host = parts(0)
                    Port = parts(1)
                ElseIf InStr(Host, ":") Then
                    Dim parts() As String = Split(Host, ":", 2)
                    Host = parts(0)
                    If IsNumeric(parts(1)) Then Port = CStr(5900 + CInt(parts(1)))
                End If
                If Not IsNumeric(Port) Then Port = "5900"
                Dim Name As String = Host
                ' A bare address takes the file's name as the computer name.
                If IsIP(Host) Then Name = Path.GetFileNameWithoutExtension(f)
                Dim lItem As New ListViewItem(Name)
                lItem.SubItems.Add(Host)
                lItem.SubItems.Add(Port)
                lItem.SubItems.Add(Path.GetFileName(f))
                lItem.Checked = True
                lstComputers.Items.Add(lItem)
            Next
            lblStatus.Text = lstComputers.Items.Count & " connection(s) found."
        Catch ex As Exception
            DW(ex.ToString)
            lblStatus.Text = ex.Message
        End Try
    End Sub

    Private Shared Function IsIP(ByVal s As String) As Boolean
        Dim ip As System.Net.IPAddress
        Return UBound(Split(s, ".")) = 3 AndAlso System.Net.IPAddress.TryParse(s, ip)
    End Function

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Dim Group As String = cmbGroups.Text
        If Group = "" Then
            MsgBox("Please choose the group to import into.")
            Exit Sub
        End If
        If lstComputers.CheckedItems.Count = 0 Then
            MsgBox("No computers selected")
            Exit Sub
        End If
        Me.UseWaitCursor = True
        Dim Count As Integer = 0
        For Each lItem As ListViewItem In lstComputers.CheckedItems
            Dim Name As String = lItem.Text
            Dim Host As String = lItem.SubItems(1).Text
            Try
                lblStatus.Text = "Adding " & Name
                Application.DoEvents()
                gComputer.Computer(Name, Group) = Name
                If IsIP(Host) Then
                    gComputer.IPAddress(Name, Group) = Host
                    gComputer.UseIP(Name, Group) = True
                Else
                    Dim ip As String = ""
                    Try
                        ip = Selrolio.CoolStuff.ResolveToIP(Host)
                    Catch ex As Exception
                    End Try
                    If ip = "" Or ip = Host Then ip = "0.0.0.0"
                    gComputer.IPAddress(Name, Group) = ip
                End If
                gComputer.PortNum(Name, Group) = lItem.SubItems(2).Text
                gComputer.FoundVNC(Name, Group) = True
                Count += 1
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        Next
        Me.UseWaitCursor = False
        lblStatus.Text = Count & " computer(s) added to " & Group & "."
        cmdImport.Enabled = False
        cmdClose.Text = "&Close"
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
