' Reads and writes per-group scan settings and looks up the computers in each group. Nearly all of
' the work goes through one shared Jet OLE DB connection to the tblGroups and tblComputers tables;
' some lookups instead read XML files under GetClientsPath when AccessDb is false. Each
' group-setting property passes a column name to GetSetting or SetSetting, and many getters turn
' an empty value into a default. SetSetting and SetSettings call GroupExists and AddGroup first,
' so the UPDATE has a row to change. Both of those close the shared connection, so the steps that
' follow reopen it. Groups_XML2MDB runs the XML-to-database conversion: for each group it writes
' the settings and then the computers, and raises ConvertingGroup, ConvertingComputer and
' FinishedConverting as it goes.
Imports System.Data.OleDb
Imports System.IO
Namespace VNCScanSettings
''' <summary>
''' Class for reading and writing Group Settings
''' </summary>
Public Class clsGroupSettings
    ''' <summary>
    ''' The XML settings document that Flush saves when AccessDb is false; any error raised while
    ''' saving it is swallowed by Flush.
    ''' </summary>
    Private _settings As clsXML.Settings
    Private MyComputer As String
    ''' <summary>
    ''' The database path, copied from PS.databasepath in the constructor; the Jet connection string
    ''' and the lock-file path used by Locked are both derived from it.
    ''' </summary>
    Private FileName As String
    Private FileExists As Boolean

    ''' <summary>
    ''' Acts as a one-shot timer: its Elapsed handler stops it and, in XML mode, removes the lock
    ''' file, so each Start gives at most one unlock.
    ''' </summary>
    Private WithEvents LockTimer As Timers.Timer

    '''<summary>Provides the Database connection</summary>
    Private oAccessConn As OleDbConnection
    ''' <summary>
    ''' The Jet 4.0 connection string, built once in the constructor. The shared connection made
    ''' from it is opened on demand by each query; AddGroup and GroupExists close it after their
    ''' work, and GetComputersList closes and reopens it.
    ''' </summary>
    Private conn As String
    ''' <summary>
    ''' This is one flag for the whole instance, not one per group, so SetSetting still looks up the
    ''' group it is given while it is True. SetSettings always checks again and then sets the flag
    ''' to True.
    ''' </summary>
    Private Exists As Boolean
    Private MyDs As DataSet

    Private _LastSort As String

    ''' <summary>
    ''' Raised by Groups_XML2MDB once per group name, before that group's settings and computers are
    ''' written.
    ''' </summary>
    Public Delegate Sub ConvertingGroupEventHandler(ByVal GroupName As String)
    Public Event ConvertingGroup As ConvertingGroupEventHandler
    ''' <summary>
    ''' Carries a line of progress text; it is raised before a group's settings are written and
    ''' again before each computer is added.
    ''' </summary>
    Public Delegate Sub ConvertingComputerEventHandler(ByVal output As String)
    Public Event ConvertingComputer As ConvertingComputerEventHandler
    ''' <summary>
    ''' Raised once, after Groups_XML2MDB has processed every group section in the file.
    ''' </summary>
    Public Delegate Sub FinishedConvertingEventHandler()
    Public Event FinishedConverting As FinishedConvertingEventHandler

    ''' <summary>
    ''' Finds the host name for an IP address within one group. With AccessDb it queries
    ''' tblComputers and takes only the first matching row. Otherwise it reads GroupName.xml, where
    ''' each section name is a host name and that section's IPAddress entry is compared exactly.
    ''' Without a match the result is Nothing, and errors in the XML branch are swallowed, which
    ''' also gives Nothing.
    ''' </summary>
    Public Function GetHostNameFromIP(ByVal IPAdd As String, ByVal GroupName As String) As String
        Dim ReturnHostName As String

        If AccessDb Then
            Dim SQL As String = "SELECT HostName FROM tblComputers WHERE GroupName = ? AND IPAddress = ?"
            Dim oAccessComm As New OleDbCommand(SQL, oAccessConn)
            ' OLE DB binds "?" placeholders by position, not by name, so the group parameter must
            ' be added before the address to match the WHERE clause; a Nothing argument is sent as
            ' an empty string.
            oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
            oAccessComm.Parameters.AddWithValue("?", If(IPAdd, ""))
            Dim oAccessReader As OleDbDataReader
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With

            ' Errors from opening the database or running the reader are not caught here, so they
            ' reach the caller.
            oAccessReader = oAccessComm.ExecuteReader()
            If oAccessReader.HasRows Then
                oAccessReader.Read()
                ReturnHostName = oAccessReader.Item("HostName").ToString

            End If
            oAccessReader.Close()
        Else
            Try

                ' Example: if GetClientsPath returns C:\Clients and the group is Office, the file
                ' read is C:\Clients\Office.xml.
                Dim s As New clsXML.Settings("Settings", GetClientsPath() & "\" & GroupName & ".xml")
                Dim arr() As String = s.GetSectionNames

                ' Sections are scanned in file order and the first one whose IPAddress equals
                ' IPAdd wins; a section without that entry reads as "" and so matches only an
                ' empty IPAdd.
                For i As Integer = 0 To UBound(arr)
                    Dim str As String = s.GetSettingStr(arr(i), "IPAddress", "")
                    If str = IPAdd Then
                        Return arr(i)
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
        Return ReturnHostName
    End Function
    ''' <summary>
    ''' Same lookup as GetHostNameFromIP, but it collects every match instead of the first, so two
    ''' hosts sharing one address both come back; no match gives an empty list rather than Nothing.
    ''' </summary>
    Public Function GetHostNamesFromIP(ByVal IPAdd As String, ByVal GroupName As String) As ArrayList
        Dim ReturnHostName As String
        Dim ar As New ArrayList
        If AccessDb Then
            Dim SQL As String = "SELECT HostName FROM tblComputers WHERE GroupName = ? AND IPAddress = ?"
            Dim oAccessComm As New OleDbCommand(SQL, oAccessConn)
            oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
            oAccessComm.Parameters.AddWithValue("?", If(IPAdd, ""))
            Dim oAccessReader As OleDbDataReader
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With

            oAccessReader = oAccessComm.ExecuteReader()
            If oAccessReader.HasRows Then

                Try

                    ' If reading fails partway through, the names already added are kept, because
                    ' the catch sits outside the loop.
                    While oAccessReader.Read
                        ReturnHostName = oAccessReader.Item("HostName").ToString
                        ar.Add(ReturnHostName)
                    End While
                Catch ex As Exception

                End Try
            End If
            oAccessReader.Close()
        Else
            Try

                Dim s As New clsXML.Settings("Settings", GetClientsPath() & "\" & GroupName & ".xml")
                Dim arr() As String = s.GetSectionNames

                ' Every section whose IPAddress matches is added, in file order.
                For i As Integer = 0 To UBound(arr)
                    Dim str As String = s.GetSettingStr(arr(i), "IPAddress", "")
                    If str = IPAdd Then
                        ar.Add(arr(i))
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
        Return ar
    End Function

    ''' <summary>
    ''' Converts an XML groups file into the database. Each section of GroupsFile is one group; its
    ''' entries go to SetSettings as name/value rows, which also creates the group row when it is
    ''' missing. That group's computers file, found next to GroupsFile, is then passed to
    ''' Computers_XML2MDB.
    ''' </summary>
    Public Sub Groups_XML2MDB(ByVal GroupsFile As String)
        Dim s As New clsXML.Settings("Settings", GroupsFile)
        Dim GroupNames() As String = s.GetSectionNames
        Dim xfile As String
        For i As Integer = 0 To UBound(GroupNames)
            RaiseEvent ConvertingGroup(GroupNames(i))
            Dim sDa(,) As String = s.GetSettingAll(GroupNames(i))
            RaiseEvent ConvertingComputer("Adding group settings to " & GroupNames(i) & " ...")
            ' Settings are written before computers, so the group row already exists in tblGroups
            ' when its computers are added.
            SetSettings(sDa, GroupNames(i))
            ' Example: GroupsFile C:\cfg\groups.xml with group Office gives C:\cfg\Office.xml.
            xfile = Path.GetDirectoryName(GroupsFile) & "\" & GroupNames(i) & ".xml"
            Computers_XML2MDB(xfile, GroupNames(i))
        Next
        RaiseEvent FinishedConverting()
    End Sub
    ''' <summary>
    ''' Copies every computer section of one XML file into the database under GroupName, passing
    ''' each section's entries to Module1.gComputer.SetSettings. An empty GroupName, or a file whose
    ''' section names can't be read, leaves the list empty, and nothing is written.
    ''' </summary>
    Public Sub Computers_XML2MDB(ByVal FileName As String, ByVal GroupName As String)
        Dim ComputerNames() As String
        Dim ar As New ArrayList
        Dim s As New clsXML.Settings("Settings", FileName)
        If GroupName <> "" Then
            Try
                ComputerNames = s.GetSectionNames
            Catch ex As Exception

            End Try
            Try
                ' If GetSectionNames threw, ComputerNames is still Nothing, so AddRange throws;
                ' the catch leaves the list empty and the loop below is skipped.
                ar.AddRange(ComputerNames)
            Catch ex As Exception

            End Try

        End If
        If ar.Count > 0 Then
            Dim ComputerName As String
            For Each ComputerName In ar
                ' The progress text names the computer and its target group, for example "Adding
                ' PC1 to Office".
                RaiseEvent ConvertingComputer("Adding " & ComputerName & " to " & GroupName)
                Dim sDa(,) As String = s.GetSettingAll(ComputerName)
                Module1.gComputer.SetSettings(sDa, ComputerName, GroupName)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Looks up a host name by MAC address within one group. The database branch loops over every
    ''' matching row, so when several hosts share a MAC the last row read is returned. The XML
    ''' branch returns the first section, in file order, whose Mac entry matches. No match gives
    ''' Nothing.
    ''' </summary>
    Public Function GetHostNameFromMac(ByVal MacAddress As String, ByVal GroupName As String) As String
        Dim ReturnHostName As String
        If AccessDb Then
            Dim SQL As String = "SELECT HostName FROM tblComputers WHERE GroupName = ? AND Mac = ?"
            Dim oAccessComm As New OleDbCommand(SQL, oAccessConn)
            oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
            oAccessComm.Parameters.AddWithValue("?", If(MacAddress, ""))
            Dim oAccessReader As OleDbDataReader
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With

            oAccessReader = oAccessComm.ExecuteReader()
            If oAccessReader.HasRows Then
                While oAccessReader.Read
                    ReturnHostName = oAccessReader.Item("HostName")
                End While
            End If
            oAccessReader.Close()
        Else
            Try
                Dim s As New clsXML.Settings("Settings", GetClientsPath() & "\" & GroupName & ".xml")
                Dim arr() As String = s.GetSectionNames

                For i As Integer = 0 To UBound(arr)
                    Dim str As String = s.GetSettingStr(arr(i), "Mac", "")
                    If str = MacAddress Then
                        ReturnHostName = arr(i)
                        ' The jump leaves the loop at the first match. Label B is only the shared
                        ' return point; the database branch reaches it by falling through.
                        GoTo B
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
B:
        Return ReturnHostName
    End Function
    ''' <summary>
    ''' Searches all groups at once. Text is wrapped in % wildcards and matched against host name,
    ''' IP address and comments, so "lab" finds a host named PC-lab-1 as well as any comment
    ''' containing "lab". Any wildcard characters inside Text keep their LIKE meaning. The table is
    ''' queried whether or not AccessDb is set.
    ''' </summary>
    Public Function SearchForComputers(ByVal Text As String) As List(Of lComputers)
        Dim oAccessComm As OleDbCommand
        Dim oAccessReader As OleDbDataReader
        Dim arComputers As New List(Of lComputers)
        Dim lComputer As lComputers
        Dim SQL As String = "SELECT * FROM tblComputers WHERE HostName LIKE ? OR IPAddress LIKE ? OR Comments LIKE ?"
        oAccessComm = New OleDbCommand(SQL, oAccessConn)
        ' The same pattern is added three times because each ? binds, by position, to one LIKE in
        ' the SQL.
        oAccessComm.Parameters.AddWithValue("?", "%" & Text & "%")
        oAccessComm.Parameters.AddWithValue("?", "%" & Text & "%")
        oAccessComm.Parameters.AddWithValue("?", "%" & Text & "%")
        With oAccessConn
            If .State <> ConnectionState.Open Then
                .Open()
            End If
        End With
        oAccessReader = oAccessComm.ExecuteReader()
        If oAccessReader.HasRows Then
            While oAccessReader.Read
                ' lComputers is a structure, so Add stores a copy; reusing one variable for every
                ' row does not overwrite earlier entries.
                lComputer.HostName = oAccessReader.Item("HostName").ToString
                lComputer.IPAddress = oAccessReader.Item("IPAddress").ToString
                ' ScanName is filled from the GroupName column.
                lComputer.ScanName = oAccessReader.Item("GroupName").ToString
                lComputer.Comment = oAccessReader.Item("Comments").ToString
                arComputers.Add(lComputer)
            End While
        End If
        oAccessReader.Close()
        Return arComputers

    End Function
    ''' <summary>
    ''' Gets all the computer names in a list
    ''' </summary>
    ''' <param name="GroupName">GroupName to get computers from</param>
    ''' <returns>A list of the computer names</returns>
    Public Function GetComputerNames(ByVal GroupName As String) As ArrayList
        ' An OleDbException gives an empty or partly filled list; other exceptions reach the
        ' caller. The items are the raw column values and are not converted to String.
        Dim ar As New ArrayList
        Try
            Dim oAccessComm As New OleDbCommand("SELECT HostName FROM tblComputers WHERE GroupName = ?", oAccessConn)
            oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
            Dim oAccessReader As OleDbDataReader
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With
            oAccessReader = oAccessComm.ExecuteReader()
            If oAccessReader.HasRows Then
                While oAccessReader.Read
                    ar.Add(oAccessReader.Item("HostName"))
                End While
            End If
            oAccessReader.Close()
        Catch ex As OleDbException

        End Try
        Return ar
    End Function
    ''' <summary>
    ''' Gets all the computer names in a list
    ''' </summary>
    ''' <param name="GroupName">GroupName to get computers from</param>
    ''' <returns>A list of the computer names</returns>
    Public Function GetComputerNames_AL(ByVal GroupName As String) As ArrayList
        ' Same query as GetComputerNames; the only difference is that an OleDbException is passed
        ' to DW instead of being dropped. RenameGroup and DeleteAllComputers rely on this version.
        Dim ar As New ArrayList
        Try
            Dim oAccessComm As New OleDbCommand("SELECT HostName FROM tblComputers WHERE GroupName = ?", oAccessConn)
            oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
            Dim oAccessReader As OleDbDataReader
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With
            oAccessReader = oAccessComm.ExecuteReader()
            If oAccessReader.HasRows Then
                While oAccessReader.Read
                    ar.Add(oAccessReader.Item("HostName"))
                End While
            End If
            oAccessReader.Close()
        Catch ex As OleDbException
            DW(ex.ToString)

        End Try
        Return ar
    End Function


    ''' <summary>
    ''' Only records the path and builds the connection. Nothing is opened until a method needs it,
    ''' so a missing database file shows up at the first query, not here.
    ''' </summary>
    Public Sub New()
        FileExists = File.Exists(PS.databasepath)

        FileName = PS.databasepath

        ' Example: a path of C:\Data\scan.mdb gives Data Source=C:\Data\scan.mdb in the Jet 4.0
        ' connection string.
        conn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FileName & ";Persist Security Info=False"
        oAccessConn = New OleDbConnection(conn)

    End Sub

    ''' <summary>
    ''' Setting is spliced into the SQL text as a column name, because a column name cannot be a
    ''' parameter. It must be an existing tblGroups column. A missing group row makes Item(0) throw;
    ''' that is logged, the reader is closed and the result is "". A NULL column also gives "".
    ''' Non-text columns come back through implicit conversion, e.g. a Yes/No True becomes "True".
    ''' </summary>
    Public Function GetSetting(ByVal Setting As String, ByVal GroupName As String) As String
        ' Starts as "", so every failure path below, whether passed to DW or dropped, returns an
        ' empty string.
        Dim s As String = ""
        Try
            Dim SQL As String = "SELECT " & Setting & " FROM tblGroups WHERE GroupName = ?"

            Dim oAccessComm As New OleDbCommand(SQL, oAccessConn)
            oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
            Dim oAccessReader As OleDbDataReader
            Try
                With oAccessConn
                    Try
                        If .State <> ConnectionState.Open Then
                            .Open()
                        End If
                    Catch e As OleDbException
                        DW("Error in opening Database: " & e.ToString)
                    End Try

                    Try
                        ' Pumps window messages until the connection leaves the Connecting state,
                        ' so the query doesn't run on a half-opened connection.
                        If .State = ConnectionState.Connecting Then
                            While .State = ConnectionState.Connecting
                                Application.DoEvents()
                            End While
                        End If
                    Catch e As OleDbException
                        DW("Error in opening Database: " & e.ToString)
                    End Try
                End With
            Catch e As OleDbException
                DW(e.ToString)
            End Try

            Try
                oAccessReader = oAccessComm.ExecuteReader()
                ' The result of Read is not checked. When no row exists, Item(0) throws and the
                ' inner catch keeps s as "".
                oAccessReader.Read()
                Try
                    If IsDBNull(oAccessReader.Item(0)) Then
                        s = ""
                    Else
                        s = oAccessReader.Item(0)
                    End If
                Catch e As Exception
                    DW(e.ToString)
                End Try
            Catch e As OleDbException
                DW(e.ToString)
            End Try
            Try
                oAccessReader.Close()
            Catch e As OleDbException
            End Try


        Catch ex As Exception
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Saves the XML settings document only when AccessDb is false; in database mode writes go
    ''' straight to tblGroups, so there is nothing to flush.
    ''' </summary>
    Public Sub Flush()
        Try
            If Not AccessDb Then
                _settings.SaveDocument()

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes many settings for one group in a single UPDATE. Each row of _Settings holds a column
    ''' name in (i,0) and a value in (i,1). Rows with an empty name are skipped, and an empty value
    ''' is stored as NULL. The group row is added first when it is missing.
    ''' </summary>
    Public Sub SetSettings(ByVal _Settings(,) As String, ByVal _groupName As String)
        Dim sql As String
        Dim bFirst As Boolean = False
        ' GroupExists closes the shared connection when it finishes, which is why the connection
        ' is reopened below before the UPDATE runs.
        Exists = GroupExists(_groupName)
        sql = "UPDATE tblGroups SET "
        If Not Exists Then

            AddGroup(_groupName)

        End If
        Dim myParam() As OleDbParameter

        ' UBound of a two-dimensional array returns the upper bound of the first dimension. An
        ' array with a single row (UBound 0) is written as well.
        If UBound(_Settings) >= 0 Then
            ' Sized to match the rows, so myParam(i) lines up with _Settings(i); slots for skipped
            ' rows stay Nothing and are never added to the command.
            ReDim myParam(UBound(_Settings))
            Dim command As New OleDbCommand
            command.Connection = oAccessConn
            Dim i As Integer

            For i = 0 To UBound(_Settings)
                If _Settings(i, 0) <> "" Then
                    ' The number of parameters added so far decides whether a comma is needed, so
                    ' skipped rows never leave a stray comma. Example: rows (Scale,2), ("",x),
                    ' (Prefix,"") give SET [Scale] = @Scale, [Prefix] = @Prefix, and Prefix is
                    ' sent as NULL.
                    If command.Parameters.Count > 0 Then
                        sql = sql & ", "
                    Else
                        sql = sql & " "
                    End If
                    ' The column name is bracketed so that reserved words or spaces in it don't
                    ' break the statement. The @name placeholder is only a label, because OLE DB
                    ' binds parameters by the order they are added.
                    sql = sql & "[" & _Settings(i, 0) & "] = @" & _Settings(i, 0)

                    myParam(i) = New OleDbParameter
                    myParam(i).ParameterName = "@" & _Settings(i, 0)
                    myParam(i).IsNullable = True
                    myParam(i).Value = IIf(_Settings(i, 1) = "", DBNull.Value, _Settings(i, 1))
                    myParam(i).SourceColumnNullMapping = True
                    command.Parameters.Add(myParam(i))

                End If
            Next


            sql = sql & " WHERE GroupName = ?"
            ' Added last because the WHERE placeholder comes last in the SQL text and binding is
            ' positional.
            command.Parameters.AddWithValue("?", If(_groupName, ""))
            command.CommandText = sql
            Try
                With oAccessConn
                    If .State <> ConnectionState.Open Then
                        .Open()
                    End If
                End With
            Catch e As Exception
            End Try

            Try
                With oAccessConn
                    If .State = ConnectionState.Connecting Then
                        While .State = ConnectionState.Connecting
                            Application.DoEvents()
                        End While
                    End If
                End With
            Catch e As OleDbException
                DW("Error in opening Database: " & e.ToString)
            End Try


            Try
                ' A failing UPDATE, for example one naming an unknown column, is passed to DW and
                ' the remaining steps still run.
                command.ExecuteNonQuery()

            Catch e As OleDbException
                DW(e.ToString)
            End Try
            command.Dispose()
        End If
        ' After a write the group is known to exist.
        Exists = True

    End Sub

    ''' <summary>
    ''' Returns without writing when GroupName or Setting is empty. Setting is placed into the SQL
    ''' as a column name, so it must match a tblGroups column. The group row is created first when
    ''' the group is not found.
    ''' </summary>
    Public Sub SetSetting(ByVal Setting As String, ByVal value As String, ByVal GroupName As String, _
                          Optional ByVal DataType As String = "String")
        ' Any error, including one from opening the connection, is caught by the outer handler and
        ' passed to DW together with the setting name, so the caller never sees an exception.
        Try

            Dim bFirst As Boolean = False
            If GroupName = "" Or Setting = "" Then Exit Sub
            ' GroupExists may run up to three times here: once in this condition, once before
            ' AddGroup, and once more to refresh Exists after the row is added.
            If Not Exists OrElse Not GroupExists(GroupName) Then
                If Not GroupExists(GroupName) Then
                    AddGroup(GroupName)
                End If
                Exists = GroupExists(GroupName)
            End If
            Dim sql As String = "UPDATE tblGroups SET [" & Setting & "] = @" & Setting & _
                    " WHERE GroupName = ?"
            Dim command As New OleDbCommand(sql, oAccessConn)
            Dim myParam As New OleDbParameter

            myParam.ParameterName = "@" & Setting
            myParam.IsNullable = True
            ' An empty value is stored as NULL rather than as an empty string; GetSetting then
            ' returns "" through its NULL check, and the getters apply their defaults.
            If value = "" Then
                myParam.Value = DBNull.Value
            Else
                If DataType <> "Integer" Then
                    myParam.Value = value
                Else
                    ' For Integer columns the text goes through Val, which reads leading digits:
                    ' "12" and "12 px" both store 12, and "abc" stores 0.
                    myParam.Value = Val(value.ToString)

                End If

            End If
            myParam.SourceColumnNullMapping = True

            command.Parameters.Add(myParam)
            command.Parameters.AddWithValue("?", GroupName)
            With oAccessConn
                ' The GroupExists and AddGroup calls above close the connection, so it is normally
                ' Closed at this point and is reopened here.
                If .State = ConnectionState.Closed Then
                    .Open()
                End If
            End With

            Try
                command.ExecuteNonQuery()

            Catch e As OleDbException
                DW(e.ToString)
                Debug.Write(e.ToString)
            End Try
        Catch ex As Exception
            DW("Error setting group setting: " & Setting & vbCrLf & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Lock flag for XML mode. The lock is a file next to FileName whose path has "xml" replaced by
    ''' "lck". In database mode the flag always reads False and setting it does nothing. Example:
    ''' C:\Cfg\Groups.xml gives c:\cfg\groups.lck, because the path is lower-cased first.
    ''' </summary>
    Private Property Locked() As Boolean
        Get

            If AccessDb Then
                Return False
            End If
            ' Lower-casing first lets the replacement catch XML in any letter case; every
            ' occurrence of xml in the path is replaced, not only the one in the extension.
            Dim PathName As String = LCase(FileName)
            Return File.Exists(Replace(PathName, "xml", "lck"))

        End Get
        Set(ByVal value As Boolean)
            If AccessDb Then
                Exit Property
            End If
            If value = False Then
                Dim PathName As String = LCase(FileName)
                PathName = Replace(PathName, "xml", "lck")
                Try
                    ' Delete failures, such as the file being in use, are swallowed, so the lock
                    ' file can remain.
                    IO.File.Delete(PathName)
                Catch ex As Exception

                End Try


            ElseIf value = True Then
                Dim PathName As String = LCase(FileName)
                PathName = Replace(PathName, "xml", "lck")
                Try
                    ' The lock file holds the current date and time as text; write errors are
                    ' swallowed and leave no lock behind.
                    Dim sw As StreamWriter = New IO.StreamWriter(PathName)
                    sw.WriteLine(Now)
                    sw.Close()
                Catch ex As Exception

                End Try

            End If
        End Set
    End Property

#Region "Group Settings"
    ''' <summary>
    ''' This is the default property, so groups(name) on an instance reads or writes that group's
    ''' DefaultDomainName column.
    ''' </summary>
    Default Public Property DefaultDomainName(ByVal groupname As String) As String
        Get
            Return GetSetting("DefaultDomainName", groupname)
        End Get
        Set(ByVal Value As String)
            SetSetting("DefaultDomainName", Value, groupname)
        End Set
    End Property
    ''' <summary>
    ''' GroupName has no declared type here, so it arrives as Object and is converted when passed
    ''' on.
    ''' </summary>
    Public Property LastSort(ByVal GroupName) As String
        Get
            Return GetSetting("LastSort", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("LastSort", Value, GroupName)
        End Set
    End Property
    Public Property Scale(ByVal GroupName As String) As String
        Get
            Return GetSetting("Scale", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("Scale", Value, GroupName)
        End Set
    End Property
    Public Property StartIP(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("StartIP", GroupName)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("StartIP", Value, GroupName)
        End Set
    End Property
    Public Property CompanyName(ByVal GroupName As String) As String
        Get
            Return GetSetting("CompanyName", GroupName)
        End Get
        Set(ByVal Value As String)
            MakeDBNice(Value)
            SetSetting("CompanyName", Value, GroupName)
        End Set

    End Property
    Public Property ConnectAction(ByVal GroupName As String) As String
        Get
            Return GetSetting("ConnectAction", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("ConnectAction", Value, GroupName)
        End Set
    End Property
    Public Property DeploymentGroup(ByVal GroupName As String) As String
        Get
            Return GetSetting("DeploymentGroup", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("DeploymentGroup", Value, GroupName)
        End Set
    End Property
    Public Property BeforeAction(ByVal GroupName As String) As String
        Get
            Return GetSetting("BeforeAction", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("BeforeAction", Value, GroupName)
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned as text; unlike PortNum, no default is applied, so an unset port reads
    ''' as "".
    ''' </summary>
    Public Property RDPPort(ByVal GroupName As String) As String
        Get
            Return GetSetting("RDPPort", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("RDPPort", Value, GroupName)
        End Set
    End Property
    Public Property AfterAction(ByVal GroupName As String) As String
        Get
            Return GetSetting("AfterAction", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("AfterAction", Value, GroupName)
        End Set
    End Property
    Public Property Prefix(ByVal GroupName As String) As String
        Get
            Return GetSetting("Prefix", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("Prefix", Value, GroupName)
        End Set
    End Property
    Public Property EndIP(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("EndIP", GroupName)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("EndIP", Value, GroupName)
        End Set
    End Property
    Public Property PortNum(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("PortNum", GroupName)
            ' An unset or NULL column falls back to "5900" when read, but the stored value stays
            ' empty until a setter writes one.
            If s = "" Then s = "5900"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("PortNum", Value, GroupName)
        End Set
    End Property
    Public Property TimeOut(ByVal GroupName As String) As String
        Get
            ' Val reads leading digits, so "250" gives 250, while "" or "abc" gives 0 and falls
            ' back to 1000; a negative value also becomes 1000.
            Dim i As Integer = Val(GetSetting("TimeOut", GroupName))
            If i < 1 Then
                i = 1000
            End If
            Return CStr(i)
        End Get
        Set(ByVal Value As String)
            SetSetting("TimeOut", Value, GroupName)
        End Set
    End Property

    Public Property ResolveMac(ByVal GroupName As String) As String
        Get
            ' Like most flag properties here, the value is kept as text rather than as a Boolean,
            ' and an unset column reads as "False".
            Dim s As String = GetSetting("ResolveMac", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get

        Set(ByVal Value As String)
            SetSetting("ResolveMac", Value, GroupName)
        End Set
    End Property

    ''' <summary>
    ''' Moves every computer of OldGroup to NewGroup, then renames the group row. Computers are
    ''' moved first because GetComputerNames_AL needs the old name to find them. SetSetting on the
    ''' GroupName column renames the tblGroups row in place, so the DeleteGroup call afterwards
    ''' removes only rows still under the old name, and passing False leaves tblComputers alone.
    ''' </summary>
    Public Sub RenameGroup(ByVal OldGroup As String, ByVal NewGroup As String)
        Dim a As New ArrayList
        Dim c As New ClientSettings
        a = GetComputerNames_AL(OldGroup)
        Dim Computer As String
        For Each Computer In a
            c.GroupName(Computer, OldGroup) = NewGroup
        Next
        SetSetting("GroupName", NewGroup, OldGroup)
        DeleteGroup(OldGroup, False)


    End Sub
    ''' <summary>
    ''' GetSetting returns text, which is converted to Boolean implicitly. A Yes/No column reads as
    ''' "True" or "False" and converts cleanly; "" or other text throws, and the catch leaves False.
    ''' </summary>
    Public Property NoBackgroundScan(ByVal GroupName As String) As Boolean
        Get
            Dim bValue As Boolean = False
            Try
                bValue = GetSetting("NoBackgroundScan", GroupName)

            Catch ex As Exception

            End Try
            Return bValue
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean becomes "True" or "False" when it is passed to SetSetting's String
            ' parameter.
            SetSetting("NoBackgroundScan", Value, GroupName)
        End Set
    End Property
    ''' <summary>
    ''' Same conversion rule as NoBackgroundScan: only text that converts to a Boolean gives True;
    ''' anything else reads as False.
    ''' </summary>
    Public Property BGScaning(ByVal GroupName As String) As Boolean
        Get
            Dim bValue As Boolean = False
            Try
                bValue = GetSetting("BGScaning", GroupName)

            Catch ex As Exception

            End Try
            Return bValue
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("BGScaning", Value, GroupName)
        End Set
    End Property


    Public Property UseDSM(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("UseDSM", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("UseDSM", Value, GroupName)
        End Set
    End Property

    ''' <summary>
    ''' There is no default beyond the Boolean's own False, which is also what a failed conversion
    ''' leaves.
    ''' </summary>
    Public Property UseIP(ByVal GroupName As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = GetSetting("UseIP", GroupName)
            Catch ex As Exception

            End Try

            Return s
        End Get
        Set(ByVal Value As Boolean)
            ' Value.ToString produces the same "True"/"False" text that the other Boolean setters
            ' pass implicitly.
            SetSetting("UseIP", Value.ToString, GroupName)
        End Set
    End Property
    Public Property SendWOL(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("SendWOL", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("SendWOL", Value, GroupName)
        End Set
    End Property
    Public Property WindowsUserName(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("WindowsUserName", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("WindowsUserName", Value, GroupName)
        End Set
    End Property
    Public Property WindowsPassword(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("WindowsPassword", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("WindowsPassword", Value, GroupName)
        End Set
    End Property
    Public Property UseWindowsLogon(ByVal GroupName As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = GetSetting("UseWindowsLogon", GroupName)
            Catch ex As Exception

            End Try

            Return s
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("UseWindowsLogon", Value, GroupName)
        End Set
    End Property
    Public Property msLoginName(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("msLoginName", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("msLoginName", Value, GroupName)
        End Set
    End Property
    Public Property msLoginPassword(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("msLoginPassword", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("msLoginPassword", Value, GroupName)
        End Set
    End Property


    Public Property UseTSLogin(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("UseTSLogin", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("UseTSLogin", Value, GroupName)
        End Set
    End Property


    Public Property PingEverything(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("PingEverything", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("PingEverything", Value, GroupName)
        End Set
    End Property


    Public Property DontResolveDNS(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("DontResolveDNS", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("DontResolveDNS", Value, GroupName)
        End Set
    End Property
    Public Property bgVNC(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("bgVNC", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("bgVNC", Value, GroupName)
        End Set
    End Property
    Public Property bgRDP(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("bgRDP", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("bgRDP", Value, GroupName)
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other flags, bgPing defaults to "True" when unset.
    ''' </summary>
    Public Property bgPing(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("bgPing", GroupName)
            If s = "" Then
                s = "True"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("bgPing", Value, GroupName)
        End Set
    End Property
    Public Property EmailOnUp(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("EmailOnUp", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("EmailOnUp", Value, GroupName)
        End Set
    End Property


    Public Property EmailOnDown(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("EmailOnDown", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("EmailOnDown", Value, GroupName)
        End Set
    End Property


    Public Property RunCommandOnDown(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RunCommandOnDown", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RunCommandOnDown", Value, GroupName)
        End Set
    End Property


    Public Property CommandToRun(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("CommandToRun", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("CommandToRun", Value, GroupName)
        End Set
    End Property

    Public Property ConnectOnUp(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("ConnectOnUp", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("ConnectOnUp", Value, GroupName)
        End Set
    End Property


    Public Property PopupOnDown(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("PopupOnDown", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("PopupOnDown", Value, GroupName)
        End Set
    End Property

    Public Property RunScriptOnUp(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RunScriptOnUp", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RunScriptOnUp", Value, GroupName)
        End Set
    End Property


    Public Property ScriptToRun(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("ScriptToRun", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("ScriptToRun", Value, GroupName)
        End Set
    End Property


    ''' <summary>
    ''' Val gives 0 for ""; its Double result is narrowed to Integer, so a text value of "2.6" is
    ''' returned as 3.
    ''' </summary>
    Public Property IPCount(ByVal GroupName As String) As Integer
        Get
            Dim sVal As String = GetSetting("IPCount", GroupName)
            Dim iVal As Integer
            Try
                iVal = Val(sVal)

            Catch ex As Exception

            End Try
            Return iVal
        End Get
        Set(ByVal Value As Integer)
            ' The Integer is converted to text for SetSetting, which stores it without the Integer
            ' option.
            SetSetting("IPCount", Value, GroupName)
        End Set
    End Property


    Public Property Threads(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("Threads", GroupName)
            ' Any text whose Val is below 1, including "", becomes "1", so the returned value is
            ' never below 1.
            If Val(s) < 1 Then s = 1
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("Threads", Value, GroupName)
        End Set
    End Property


    Public Property CheckConnection(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("CheckConnection", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("CheckConnection", Value, GroupName)
        End Set
    End Property



    Public Property Password(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("Password", GroupName)

            Return s


        End Get
        Set(ByVal Value As String)
            SetSetting("Password", Value, GroupName)
        End Set
    End Property
    Public Property PasswordEnc(ByVal GroupName As String) As String
        Get
            Return GetSetting("PasswordEnc", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("PasswordEnc", Value, GroupName)
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the same SortRank column as the SortRank property; this one returns the raw
    ''' text, while SortRank returns it through Val.
    ''' </summary>
    Public Property Ranking(ByVal GroupName As String) As String
        Get
            Return GetSetting("SortRank", GroupName)
        End Get
        Set(ByVal Value As String)
            ' Passing "Integer" makes SetSetting store Val of the text, so "7" is stored as 7 and
            ' "" as NULL.
            SetSetting("SortRank", Value, GroupName, "Integer")
        End Set
    End Property
    Public Property ProxyHost(ByVal GroupName As String) As String
        Get
            Return GetSetting("ProxyHost", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("ProxyHost", Value, GroupName)
        End Set
    End Property
    Public Property ProxyPort(ByVal GroupName As String) As String
        Get
            Return GetSetting("ProxyPort", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("ProxyPort", Value, GroupName)
        End Set
    End Property
    Public Property Tag(ByVal GroupName As String) As String
        Get
            Return GetSetting("Tag", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("Tag", Value, GroupName)
        End Set
    End Property
    Public Property ViewerPath(ByVal GroupName As String) As String
        Get
            Return GetSetting("ViewerPath", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("ViewerPath", Value, GroupName)
        End Set
    End Property

    ''' <summary>
    ''' Kept in the strFreeField2 column of tblGroups; an unset value reads as "False".
    ''' </summary>
    Public Property IsActiveDirectory(ByVal Groupname As String) As String
        Get
            Dim s As String = GetSetting("strFreeField2", Groupname)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal value As String)
            SetSetting("strFreeField2", value, Groupname)
        End Set
    End Property

    ''' <summary>
    ''' Kept in strFreeField1 with no default, so an unset value reads as "".
    ''' </summary>
    Public Property IsDomain(ByVal Groupname As String) As String
        Get
            Dim s As String = GetSetting("strFreeField1", Groupname)

            Return s
        End Get
        Set(ByVal value As String)
            SetSetting("strFreeField1", value, Groupname)
        End Set
    End Property
    ''' <summary>
    ''' Uses the lower-case column name switches; Jet column names are not case-sensitive, so this
    ''' also matches a column named Switches.
    ''' </summary>
    Public Property Switches(ByVal GroupName As String) As String
        Get
            Return GetSetting("switches", GroupName)
        End Get
        Set(ByVal Value As String)
            SetSetting("switches", Value, GroupName)
        End Set
    End Property
    Public Property SortRank(ByVal GroupName As String) As Integer
        Get
            ' Val turns "" (from NULL or a missing row) into 0, so an unranked group reads as rank
            ' 0.
            Return Val(GetSetting("SortRank", GroupName))
        End Get
        Set(ByVal Value As Integer)
            SetSetting("SortRank", Value, GroupName, "Integer")
        End Set
    End Property
    Public Property FindUser(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("FindUser", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("FindUser", Value, GroupName)
        End Set
    End Property


    Public Property AddLogEntry(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("AddLogEntry", GroupName)
            If s = "" Then
                s = "False"
            End If
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("AddLogEntry", Value, GroupName)
        End Set
    End Property


#End Region
#Region "Group Manipulation"


    ''' <summary>
    ''' Deletes the group's computers one at a time by name, skipping blank names; the group's own
    ''' row in tblGroups is kept.
    ''' </summary>
    Public Sub DeleteAllComputers(ByVal GroupName As String)


        Dim c As New ArrayList
        c = GetComputerNames_AL(GroupName)
        Dim str As String
        For Each str In c
            If str <> "" Then
                DeleteComputer(GroupName, str)

            End If

        Next

    End Sub
    Public Sub DeleteComputer(ByVal GroupName As String, ByVal HostName As String)
        ' Both group and host must match, so a host with the same name in another group is kept.
        Dim SQL As String = "DELETE * FROM tblComputers WHERE GroupName = ? AND HostName = ?"
        Dim oAccessComm1 As New OleDbCommand(SQL, oAccessConn)
        oAccessComm1.Parameters.AddWithValue("?", If(GroupName, ""))
        oAccessComm1.Parameters.AddWithValue("?", If(HostName, ""))
        Try
            If oAccessConn.State <> ConnectionState.Open Then
                oAccessConn.Open()
            End If
            oAccessComm1.ExecuteNonQuery()
        Catch ex As OleDbException
            DW("Error Deleting: " & ex.ToString)
        End Try

    End Sub

    Public Sub CopyComputerTo(ByVal ComputerName() As String, ByVal src As String, ByVal dst As String, ByVal Move As Boolean)


        ' GetLength(0) is 0 for an empty array, so the loop is skipped. Otherwise each named
        ' computer is moved from src to dst through gComputer.GroupName.
        If ComputerName.GetLength(0) > 0 Then
            For i As Integer = 0 To UBound(ComputerName)
                Dim _clientSettings As New ClientSettings
                gComputer.GroupName(ComputerName(i), src) = dst
            Next
        End If

    End Sub

    ''' <summary>
    ''' The row is inserted under the name as passed, which GroupExists, SetSetting and SetSettings
    ''' also use. An empty name inserts nothing.
    ''' </summary>
    Public Sub AddGroup(ByVal Group As String)
        If Group = "" Then Exit Sub
        Dim SQL As String = "INSERT INTO tblGroups (GroupName) VALUES(?)"
        Dim oAccessComm As New OleDbCommand(SQL, oAccessConn)
        oAccessComm.Parameters.AddWithValue("?", If(Group, ""))
        Try
            If oAccessConn.State <> ConnectionState.Open Then
                oAccessConn.Open()
            End If
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try


        Try
            oAccessComm.ExecuteNonQuery()
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try
        Try
            ' Closes the connection after every insert, so the next query must reopen it;
            ' SetSetting and SetSettings both do this.
            oAccessConn.Close()
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' True when any tblGroups row has exactly this name. Errors while opening go to DW, but a
    ''' failing query is not caught and reaches the caller.
    ''' </summary>
    Public Function GroupExists(ByVal Group As String) As Boolean
        Dim blnExists As Boolean = False
        Dim sqlCommand As New OleDbCommand("SELECT GroupName FROM tblGroups WHERE GroupName = ?", oAccessConn)
        sqlCommand.Parameters.AddWithValue("?", If(Group, ""))
        Try
            If oAccessConn.State <> ConnectionState.Open Then
                oAccessConn.Open()
            End If
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try
        Dim dr As OleDbDataReader
        dr = sqlCommand.ExecuteReader()
        If dr.HasRows Then
            blnExists = True
        End If
        Try
            dr.Close()
            ' The connection is closed here as well, so callers reopen it before their next
            ' command.
            oAccessConn.Close()
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try
        Return blnExists
    End Function


    ''' <summary>
    ''' Removes the group row and, when DelComputers is set, every tblComputers row of that group
    ''' too. OleDbException errors are swallowed.
    ''' </summary>
    Public Sub DeleteGroup(ByVal Group As String, ByVal DelComputers As Boolean)
        Dim SQL As String = "DELETE * FROM tblGroups WHERE GroupName = ?"
        Dim oAccessComm1 As New OleDbCommand(SQL, oAccessConn)
        oAccessComm1.Parameters.AddWithValue("?", If(Group, ""))
        Try
            If oAccessConn.State <> ConnectionState.Open Then
                oAccessConn.Open()
            End If
            oAccessComm1.ExecuteNonQuery()
        Catch ex As OleDbException

        End Try
        If DelComputers Then
            SQL = "DELETE * FROM tblComputers WHERE GroupName = ?"
            ' Only the command text changes; the command keeps its single group-name parameter,
            ' which binds to the ? in the new DELETE.
            oAccessComm1.CommandText = SQL
            Try
                oAccessComm1.ExecuteNonQuery()
                oAccessComm1.Dispose()
            Catch ex As OleDbException
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of the entry names in the WordFilter section of
    ''' GroupNamewf.xml, for example C:\Clients\Officewf.xml for the group Office. In database mode
    ''' nothing is assigned and the function returns Nothing.
    ''' </summary>
    Public Function strReadFilter(ByVal GroupName As String) As String
        If AccessDb Then
        Else

            Dim s As New clsXML.Settings("Settings", GetClientsPath() & "\" & GroupName & "wf.xml")
            Dim filterRows(,) As String = s.GetSettingAll("WordFilter")

            Dim filterWords() As String
            Try
                ' UBound throws when GetSettingAll returned no array, and the method then ends
                ' with "".
                ReDim filterWords(UBound(filterRows))
            Catch ex As Exception
                Return ""
            End Try
            Try
                For i As Integer = 0 To UBound(filterRows)
                    ' A row with an empty name leaves Nothing in its slot, which Join treats as an
                    ' empty string.
                    If filterRows(i, 0) <> "" Then
                        filterWords(i) = filterRows(i, 0)
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                strReadFilter = Join(filterWords, ",")
                If strReadFilter = "," Then strReadFilter = ""
                ' Only one trailing comma is removed: names a and b plus an empty last row give
                ' "a,b," and then "a,b", while an empty row in the middle keeps "a,,b".
                If Right(strReadFilter, 1) = "," Then strReadFilter = Left(strReadFilter, Len(strReadFilter) - 1)
            Catch ex As Exception

            End Try


        End If
    End Function
    ''' <summary>
    ''' Same as strReadFilter, but reads the Excludes section of the same file.
    ''' </summary>
    Public Function strReadExceptions(ByVal GroupName As String) As String
        If AccessDb Then
        Else

            Dim s As New clsXML.Settings("Settings", GetClientsPath() & "\" & GroupName & "wf.xml")
            Dim filterRows(,) As String = s.GetSettingAll("Excludes")

            Dim filterWords() As String
            Try
                ReDim filterWords(UBound(filterRows))
            Catch ex As Exception
                Return ""
            End Try
            Try
                For i As Integer = 0 To UBound(filterRows)
                    If filterRows(i, 0) <> "" Then
                        filterWords(i) = filterRows(i, 0)
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                strReadExceptions = Join(filterWords, ",")
                ' A result of just "," comes from two empty rows and becomes ""; a single empty
                ' row already joins to "".
                If strReadExceptions = "," Then strReadExceptions = ""
                If Right(strReadExceptions, 1) = "," Then strReadExceptions = Left(strReadExceptions, Len(strReadExceptions) - 1)
            Catch ex As Exception

            End Try

        End If
    End Function

    ''' <summary>
    ''' List form of the WordFilter names, with empty names skipped. In database mode, or when the
    ''' section can't be read, the list is empty.
    ''' </summary>
    Public Function arrReadFilter(ByVal GroupName As String) As ArrayList
        Dim arFilt As New ArrayList

        If AccessDb Then
        Else

            Dim s As New clsXML.Settings("Settings", GetClientsPath() & "\" & GroupName & "wf.xml")
            Dim filterRows(,) As String = s.GetSettingAll("WordFilter")

            Try
                For i As Integer = 0 To UBound(filterRows)
                    If filterRows(i, 0) <> "" Then
                        arFilt.Add(filterRows(i, 0))
                    End If
                Next
            Catch ex As Exception

            End Try


        End If
        Return arFilt

    End Function

    ''' <summary>
    ''' Same Boolean conversion as the other flag getters: text that doesn't convert leaves False.
    ''' </summary>
    Public Property TS_Override(ByVal GroupName As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = GetSetting("TS_Override", GroupName)
            Catch ex As Exception

            End Try

            Return s
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("TS_Override", Value, GroupName)
        End Set
    End Property
#Region "RDP/TS settings"
    Public Property RDP_Resolution(ByVal GroupName As String) As String
        Get
            Dim s As String = ""
            Try
                s = GetSetting("RDP_Resolution", GroupName)
            Catch ex As Exception

            End Try
            ' An unset resolution reads as "4"; the stored value is not changed.
            If s = "" Then s = "4"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Resolution", Value, GroupName)
        End Set
    End Property
    Public Property RDP_FullScreen(ByVal GroupName As String) As String
        Get
            Dim s As String
            Try
                s = GetSetting("RDP_FullScreen", GroupName)
            Catch ex As Exception

            End Try
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_FullScreen", Value, GroupName)
        End Set
    End Property
    ''' <summary>
    ''' The RDP flag properties keep their values as text and read an unset column as "False".
    ''' </summary>
    Public Property RDP_CompressData(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_CompressData", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_CompressData", Value, GroupName)
        End Set
    End Property
    Public Property RDP_CacheBitmaps(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_CacheBitmaps", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_CacheBitmaps", Value, GroupName)
        End Set
    End Property
    Public Property RDP_Colors(ByVal GroupName As String) As String
        Get
            ' Val gives 0 for unset text, so anything below 16 becomes 16: "8" gives "16", and
            ' "24" stays "24".
            Dim s As Integer = Val(GetSetting("RDP_Colors", GroupName))
            If Val(s) < 16 Then s = 16
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Colors", Value, GroupName)
        End Set
    End Property
    Public Property RDP_Login(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_Login", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Login", Value, GroupName)
        End Set
    End Property
    Public Property RDP_Password(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_Password", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Password", Value, GroupName)
        End Set
    End Property
    Public Property RDP_RedirectPorts(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_RedirectPorts", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_RedirectPorts", Value, GroupName)
        End Set
    End Property
    Public Property RDP_RedirectPrinters(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_RedirectPrinters", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_RedirectPrinters", Value, GroupName)
        End Set
    End Property
    Public Property RDP_RedirectDrives(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_RedirectDrives", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_RedirectDrives", Value, GroupName)
        End Set
    End Property
    Public Property RDP_SmootheScroll(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_SmootheScroll", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_SmootheScroll", Value, GroupName)
        End Set
    End Property
    Public Property RDP_NLA(ByVal GroupName As String) As Boolean
        Get
            Dim bValue As Boolean = False
            Dim s As String = GetSetting("RDP_NLA", GroupName)
            If s = "" Then s = "False"
            ' CBool accepts "True", "False" and numbers. There is no catch around this call, so
            ' other text, such as "Yes", throws to the caller.
            bValue = CBool(s)
            Return bValue
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean reaches SetSetting as "True" or "False".
            SetSetting("RDP_NLA", value, GroupName)
        End Set
    End Property
    Public Property RDP_Reconnect(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_Reconnect", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Reconnect", Value, GroupName)
        End Set
    End Property
    Public Property RDP_Console(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_Console", GroupName)
            If s = "" Then s = "False"
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Console", Value, GroupName)
        End Set
    End Property

    ''' <summary>
    ''' Returned as stored, with no default; an unset column reads as "".
    ''' </summary>
    Public Property RDP_MaxAttempts(ByVal GroupName As String) As String
        Get
            Dim s As String = GetSetting("RDP_MaxAttempts", GroupName)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_MaxAttempts", Value, GroupName)
        End Set
    End Property
#End Region
#End Region


    Public Sub Dispose()

        Finalize()
    End Sub


    ''' <summary>
    ''' In XML mode each Elapsed event stops the timer and deletes the lock file if one exists; in
    ''' database mode the handler does nothing and the timer keeps running.
    ''' </summary>
    Private Sub LockTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles LockTimer.Elapsed
        If Not AccessDb Then
            LockTimer.Stop()
            If Locked Then
                Locked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns every computer in one group as Entry values, optionally ordered. OrderBy is read
    ''' with Val as a column index: "0" is HostName, "1" is IPAddress, and so on up to "10" for
    ''' VNCVersion; "" means no ORDER BY. Non-numeric text such as "x" reads as 0 and sorts by
    ''' HostName.
    ''' </summary>
    Public Function GetComputersList(ByVal GroupName As String, Optional ByVal OrderBy As String = "") As List(Of Entry)
        Dim ComputerList As New List(Of Entry)
        Dim str2 As String
        If OrderBy = "" Then
            str2 = "SELECT * FROM tblComputers WHERE GroupName = ?"
        Else
            Dim OrderPlace As Integer = Val(OrderBy)

            Dim orderText As String
            Select Case OrderPlace
                Case 0
                    orderText = "[HostName]" 'ComputerName
                Case 1
                    orderText = "[IPAddress]" 'IPAddress
                Case 2
                    orderText = "[FoundVNC]" 'VNC
                Case 3
                    orderText = "[HasRDP]" 'RDP
                Case 4
                    orderText = "[Online]" 'Up
                Case 5
                    orderText = "[LastUser]"
                Case 6
                    orderText = "[Comments]"
                Case 7
                    orderText = "[LastPolled]" 'LastPolled
                Case 8
                    orderText = "[LastAccess]" 'Last Connect
                Case 9
                    orderText = "[LastUp]"
                Case 10
                    orderText = "[VNCVersion]" 'VNC Version
            End Select
            str2 = "SELECT * FROM tblComputers WHERE GroupName = ? ORDER BY " & orderText

        End If
        Dim oAccessComm As New OleDbCommand(str2, oAccessConn)
        oAccessComm.Parameters.AddWithValue("?", If(GroupName, ""))
        Dim oAccessReader As OleDbDataReader
        With oAccessConn
            Try
                ' Closing and then reopening gives the query a freshly opened connection. Errors
                ' from both steps are swallowed, so a failed open shows up at ExecuteReader.
                .Close()
            Catch ex As Exception

            End Try

            Try
                .Open()

            Catch ex As Exception

            End Try

        End With
        oAccessReader = oAccessComm.ExecuteReader()
        Dim tempar As New ArrayList
        If oAccessReader.HasRows Then
            Dim ar(oAccessReader.RecordsAffected) As String

            Dim comp As Integer
            Dim Index As Integer = 0
            While oAccessReader.Read
                Dim lc As New Entry
                ' ComputerName holds the HostName column.
                lc.ComputerName = oAccessReader.Item("HostName").ToString
                lc.ComputerName = oAccessReader.Item("HostName").ToString
                ' Each column is read in its own Try, so a missing column or a failed conversion
                ' leaves just that field at its default and the row is still added.
                Try

                    lc.Comment = oAccessReader.Item("Comments").ToString
                Catch ex As Exception

                End Try
                Try

                    lc.FoundVNC = oAccessReader.Item("FoundVNC").ToString
                Catch ex As Exception

                End Try
                Try

                    lc.HasRDP = oAccessReader.Item("HasRDP").ToString
                Catch ex As Exception

                End Try
                Try

                    lc.Icon = oAccessReader.Item("Icon").ToString
                Catch ex As Exception

                End Try
                Try

                    lc.IPAddress = oAccessReader.Item("IPAddress").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.LastAccess = oAccessReader.Item("LastAccess").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.LastPolled = oAccessReader.Item("LastPolled").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.LastUp = oAccessReader.Item("LastUp").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.LastUser = oAccessReader.Item("LastUser").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.Location = oAccessReader.Item("Location").ToString
                Catch ex As Exception

                End Try
                Try
                    ' Online is a Boolean, so "True" and "False" convert, while a NULL column
                    ' gives "" here, throws, and leaves False.
                    lc.Online = oAccessReader.Item("Online").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.PurchaseDate = oAccessReader.Item("PurchaseDate").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.User = oAccessReader.Item("User").ToString
                Catch ex As Exception

                End Try
                Try
                    lc.VNCVersion = oAccessReader.Item("VNCVersion").ToString
                Catch ex As Exception

                End Try
                ComputerList.Add(lc)
                Try
                    comp = comp + 1
                Catch ex As Exception
                End Try

            End While
        End If
        oAccessReader.Close()
        Return ComputerList

    End Function
    ''' <summary>
    ''' One tblComputers row as read by GetComputersList; because it is a structure, each list entry
    ''' is an independent copy.
    ''' </summary>
    Public Structure Entry
        Dim ComputerName As String
        Dim HostName As String
        Dim IPAddress As String
        Dim LastUser As String
        Dim Comment As String
        Dim User As String
        Dim Location As String
        Dim PurchaseDate As String
        Dim Icon As String
        Dim FoundVNC As String
        Dim HasRDP As String
        Dim LastDeployedProfile As String
        Dim VNCVersion As String
        Dim Online As Boolean
        Dim LastAccess As String
        Dim LastPolled As String
        Dim LastUp As String

    End Structure
    ''' <summary>
    ''' Search result row built by SearchForComputers for each matching computer.
    ''' </summary>
    Public Structure lComputers
        Dim HostName As String
        Dim IPAddress As String
        Dim ScanName As String
        Dim Address As String
        Dim Comment As String
    End Structure
End Class
End Namespace
