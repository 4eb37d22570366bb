' Lets the user fetch computer objects from a directory domain or container into a list, then
' stores the selected ones in a chosen group. The Fetch button starts ImportComputers on a worker
' thread. That thread passes every control change to the form's thread through Invoke:
' ShowFetchStarted, then AddFetched once per row, then ShowFetchEnded. While a fetch runs, the
' same button reads "Stop" and sets the shared Cancel flag, which the worker checks after each
' result. Page 2 fixes the target group in txtGroupName, and the Finish handler writes each
' selected row under that group.
Imports System.Threading
Imports System.IO.File
Imports System.Data.OleDb
Imports System.Timers
Imports System.Windows.Forms.MessageBoxButtons
Imports CubicOrange.Windows.Forms.ActiveDirectory

Public Class frmImportAD
    Private DomainName As String
    ''' <summary>
    ''' Set to True by the Stop branch of cmdApplyDomain_Click and reset to False by ImportComputers
    ''' at the start of every fetch.
    ''' </summary>
    Private Cancel As Boolean
    ''' <summary>
    ''' Created on the first button click with SynchronizingObject = Me, so Elapsed runs on the
    ''' form's thread; ImportComputers starts it at 2000 ms.
    ''' </summary>
    Private WithEvents Flasher As Timers.Timer

    ''' <summary>
    ''' A non-empty group name given here is preselected in cmbGroups when the form loads.
    ''' </summary>
    Public Sub New(ByVal _GroupName As String)
        Groupname = _GroupName
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private GroupName As String

    Private Sub cmdApplyDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApplyDomain.Click

        ' The timer must exist before ImportComputers sets its Interval and starts it.
        If Flasher Is Nothing Then Flasher = New Timers.Timer With {.SynchronizingObject = Me}
        ' The caption is the fetch state: "Fetch" means idle, and ShowFetchStarted changes it to
        ' "Stop" while the worker runs.
        If cmdApplyDomain.Text = "Fetch" Then
            lstComputers.Items.Clear()
            Dim thr2 As New System.Threading.Thread(AddressOf ImportComputers)
            thr2.Start()
        Else
            ' The worker only sees Cancel after its current result, so one more row may still
            ' arrive; the caption returns to "Fetch" only when ShowFetchEnded runs.
            Cancel = True
            Flasher.Stop()
            lblStatus.Text = "Idle."
            lblStatus.Visible = True
            Wizard1.UseWaitCursor = False
            If lstComputers.Items.Count > 0 Then
                WizardPage1.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
            End If
        End If
    End Sub

    Private Sub ImportComputers()
        On Error Resume Next
        Dim myDomain As String
        If txtOU.Text <> "" Then
            myDomain = "LDAP://" & txtOU.Text
        ElseIf txtDomainName.Text <> "" Then
            myDomain = "LDAP://" & txtDomainName.Text
        Else
            MsgBox("Nothing was entered!")
            Exit Sub
        End If
        Me.Invoke(New MethodInvoker(AddressOf ShowFetchStarted))
        Cancel = False
        Dim entry As New System.DirectoryServices.DirectoryEntry(myDomain)
        ' Credentials are set only when both stored values are non-empty, and the password is
        ' passed through Decrypt keyed by the user name; otherwise the entry binds as the current
        ' user.
        If PS.WindowsUserName <> "" And PS.WindowsPassword <> "" Then
            entry.Username = PS.WindowsUserName
            entry.Password = Decrypt(PS.WindowsPassword, PS.WindowsUserName)
        End If
        Dim srch As New System.DirectoryServices.DirectorySearcher
        Dim rst As System.DirectoryServices.SearchResult
        srch.SearchRoot = entry
        ' Both class and category must be computer, and the search covers the root and everything
        ' below it, loading only Name and description, sorted by Name.
        srch.Filter = "(&(objectClass=computer)(objectCategory=computer))"
        srch.SearchScope = System.DirectoryServices.SearchScope.Subtree
        srch.PageSize = 100000
        srch.SizeLimit = 100000
        srch.PropertiesToLoad.Add("Name")
        srch.PropertiesToLoad.Add("description")
        srch.Sort.PropertyName = "Name"
        Flasher.Interval = 2000
        Flasher.Start()
        Me.Invoke(New MethodInvoker(AddressOf lblStatus.Show))
        ' Because Resume Next is active, errors land in Err instead of throwing, so Err is cleared
        ' first to make the check below reflect only FindAll.
        Err.Clear()
        Dim results As System.DirectoryServices.SearchResultCollection = srch.FindAll()
        If Err.Number <> 0 Then
            MsgBox("The directory could not be read: " & Err.Description)
            Err.Clear()
        End If
        For Each rst In results
            Dim name As String = rst.Properties("Name")(0)
            If name <> "" Then
                Dim q As New ListViewItem
                q.Text = name
                q.ImageIndex = 0
                If chkResolve.Checked Then
                    Dim bt As New Selrolio.CoolStuff
                    Dim ip As String = bt.ResolveToIP(rst.Properties("Name")(0))
                    If ip <> rst.Properties("Name")(0) Then q.SubItems.Add(ip) Else q.SubItems.Add("0.0.0.0")
                Else
                    q.SubItems.Add("0.0.0.0")
                End If
                If rst.Properties.Contains("description") Then q.SubItems.Add(rst.Properties("description")(0)) Else q.SubItems.Add("")
                Me.Invoke(New Action(Of ListViewItem)(AddressOf AddFetched), q)

            End If
            ' Checked after every result, including ones whose name was empty and added no row.
            If Cancel Then
                Exit For
            End If
        Next
        results.Dispose()
        srch.Dispose()
        entry.Dispose()
        ' Runs whether the loop finished or was cancelled, so the form always returns to its idle
        ' state.
        Me.Invoke(New MethodInvoker(AddressOf ShowFetchEnded))

    End Sub

    ' ImportComputers hands these to the window's thread.
    Private Sub ShowFetchStarted()
        Wizard1.UseWaitCursor = True
        WizardPage1.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        lblStatus.Text = "Importing Computers..."
        cmdApplyDomain.Text = "Stop"
    End Sub

    Private Sub AddFetched(ByVal q As ListViewItem)
        lstComputers.Items.Add(q)
        ' Every fetched row is selected as it is added, so all of them are imported on Finish
        ' unless the user deselects some.
        lstComputers.Items.Item(lstComputers.Items.Count - 1).Selected = True
    End Sub

    Private Sub ShowFetchEnded()
        cmdApplyDomain.Text = "Fetch"
        Flasher.Stop()
        lblStatus.Text = "Idle."
        lblStatus.Visible = True
        Wizard1.UseWaitCursor = False
        ' Next stays disabled when the fetch produced no rows.
        If lstComputers.Items.Count > 0 Then
            WizardPage1.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub FillGroups()
        cmbGroups.Items.Clear()
        Dim i As Integer
        Dim mAl As New ArrayList
        mAl = PS.GetGroupsSimpleAL()
        For i = 0 To mAl.Count - 1
            cmbGroups.Items.Add(mAl(i))
            ' The group whose name equals SelectedGroup becomes the current item.
            If mAl(i) = SelectedGroup Then
                cmbGroups.SelectedIndex = i
            End If
        Next
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    Private Sub frmImportAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ImportComputers runs on a worker thread and hands its control changes to the window's
        ' thread; Flasher raises Elapsed there too.
        Control.CheckForIllegalCrossThreadCalls = False
        FillGroups()
        Try
            ' The constructor's group name wins; otherwise the first group is chosen, and an empty
            ' list makes Items(0) throw, which the Catch swallows.
            If GroupName <> "" Then
                cmbGroups.Text = GroupName
            Else
                cmbGroups.SelectedItem = cmbGroups.Items(0)
            End If
        Catch ex As Exception

        End Try
        WizardPage1.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
    End Sub

    Private Sub cmdNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub WizardPage2_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles WizardPage2.NextButtonClick
        ' The group comes from the combo text, so a typed name works as well; it is copied to
        ' txtGroupName for the Finish handler, and SendWOL is stored as "False" for it.
        If cmbGroups.Text <> "" Then
            txtGroupName.Text = cmbGroups.Text
            GroupSettings.SendWOL(txtGroupName.Text) = "False"
        Else
            MsgBox("You did not supply the name of the group that you wish to import into.")
            Wizard1.PerformBackButtonClick()
        End If
    End Sub

    Private Sub WizardPage3_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardPage3.FinishButtonClick
        On Error Resume Next
        If lstComputers.SelectedItems.Count = 0 Then
            MsgBox("No computers selected")
            Exit Sub
        End If
        Dim mValue As String
        Dim c As Integer, IP As String, v As Integer, failed As Boolean
        ' Resume Next lets every setter run, so an error from any of the five setters for one
        ' computer gives one log line, and the loop continues.
        For v = 0 To lstComputers.SelectedItems.Count - 1
            c = v
            mValue = lstComputers.SelectedItems(v).Text
            AddLog("Adding " & mValue & " to group " & txtGroupName.Text & "...")
            ' Every imported computer gets the port "5900" and FoundVNC True.
            gComputer.PortNum(mValue, txtGroupName.Text) = "5900"
            gComputer.FoundVNC(mValue, txtGroupName.Text) = True
            gComputer.IPAddress(mValue, txtGroupName.Text) = lstComputers.SelectedItems(c).SubItems(1).Text
            gComputer.Comments(mValue, txtGroupName.Text) = lstComputers.SelectedItems(c).SubItems(2).Text
            gComputer.ScanName(mValue, txtGroupName.Text) = txtGroupName.Text
            If Err.Number <> 0 Then
                AddLog("Could not store " & mValue & ": " & Err.Description)
                failed = True
                Err.Clear()
            End If
        Next

        ' Finish is disabled after one run, which leaves Close as the only way forward.
        Wizard1.CancelButtonText = "Close"
        Wizard1.FinishButtonEnabled = False
        If failed Then AddLog("Finished with errors") Else AddLog("Finished")


    End Sub

    Private Sub AddLog(ByVal Txt As String)
        On Error Resume Next
        lstStatus.Items.Add(Txt)
        ' Selecting the newest line keeps it in view.
        lstStatus.SelectedItem = lstStatus.Items.Item(lstStatus.Items.Count - 1)
    End Sub

    Private Sub WizardPage1_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles WizardPage1.NextButtonClick
        ' This handler only shows a message and leaves e untouched.
        If lstComputers.SelectedItems.Count = 0 Then
            MsgBox("You didn't select any computers!")
        End If
    End Sub

    Private Sub Flasher_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Flasher.Elapsed
        ' Toggles the label every 2000 ms during a fetch; both end paths set Visible to True, so
        ' the label ends shown.
        If lblStatus.Visible = False Then
            lblStatus.Visible = True
        Else
            lblStatus.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The dialog is scoped to the domain name and uses the same credential rule as
    ''' ImportComputers, with any error from reading the credentials swallowed. The chosen path goes
    ''' to txtOU and then takes priority in the next fetch.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim bla As New Cjwdev.ActiveDirectory.Dialogs.SelectAdContainerDialog
        bla.Title = "Please select a container"
        bla.DomainName = txtDomainName.Text
        Try
            If PS.WindowsUserName <> "" And PS.WindowsPassword <> "" Then
                bla.Username = PS.WindowsUserName
                bla.Password = Decrypt(PS.WindowsPassword, PS.WindowsUserName)
            End If
        Catch ex As Exception

        End Try
        If bla.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOU.Text = bla.SelectedContainerPath
        End If

    End Sub
End Class
