Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
''' <summary>
''' Sets a new VNC server password on several computers: the "Password" value (REG_BINARY, the
''' VNC-encrypted password) under each VNC server key found in the computer's remote registry, and
''' the passwd entry of an UltraVNC ultravnc.ini reached through the computer's admin share.
''' </summary>
Public Class frmVNCPasswordWizard

    Dim MyHosts As ArrayList

    ''' <summary>
    ''' The server keys the program writes VNC passwords to (see frmVNCPass and the deployment
    ''' profiles).
    ''' </summary>
    Private ReadOnly VNCKeys() As String = {"SOFTWARE\ORL\WinVNC3", "SOFTWARE\ORL\WinVNC3\Default", "SOFTWARE\RealVNC\WinVNC4", "SOFTWARE\TightVNC\Server"}
    Private ReadOnly UltraIniPaths() As String = {"\c$\Program Files\UltraVNC\ultravnc.ini", "\c$\Program Files (x86)\UltraVNC\ultravnc.ini"}

    Private Delegate Sub SetStatusDelegate(ByVal Index As Integer, ByVal Status As String)
    Private Delegate Sub FinishedDelegate()

    Dim NewPassword As String

    Public Sub New(ByVal Hosts As ArrayList)
        InitializeComponent()
        MyHosts = New ArrayList
        If Hosts IsNot Nothing Then
            Dim h As Object
            ' The selection array handed in may carry empty slots; those are skipped.
            For Each h In Hosts
                If h IsNot Nothing AndAlso CStr(h) <> "" Then MyHosts.Add(CStr(h))
            Next
        End If
        Dim i As Integer
        For i = 0 To MyHosts.Count - 1
            Dim lvi As New ListViewItem(CStr(MyHosts(i)))
            lvi.SubItems.Add("")
            lstComputers.Items.Add(lvi)
        Next
    End Sub

    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        If txtPassword.Text = "" Then
            MsgBox("Please enter the new password.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If txtPassword.Text <> txtConfirm.Text Then
            MsgBox("The two passwords do not match.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If MyHosts.Count = 0 Then Exit Sub
        NewPassword = txtPassword.Text
        cmdChange.Enabled = False
        txtPassword.Enabled = False
        txtConfirm.Enabled = False
        Dim i As Integer
        For i = 0 To lstComputers.Items.Count - 1
            lstComputers.Items(i).SubItems(1).Text = "Waiting"
        Next
        Dim t As New Thread(AddressOf ChangePasswords)
        t.IsBackground = True
        t.Name = "VNCPasswordWizard"
        t.Start()
    End Sub

    Private Sub SetStatus(ByVal Index As Integer, ByVal Status As String)
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New SetStatusDelegate(AddressOf SetStatus), Index, Status)
            Catch ex As Exception

            End Try
            Exit Sub
        End If
        Try
            lstComputers.Items(Index).SubItems(1).Text = Status
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Finished()
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New FinishedDelegate(AddressOf Finished))
            Catch ex As Exception

            End Try
            Exit Sub
        End If
        cmdChange.Enabled = True
        txtPassword.Enabled = True
        txtConfirm.Enabled = True
    End Sub

    ''' <summary>
    ''' Converts the contiguous hex from strEncPass into the bytes of the REG_BINARY value.
    ''' </summary>
    Private Function HexToBytes(ByVal Hex As String) As Byte()
        Hex = Replace(Replace(Trim(Hex), ",", ""), " ", "")
        Dim b(Hex.Length \ 2 - 1) As Byte
        Dim i As Integer
        For i = 0 To b.Length - 1
            b(i) = Convert.ToByte(Hex.Substring(i * 2, 2), 16)
        Next
        Return b
    End Function

    Private Sub ChangePasswords()
        Dim EncHex As String = ""
        Dim EncBytes() As Byte
        Try
            EncHex = strEncPass(NewPassword, False)
            EncBytes = HexToBytes(EncHex)
        Catch ex As Exception
            DW("Error encrypting the VNC password: " & ex.ToString)
            Dim j As Integer
            For j = 0 To MyHosts.Count - 1
                SetStatus(j, "Failed: the password could not be encrypted")
            Next
            Finished()
            Exit Sub
        End Try
        Dim i As Integer
        For i = 0 To MyHosts.Count - 1
            SetStatus(i, "Working...")
            SetStatus(i, SetPassword(CStr(MyHosts(i)), EncHex, EncBytes))
        Next
        Finished()
    End Sub

    ''' <summary>
    ''' Writes the password to one computer and returns the status text for its row.
    ''' </summary>
    Private Function SetPassword(ByVal Computer As String, ByVal EncHex As String, ByVal EncBytes() As Byte) As String
        Dim Written As New List(Of String)
        Dim Errors As New List(Of String)

        'Remote registry
        Dim RHKLM As RegistryKey = Nothing
        Try
            DW("Connecting to the registry on " & Computer)
            RHKLM = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, Computer)
        Catch ex As Exception
            Errors.Add("registry: " & ex.Message)
        End Try
        If RHKLM IsNot Nothing Then
            Dim KeyName As String
            Dim Found As Integer = 0
            For Each KeyName In VNCKeys
                Try
                    Dim k As RegistryKey = RHKLM.OpenSubKey(KeyName, True)
                    If k IsNot Nothing Then
                        k.SetValue("Password", EncBytes, RegistryValueKind.Binary)
                        k.Close()
                        Found = Found + 1
                        Written.Add("HKLM\" & KeyName)
                    End If
                Catch ex As Exception
                    Errors.Add("HKLM\" & KeyName & ": " & ex.Message)
                End Try
            Next
            ' With no server key present the classic WinVNC3 key is created, as the program's
            ' password writers do.
            If Found = 0 Then
                Try
                    Dim k As RegistryKey = RHKLM.CreateSubKey(VNCKeys(0))
                    k.SetValue("Password", EncBytes, RegistryValueKind.Binary)
                    k.Close()
                    Written.Add("HKLM\" & VNCKeys(0))
                Catch ex As Exception
                    Errors.Add("HKLM\" & VNCKeys(0) & ": " & ex.Message)
                End Try
            End If
            Try
                RHKLM.Close()
            Catch ex As Exception

            End Try
        End If

        'UltraVNC keeps its password in ultravnc.ini: the encrypted hex followed by "00", upper
        'case, as the deployment profiles write it.
        Dim IniPath As String
        For Each IniPath In UltraIniPaths
            Dim FullPath As String = "\\" & Computer & IniPath
            Try
                If File.Exists(FullPath) Then
                    AddToINI("ultravnc", "passwd", UCase(EncHex & "00"), FullPath)
                    Written.Add(FullPath)
                End If
            Catch ex As Exception
                Errors.Add(FullPath & ": " & ex.Message)
            End Try
        Next

        DW("VNC password on " & Computer & " - written: " & Join(Written.ToArray, ", ") & " errors: " & Join(Errors.ToArray, "; "))
        If Written.Count > 0 And Errors.Count > 0 Then
            Return "Changed (" & Join(Written.ToArray, ", ") & "); not changed: " & Join(Errors.ToArray, "; ")
        ElseIf Written.Count > 0 Then
            Return "Changed (" & Join(Written.ToArray, ", ") & ")"
        ElseIf Errors.Count > 0 Then
            Return "Failed: " & Join(Errors.ToArray, "; ")
        Else
            Return "Failed: no VNC server settings found"
        End If
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
