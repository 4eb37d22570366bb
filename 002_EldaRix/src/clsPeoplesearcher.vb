Imports System.Management
Imports System.Threading

''' <summary>
''' Looks on a background thread for the computers a user is logged on to: the computers of a
''' managed group and/or of a domain (its computer objects in the directory), asking each for its
''' console user (WMI Win32_ComputerSystem.UserName). Events are raised on the thread that called
''' go() when it has a message loop, otherwise on the search thread.
''' </summary>
Public Class clsPeoplesearcher
    Private Domain As String
    Private Group As String
    Private User As String
    Private Mode As Integer
    Private Cancelled As Boolean
    Private SearchThread As Thread
    Private Context As SynchronizationContext

    ''' <summary>
    ''' A computer where User is logged on, with the account name as the computer reports it.
    ''' </summary>
    Public Event FoundUser(ByVal Machine As String, ByVal User As String)
    ''' <summary>
    ''' The computer about to be asked, with the group (or domain) it came from.
    ''' </summary>
    Public Event SearchingUser(ByVal Group As String, ByVal Machine As String)
    ''' <summary>
    ''' Raised once when the search ends, whether it completed, was killed or failed.
    ''' </summary>
    Public Event Finished()

    ''' <summary>
    ''' Domain and Group may each be "" to leave that place out. Mode 1 matches the whole account
    ''' name (with or without its domain part); any other mode matches any account whose name
    ''' contains UserName. Case is ignored.
    ''' </summary>
    Public Sub New(ByVal Domain As String, ByVal Group As String, ByVal UserName As String, ByVal Mode As Integer)
        Me.Domain = Domain
        Me.Group = Group
        Me.User = UserName
        Me.Mode = Mode
    End Sub

    ''' <summary>
    ''' Starts the search and returns at once.
    ''' </summary>
    Public Sub go()
        Cancelled = False
        Context = SynchronizationContext.Current
        SearchThread = New Thread(AddressOf Search)
        SearchThread.IsBackground = True
        SearchThread.Name = "PeopleSearch"
        SearchThread.Start()
    End Sub

    ''' <summary>
    ''' Stops the search after the computer being asked; Finished follows.
    ''' </summary>
    Public Sub Kill()
        Cancelled = True
    End Sub

    Private Sub Search()
        Try
            If Group <> "" Then
                Dim names As ArrayList = GroupSettings.GetComputerNames(Group)
                For Each machine As String In names
                    If Cancelled Then Exit For
                    If machine = "" Then Continue For
                    Dim address As String = machine
                    Try
                        If ShouldUseIP(machine, Group) Then
                            Dim ip As String = gComputer.IPAddress(machine, Group)
                            If ip <> "" Then address = ip
                        End If
                    Catch ex As Exception
                    End Try
                    CheckMachine(Group, machine, address, GetUserName(Group, machine))
                Next
            End If
            If Domain <> "" And Not Cancelled Then
                For Each machine As String In DomainComputers(Domain)
                    If Cancelled Then Exit For
                    CheckMachine(Domain, machine, machine, GetUserName("", machine))
                Next
            End If
        Catch ex As Exception
            DW("People search - " & ex.ToString)
        Finally
            Post(Sub() RaiseEvent Finished())
        End Try
    End Sub

    Private Sub CheckMachine(ByVal Place As String, ByVal Machine As String, ByVal Address As String, ByVal Creds() As String)
        Post(Sub() RaiseEvent SearchingUser(Place, Machine))
        Dim loggedOn As String = ConsoleUserOf(Address, Creds)
        If loggedOn <> "" AndAlso Matches(loggedOn) Then
            Post(Sub() RaiseEvent FoundUser(Machine, loggedOn))
        End If
    End Sub

    Private Function Matches(ByVal Account As String) As Boolean
        Dim a As String = LCase(Trim(Account))
        Dim u As String = LCase(Trim(User))
        If u = "" Then Return False
        Dim shortName As String = a
        If InStr(a, "\") > 0 Then shortName = a.Substring(a.LastIndexOf("\"c) + 1)
        If Mode = 1 Then
            Return a = u Or shortName = u
        End If
        Return InStr(a, u) > 0
    End Function

    ''' <summary>
    ''' The account logged on at the console of Address, "" when none or unreachable.
    ''' </summary>
    Private Function ConsoleUserOf(ByVal Address As String, ByVal Creds() As String) As String
        Try
            Dim path As String = "\\" & Address & "\root\cimv2"
            Dim scope As ManagementScope
            If Creds IsNot Nothing AndAlso Creds.Length >= 2 AndAlso Creds(0) <> "" And Creds(1) <> "" Then
                Dim opts As New ConnectionOptions()
                opts.Username = Creds(0)
                opts.Password = Creds(1)
                scope = New ManagementScope(path, opts)
            Else
                scope = New ManagementScope(path)
            End If
            Dim searcher As New ManagementObjectSearcher(scope, New ObjectQuery("SELECT UserName FROM Win32_ComputerSystem"))
            For Each cs As ManagementObject In searcher.Get()
                If cs("UserName") IsNot Nothing Then Return CStr(cs("UserName"))
            Next
        Catch ex As Exception
            DW("People search: " & Address & " - " & ex.Message)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Names of the computer objects of the domain's directory.
    ''' </summary>
    Private Function DomainComputers(ByVal DomainName As String) As ArrayList
        Dim list As New ArrayList
        Try
            Dim entry As New System.DirectoryServices.DirectoryEntry("LDAP://" & DomainName)
            Dim searcher As New System.DirectoryServices.DirectorySearcher(entry)
            searcher.Filter = "(&(objectClass=computer)(objectCategory=computer))"
            searcher.PropertiesToLoad.Add("Name")
            For Each sr As System.DirectoryServices.SearchResult In searcher.FindAll()
                Try
                    Dim n As String = CStr(sr.Properties("Name")(0))
                    If n <> "" Then list.Add(n)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            DW("People search: domain " & DomainName & " - " & ex.Message)
        End Try
        Return list
    End Function

    Private Sub Post(ByVal action As Action)
        If Context IsNot Nothing Then
            Context.Post(Sub(state) action(), Nothing)
        Else
            action()
        End If
    End Sub
End Class
