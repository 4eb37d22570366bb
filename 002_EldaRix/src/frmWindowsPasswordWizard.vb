' Collects administrator credentials plus a new account name and password, then changes that
' password on each listed computer, starting one thread per computer. The constructor stores the
' host list; Load fills the computer list view and pre-fills the credential boxes, either from the
' AdminUser and AdminPassword properties or from GetUserName for the first host. Page 2 checks
' that the new passwords agree, and page 3 starts the threads. Each ChangePass thread reports
' through Status, which moves the work onto the window's thread. A locked Finished counter,
' compared with Count, decides which thread re-enables Finish, and cmdPrint writes the status list
' to a log file.
Imports System.IO

Public Class frmWindowsPasswordWizard
    ''' <summary>
    ''' Host names passed to the constructor; blank entries are skipped when the list view is
    ''' filled, but Load still reads item 0 for the credential lookup.
    ''' </summary>
    Dim Computers As ArrayList
    Dim cp As String
    Dim admUser As String
    Dim admPass As String
    ''' <summary>
    ''' Number of worker threads that reached the counting step without being the last; guarded by
    ''' SyncLock Me and reset to 0 before each run.
    ''' </summary>
    Dim Finished As Int32
    Dim Count As Int32


    ''' <summary>
    ''' When non-empty before the form loads, Load passes this to SplitDomain, taking element 0 as
    ''' the user name and element 1 as the domain, instead of looking credentials up.
    ''' </summary>
    Public Property AdminUser() As String
        Get
            Return admUser
        End Get
        Set(ByVal Value As String)
            admUser = Value
        End Set
    End Property

    Public Property AdminPassword() As String
        Get
            Return admPass
        End Get
        Set(ByVal Value As String)
            admPass = Value
        End Set
    End Property

    ''' <summary>
    ''' AuthGroup holds the alternate credential fields, so they are editable only while the
    ''' alternate option is chosen.
    ''' </summary>
    Private Sub chkUseAlternate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseAlternate.CheckedChanged
        AuthGroup.Enabled = True
    End Sub

    Private Sub chkUseCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCurrent.CheckedChanged
        AuthGroup.Enabled = False
    End Sub

    Public Sub New(ByVal _Computers As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Computers = _Computers

    End Sub

    Private Sub frmWindowsPasswordWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'add computers
        Control.CheckForIllegalCrossThreadCalls = False
        Count = Computers.Count
        Finished = 0
        Try
            Dim iX As Int32
            For iX = 0 To Computers.Count - 1
                ' Blank names are skipped so no thread is ever started for an empty host.
                If Computers.Item(iX) <> "" Then
                    Dim lvi As New ListViewItem
                    lvi.Text = Computers.Item(iX)
                    lvi.ImageIndex = 0
                    lstComputers.Items.Add(lvi)
                End If
            Next
        Catch ex As Exception

        End Try
        ' Recounted from the list view because blank names were dropped; e.g. three names with one
        ' blank give Count 2, matching the two threads page 3 starts.
        Count = lstComputers.Items.Count
        ' With no computers there is nothing to update, so the form closes straight away.
        If lstComputers.Items.Count = 0 Then
            MsgBox("Can't reboot without any computers!")
            Me.Close()

        End If
        Try
            If admUser <> "" Then
                Dim creds() As String = SplitDomain(admUser)
                txtWinUserName.Text = creds(0)
                txtDomain.Text = creds(1)
                txtWinPassword.Text = admPass
            Else
                Dim UserinPass As String() = GetUserName(Module1.SelectedGroup, Computers.Item(0))
                ' A backslash splits the user into domain and name, e.g. CORP\admin gives domain
                ' CORP and user admin; each box is filled in its own Try, so a missing part leaves
                ' only that box empty.
                If InStr(UserinPass(0), "\") <> 0 Then
                    Dim Credentials() As String = Split(UserinPass(0), "\")
                    Try
                        txtDomain.Text = Credentials(0)
                    Catch ex As Exception

                    End Try
                    Try
                        txtWinUserName.Text = Credentials(1)
                    Catch ex As Exception

                    End Try
                    Try
                        txtWinPassword.Text = UserinPass(1)
                    Catch ex As Exception

                    End Try
                Else
                    txtWinUserName.Text = UserinPass(0)
                    ' Without a domain part, the %HOST% placeholder goes into the domain box.
                    txtDomain.Text = "%HOST%"
                    Try
                        txtWinPassword.Text = UserinPass(1)
                    Catch ex As Exception

                    End Try
                End If

                ' Found credentials are treated as the alternate set; turning the option on also
                ' enables AuthGroup through its CheckedChanged handler.
                chkUseAlternate.Checked = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    Private Sub WizardPage3_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles WizardPage3.NextButtonClick
        ' Threads start only if a new user name or password was entered; otherwise the wizard
        ' moves on without changing anything.
        If txtNewUserName.Text <> "" Or txtNewPassword.Text <> "" Then
            Finished = 0
            Me.Cursor = Cursors.WaitCursor
            Wizard1.Cursor = Cursors.WaitCursor
            Wizard1.FinishButtonEnabled = False
            WizardPage4.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
            WizardPage4.BackButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
            Dim iX As Int32
            For iX = 0 To lstComputers.Items.Count - 1
                ' The host travels as the thread's Name, which ChangePass reads back from
                ' Thread.CurrentThread.
                Dim thr As New System.Threading.Thread(AddressOf Me.ChangePass)
                thr.Name = lstComputers.Items.Item(iX).Text
                thr.Start()
            Next
        End If


    End Sub
    Private Sub ChangePass()
        Dim _Host As String = System.Threading.Thread.CurrentThread.Name
        Status("Updating password on " & _Host, 0)
        'MODIFY COMPUTER INFO LISTBOX
        Dim iX As Int32
        Try
            ' On the window's thread, the first row whose text equals this host gets image 1 to
            ' show it is being worked on.
            Me.Invoke(New MethodInvoker(Sub()
                For iX = 0 To lstComputers.Items.Count - 1
                    If lstComputers.Items.Item(iX).Text = _Host Then
                        lstComputers.Items.Item(iX).ImageIndex = 1
                        Exit For
                    End If
                Next
            End Sub))


        Catch ex As Exception

        End Try


        Dim wmi As Selrolio.clsWMI = New Selrolio.clsWMI(_Host)
        Dim stat As Boolean
        ' Alternate credentials are passed when their option is selected.
        If chkUseAlternate.Checked Then
            stat = wmi.ChangeWindowsPassword(txtNewUserName.Text, txtNewPassword.Text, txtWinUserName.Text, txtWinPassword.Text)
        Else
            stat = wmi.ChangeWindowsPassword(txtNewUserName.Text, txtNewPassword.Text)
        End If
        ' Level 0 marks a message and 2 an error, the same icon indexes cmdPrint turns back into
        ' prefixes.
        If stat = True Then
            Status("Password changed for " & _Host, 0)
        Else
            Status("Failed to change password on " & _Host & " - " & wmi.LastError, 2)
        End If
        ' The lock makes the check and the increment one step. E.g. with Count 3, the first two
        ' threads raise Finished to 1 and 2, and the third, finding 2 not below 2, takes the else
        ' branch and restores the buttons.
        SyncLock Me
            If Finished < Count - 1 Then
                Finished = Finished + 1
            Else
                Try
                    ' BeginInvoke queues the reset on the window's thread without making this
                    ' worker wait while it holds the lock.
                    Me.BeginInvoke(New MethodInvoker(Sub()
                        Wizard1.Cursor = Cursors.Default
                        Me.Cursor = Cursors.Default
                        WizardPage4.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[Default]
                        Wizard1.FinishButtonEnabled = True
                        Status("Finished updating the computers", 0)
                    End Sub))
                Catch ex As Exception
                End Try
            End If
        End SyncLock
    End Sub

    Private Sub Status(ByVal Message As String, ByVal Level As Int32)
        ' ChangePass runs on its own thread; the list is changed on the window's thread, and not at
        ' all once the wizard is closed.
        Try
            If Me.InvokeRequired Then Me.Invoke(New Action(Of String, Int32)(AddressOf Status), Message, Level) : Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        ' Level becomes the row's icon, and the new row is scrolled into view so the latest
        ' message shows.
        Dim lvi As New ListViewItem
        lvi.Text = Message
        lvi.ImageIndex = Level
        lstStatus.Items.Add(lvi)
        Try
            lstStatus.Items.Item(lstStatus.Items.Count - 1).EnsureVisible()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub WizardPage4_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardPage4.FinishButtonClick
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' The log in the application folder is overwritten on each click (append is False),
            ' then opened in Notepad.
            Dim filename As String = Application.StartupPath & "\log.txt"
            Dim s As New StreamWriter(filename, False)
            Dim iX As Int32
            For iX = 0 To lstStatus.Items.Count - 1
                Dim _data As String
                ' Icon index maps back to a prefix: 0 for a message, 1 for a warning, 2 for an
                ' error.
                Select Case lstStatus.Items.Item(iX).ImageIndex
                    Case 0
                        _data = "Message: "
                    Case 1
                        _data = "Warining: "
                    Case 2
                        _data = "**ERROR: "
                End Select
                _data += lstStatus.Items.Item(iX).Text
                s.WriteLine(_data)
            Next
            s.Flush()
            s.Close()
            System.Diagnostics.Process.Start("notepad.exe", filename)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WizardPage2_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles WizardPage2.NextButtonClick
        ' Only the new password and its confirmation are compared, so two empty boxes pass.
        If txtNewPassword.Text <> txtNewPassword2.Text Then
            MsgBox("Your passwords to not match")
            ' Cancelling the step keeps the user on page 2 until both passwords match.
            e.Cancel = True
        End If
    End Sub


End Class
