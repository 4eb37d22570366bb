''' <summary>
''' Lists the startup entries of a remote machine in a ListView: Run values under HKEY_LOCAL_MACHINE
''' and under each HKEY_USERS hive, plus files in each profile's Start Menu Startup folder reached
''' over the c$ share. Refresh starts GetAutoRuns on a new background thread, and that thread
''' touches the list and status label only through AddItem, SetStatus and ResetList, which marshal
''' onto the UI thread with Invoke. Each list item's Text holds the location (registry key path or
''' folder path) and its first subitem holds the command or file name. Removal and Explore read that
''' layout back, and Address must be set before Refresh.
''' </summary>
Public Class frmRemoteStartups
    ''' <summary>
    ''' Machine name or address used both for OpenRemoteBaseKey and to build the UNC path
    ''' "\\host\c$\...".
    ''' </summary>
    Dim HostAddress As String
    ''' <summary>
    ''' Holds only the most recently started refresh thread; Refresh overwrites it without waiting
    ''' for the previous one.
    ''' </summary>
    Private WithEvents th As System.Threading.Thread
    ''' <summary>
    ''' Held for the whole of GetAutoRuns, so overlapping refreshes run one after another instead of
    ''' interleaving items in the list.
    ''' </summary>
    Private ReadOnly LoadLock As New Object
    ''' <summary>
    ''' Signature AddItem uses to re-invoke itself on the UI thread.
    ''' </summary>
    Private Delegate Sub AddItemDelegate(ByVal Index As Integer, ByVal FileName As String, ByVal Path As String)
    Private Delegate Sub StatusDelegate(ByVal Text As String)
    Public Property Address() As String
        Get
            Return HostAddress
        End Get
        Set(ByVal value As String)
            HostAddress = value
        End Set
    End Property
    ''' <summary>
    ''' Aborts the last refresh thread when the form goes away; if no refresh was ever started th is
    ''' Nothing and the resulting exception is swallowed.
    ''' </summary>
    Private Sub frmRemoteStartups_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            th.Abort()
            th = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmRemoteStartups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Runs on the worker thread in a fixed order: clear the list, read the machine-wide Run key,
    ''' read each user's Run key, then scan profile Startup folders. Any failure after the first
    ''' connection only skips that part.
    ''' </summary>
    Public Sub GetAutoRuns()
        SyncLock LoadLock
        ResetList()
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim RKey As Microsoft.Win32.RegistryKey

        Try
            SetStatus("Connecting to the remote registry service on " & HostAddress)
            ' If this connection fails the message box is shown from the worker thread and the
            ' method returns early; SyncLock still releases LoadLock.
            RegKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, HostAddress)
        Catch ex As Exception
            MsgBox("I could not connect to the remote registry service on " & HostAddress & ". Please ensure that the remote computer is not firewalled and that the Remote Registry Service is started on both your computer and " & HostAddress & vbNewLine & ex.Message, vbCritical)
            Exit Sub
        End Try

        Try
            SetStatus("Connecting to 'HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run'")
            ' OpenSubKey opens the key read-only. If it fails or the key is absent, RKey
            ' stays Nothing and the next block lists nothing for the machine.
            RKey = RegKey.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        Catch ex As Exception
            MsgBox("I was unable to connect to '" & "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run' on the remote computer." & vbNewLine & vbNewLine & "Error: " & ex.Message, vbOKOnly)
        End Try

        Try
            Dim sKeys() As String = RKey.GetValueNames
            For i As Integer = 0 To UBound(sKeys)
                Try
                    ' GetValue returns Object and is converted to String implicitly; a value that
                    ' cannot be converted throws and is skipped by the inner Catch. Unlike the
                    ' per-user loop, an empty value is still added here.
                    Dim a As String = RKey.GetValue(sKeys(i))
                    SetStatus("Adding " & a)
                    ' Image index 0 marks a registry entry; the key path becomes the item Text and
                    ' the command becomes the subitem.
                    AddItem(0, "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run", a)
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
        If RKey IsNot Nothing Then RKey.Close()
        RegKey.Close()

        Try

            Dim uKey As Microsoft.Win32.RegistryKey
            Dim sKey As Microsoft.Win32.RegistryKey
            SetStatus("Connecting to user registry hive...")
            ' Enumerates every loaded user hive on the remote machine so each user's Run key can
            ' be read.
            uKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.Users, HostAddress)
            Dim users() As String = uKey.GetSubKeyNames()
            For ui As Integer = 0 To UBound(users)
                ' Skips ".default" in any letter case and any name containing "Classes"
                ' (case-sensitive InStr); both conditions are always evaluated because And does
                ' not short-circuit.
                If Not LCase(users(ui)) = ".default" And InStr(users(ui), "Classes") < 1 Then
                    sKey = Nothing
                    Try
                        Try
                            SetStatus("Connecting to HKEY_USERS\" & users(ui))
                            ' A user without a Run key leaves sKey as Nothing, so GetValueNames
                            ' below throws and the outer Catch skips that user; Finally then has
                            ' nothing to close.
                            sKey = uKey.OpenSubKey(users(ui) & "\Software\Microsoft\Windows\CurrentVersion\Run")
                        Catch ex As Exception
                            MsgBox("error connecting to " & users(ui) & "\Software\Microsoft\Windows\CurrentVersion\Run" & vbNewLine & ex.ToString)
                        End Try
                        DW("Opened HKEY_USERS\" & users(ui) & "\Software\Microsoft\Windows\CurrentVersion\Run")

                        Dim sKeys() As String = sKey.GetValueNames()
                        DW("skeys = " & UBound(sKeys))
                        For i As Integer = 0 To UBound(sKeys)
                            Try
                                Dim a As String = sKey.GetValue(sKeys(i))
                                DW("sKeys(i) = " & sKeys(i) & " i = " & i & " a = " & a)
                                SetStatus("Adding " & a)
                                ' Empty command strings are not listed for user hives.
                                If Not a = "" Then AddItem(0, "HKEY_USERS\" & users(ui) & "\Software\Microsoft\Windows\CurrentVersion\Run", a)
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    Finally
                        If sKey IsNot Nothing Then sKey.Close()
                    End Try
                End If
            Next ui
            uKey.Close()
        Catch ex As Exception
        End Try

        ' For host "pc01" this is "\\pc01\c$\Documents and Settings"; if the share is unreachable
        ' or the folder is absent, Directory.Exists is False and no Startup files are listed.
        Dim ProgFiles As String = "\\" & HostAddress & "\c$\Documents and Settings"
        SetStatus("Checking for \\" & HostAddress & "\c$\Documents and Settings")
        If System.IO.Directory.Exists(ProgFiles) Then
            Try
                Dim di As New System.IO.DirectoryInfo(ProgFiles)
                Dim dirs() As System.IO.DirectoryInfo = di.GetDirectories()
                Try
                    For i As Integer = 0 To UBound(dirs)
                        Try
                            SetStatus("Checking for " & dirs(i).FullName & "\Start Menu\Programs\Startup")
                            If System.IO.Directory.Exists(dirs(i).FullName & "\Start Menu\Programs\Startup") Then
                                Dim Startup As New System.IO.DirectoryInfo(dirs(i).FullName & "\Start Menu\Programs\Startup")
                                Dim Files() As System.IO.FileInfo = Startup.GetFiles()
                                For fi As Integer = 0 To UBound(Files)
                                    ' desktop.ini is ignored in any letter case.
                                    If Not LCase(Files(fi).Name) = "desktop.ini" Then
                                        SetStatus("Adding " & Files(fi).Name)
                                        ' Image index 1 marks a file entry; its Text is the folder
                                        ' path beginning with "\\", which the remove and Explore
                                        ' handlers test for.
                                        AddItem(1, dirs(i).FullName & "\Start Menu\Programs\Startup", Files(fi).Name)
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End If
        ' Reached only when the first HKEY_LOCAL_MACHINE connection succeeded.
        SetStatus("idle")
        End SyncLock
    End Sub

    ''' <summary>
    ''' When called from the worker thread, Invoke re-runs this method on the UI thread and blocks
    ''' until the item is added, so items appear in discovery order.
    ''' </summary>
    Private Sub AddItem(ByVal Index As Integer, ByVal FileName As String, ByVal Path As String)
        If lstItems.InvokeRequired Then
            lstItems.Invoke(New AddItemDelegate(AddressOf AddItem), Index, FileName, Path)
            Exit Sub
        End If
        Dim lstItem As New ListViewItem
        lstItem.Text = FileName
        lstItem.ImageIndex = Index
        lstItem.SubItems.Add(Path)
        lstItems.Items.Add(lstItem)
    End Sub

    ''' <summary>
    ''' Same marshalling pattern as AddItem, for the status label.
    ''' </summary>
    Private Sub SetStatus(ByVal Text As String)
        If lblStatus.InvokeRequired Then
            lblStatus.Invoke(New StatusDelegate(AddressOf SetStatus), Text)
        Else
            lblStatus.Text = Text
        End If
    End Sub

    ''' <summary>
    ''' Checks the form rather than the list for InvokeRequired; clears old items and puts the host
    ''' in the title before a new scan.
    ''' </summary>
    Private Sub ResetList()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ResetList))
        Else
            lstItems.Items.Clear()
            Me.Text = "Remote AutoRun Editor - " & HostAddress
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub RemoveItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveItemToolStripMenuItem.Click
        ' One confirmation covers all selected items.
        If MsgBox("Are you sure that you want to remote the item(s) from the remote computer's start up?", MsgBoxStyle.YesNo, "Permanant Edit Warning") = MsgBoxResult.Yes Then
            If lstItems.SelectedItems.Count > 0 Then
                For i As Integer = 0 To lstItems.SelectedItems.Count - 1
                    ' A Text containing "\\" is a Startup folder entry, deleted as folder & "\" &
                    ' file name.
                    If InStr(lstItems.SelectedItems.Item(i).Text, "\\") Then
                        Try
                            System.IO.File.Delete(lstItems.SelectedItems.Item(i).Text & "\" & lstItems.SelectedItems.Item(i).SubItems.Item(1).Text)
                        Catch ex As Exception
                            MsgBox("I was unable to remove '" & lstItems.SelectedItems.Item(i).Text & "\" & lstItems.SelectedItems.Item(i).SubItems.Item(1).Text & "' from the remote computer." & vbNewLine & vbNewLine & "Error: " & ex.Message, vbOKOnly)

                        End Try
                    Else
                        Try
                            Dim RegPath As String
                            Dim Reg As Microsoft.Win32.RegistryKey
                            Dim RegKey As Microsoft.Win32.RegistryKey
                            ' Picks the hive from the Text prefix and strips it, e.g.
                            ' "HKEY_USERS\<sid>\Software\...\Run" becomes "<sid>\Software\...\Run"
                            ' opened under HKEY_USERS.
                            If InStr(lstItems.SelectedItems.Item(i).Text, "HKEY_LOCAL_MACHINE") Then
                                Reg = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, HostAddress)
                                RegPath = Replace(lstItems.SelectedItems.Item(i).Text, "HKEY_LOCAL_MACHINE\", "")
                            Else
                                Reg = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.Users, HostAddress)
                                RegPath = Replace(lstItems.SelectedItems.Item(i).Text, "HKEY_USERS\", "")
                            End If
                            ' CreateSubKey returns a writable key, which DeleteValue needs;
                            ' OpenSubKey without the writable flag would be read-only.
                            RegKey = Reg.CreateSubKey(RegPath)
                            Try

                                Dim RegValues() As String = RegKey.GetValueNames()
                                For rI As Integer = 0 To UBound(RegValues)
                                    ' Deletes every value whose data equals the listed command, so
                                    ' several names pointing at the same command are all removed.
                                    If RegKey.GetValue(RegValues(rI)) = lstItems.SelectedItems.Item(i).SubItems.Item(1).Text Then
                                        RegKey.DeleteValue(RegValues(rI))
                                    End If
                                Next
                                RegKey.Flush()
                            Catch ex As Exception

                            Finally
                                RegKey.Close()
                                Reg.Close()
                            End Try
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If
        ' Rescans the remote machine afterwards, whether or not anything was removed.
        Refresh()
    End Sub

    ''' <summary>
    ''' Hides the parameterless Control.Refresh; each call starts a new thread running GetAutoRuns.
    ''' </summary>
    Public Overloads Sub Refresh()
        th = New System.Threading.Thread(AddressOf Me.GetAutoRuns)
        th.Start()
    End Sub

    Private Sub RefreshListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshListToolStripMenuItem.Click
        Refresh()
    End Sub

    ''' <summary>
    ''' Opens the first selected item's folder in Explorer, only for file entries whose Text is a
    ''' "\\" path.
    ''' </summary>
    Private Sub ExploreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExploreToolStripMenuItem.Click
        Try
            If lstItems.SelectedItems.Count > 0 Then
                If InStr(lstItems.SelectedItems.Item(0).Text, "\\") Then
                    Try
                        Dim fs As New clsFileShares
                        fs.Path = "explorer.exe"
                        ' The "/e," switch plus the quoted folder path is passed as Explorer's
                        ' arguments.
                        fs.Args = "/e,""" & lstItems.SelectedItems.Item(0).Text & """"
                        fs.Open()
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows Explore only for file entries; with nothing selected the visibility from the last
    ''' opening is kept.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            If lstItems.SelectedItems.Count > 0 Then
                If InStr(lstItems.SelectedItems.Item(0).Text, "\\") Then
                    ExploreToolStripMenuItem.Visible = True
                Else
                    ExploreToolStripMenuItem.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
