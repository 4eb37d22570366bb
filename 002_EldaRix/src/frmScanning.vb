Imports System.ComponentModel
''' <summary>
''' Checks a list of computers of one group for ping, VNC (the group's port) and RDP, stores the
''' results and shows them. The list holds computer names or IP addresses; an address is matched
''' to its computer in the group before anything is stored.
''' </summary>
Public Class frmScanning
    Public Event BgUpdate(ByVal group As String, ByVal HostName As String, ByVal VNC As Boolean, ByVal RDP As Boolean, ByVal Ping As Boolean)
    Public Event Completed(ByVal sender As Object, ByVal e As System.EventArgs)

    Private MyComputers As ArrayList
    Private MyGroup As String

    ''' <summary>
    ''' One checked computer, handed from the worker to the form thread.
    ''' </summary>
    Private Class ScanResult
        Public Entry As String
        Public HostName As String
        Public Address As String
        Public VNC As Boolean
        Public RDP As Boolean
        Public Ping As Boolean
    End Class

    Public Sub New(ByVal computers As ArrayList, ByVal group As String)
        InitializeComponent()
        MyComputers = New ArrayList(computers)
        MyGroup = group
        Me.Text = "Checking " & MyGroup
        pbScan.Minimum = 0
        pbScan.Maximum = MyComputers.Count
        For Each c As Object In MyComputers
            Dim lItem As New ListViewItem(CStr(c))
            lItem.SubItems.Add("")
            lItem.SubItems.Add("")
            lItem.SubItems.Add("")
            lstResults.Items.Add(lItem)
        Next
    End Sub

    Private Targets As New ArrayList
    Private VNCPort, RDPPort, TimeOut As Integer

    ''' <summary>
    ''' Looks up names, addresses and the group's ports here, on the form thread, then checks the
    ''' computers on a worker; the form stays usable and Completed is raised at the end.
    ''' </summary>
    Public Sub Start()
        If bgWorker.IsBusy Then Exit Sub
        Try
            VNCPort = Val(GroupSettings.PortNum(MyGroup))
            RDPPort = Val(GroupSettings.RDPPort(MyGroup))
            TimeOut = Val(GroupSettings.TimeOut(MyGroup))
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        ' Unset or invalid settings fall back to 5900 for VNC and 3389 for RDP, and the timeout
        ' to at least 500 ms, as in the background scan.
        If VNCPort < 1 Then VNCPort = 5900
        If RDPPort < 1 Then RDPPort = 3389
        If TimeOut < 500 Then TimeOut = 500

        Targets.Clear()
        For Each c As Object In MyComputers
            Dim r As New ScanResult
            r.Entry = CStr(c)
            Try
                If IsIP(r.Entry) Then
                    r.Address = r.Entry
                    r.HostName = GroupSettings.GetHostNameFromIP(r.Entry, MyGroup)
                Else
                    r.HostName = r.Entry
                    r.Address = gComputer.IPAddress(r.Entry, MyGroup)
                    If r.Address = "" Or r.Address = "0.0.0.0" Then r.Address = r.Entry
                End If
            Catch ex As Exception
                DW(ex.ToString)
                If r.Address = "" Then r.Address = r.Entry
            End Try
            Targets.Add(r)
        Next

        lblStatus.Text = "Checking " & Targets.Count & " computer(s)..."
        cmdClose.Text = "&Stop"
        bgWorker.RunWorkerAsync()
    End Sub

    Private Shared Function IsIP(ByVal s As String) As Boolean
        Dim ip As System.Net.IPAddress
        If s Is Nothing Then Return False
        Return UBound(Split(s, ".")) = 3 AndAlso System.Net.IPAddress.TryParse(s, ip)
    End Function

    ''' <summary>
    ''' Network only: ping, then the VNC and RDP ports, for each prepared computer.
    ''' </summary>
    Private Sub bgWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgWorker.DoWork
        For i As Integer = 0 To Targets.Count - 1
            If bgWorker.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            Dim r As ScanResult = Targets(i)
            Try
                r.Ping = My.Computer.Network.Ping(r.Address, TimeOut)
            Catch ex As Exception
            End Try
            Try
                Dim scanObject As New vncscan.clsVNCScanner.clsScanSinglePort
                r.VNC = scanObject.isResponding(r.Address, VNCPort, TimeOut)
            Catch ex As Exception
            End Try
            Try
                Dim scanObject As New vncscan.clsVNCScanner.clsScanSinglePort
                r.RDP = scanObject.isResponding(r.Address, RDPPort, TimeOut)
            Catch ex As Exception
            End Try
            bgWorker.ReportProgress(i, r)
        Next
    End Sub

    ''' <summary>
    ''' Runs on the form thread: shows the row, stores the result under the computer's name and
    ''' passes it on through BgUpdate.
    ''' </summary>
    Private Sub bgWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bgWorker.ProgressChanged
        Dim r As ScanResult = e.UserState
        Try
            Dim lItem As ListViewItem = lstResults.Items(e.ProgressPercentage)
            If r.HostName <> "" And r.HostName <> r.Entry Then lItem.Text = r.HostName & " (" & r.Entry & ")"
            lItem.SubItems(1).Text = IIf(r.Ping, "Yes", "No")
            lItem.SubItems(2).Text = IIf(r.VNC, "Yes", "No")
            lItem.SubItems(3).Text = IIf(r.RDP, "Yes", "No")
            lItem.EnsureVisible()
            pbScan.Value = e.ProgressPercentage + 1
        Catch ex As Exception
            DW(ex.ToString)
        End Try

        If r.HostName <> "" Then
            Try
                gComputer.FoundVNC(r.HostName, MyGroup) = r.VNC
                gComputer.HasRDP(r.HostName, MyGroup) = r.RDP
                gComputer.Online(r.HostName, MyGroup) = (r.Ping Or r.VNC Or r.RDP)
                gComputer.LastPolled(r.HostName, MyGroup) = Now.ToString
                If r.Ping Or r.VNC Or r.RDP Then gComputer.LastUp(r.HostName, MyGroup) = Now.ToString
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        End If
        RaiseEvent BgUpdate(MyGroup, IIf(r.HostName <> "", r.HostName, r.Entry), r.VNC, r.RDP, r.Ping)
    End Sub

    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted
        Try
            If e.Cancelled Then
                lblStatus.Text = "Stopped."
            Else
                lblStatus.Text = "Finished."
            End If
            cmdClose.Text = "&Close"
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        RaiseEvent Completed(Me, EventArgs.Empty)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If bgWorker.IsBusy Then
            bgWorker.CancelAsync()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmScanning_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If bgWorker.IsBusy Then bgWorker.CancelAsync()
    End Sub
End Class
