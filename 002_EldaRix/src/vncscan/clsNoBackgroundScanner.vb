' Probes the computers of one or more stored groups for ping, VNC and RDP reachability and reports
' each result through events. The single-group constructor loads that group's computer names at
' once. The list constructor leaves loading to ScanMultipleGroups, which refreshes each group's
' stored IP addresses, sets the shared GroupName and Computers fields and calls StartScan.
' StartScan reads those two fields, so they must be set before it runs. ScanMultipleGroups ends by
' raising Finished and aborting the current thread, so it is meant to run on its own worker
' thread.
Option Explicit On
Imports EldaRix.VNCScanSettings
Namespace vncscan
Public Class clsNoBackgroundScanner
    ''' <summary>
    ''' Group currently being scanned; StartScan reads it for every settings lookup and
    ''' ScanMultipleGroups reassigns it per group.
    ''' </summary>
    Dim GroupName As String
    Dim Computers As ArrayList
    Dim GroupNames As ArrayList
    Dim threaded As Boolean = False

    Private WithEvents BackScanner As frmScanning
    Public Event Offline(ByVal IPAdd As String, ByVal mGroupName As String, ByVal vnc As Boolean, ByVal rdp As Boolean, ByVal Windows As Boolean, ByVal HostName As String)
    Public Event OnLine(ByVal IPAdd As String, ByVal mGroupName As String, ByVal vnc As Boolean, ByVal rdp As Boolean, ByVal Windows As Boolean, ByVal HostName As String)
    ''' <summary>
    ''' Raised just before a host is probed, with its stored address.
    ''' </summary>
    Public Event Checking(ByVal ipadd As String, ByVal mGroupName As String, ByVal HostName As String)
    ''' <summary>
    ''' Raised by UpdateGroupDNS; Hostname and mHostName both receive the same computer name.
    ''' </summary>
    Public Event UpdatedIP(ByVal Hostname As String, ByVal NewIP As String, ByVal mGroupName As String, ByVal mHostName As String)
    Public Event completed(ByVal mgroupname As String)
    Public Event Finished()

    Public Sub New(ByVal _GroupName As String)
        GroupName = _GroupName
        Computers = GroupSettings.GetComputerNames(GroupName)
    End Sub

    ''' <summary>
    ''' The caller's list is kept by reference, replacing the empty one just created; Computers
    ''' stays unset until ScanMultipleGroups fills it.
    ''' </summary>
    Public Sub New(ByVal _GroupNames As ArrayList)
        GroupNames = New ArrayList
        GroupNames = _GroupNames
    End Sub
    ''' <summary>
    ''' Resolves every computer name in the group. When the result differs from the name, it stores
    ''' the new address and raises UpdatedIP. A failure on one host is swallowed so the rest are
    ''' still tried.
    ''' </summary>
    Private Sub UpdateGroupDNS(ByVal _Group As String)
        Dim tmp3 As New ArrayList
        Dim tmp As VNCScanSettings.ClientSettings

        tmp3 = GroupSettings.GetComputerNames_AL(_Group)
        If tmp3.Count > 0 Then
            Dim loopx As Integer

            Try
                For loopx = 0 To tmp3.Count - 1
                    Try

                        Dim tmpIPAddress As String = Selrolio.CoolStuff.ResolveToIP(tmp3.Item(loopx))

                        If tmpIPAddress <> tmp3.Item(loopx) Then
                            gComputer.IPAddress(tmp3.Item(loopx), _Group) = tmpIPAddress
                            RaiseEvent UpdatedIP(tmp3.Item(loopx), tmpIPAddress, _Group, tmp3.Item(loopx))
                        End If

                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try

        End If
        tmp = Nothing
    End Sub
    Public Sub ScanMultipleGroups()
        threaded = True
        Computers = New ArrayList

        FlushDNS()

        ' Groups with empty names are skipped, and an exception from one group's scan does not
        ' stop the remaining groups.
        For Each _group As String In GroupNames
            If _group <> "" Then
                GroupName = _group
                UpdateGroupDNS(GroupName)
                Computers = GroupSettings.GetComputerNames(_group)
                Try
                    If Computers.Count > 0 Then
                        StartScan()
                    End If
                Catch ex As Exception

                End Try

            End If
        Next
        If threaded Then
            RaiseEvent Finished()
            ' Abort raises ThreadAbortException on the calling thread, so calling this method
            ' directly from the UI thread would end that thread.
            System.Threading.Thread.CurrentThread.Abort()
        End If

    End Sub
    Public Sub StartScan()

        Dim ipadd As String

        Dim PreAlive As Boolean
        Dim vnc As Boolean
        Dim rdp As Boolean
        Dim win As Boolean
        Dim UseGroupPort, UseTimeOut, UseDefaultPort As Integer
        Dim tmpAlive As Boolean
        Dim loopx As Integer
        Dim IgnoreGroupPortsNow As Boolean = False
        Try
            ' Unset settings fall back to defaults: an empty RDP port gives Val 0, so 3389 is
            ' used, VNC falls back to 5900, and any timeout under 500 is raised to 500.
            UseDefaultPort = Val(GroupSettings.RDPPort(GroupName))
            UseGroupPort = GroupSettings.PortNum(GroupName)
            UseTimeOut = GroupSettings.TimeOut(GroupName)
            If UseDefaultPort < 1 Then UseDefaultPort = 3389
            If UseGroupPort < 1 Then UseGroupPort = 5900
            If UseTimeOut < 500 Then UseTimeOut = 500

            If Computers.Count > 0 Then

                For loopx = 0 To Computers.Count - 1
                    ' Computers flagged NoBackgroundScan are skipped without raising any event.
                    If gComputer.NoBackgroundScan(Computers.Item(loopx), GroupName) = False Then
                        win = False
                        vnc = False
                        rdp = False
                        PreAlive = False
                        tmpAlive = False
                        Dim UseGroupPortsNow As Boolean = False
                        If (gComputer.InheritBackgroundScan(Computers.Item(loopx), GroupName) = False) And gComputer.NoBackgroundScan(Computers.Item(loopx), GroupName) Then IgnoreGroupPortsNow = True

                        ' Computers marked IsOSX are not probed and reach the Offline event
                        ' below with all flags False.
                        If Not gComputer.IsOSX(Computers.Item(loopx), GroupName) Then
                            ' A computer that does not inherit uses its own ping, VNC and RDP
                            ' switches; otherwise the group's switches apply. The ports and
                            ' timeout come from the group either way.
                            If gComputer.InheritBackgroundScan(Computers.Item(loopx), GroupName) = False Then
                                UseGroupPortsNow = True
                            Else
                                UseGroupPortsNow = False
                            End If

                            If IgnoreGroupPortsNow = False Then
                                ipadd = gComputer.IPAddress(Computers.Item(loopx), GroupName)
                                RaiseEvent Checking(ipadd, GroupName, Computers.Item(loopx))

                                Try
                                    If UseGroupPortsNow Then
                                        ' Ping waits up to 2000 ms. When ping is switched off,
                                        ' tmpAlive stays False, so no port probe runs and the host
                                        ' is reported Offline.
                                        If gComputer.bgPing(Computers.Item(loopx), GroupName) Then tmpAlive = My.Computer.Network.Ping(ipadd, 2000)
                                    Else
                                        If GroupSettings.bgPing(GroupName) Then tmpAlive = My.Computer.Network.Ping(ipadd, 2000)
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Port probes and the Windows check run only after a successful
                                ' ping. VNC is probed on the group port and RDP on the RDP port,
                                ' both with the group timeout.
                                If tmpAlive Then
                                    Try
                                        If UseGroupPortsNow Then
                                            If gComputer.bgVNC(Computers.Item(loopx), GroupName) Then
                                                Dim scanObject As New clsVNCScanner.clsScanSinglePort
                                                vnc = scanObject.isResponding(ipadd, UseGroupPort, UseTimeOut)
                                                scanObject = Nothing
                                            End If
                                        Else
                                            If GroupSettings.bgVNC(GroupName) Then
                                                Dim scanObject As New clsVNCScanner.clsScanSinglePort
                                                vnc = scanObject.isResponding(ipadd, UseGroupPort, UseTimeOut)
                                                scanObject = Nothing

                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try


                                    Try
                                        If UseGroupPortsNow Then
                                            If gComputer.bgRDP(Computers.Item(loopx), GroupName) Then
                                                Dim scanObject As New clsVNCScanner.clsScanSinglePort
                                                rdp = scanObject.isResponding(ipadd, UseDefaultPort, UseTimeOut)
                                                scanObject = Nothing
                                            End If
                                        Else
                                            If GroupSettings.bgRDP(GroupName) Then
                                                Dim scanObject As New clsVNCScanner.clsScanSinglePort
                                                rdp = scanObject.isResponding(ipadd, UseDefaultPort, UseTimeOut)
                                                scanObject = Nothing
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        win = Module1.IsWindows(ipadd)
                                    Catch ex As Exception

                                    End Try


                                End If
                            End If

                        Else
                            ' The stored address is still read so the Offline event carries it.
                            ipadd = gComputer.IPAddress(Computers.Item(loopx), GroupName)
                            vnc = False
                            rdp = False
                            PreAlive = False
                            win = False
                        End If

                        ' vnc and rdp can only be True when tmpAlive is, so OnLine fires exactly
                        ' for hosts that answered ping; win alone never makes a host OnLine.
                        If tmpAlive Or vnc Or rdp Then
                            RaiseEvent OnLine(ipadd, GroupName, vnc, rdp, win, Computers.Item(loopx))
                        Else
                            RaiseEvent Offline(ipadd, GroupName, vnc, rdp, win, Computers.Item(loopx))
                        End If

                    End If

                Next

            End If

        Catch ex As Exception

        End Try

        ' Every failure above is swallowed, so the group's scanning flag is cleared and completed
        ' is raised even after an error.
        GroupSettings.BGScaning(GroupName) = False

        RaiseEvent completed(GroupName)
    End Sub

    Private Sub BackScanner_BgUpdate(ByVal group As String, ByVal HostName As String, ByVal VNC As Boolean, ByVal RDP As Boolean, ByVal Ping As Boolean) Handles BackScanner.BgUpdate
        If Ping = True Then
        End If

    End Sub
End Class
End Namespace
