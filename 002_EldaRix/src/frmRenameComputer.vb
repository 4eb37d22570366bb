Imports System.IO
Imports iSelroLio.MDAs
Public Class frmRenameComputer

    Private MyComputer As String
    Private MyIP As String
    Private MyGroup As String
    ''' <summary>
    ''' Fills the credential boxes from the first source that yields a user name: the settings for
    ''' this computer in its group, then the group's settings, then PS. The two computer and group
    ''' lookups are skipped when no group was given. Any lookup that throws is ignored, so the
    ''' search falls through to the next source. The stored password is decrypted with the user name
    ''' as the second argument, and a failed decrypt leaves the password box untouched.
    ''' </summary>
    Private Sub SetAlternateLogon()
        Try
            Dim sEncryptedPassword As String
            Dim sWinUserName As String = ""
            sEncryptedPassword = ""
            If sWinUserName = "" Then
                If MyGroup <> "" Then
                    Try
                        sWinUserName = gComputer.WindowsUserName(MyComputer, MyGroup)
                        sEncryptedPassword = gComputer.WindowsPassword(MyComputer, MyGroup)
                    Catch ex As Exception

                    End Try
                End If
            End If
            If sWinUserName = "" Then
                If MyGroup <> "" Then
                    Try
                        sWinUserName = GroupSettings.WindowsUserName(MyGroup)
                        sEncryptedPassword = GroupSettings.WindowsPassword(MyGroup)
                    Catch ex As Exception

                    End Try
                End If
            End If
            If sWinUserName = "" Then
                Try
                    sWinUserName = PS.WindowsUserName
                    sEncryptedPassword = PS.WindowsPassword
                Catch ex As Exception

                End Try
            End If
            If sWinUserName <> "" Then
                txtWinUserName.Text = sWinUserName
                Try
                    txtWinPassword.Text = Decrypt(sEncryptedPassword, sWinUserName)
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the computer name and group, which every later lookup through gComputer and
    ''' GroupSettings is keyed on.
    ''' </summary>
    Public Sub New(ByVal Computer As String, ByVal Group As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call
        MyComputer = Computer
        MyGroup = Group
    End Sub
    ''' <summary>
    ''' Builds a netdom renamecomputer command line, adds domain credentials when a user name is
    ''' entered, and always asks for a reboot after one second. Process.Start does not wait for it
    ''' to finish.
    ''' </summary>
    Private Sub RenameComputer()
        MyIP = gComputer.IPAddress(MyComputer, MyGroup)
        Me.Cursor = Cursors.WaitCursor
        cmdRename.Enabled = False
        If txtOld.Text <> "" And txtnew.Text <> "" Then
            Dim mycmd As String = ""
            Dim UserName As String = ""
            Dim exe1 As String
            exe1 = "c:\fastpush\vnc7\utils\netdom.exe"
            mycmd = "renamecomputer " & MyComputer & " /newname:" & txtnew.Text
            If txtWinUserName.Text <> "" Then
                Try
                    UserName = CStr(FormUserName(txtWinUserName.Text, "", MyIP))
                    mycmd = mycmd & " /userd:" & UserName & " /passwordd:" & txtWinPassword.Text
                Catch ex As Exception

                End Try
            End If
            mycmd = mycmd & " /reboot:1"
            System.Diagnostics.Process.Start(exe1, mycmd)
        End If
    End Sub
    ''' <summary>
    ''' Renames the remote machine by staging wsname.exe and a batch script under c:\temp through
    ''' the c$ admin share, running that script with the script engine and then updating the stored
    ''' record. Staging errors are only logged through DW and the run is still tried. A failed run
    ''' restores the cursor and button and returns early.
    ''' </summary>
    Private Sub cmdRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRename.Click
        MyIP = gComputer.IPAddress(MyComputer, MyGroup)
        Me.Cursor = Cursors.WaitCursor
        cmdRename.Enabled = False
        If txtOld.Text <> "" And txtnew.Text <> "" Then
            Dim mycmd As String = ""
            Dim UserName As String = ""
            Dim UseName As Boolean
            Dim exe1 As String
            exe1 = ""

            ' Quoted path to the script engine in the application folder, followed by the \\IP
            ' target.
            exe1 = """" & Application.StartupPath & "\" & PS.ScriptEngine & """ \\" & MyIP
            ' The path is as seen on the remote machine, where the File.Copy below places
            ' wsname.exe.
            mycmd = "c:\temp\wsname.exe /N:" & txtnew.Text & " /rcid"
            If txtWinUserName.Text <> "" Then
                Try
                    UserName = CStr(FormUserName(txtWinUserName.Text, "", MyIP))
                    UseName = AuthUser(UserName, txtWinPassword.Text, MyComputer)
                    ' The raw password goes into the engine's -u/-p switches before the escaping
                    ' below is applied.
                    exe1 = exe1 & " -u " & UserName & " -p " & txtWinPassword.Text
                    ' Doubling ^ and then % keeps cmd from reading them as escape or variable
                    ' characters inside rename.cmd. The text box keeps the escaped form after
                    ' this.
                    txtWinPassword.Text = Replace(txtWinPassword.Text, "^", "^^")
                    txtWinPassword.Text = Replace(txtWinPassword.Text, "%", "%%")
                    mycmd = mycmd & " /user:" & UserName & " /pass:" & txtWinPassword.Text
                Catch ex As Exception

                End Try
            End If
                Try
                    Directory.CreateDirectory("\\" & MyIP & "\c$\temp")
                Catch ex As Exception
                    DW(ex.ToString)
                End Try
                Try
                    File.Copy(System.Windows.Forms.Application.StartupPath & "\wsname.exe", "\\" & MyIP & "\c$\temp\wsname.exe", True)
                Catch ex As Exception
                    DW(ex.ToString)
                End Try
                Try
                    ' Script order is rename, an optional forced restart, pause, then the script
                    ' deletes itself.
                    Dim scriptWriter As New StreamWriter("\\" & MyIP & "\c$\temp\rename.cmd")
                    scriptWriter.WriteLine(mycmd)
                    If chkReboot.Checked = True Then
                        scriptWriter.WriteLine("shutdown -r -f")
                    End If
                    scriptWriter.WriteLine("pause")
                    scriptWriter.WriteLine("del c:\temp\rename.cmd")
                    scriptWriter.Flush()
                    scriptWriter.Close()
                Catch ex As Exception
                    DW(ex.ToString)
                End Try
                Try
                    exe1 = exe1 & " -h c:\temp\rename.cmd"
                    ' Wait=True blocks the form until the remote run returns.
                    Shell(exe1, AppWinStyle.NormalFocus, True)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    cmdRename.Enabled = True
                    Exit Sub
                End Try

            ' Switches the record to addressing by IP, since the name is changing.
            gComputer.UseIP(MyComputer, MyGroup) = True
            gComputer.RenameComputerTo(txtnew.Text, MyComputer, MyGroup)
            If chkReboot.Checked = False Then
                MsgBox("You may need to reboot the remote computer for the changes to take effect on the network.")
            End If
        Else
            ' Reached when either name box is empty. The UI is restored so the user can try again.
            MsgBox("You didn't tell me what you want the new computer name to be!", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            cmdRename.Enabled = True
            Exit Sub
        End If
        ' Only reached after the rename path completes.
        Me.Close()
    End Sub

    Private Sub frmRenameComputer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Credentials are loaded before the old name is shown. Both depend on the values set in
        ' the constructor.
        SetAlternateLogon()
        txtOld.Text = MyComputer
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
