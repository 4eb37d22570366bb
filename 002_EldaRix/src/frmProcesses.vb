' Shows the processes running on one computer in a sortable list, read through WMI, refreshes the
' list on a timer and lets the user end selected processes. OpenComputer must be called first: it
' stores the target machine and group, looks up a host name when the target is an IP address,
' shows the form and runs the first FillLists. Each FillLists queries Win32_Process, using the
' group's stored credentials when both parts are present, rebuilds the list, reapplies the current
' sort and restarts the timer. The timer stops itself on each tick and queues the next FillLists
' on the form's thread. The speed menus only change the interval that the next restart uses.
Imports System.Management.ManagementObject
Imports System.Management.ManagementObjectSearcher
Imports System.Management
Imports System.Net
Imports System.Timers
Public Class frmProcesses
    Dim MyComputer As String
    Dim MyHostName As String
    Dim MyGroup As String
    Private pList() As System.Diagnostics.Process
    Private TH As Threading.Thread
    ''' <summary>
    ''' Index of the column last clicked. Every refresh reuses it, so the chosen order survives a
    ''' reload.
    ''' </summary>
    Dim Sort As Integer
    Private WithEvents UpdateTimer As New System.Timers.Timer
    Dim UpdateInterval As Integer
    ''' <summary>
    ''' Refresh intervals in milliseconds: 1 second, 15 seconds and 60 seconds.
    ''' </summary>
    Dim Fast As Integer = 1000
    Dim medium As Integer = 15000
    Dim Slow As Integer = 60000
    Dim ReverseSort As Boolean = False

    ''' <summary>
    ''' Any text that IPAddress.Parse rejects, such as a host name, makes this return False, because
    ''' every exception is caught.
    ''' </summary>
    Private Function IsValidIP(ByVal tester As String) As Boolean
        Dim unused As IPAddress
        Dim Message As String
        Try
            unused = New IPAddress(IPAddress.Parse(tester).Address)
        Catch ex As Exception
            Message = ex.ToString
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' A host name is looked up only for an IP address. For a name, MyHostName is left as it was,
    ''' and FillLists passes it on when it fetches credentials.
    ''' </summary>
    Public Sub OpenComputer(ByVal Comp As String, ByVal GroupName As String)
        MyComputer = Comp
        MyGroup = GroupName
        Try
            If IsValidIP(Comp) = True Then
                MyHostName = Module1.GroupSettings.GetHostNameFromIP(Comp, GroupName)
            End If
        Catch ex As Exception

        End Try
        Me.Text = "Processes on " & MyComputer
        Me.Visible = True
        ' Each newly opened view starts at the slow rate, 60 seconds, whatever the speed menus
        ' last showed.
        UpdateInterval = Slow
        Call FillLists()
    End Sub
    Private Sub FillLists()
        Dim tmpitem As ListViewItem
        Dim i As Integer
        Dim username As String
        Try
            SP1.Text = "Getting Processes..."
            Dim queryConnectionOptions As System.Management.ConnectionOptions = New System.Management.ConnectionOptions
            Dim computerName As String = "\\" & MyComputer & "\root\cimv2"
            ' Element 0 is used as the user name and element 1 as the password. If either is
            ' empty, the scope connects with the current user's rights.
            Dim userDetails() As String = GetUserName(MyGroup, MyHostName)
            Dim mangementScope As System.Management.ManagementScope
            If userDetails(0) <> "" And userDetails(1) <> "" Then
                queryConnectionOptions.Username = userDetails(0)
                queryConnectionOptions.Password = userDetails(1)
                mangementScope = New System.Management.ManagementScope(computerName, queryConnectionOptions)
            Else
                mangementScope = New System.Management.ManagementScope(computerName)
            End If
            Dim objSearcher As System.Management.ManagementObject = Nothing
            Dim objQuery As New System.Management.SelectQuery("SELECT * FROM Win32_Process")
            Dim myCollection As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(mangementScope, objQuery)
            ' Rows are built off-screen first, so the visible list is touched only once the whole
            ' query has finished.
            Dim itemlist As New ArrayList
            For Each objSearcher In myCollection.Get
                tmpitem = New ListViewItem
                tmpitem.Text = objSearcher.Properties("Name").Value
                tmpitem.SubItems.Add(objSearcher.Properties("ProcessId").Value.ToString)
                tmpitem.SubItems.Add(objSearcher.Properties("PageFileUsage").Value.ToString)
                ' GetOwner returns the owner's name in the first element of the argument array.
                ' Processes whose owner cannot be read raise an exception here, which is caught so
                ' that the row is still kept.
                Try
                    Dim methodArgs As Object() = New Object(2) {}
                    Dim result As Object = objSearcher.InvokeMethod("GetOwner", methodArgs)
                    If UBound(methodArgs) > 0 Then
                        username = CType(methodArgs(0), String)
                    End If
                    tmpitem.SubItems.Add(username)
                Catch ex As Exception

                End Try


                ' ExecutablePath is often empty for system processes or processes owned by other
                ' users. ToString on Nothing then throws, and the catch leaves the row without a
                ' path.
                Try
                    Dim myPath As String = ""
                    myPath = objSearcher.Properties("ExecutablePath").Value.ToString
                    tmpitem.SubItems.Add(myPath)
                Catch ex As Exception

                End Try
                itemlist.Add(tmpitem)
            Next
            ' Clearing and refilling between BeginUpdate and EndUpdate gives a single repaint
            ' instead of one per row.
            lstProc.BeginUpdate()
            lstProc.Items.Clear()
            i = 0
            Try
                For i = 0 To itemlist.Count - 1
                    Try
                        lstProc.Items.Add(itemlist.Item(i))
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
            lstProc.EndUpdate()
            Try
                myCollection.Dispose()
                objSearcher.Dispose()
            Catch ex As Exception

            End Try
            mangementScope = Nothing
            objQuery = Nothing
            myCollection = Nothing
            objSearcher = Nothing
        Catch ex As Exception

        End Try
        ' A fresh set of items is unsorted, so the last chosen column and direction are applied
        ' again.
        Try
            SortBy(Sort, ReverseSort)
        Catch ex As Exception

        End Try
        SP1.Text = ""
        ' These steps sit outside the main Try. Even when the machine is unreachable or access is
        ' denied, the old rows stay on screen and polling continues at the current interval.
        UpdateTimer.Interval = UpdateInterval
        UpdateTimer.Start()
    End Sub
    ''' <summary>
    ''' Sorts by the given column. The direction comes from the ReverseSort field: ascending,
    ''' flipped when that field is True.
    ''' </summary>
    Private Sub SortBy(ByVal column As Integer, ByVal Invert As Boolean)
        ' Sorting only works in the details view
        If (lstProc.View <> View.Details) Then
            Debug.WriteLine("Info: The ColumnClick sort code only works if " & ".View=View.Details.")
            Return
        End If
        ' Create the sorter once and reuse it.
        Static c As ListViewItemSorterClass
        ' The sorter variable is Static, so it keeps its column settings between calls. Clearing
        ' the list's sorter on first use sends the first call down the assignment path below.
        If (c Is Nothing) Then
            c = New ListViewItemSorterClass()
            lstProc.ListViewItemSorter = Nothing
        End If

        c.CultureInfoName = "iv"
        c.Column = column
        ' The column type is detected again on each call from the current rows, so numeric columns
        ' such as ProcessId compare as numbers.
        c.ColumnType = c.DetectColumnType(lstProc, column)
        ' These are other optional features demostrating sorting features
        c.CompareMethod = CompareMethod.Binary
        c.CompareFromLeftToDiff = False  ' usefull when sorting by filename
        ' EITHER SET MANUALLY THE SORT ORDER HERE
        c.SortOrder = Windows.Forms.SortOrder.Ascending
        ' OR INVERT THE CURRENT ORDER (good for desired clicking on a column
        ' heading more than once) See MSDN for more details.
        If (ReverseSort) Then c.InvertSortOrder()
        ' Assign the sort class to the ListViewItemSorter (this triggers the
        ' sort), or re-sort if it is already assigned.
        If (lstProc.ListViewItemSorter Is Nothing) Then
            lstProc.ListViewItemSorter = c
        Else
            lstProc.Sort()
        End If

    End Sub
    ''' <summary>
    ''' Despite the parameter name, the value is matched against ProcessId. mnuKill_Click passes the
    ''' PID text from the second column.
    ''' </summary>
    Private Sub KillProc(ByVal ProcName As String)
        Dim query As String
        Dim queryConnectionOptions As System.Management.ConnectionOptions = New System.Management.ConnectionOptions
        Dim oldstatus As String
        oldstatus = StatusBar1.Text
        Dim i As Integer
        Dim computerName As String = "\\" & MyComputer & "\root\cimv2"
        Dim userDetails() As String = GetUserName(MyGroup, MyHostName)
        Dim mangementScope As System.Management.ManagementScope
        If userDetails(0) <> "" And userDetails(1) <> "" Then
            queryConnectionOptions.Username = userDetails(0)
            queryConnectionOptions.Password = userDetails(1)
            mangementScope = New System.Management.ManagementScope(computerName, queryConnectionOptions)
        Else
            mangementScope = New System.Management.ManagementScope(computerName)
        End If
        Dim objSearcher As System.Management.ManagementObject
        Dim objQuery As System.Management.SelectQuery
        Dim myCollection As System.Management.ManagementObjectSearcher
        query = "SELECT * FROM win32_process where name ='" & ProcName & "'"
        ' Build object query.
        objQuery = New System.Management.SelectQuery("SELECT * FROM win32_process where ProcessId ='" & ProcName & "'")
        ' Build collection object.
        myCollection = New System.Management.ManagementObjectSearcher(mangementScope, objQuery)
        Dim res As UInteger
        ' Enumerate
        For Each objSearcher In myCollection.Get
            ' Process object could be killed.
            res = objSearcher.InvokeMethod("Terminate", Nothing)
            ' Inform the the user if the return code is 0.
            If res.ToString() = "0" Then
                StatusBar1.Text = "Killing " & lstProc.SelectedItems(i).Text & ":" & lstProc.SelectedItems(i).SubItems(1).Text
            Else
                MessageBox.Show("Failed : " & i.ToString)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each selected process is ended by its PID. One refresh afterwards drops the ended processes
    ''' from the list.
    ''' </summary>
    Private Sub mnuKill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KillToolStripMenuItem.Click
        If lstProc.SelectedItems.Count > 0 Then
            Dim i As Integer
            For i = 0 To lstProc.SelectedItems.Count - 1
                KillProc(lstProc.SelectedItems(i).SubItems(1).Text)
            Next
            FillLists()
        End If
    End Sub

    ''' <summary>
    ''' Creates a Win32_ScheduledJob on the target that runs notepad.exe one minute from now. It
    ''' uses late binding and connects with the current user's rights only, not the group
    ''' credentials.
    ''' </summary>
    Private Sub StartProcess()
        Dim strComputer As String
        Dim strProgram As String
        Dim objWMIService As Object
        Dim objStartup As Object
        Dim objConfig As Object
        Dim intProcessID As Integer
        Dim intReturn As Integer
        Dim strRunTime As String

        strComputer = MyComputer


        ' ******************************************************************
        ' Schedule notepad.exe on the remote PC
        ' ******************************************************************

        strProgram = "notepad.exe"

        objWMIService = GetObject("winmgmts:\\" & strComputer & "\root\cimv2")

        objStartup = objWMIService.Get("Win32_ScheduledJob")

        objConfig = CreateObject("WbemScripting.SWbemDateTime")
        ' DateAdd with "n" adds minutes. SWbemDateTime converts the local time into the WMI
        ' datetime format that Create expects.
        objConfig.SetVarDate(DateAdd("n", 1, Now()))
        strRunTime = objConfig.Value


        intReturn = objStartup.Create _
         (strProgram, objConfig.Value, True, 21, , , intProcessID)

    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TH = New Threading.Thread(AddressOf FillLists)
        TH.Start()

    End Sub

    Private Sub lstProc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProc.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Each header click flips the direction. The first click sets ReverseSort to True, so a
    ''' column's first sort is descending, the next ascending, and so on. The flag is shared across
    ''' columns, so switching to a new column also flips it.
    ''' </summary>
    Private Sub lstProc_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstProc.ColumnClick
        Dim keepsorting As Boolean = True
        Sort = e.Column
        Select Case ReverseSort
            Case False
                ReverseSort = True
            Case keepsorting
                ReverseSort = False
        End Select
        SortBy(Sort, ReverseSort)


    End Sub

    ''' <summary>
    ''' Stopping first prevents a second tick while a refresh is still queued or running. FillLists
    ''' restarts the timer once it finishes, so the gap is counted from the end of one refresh to
    ''' the start of the next.
    ''' </summary>
    Private Sub UpdateTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles UpdateTimer.Elapsed
        UpdateTimer.Stop()
        Try
            ' While the form is hidden no refresh is started, and the timer then stays stopped
            ' until FillLists runs again. The refresh runs on the window's thread, as the menu's do.
            If Me.Visible = True Then
                Me.BeginInvoke(New MethodInvoker(AddressOf FillLists))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The new interval takes effect at the next restart. With Slow active, choosing Fast still
    ''' waits out the current wait of up to 60 seconds, then refreshes every second.
    ''' </summary>
    Private Sub mnuFast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFast.Click
        UpdateInterval = Fast
        mnuFast.Checked = True
        mnuMedium.Checked = False
        mnuSlow.Checked = False
    End Sub

    Private Sub mnuMedium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMedium.Click
        UpdateInterval = medium
        mnuFast.Checked = False
        mnuMedium.Checked = True
        mnuSlow.Checked = False
    End Sub

    Private Sub mnuSlow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSlow.Click
        UpdateInterval = Slow
        mnuFast.Checked = False
        mnuMedium.Checked = False
        mnuSlow.Checked = True
    End Sub

    Private Sub mnuStartProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        StartProcess()
    End Sub

    ''' <summary>
    ''' Refreshes at once on the window's thread. FillLists restarts the timer at its end, so the
    ''' next automatic refresh is a full interval after this one.
    ''' </summary>
    Private Sub RefreshToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripMenuItem.Click

        FillLists()
    End Sub
End Class
