' Lets the user search chosen domains or groups for a machine where a given user is logged on, and
' opens a remote viewer on a found machine. On load, the domain list is fetched on a worker thread
' while the UI thread spins on DoEvents until FillDone is set, and the group list comes from
' PS.GetGroupsSimpleAL. cmdFind starts a clsPeoplesearcher, whose FoundUser, SearchingUser and
' Finished events fill the results list and restore the buttons. SearchingComputers, GetComputers,
' CheckWG and TimedOut form a per-machine scan in which each machine is checked on its own thread
' under a timer. Double-clicking a result writes a temporary config file and launches the program
' at VNCPath from a worker thread.
Imports selrolio.computers
Imports selrolio.net.WMI
Imports selrolio.shared.strings
Imports selrolio.net
Imports DA = selrolio.net.directoryAccess
Imports selrolio.net.SharedFunctions
Imports selrolio.net.lists.XP
Imports VelriRia

Public Class frmSearchingForUser
    ''' <summary>
    ''' Set by the Cancel button; SearchingComputers checks it before each machine, and the end of a
    ''' search resets it to False.
    ''' </summary>
    Public cancelled As Boolean
    Dim Computers() As MasterBrowseList.MACHINE
    Public UserName As String
    Dim Domains() As String
    Dim Groups(500) As String
    Dim Done As Boolean
    Dim th, SearchThread As System.Threading.Thread
    Dim FillDomainsThread As System.Threading.Thread
    Dim FillDone As Boolean
    Dim GetComputersDone As Boolean
    Dim Cancel As Boolean
    ''' <summary>
    ''' Command line handed from lstResults_DoubleClick to the Connect thread, which reads it.
    ''' </summary>
    Dim cl As String
    ''' <summary>
    ''' Exception caught by Connect; the double-click handler rethrows it on the UI thread so its
    ''' message box reports it.
    ''' </summary>
    Dim connectError As Exception
    Private WithEvents TimeOut As New Timers.Timer
    Dim CheckThread As Threading.Thread
    Dim intTimeOut As Integer
    Dim timo As Boolean
    Private WithEvents PeopleSearcher As clsPeoplesearcher

    ''' <summary>
    ''' The button's caption is the mode: "&amp;Cancel" while cmdFind's search runs, "&amp;Close"
    ''' once Finished or SearchingComputers resets it.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim strText As String
        strText = cmdCancel.Text
        Select Case strText
            Case "&Cancel"
                cancelled = True
                Try
                    ' Kill can throw, for example before any search has created PeopleSearcher, so
                    ' the error is swallowed.
                    PeopleSearcher.Kill()
                Catch ex As Exception

                End Try
                lblSearching.Text = "Stopping.."
            Case "&Close"
                Me.Close()
        End Select
    End Sub
    Private Sub StartFillDomains()
        FillDomainsThread = New Threading.Thread(AddressOf FillDomainsList)
        FillDone = False
        FillDomainsThread.Start()
        ' Blocks this method but keeps the form responsive until FillDomainsList sets FillDone.
        While FillDone = False
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()

        End While
        Dim Loopr As Integer
        ' If GetDomains failed, Domains is an empty array, UBound gives -1 and no items are added.
        For Loopr = 0 To UBound(Domains)
            If Domains(Loopr) <> "" Then
                cmbDomains.Items.Add(Domains(Loopr))
            End If
        Next
        Try
            ' Throws on an empty list; the Try leaves nothing selected instead.
            cmbDomains.SelectedIndex = 0
        Catch ex As Exception
        End Try


    End Sub
    Private Sub frmSearchingForUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartFillDomains()
        Try
            cmbDomains.SelectedIndex = 0
        Catch ex As Exception

        End Try
        ' This local list hides the Groups field for the rest of Load.
        Dim Groups As New ArrayList
        Try
            Groups = PS.GetGroupsSimpleAL()
        Catch ex As Exception
            Dim y As String = ex.ToString
        End Try
        Dim Loopr As Integer

        Try
            For Loopr = 0 To Groups.Count - 1
                If Groups(Loopr) <> "" Then
                    cmbGroups.Items.Add(Groups(Loopr))
                End If

            Next
            ' Selecting index 0 throws when no groups were added, which the surrounding Try
            ' absorbs.
            cmbGroups.SelectedIndex = 0

        Catch ex As Exception
        End Try
        Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub FillDomainsList()
        Try
            Domains = MasterBrowseList.GetDomains("")
        Catch ex As Exception
            DW(ex.ToString)
            Domains = New String() {}
        End Try
        ' Must be set before the thread aborts itself, or StartFillDomains would spin forever.
        FillDone = True
        FillDomainsThread.Abort()
    End Sub
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        cancelled = False
        lstResults.Items.Clear()
        Dim strGroup, strDomain As String
        strDomain = ""
        strGroup = ""
        If txtUserName.Text = "" Then
            MsgBox("You've not entered a user to search for")
            Exit Sub
        End If
        ' At least one location must be ticked; an unticked one is passed to the searcher as an
        ' empty string.
        If chkSearchGroup.Checked = False And chkSearchDomain.Checked = False Then
            MsgBox("You need to specify a location to search.")
            Exit Sub
        End If
        If chkSearchGroup.Checked = True Then

            strGroup = cmbGroups.Text
        End If
        If chkSearchDomain.Checked = True Then

            strDomain = cmbDomains.Text
        End If

        PeopleSearcher = New clsPeoplesearcher(strDomain, strGroup, txtUserName.Text, 1)
        PeopleSearcher.go()
        ' Stays disabled until the searcher raises Finished.
        cmdFind.Enabled = False
        cmdCancel.Text = "&Cancel"
    End Sub
    Private Sub SearchingComputers()

        Dim Loopr As Integer

        Dim strGroup As String
        If chkSearchDomain.Checked = True Then
            th = New System.Threading.Thread(AddressOf GetComputers)
            th.Start()
            ' GetComputers sets this flag once Computers is filled or the lookup has failed.
            GetComputersDone = False
            While GetComputersDone = False
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()
            End While

            For Loopr = 0 To UBound(Computers)

                timo = False
                ' Checked once per machine, so a cancel takes effect between machines, not during
                ' one.
                If cancelled = True Then
                    cmdFind.Enabled = True
                    lblSearching.Text = "Idle..."
                    cmdCancel.Text = "&Close"
                    Exit Sub
                End If
                ' The machine name travels to CheckWG through the thread's Name.
                CheckThread = New Threading.Thread(AddressOf CheckWG)
                CheckThread.Name = Computers(Loopr).Name
                TimeOut.Enabled = True
                ' Seconds become milliseconds: a value of 5 gives 5000 ms, and 0 or less falls
                ' back to 1000 ms.
                If txtTimeOut.Value > 0 Then
                    TimeOut.Interval = txtTimeOut.Value * 1000
                Else
                    TimeOut.Interval = 1000
                End If
                TimeOut.Start()
                CheckThread.Start()
                While CheckThread.ThreadState = Threading.ThreadState.Running Or timo = True
                    Application.DoEvents()

                End While
                TimeOut.Stop()
            Next
        End If
        If chkSearchGroup.Checked = True Then
            Dim lstItem As ListViewItem
            strGroup = cmbGroups.Text
            Dim res As String
            Dim c As New ArrayList
            c = GroupSettings.GetComputerNames(strGroup)
            For Loopr = 0 To c.Count - 1
                lblSearching.Text = strGroup & ": " & c(Loopr)
                Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(100)
                ' Unlike CheckWG, any machine with a non-empty console user is listed, not just
                ' those matching txtUserName.
                res = ConsoleUser(c(Loopr), cmbGroups.Text)
                Try
                    If res <> "" Then

                        lstItem = New ListViewItem
                        lstItem.Text = c(Loopr)
                        lstItem.ImageIndex = 0
                        lstItem.SubItems.Add(res)
                        lstResults.Items.Add(lstItem)
                    End If

                Catch
                End Try

            Next

        End If


        lblSearching.Text = "Idle..."
        cmdFind.Enabled = True
        cmdCancel.Text = "&Close"
        cancelled = False
    End Sub
    Private Sub CheckWG()
        Dim c, tmp As String
        c = Threading.Thread.CurrentThread.Name

        ' An enabled Find button means no search is running, so the check does nothing.
        If cmdFind.Enabled = True Then
            Exit Sub
        End If
        If c <> "" Then
            Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            tmp = ConsoleUser(c, "")
            Try
                ' Only a console user equal to the typed name produces a row.
                If tmp = txtUserName.Text Then
                    Dim lstItem As New ListViewItem
                    lstItem.Text = c
                    lstItem.ImageIndex = 0
                    lstItem.SubItems.Add(tmp)
                    lstResults.Items.Add(lstItem)
                End If
            Catch

            End Try


        End If


    End Sub
    Private Sub GetComputers()
        Dim db As New MasterBrowseList
        Try
            ' On failure Computers keeps its previous value, which may be Nothing.
            Computers = MasterBrowseList.GetMasterBrowseList(cmbDomains.Text)

        Catch ex As Exception

        End Try
        GetComputersDone = True
        th.Abort()
    End Sub

    Private Sub lstResults_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstResults.SelectedIndexChanged

    End Sub

    Private Sub lstResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstResults.DoubleClick
        If lstResults.SelectedItems.Count > 0 Then
            ' Only the first selected row is used; its text is the machine name.
            CurrentServer = lstResults.SelectedItems(0).Text
            Dim key, port, CONFIGFILE, textPath As String

            Dim vncSettings As New clsXML.Settings("VNCScan", SettingsPath)
            port = "5900"
            ' An unset Password setting yields the default empty string before Decrypt and
            ' strEncPass are applied.
            key = strEncPass(Decrypt(vncSettings.GetSettingStr("VNCScan_Options", "Password", ""), "vncscan"), False)
            'setup config file for the current VNC
            CONFIGFILE = IO.Path.Combine(IO.Path.GetTempPath(), "tmp.vnc")

            ' Removed first so each connection starts from a fresh file with no keys left from an
            ' earlier one.
            If IO.File.Exists(CONFIGFILE) = True Then IO.File.Delete(CONFIGFILE)
            Dim opt() As String
            ' Each "|"-separated switch loses every "-" and is written with value "1", so "-a|-b"
            ' adds options a=1 and b=1.
            opt = Split(PS.Switches, "|")
            Dim Loopr As Integer
            For Loopr = 0 To UBound(opt)
                opt(Loopr) = Replace(opt(Loopr), "-", "")
                ini.AddToINI("options", opt(Loopr), "1", CONFIGFILE)
            Next

            'set server ip and port
            ini.AddToINI("connection", "host", CurrentServer, CONFIGFILE)
            ini.AddToINI("connection", "port", port, CONFIGFILE)

            'set key

            ini.AddToINI("connection", "Password", key, CONFIGFILE)


            ' Quotes keep paths containing spaces as single arguments, giving "<VNCPath>" /config
            ' "<temp file>".
            textPath = Chr(34) & VNCPath & Chr(34) & " /config " & Chr(34) & CONFIGFILE & Chr(34)
            Dim myThread As System.Threading.Thread
            Try
                myThread = New System.Threading.Thread(AddressOf Connect)
                cl = textPath
                connectError = Nothing
                myThread.Start()
                ' Keeps the form responsive while Connect runs; Join then makes sure it has ended
                ' before connectError is read.
                While myThread.ThreadState = Threading.ThreadState.Running
                    Windows.Forms.Application.DoEvents()
                End While
                myThread.Join()
                ' Moves a Connect failure into the Catch below, which shows it along with the
                ' command line.
                If connectError IsNot Nothing Then Throw connectError


            Catch ex As Exception
                Dim m As String
                m = "There was a problem creating the connection to the client.  The command line was " & cl & _
                vbCrLf & "---------------------" & vbCrLf & " Error: " & vbCrLf & ex.ToString
                MsgBox(m)
            End Try
        End If


    End Sub
    Private Sub Connect()
        Try
            ' With Wait set to False, Shell returns once the program starts rather than when it
            ' exits.
            Shell(cl, AppWinStyle.MinimizedFocus, False)
        Catch ex As Exception
            connectError = ex
        End Try
        System.Threading.Thread.CurrentThread.Abort()
    End Sub

    ''' <summary>
    ''' Raised on a thread-pool thread when the interval passes; it stops the timer, sets timo and
    ''' aborts the current CheckThread.
    ''' </summary>
    Private Sub TimedOut(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimeOut.Elapsed
        Try
            TimeOut.Stop()
            timo = True
            CheckThread.Abort()
        Catch ex As Exception
            Dim t As String
            t = ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Restores the idle state: Find enabled, the Cancel button back to "&amp;Close", and the
    ''' cancel flag cleared.
    ''' </summary>
    Private Sub PeopleSearcher_Finished() Handles PeopleSearcher.Finished
        lblSearching.Text = "Idle..."
        cmdFind.Enabled = True
        cmdCancel.Text = "&Close"
        cancelled = False
    End Sub

    ''' <summary>
    ''' Each hit becomes a row with the machine as text, the user as a subitem and image 0.
    ''' </summary>
    Private Sub PeopleSearcher_FoundUser(ByVal Machine As String, ByVal User As String) Handles PeopleSearcher.FoundUser
        Try
            Dim lstItem As New ListViewItem
            lstItem.Text = Machine
            lstItem.ImageIndex = 0
            lstItem.SubItems.Add(User)
            lstResults.Items.Add(lstItem)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Progress text reads "Searching &lt;group&gt; =&gt; &lt;machine&gt;".
    ''' </summary>
    Private Sub PeopleSearcher_SearchingUser(ByVal Group As String, ByVal Machine As String) Handles PeopleSearcher.SearchingUser
        lblSearching.Text = "Searching " & Group & " => " & Machine
    End Sub
End Class
