' Finds the MAC address of each computer in a list for one group and shows progress per computer
' in lstResults. Go adds a row per computer and starts one thread per row; ResolveComputer gets an
' IP from DNS or from gComputer, tries clsNetwork.clsStuff.GetMac, then WMI if that gives all
' zeros, and writes status and result into the row through Invoke. Save copies each row's address
' into gComputer.Mac when it looks like a real MAC, and both buttons call it. ResolveComputers
' does the same work one row after another and stores each address itself.
Imports System.Management

Public Class frmResolveMACAddresses
    ''' <summary>
    ''' Computer names; entry i is shown in row i of lstResults.
    ''' </summary>
    Dim MyComputers As New ArrayList
    Dim MyGroup As String

    Sub New(ByVal _computers As ArrayList, ByVal GroupName As String)

        InitializeComponent()

        MyComputers = _computers
        MyGroup = GroupName
    End Sub
    Sub Go()
        Try
            If MyComputers.Count > 0 Then
                Dim i As Integer

                ' Row index matches i only while lstResults starts empty, since each thread finds
                ' its computer by row position.
                For i = 0 To MyComputers.Count - 1
                    Try
                        Dim ListItems As New ListViewItem


                        ListItems.Text = MyComputers.Item(i)

                        ListItems.ImageIndex = 0


                        ' SubItems(1) is the status column that the worker threads overwrite with
                        ' progress text and finally the MAC address.
                        ListItems.SubItems.Add("Ready")
                        Me.lstResults.Items.Add(ListItems)
                        Dim xThrd As New System.Threading.Thread(AddressOf ResolveComputer)

                        ' The thread's name carries the row index as text, for example "2" for the
                        ' third computer, which ResolveComputer turns back into an index with Val.
                        xThrd.Name = (i)

                        xThrd.Start()

                    Catch ex As Exception

                    End Try


                Next

            End If


        Catch ex As Exception

        End Try

    End Sub
    Private Sub ResolveComputers()

        Dim i As Integer
        Dim ComputerIPAdd As String
        Dim ComputerAddress As String
        Dim ComputerName As String
        Dim STF As New clsNetwork.clsStuff

        ' Handles every row on the calling thread, so each row waits for the one before it.
        For i = 0 To Me.lstResults.Items.Count - 1
            ComputerName = Me.lstResults.Items.Item(i).Text
            Try
                ComputerIPAdd = ResolveHost(ComputerName)
            Catch ex As Exception

            End Try
            'check ipadd
            If IsValidIP(ComputerIPAdd) = False Then
                Try
                    ComputerIPAdd = gComputer.IPAddress(ComputerName, MyGroup)
                Catch ex As Exception

                End Try
            End If
            Me.lstResults.Items.Item(i).SubItems(1).Text = "Connecting..."
            Try

                If IsValidIP(ComputerIPAdd) Then
                    ComputerAddress = clsNetwork.clsStuff.GetMac(ComputerIPAdd)
                    ' An all-zero address counts as "not found" and triggers the WMI query.
                    If ComputerAddress = "00-00-00-00-00-00" Then
                        Me.lstResults.Items.Item(i).SubItems(1).Text = "Trying WMI..."
                        ComputerAddress = GetMacAddress(ComputerIPAdd, ComputerName)
                    End If
                    ' WMI returns colon-separated addresses, so colons are replaced to give the
                    ' same dash format that Save looks for.
                    Me.lstResults.Items.Item(i).SubItems(1).Text = Replace(ComputerAddress, ":", "-")
                End If
            Catch ex As Exception
            End Try

            Try
                ' Stores the result right away, whereas ResolveComputer leaves storing to Save.
                gComputer.Mac(ComputerName, MyGroup) = ComputerAddress
            Catch ex As Exception

            End Try


            ' Stops work on the remaining rows once the form is hidden.
            If Me.Visible = False Then
                Try
                    System.Threading.Thread.CurrentThread.Abort()
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    Private Sub ResolveComputer()

        Dim i As Integer
        Dim ComputerIPAdd As String
        Dim ComputerAddress As String
        Dim ComputerName As String
        Dim STF As New clsNetwork.clsStuff

        ' A thread started after the form was hidden ends before doing any lookup.
        If Me.Visible = False Then
            Try
                System.Threading.Thread.CurrentThread.Abort()
            Catch ex As Exception

            End Try
        End If
        Try
            i = Val(System.Threading.Thread.CurrentThread.Name)



            ' The ListView belongs to the UI thread, so it is read and updated only through
            ' Invoke.
            ComputerName = CStr(Me.Invoke(New Func(Of String)(Function() Me.lstResults.Items.Item(i).Text)))
            Try
                ComputerIPAdd = ResolveHost(ComputerName)
            Catch ex As Exception

            End Try
            'check ipadd
            If IsValidIP(ComputerIPAdd) = False Then
                Try
                    ComputerIPAdd = gComputer.IPAddress(ComputerName, MyGroup)
                Catch ex As Exception

                End Try
            End If
            Me.Invoke(New MethodInvoker(Sub() Me.lstResults.Items.Item(i).SubItems(1).Text = "Connecting..."))
            Try

                If IsValidIP(ComputerIPAdd) Then
                    ComputerAddress = clsNetwork.clsStuff.GetMac(ComputerIPAdd)
                    If ComputerAddress = "00-00-00-00-00-00" Then
                        Me.Invoke(New MethodInvoker(Sub() Me.lstResults.Items.Item(i).SubItems(1).Text = "Trying WMI..."))
                        ComputerAddress = GetMacAddress(ComputerIPAdd, ComputerName)
                    End If
                    Me.Invoke(New MethodInvoker(Sub() Me.lstResults.Items.Item(i).SubItems(1).Text = Replace(ComputerAddress, ":", "-")))
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Function IsValidIP(ByVal tester As String) As Boolean

        Try
            ' Parse fails for text that is not an address, and the Address property throws for
            ' IPv6, so only IPv4 strings count as valid.
            Dim test As New Net.IPAddress(Net.IPAddress.Parse(tester).Address)

        Catch ex As Exception
            Dim ex1 As String = ex.ToString
            Return False
        End Try
        Return True
    End Function

    Private Function GetMacAddress(ByVal IPAdd As String, ByVal HostName As String) As String

        ' This all-zero value is returned whenever the connection, the query or the match fails.
        Dim MACAdd As String = "00-00-00-00-00-00"
        IsValidIP(IPAdd)


        Dim WMIResults As String = ""
        Try

            Dim op As New ConnectionOptions
            Dim strwmiIpaddress() As String


            Dim strnewpath As String = "\\" + IPAdd + "\root\cimv2"

            ' Entry 0 is the user name and entry 1 the password; only when both are filled is the
            ' query run with them, otherwise with the current user's credentials.
            Dim userName As String() = GetUserName(MyGroup, HostName)
            Dim wmiScope As ManagementScope
            If Not userName(0) = "" And Not userName(1) = "" Then
                op.Username = userName(0)
                op.Password = userName(1)
                wmiScope = New ManagementScope(strnewpath, op)
            Else
                wmiScope = New ManagementScope(strnewpath)
            End If
            ' Only adapters with IP enabled are returned.
            Dim PathString As String = "SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = 1"
            Dim wmiQuery As New ObjectQuery(PathString)
            Dim osearch As New ManagementObjectSearcher(wmiScope, wmiQuery)
            Dim objQueryCollection As ManagementObjectCollection
            objQueryCollection = osearch.Get()


            For Each wmiObj As ManagementObject In objQueryCollection


                Try
                    strwmiIpaddress = wmiObj.Properties.Item("IPAddress").Value
                    ' Only the adapter's first IP is compared, so an adapter whose matching IP is
                    ' listed second is skipped.
                    If strwmiIpaddress(0) = IPAdd Then

                        WMIResults = wmiObj.Item("MacAddress").ToString
                        ' If several adapters match, the last one's address is returned.
                        If Not WMIResults = "" Then MACAdd = WMIResults

                    End If
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
        Return MACAdd
    End Function

    Private Function ResolveIP(ByVal IP As String) As String


        Dim HostInfo As System.Net.IPHostEntry
        HostInfo = System.Net.Dns.Resolve(IP)

        Dim NewString As String = HostInfo.HostName


        Return NewString
    End Function
    Private Function ResolveHost(ByVal IP As String) As String


        Dim HostInfo As System.Net.IPHostEntry
        HostInfo = System.Net.Dns.Resolve(IP)

        ' Returns the first address DNS gives; an unknown name throws, and the callers catch it.
        Return HostInfo.AddressList(0).ToString
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Save()
        MsgBox("All addresses have been saved.")
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing also saves, so results are kept without pressing Save.
        Save()
        Close()
    End Sub

    Private Sub Save()
        Dim i As Integer
        Try
            For i = 0 To lstResults.Items.Count - 1

                Try
                    ' A row is saved only if its status contains a dash and is not all zeros, so
                    ' "Ready", "Connecting..." and "Trying WMI..." are skipped, while
                    ' "00-1A-2B-3C-4D-5E" is saved.
                    If InStr(Me.lstResults.Items.Item(i).SubItems(1).Text, "-") And Me.lstResults.Items.Item(i).SubItems(1).Text <> "00-00-00-00-00-00" Then
                        gComputer.Mac(Me.lstResults.Items.Item(i).Text, Me.MyGroup) = Me.lstResults.Items.Item(i).SubItems(1).Text
                    End If

                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub frmResolveMACAddresses_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
