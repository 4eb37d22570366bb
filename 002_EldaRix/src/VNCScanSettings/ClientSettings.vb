' Stores and reads per-computer settings as columns of the Access table tblComputers, with one row
' for each pair of GroupName and HostName. The constructor only prepares a Jet OLE DB connection;
' each query method opens it when needed, and it stays open until dispose. GetSetting and
' SetSetting move one named column at a time. The long list of indexed properties wraps them,
' turning text into Booleans or dates and filling in defaults for empty values. SetSetting and
' both SetSettings overloads write the row, inserting it first when it is missing. OleDb binds
' parameters by position, so the order of the Parameters.Add calls must follow the order of the
' placeholders in each SQL text.
Imports System.Data.OleDb
Namespace VNCScanSettings
Public Class ClientSettings
 Dim _settings As clsXML.Settings
 Dim FileName As String
 ''' <summary>
 ''' The one connection shared by every method. It is created only in the constructor and only when
 ''' AccessDb is true. The methods open it on first use and leave it open, and only dispose closes
 ''' it.
 ''' </summary>
 WithEvents oAccessConn As OleDbConnection
 Dim conn As String
 ''' <summary>
 ''' The three writers set this. SetSetting and the array overload of SetSettings store a fresh
 ''' ComputerExists result here and branch on it, and each of the three writers sets it True when it
 ''' finishes.
 ''' </summary>
 Dim Exists As Boolean
 Dim XMLPAth As String

    ''' <summary>
    ''' Builds the Jet 4.0 connection string from PS.databasepath but does not open it, so a wrong
    ''' path only shows up on the first query. With AccessDb false, no connection object is created
    ''' at all.
    ''' </summary>
    Public Sub New()
        If AccessDb Then
            FileName = PS.databasepath
            conn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FileName & ";Persist Security Info=False"
            oAccessConn = New OleDbConnection(conn)
        End If
    End Sub
    ''' <summary>
    ''' Calls Close and then Dispose. Any exception is swallowed, including the
    ''' NullReferenceException raised when no connection was ever created, so callers may call this
    ''' unconditionally.
    ''' </summary>
    Public Sub dispose()
        Try
            oAccessConn.Close()
            oAccessConn.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Renames only within GroupName, so rows with the same host name in other groups are
    ''' untouched. Nothing checks that ComputerName is free in the group, and an existing row with
    ''' that name is left as it is.
    ''' </summary>
    Public Sub RenameComputerTo(ByVal ComputerName As String, ByVal FromComputerName As String, ByVal GroupName As String)
        ' With AccessDb false the call does nothing. Unlike the other writers, nothing is caught
        ' here, so a failure to open the connection or to run the update reaches the caller.
        If AccessDb Then
            Dim comm As OleDbCommand
            Dim changedrow As Integer
            Dim updateSQL As String
            updateSQL = "UPDATE tblComputers SET HostName = @NewHostName WHERE GroupName = @GroupName AND HostName = @HostName"
            ' Parameters are added in the order NewHostName, GroupName, HostName. That is the
            ' order their placeholders appear in updateSQL, which matters because binding is
            ' positional.
            comm = New OleDbCommand(updateSQL, oAccessConn)
            ' Nothing arguments become empty strings so each placeholder gets a value. An empty
            ' string only matches rows whose column holds an empty string, not DB null.
            comm.Parameters.AddWithValue("@NewHostName", If(ComputerName, ""))
            comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
            comm.Parameters.AddWithValue("@HostName", If(FromComputerName, ""))
            With oAccessConn
                If .State = ConnectionState.Closed Then
                    .Open()
                End If
            End With
            ' ExecuteNonQuery returns the number of rows renamed, or 0 when no row had
            ' FromComputerName in GroupName. The count stays local, so the caller gets no sign of
            ' whether anything changed.
            changedrow = comm.ExecuteNonQuery
            comm.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Returns one column of the row chosen by group and host, as a String. Setting is pasted into
    ''' the SQL between brackets, so it must name a column of tblComputers; only the two key values
    ''' go through parameters. A missing row or a DB null gives "". An error that escapes the inner
    ''' handlers makes the function return Nothing, which VB's = operator still treats as equal to
    ''' "".
    ''' </summary>
    Public Function GetSetting(ByVal Setting As String,
                               ByVal ComputerName As String,
                               ByVal GroupName As String) As String
        Try
            Dim rdr As OleDbDataReader
            Dim comm As OleDbCommand = New OleDbCommand("SELECT [" & Setting & "] FROM tblComputers WHERE GroupName = @GroupName AND HostName = @HostName", oAccessConn)
            comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
            comm.Parameters.AddWithValue("@HostName", If(ComputerName, ""))
            'Open the connection
            Try
                ' Open errors are ignored here; the failure then surfaces at ExecuteReader.
                With oAccessConn 'if the connection is closed, open it
                    If .State <> ConnectionState.Open Then
                        .Open()
                    End If
                End With
            Catch ex As OleDbException
            End Try
            ' When ExecuteReader throws, rdr stays Nothing and rdr.HasRows below raises a
            ' NullReferenceException. That is not an OleDbException, so it lands in the outer
            ' handler and the result is Nothing.
            Try
                rdr = comm.ExecuteReader
            Catch Exwd As OleDbException
            End Try
            Try
                If rdr.HasRows Then
                    rdr.Read()
                    ' Only the first matching row is read, so if several rows share the same group
                    ' and host the others are ignored. Exit Try skips the assignment below and
                    ' goes on to the Close block.
                    If IsDBNull(rdr.Item(0)) Then GetSetting = "" : Exit Try
                    ' VB's implicit conversion turns the value into a String. A Yes/No column
                    ' comes back as "True" or "False", and a date column as text in the current
                    ' culture's format; the Boolean and Date properties parse that text again.
                    GetSetting = rdr.Item(0)
                Else
                    GetSetting = ""
                    Exit Try
                End If
            Catch rdre As OleDbException
                DW(rdre.ToString)
            End Try
            Try
                ' The reader is closed whether or not a row was found, and an error while closing
                ' is ignored.
                rdr.Close()
            Catch cle As OleDbException
            End Try
        Catch ex As Exception
            DW(ex.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Writes a whole ComputerProps record to the row of comp.HostName in groupName. When
    ''' ComputerExists finds no such row, it first inserts one through AddNewComputer with the
    ''' record's IP address. Mac and LastUser are written only when non-empty, so a record without
    ''' them keeps the stored values. Every other listed column is written on each call, and an
    ''' empty field becomes DB null.
    ''' </summary>
    Public Sub SetSettings(ByVal comp As ComputerProps, ByVal groupName As String)
        Dim updateSQL As String
        Dim comm As OleDbCommand
        Dim allOk As Boolean = True
        If Not ComputerExists(comp.HostName, groupName) Then
            AddNewComputer(comp.HostName, groupName, comp.IPAddress)
        End If
        updateSQL = "UPDATE tblComputers SET "
        allOk = True
        ' The optional columns end with a comma because the fixed list follows them. Example: with
        ' Mac "AA" and LastUser "", the text starts "UPDATE tblComputers SET [Mac] =
        ' @Mac,[Hostname] = @HostName,...", and LastUser is left out of both the SQL and the
        ' parameters.
        If comp.Mac <> "" Then
            updateSQL &= "[Mac] = @Mac,"
        End If
        If comp.LastUser <> "" Then
            updateSQL &= "[LastUser]  = @LastUser,"
        End If
        ' HostName and GroupName are set to the same values the WHERE clause matches, so the row
        ' keeps its key.
        updateSQL &= "[Hostname] = @HostName,[GroupName] = @GroupName,[IPAddress] = @IPAddress, [PortNum] = @PortNum, [FoundVNC] = @FoundVNC, [HasRDP] = @HasRDP, [Online] = @Online, [LastPolled] = @LastPolled, [LastUp] = @LastUp"
        updateSQL &= " WHERE [GroupName] = @WhereGroupName AND [HostName] = @WhereHostName"
        ' From here, parameters are added in exactly the placeholder order: Mac and LastUser when
        ' present, then HostName, GroupName, IPAddress, PortNum, FoundVNC, HasRDP, Online,
        ' LastPolled, LastUp, WhereGroupName and WhereHostName. Reordering these adds, or the SET
        ' list, would put values into the wrong columns.
        comm = New OleDbCommand(updateSQL, oAccessConn)
        If comp.Mac <> "" Then
            Dim pMac As New OleDbParameter
            With pMac
                .ParameterName = "@Mac"
                .IsNullable = True
                ' This block runs only for a non-empty Mac, so the IIf here always yields
                ' comp.Mac. IIf returns Object and evaluates both branches, which does no harm
                ' with these plain values.
                .Value = IIf(comp.Mac = "", DBNull.Value, comp.Mac)
            End With
            comm.Parameters.Add(pMac)
        End If
        If comp.LastUser <> "" Then
            Dim pLastUser As New OleDbParameter
            With pLastUser
                .ParameterName = "@LastUser"
                .IsNullable = True
                .Value = IIf(comp.LastUser = "", DBNull.Value, comp.LastUser)
            End With
            comm.Parameters.Add(pLastUser)
        End If

        Dim pHostName As New OleDbParameter
        With pHostName
            .ParameterName = "@HostName"
            .IsNullable = True
            ' HostName is passed as given, without the empty-to-null mapping used for the fields
            ' below.
            .Value = comp.HostName
        End With
        comm.Parameters.Add(pHostName)
        comm.Parameters.AddWithValue("@GroupName", If(groupName, ""))
        Dim pIpaddress As New OleDbParameter
        With pIpaddress
            .ParameterName = "@IPAddress"
            .IsNullable = True
            ' Each remaining field follows the same rule: an empty string is stored as DB null,
            ' and anything else as the string itself. Example: PortNum "" writes null, and PortNum
            ' "5900" writes "5900".
            .Value = IIf(comp.IPAddress = "", DBNull.Value, comp.IPAddress)
        End With
        comm.Parameters.Add(pIpaddress)

        Dim pPortNum As New OleDbParameter
        With pPortNum
            .ParameterName = "@PortNum"
            .IsNullable = True
            .Value = IIf(comp.PortNum = "", DBNull.Value, comp.PortNum)
        End With
        comm.Parameters.Add(pPortNum)

        Dim pFoundVNC As New OleDbParameter
        With pFoundVNC
            .ParameterName = "@FoundVNC"
            .IsNullable = True
            .Value = IIf(comp.FoundVNC = "", DBNull.Value, comp.FoundVNC)
        End With
        comm.Parameters.Add(pFoundVNC)

        Dim pHasRDP As New OleDbParameter
        With pHasRDP
            .ParameterName = "@HasDRP"
            .IsNullable = True
            .Value = IIf(comp.HasRDP = "", DBNull.Value, comp.HasRDP)
        End With
        comm.Parameters.Add(pHasRDP)

        Dim pOnline As New OleDbParameter
        With pOnline
            .ParameterName = "@Online"
            .IsNullable = True
            .Value = IIf(comp.Online = "", DBNull.Value, comp.Online)
        End With
        comm.Parameters.Add(pOnline)

        Dim pLastPolled As New OleDbParameter
        With pLastPolled
            .ParameterName = "@LastPolled"
            .IsNullable = True
            .Value = IIf(comp.LastPolled = "", DBNull.Value, comp.LastPolled)
        End With
        comm.Parameters.Add(pLastPolled)

        Dim pLastUp As New OleDbParameter
        With pLastUp
            .ParameterName = "@LastUp"
            .IsNullable = True
            .Value = IIf(comp.LastUp = "", DBNull.Value, comp.LastUp)
        End With
        comm.Parameters.Add(pLastUp)
        comm.Parameters.AddWithValue("@WhereGroupName", If(groupName, ""))
        comm.Parameters.AddWithValue("@WhereHostName", If(comp.HostName, ""))

        ' Open errors are ignored here. The handler below catches only OleDbException from
        ' ExecuteNonQuery, so other exception types, such as running on a closed connection, reach
        ' the caller.
        Try
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With

        Catch ex As OleDbException
        End Try
        Try
            comm.ExecuteNonQuery()
            comm.Dispose()
        Catch ex As OleDbException
            Debug.WriteLine(ex.ToString)
            DW(ex.ToString)
        End Try
        Exists = True
    End Sub
    ''' <summary>
    ''' Writes several columns of one row in a single UPDATE. _Settings has two columns: (i, 0)
    ''' holds a column name and (i, 1) its value. Rows with an empty name are skipped, and an empty
    ''' value is stored as DB null. When the row does not exist, it is first inserted through
    ''' AddNewComputer without an IP address.
    ''' </summary>
    Public Sub SetSettings(ByVal _Settings(,) As String, ByVal _computerName As String,
  ByVal _groupName As String)
        Dim i As Integer = 0
        ' There is one parameter slot per array row, so p(i) lines up with row i; skipped rows
        ' leave their slot as Nothing.
        Dim p(UBound(_Settings)) As OleDbParameter
        Dim updateSQL As String
        Dim comm As OleDbCommand
        Dim allOk As Boolean = False
        ' The existence check and insert happen before any SQL is built, so the UPDATE below has a
        ' row to change.
        Exists = ComputerExists(_computerName, _groupName)
        updateSQL = "UPDATE tblComputers SET "
        If Not Exists Then
            AddNewComputer(_computerName, _groupName)
        End If

        ' UBound without a dimension gives the upper bound of the first dimension. A one-row array
        ' has UBound 0 and is written as well.
        If UBound(_Settings) >= 0 Then
            comm = New OleDbCommand
            comm.Connection = oAccessConn
            Try
                For i = 0 To UBound(_Settings)
                    If _Settings(i, 0) <> "" Then
                        ' The separator depends on Parameters.Count rather than i, so skipped rows
                        ' leave no stray comma. Example: rows ("Location","Lab"), ("","x") and
                        ' ("Tag","") build "UPDATE tblComputers SET  [Location] = @Location, [Tag]
                        ' = @Tag", with Tag bound to DB null.
                        If comm.Parameters.Count > 0 Then
                            updateSQL &= ", "
                        Else
                            updateSQL &= " "
                        End If
                        ' The column name from the array goes into both the bracketed column and
                        ' the placeholder name, so it must be a real column of tblComputers.
                        updateSQL &= "[" & _Settings(i, 0) & "] = @" & _Settings(i, 0)
                        p(i) = New OleDbParameter()
                        With p(i)
                            .ParameterName = "@" & _Settings(i, 0)
                            .IsNullable = True
                            .Value = IIf(_Settings(i, 1) = "", DBNull.Value, _Settings(i, 1))
                            .SourceColumnNullMapping = True
                        End With
                        comm.Parameters.Add(p(i))
                    End If
                Next
            Catch ex As Exception
            End Try
            ' If every name was empty, the SET list is empty and the statement fails when it runs.
            ' The OleDbException is caught below, and no column changes.
            updateSQL &= " WHERE GroupName = @WhereGroupName AND HostName = @WhereHostName"
            ' The key parameters are added after all SET parameters, matching their place at the
            ' end of the text.
            comm.Parameters.AddWithValue("@WhereGroupName", If(_groupName, ""))
            comm.Parameters.AddWithValue("@WhereHostName", If(_computerName, ""))
            comm.CommandText = updateSQL
            Try
                With oAccessConn 'if the connection is closed, open it
                    If .State <> ConnectionState.Open Then
                        .Open()
                    End If
                End With
            Catch ex As OleDbException
            End Try
            Try
                ' A failed update is reported but not rethrown, so the command is disposed and
                ' Exists is set True either way.
                comm.ExecuteNonQuery()
            Catch ex As OleDbException
                DW(ex.ToString)
            End Try
            comm.Dispose()
        End If
        Exists = True

    End Sub

    ''' <summary>
    ''' Inserts a bare row with only HostName, GroupName and IPAddress set; every other column
    ''' starts with the table's defaults. It does not look for an existing row, which is why callers
    ''' run ComputerExists first. A repeated call either adds a duplicate or fails on the table's
    ''' keys, and in the second case the OleDbException is only reported.
    ''' </summary>
    Public Sub AddNewComputer(ByVal _ComputerName As String, ByVal _GroupName As String, Optional ByVal ipAddress As String = "", Optional ByVal Desc As String = "")
        ' An empty or Nothing address (VB's = treats Nothing as "") is replaced by the host name.
        ' For example, AddNewComputer("PC7", "Lab") stores IPAddress "PC7".
        If ipAddress = "" Then
            ipAddress = _ComputerName
        End If
        Dim updateSQL As String
        updateSQL = "INSERT INTO tblComputers (HostName,GroupName, IPAddress) VALUES (@HostName,@GroupName,@IPAddress)"
        Dim comm As OleDbCommand
        ' Parameters follow the VALUES order HostName, GroupName, IPAddress.
        comm = New OleDbCommand(updateSQL, oAccessConn)

        Dim p1 As New OleDbParameter()
        With p1
            .ParameterName = "@HostName"
            .IsNullable = True
            .Value = _ComputerName
            .SourceColumnNullMapping = True
        End With
        comm.Parameters.Add(p1)

        Dim p2 As New OleDbParameter()
        With p2
            .ParameterName = "@GroupName"
            .IsNullable = True
            .Value = _GroupName
            .SourceColumnNullMapping = True
        End With
        comm.Parameters.Add(p2)
        Dim p3 As New OleDbParameter()
        With p3
            .ParameterName = "@IPAddress"
            .IsNullable = True
            .Value = ipAddress
            .SourceColumnNullMapping = True
        End With
        comm.Parameters.Add(p3)

        ' Open errors are ignored here, as in the other writers. A connection left closed then
        ' makes ExecuteNonQuery throw an InvalidOperationException, which the OleDbException
        ' handler below does not catch.
        Try
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With
        Catch ex As OleDbException
        End Try
        Try
            comm.ExecuteNonQuery()
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try
        comm.Dispose()

    End Sub
    ''' <summary>
    ''' Writes one column of one row. The value arrives as a String, so Boolean and Date callers
    ''' rely on VB's implicit conversion; for example, True becomes "True". An existing row gets an
    ''' UPDATE. A missing row is created by an INSERT that carries the value in the same statement,
    ''' with no separate AddNewComputer call. Each call makes two round trips: the existence query
    ''' and the write.
    ''' </summary>
    Public Sub SetSetting(ByVal Setting As String, ByVal value As String,
 ByVal _ComputerName As String, ByVal _GroupName As String)
        ' An empty column name returns without touching the database.
        If Setting = "" Then Exit Sub
        Dim updateSQL As String
        Dim comm As OleDbCommand
        Dim allOk As Boolean = False
        Exists = ComputerExists(_ComputerName, _GroupName)
        If Setting = "HasRDP" And _ComputerName = "HR1" Then
            DW("wtf")
        End If

        If _ComputerName = "test" Then
            Dim val As String = value
        End If
        If Not Exists Then
            ' When the setting is HostName, the new row takes value as its host name and
            ' _ComputerName is not stored. Listing HostName twice in the column list is avoided
            ' this way. A GroupName setting likewise takes value as the new row's group.
            If Setting = "HostName" Then
                updateSQL = "INSERT INTO tblComputers (GroupName,HostName) VALUES (@GroupName,@" & Setting & ")"
            ElseIf Setting = "GroupName" Then
                updateSQL = "INSERT INTO tblComputers (HostName,GroupName) VALUES (@HostName,@" & Setting & ")"
            Else
                ' For any other setting, the new row gets the host, the group and the value. The
                ' setting name is pasted into both the column list and the VALUES placeholder.
                updateSQL = "INSERT INTO tblComputers (HostName,GroupName," & Setting & ") "
                updateSQL = updateSQL & "VALUES (@HostName,@GroupName,@" & Setting & ")"
            End If
            allOk = False
        Else
            allOk = True
            If Setting = "Password" Or Setting = "User" Then
                updateSQL = "UPDATE tblComputers SET [" & Setting & "] = @" & Setting & " "
            Else
                updateSQL = "UPDATE tblComputers SET [" & Setting & "] = @" & Setting & " "
            End If
            updateSQL = updateSQL & "WHERE GroupName = @WhereGroupName AND HostName = @WhereHostName"
        End If
        comm = New OleDbCommand(updateSQL, oAccessConn)
        ' allOk marks the UPDATE path: True when the row exists, and False for the INSERT path.
        If allOk = True Then
            Dim pFirstName As New OleDbParameter()
            With pFirstName
                .ParameterName = "@" & Setting
                .IsNullable = True
                .Value = value
                ' The second assignment replaces the first, so an empty value is stored as DB
                ' null, which GetSetting later reads back as "".
                .Value = IIf(value = "", DBNull.Value, value)
                .SourceColumnNullMapping = True
            End With
            comm.Parameters.Add(pFirstName)
            ' The two key parameters come after the value parameter, matching SET before WHERE in
            ' the text.
            comm.Parameters.AddWithValue("@WhereGroupName", If(_GroupName, ""))
            comm.Parameters.AddWithValue("@WhereHostName", If(_ComputerName, ""))
        Else
            ' In the INSERT path the order is HostName (omitted when Setting is HostName),
            ' GroupName (omitted when Setting is GroupName), then the value, matching the VALUES list.
            If Setting <> "HostName" Then
                Dim pHostName As New OleDbParameter
                With pHostName
                    .ParameterName = "@HostName"
                    .IsNullable = True
                    .Value = _ComputerName
                    .SourceColumnNullMapping = True
                End With
                comm.Parameters.Add(pHostName)
            End If
            Dim pGroupName As New OleDbParameter
            With pGroupName
                .ParameterName = "@GroupName"
                .IsNullable = True
                .Value = _GroupName
                .SourceColumnNullMapping = True
            End With
            ' Trace for Setting "GroupName", value "Lab2" and host "PC1" with no existing row. The
            ' SQL is "INSERT INTO tblComputers (HostName,GroupName) VALUES
            ' (@HostName,@GroupName)". The bound values are "PC1" and then pSetting's "Lab2", and
            ' pGroupName, built above, is never added.
            If Setting <> "GroupName" Then comm.Parameters.Add(pGroupName)
            Dim pSetting As New OleDbParameter
            With pSetting
                .ParameterName = "@" & Setting
                .IsNullable = True
                .Value = IIf(value = "", DBNull.Value, value)
                .SourceColumnNullMapping = True
            End With
            comm.Parameters.Add(pSetting)
        End If

        Try
            With oAccessConn
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With
        Catch ex As OleDbException
        End Try

        Try
            comm.ExecuteNonQuery()
        Catch ex As OleDbException
            DW(ex.ToString)
        End Try
        ' Exists is set True after the write even when the write failed and was only reported.
        Exists = True
    End Sub
    ''' <summary>
    ''' Returns True when at least one row matches both the group and the host, comparing Nothing
    ''' arguments as empty strings. Any database failure leaves the result False, so SetSetting then
    ''' takes its INSERT path.
    ''' </summary>
    Public Function ComputerExists(ByVal ComputerName As String,
  ByVal GroupName As String) As Boolean
        Dim tmp As String
        Dim foo As New StackFrame(1)
        tmp = foo.GetMethod.DeclaringType.FullName

        Dim ret As Boolean = False

        Try
            Dim rdr As OleDbDataReader
            Try
                Dim comm As OleDbCommand = New OleDbCommand("SELECT HostName FROM tblComputers WHERE GroupName = @GroupName AND HostName = @HostName", oAccessConn)
                comm.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
                comm.Parameters.AddWithValue("@HostName", If(ComputerName, ""))
                'Open the connection
                With oAccessConn 'if the connection is closed, open it
                    If .State <> ConnectionState.Open Then
                        .Open()
                    End If
                End With
                ' If ExecuteReader throws, rdr stays Nothing and the check below skips Close.
                rdr = comm.ExecuteReader
                ' HasRows gives the answer without reading any row; only the HostName column is
                ' selected.
                If rdr.HasRows Then
                    ret = True
                End If
            Catch Exwd As OleDbException
                DW(Exwd.ToString)
            End Try
            If rdr IsNot Nothing Then rdr.Close()
        Catch Exwd2 As OleDbException
            DW(Exwd2.ToString)
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' This is the default property, so settings(cn, gn) reads or writes this value, which is kept
    ''' as text in the dtFreeField1 column. Get parses it with Date.Parse in the current culture; an
    ''' empty or unparsable value leaves the default Date, 1 January of year 1. Set relies on VB's
    ''' implicit Date-to-String conversion, which also uses the current culture, so text written on
    ''' one machine parses back there.
    ''' </summary>
    Default Public Property LastDNSCheck(ByVal cn As String, ByVal gn As String) As Date
        Get
            Dim ret As Date = Nothing
            Try
                ret = Date.Parse(GetSetting("dtFreeField1", cn, gn))
            Catch ex As Exception
            End Try
            Return ret
        End Get
        Set(ByVal value As Date)
            SetSetting("dtFreeField1", value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' This and the other plain String properties pass straight through. Get returns GetSetting's
    ''' text, which is "" for a missing row or a null column. Set goes through SetSetting, which
    ''' creates the row when it is missing. Each get costs one query and each set two.
    ''' </summary>
    Public Property ConnectAction(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("ConnectAction", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("ConnectAction", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' Setting a new group moves the row, because the UPDATE changes GroupName where it equals gn.
    ''' Afterwards the computer is found under (cn, Value) and no longer under (cn, gn).
    ''' </summary>
    Public Property GroupName(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("GroupName", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("GroupName", Value, cn, gn)
        End Set
    End Property

    Public Property WindowsUserName(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("WindowsUserName", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("WindowsUserName", Value, cn, gn)
        End Set
    End Property

    Public Property WindowsPassword(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("WindowsPassword", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("WindowsPassword", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' CBool accepts stored text such as "True", "False" or a number. Empty or other text throws an
    ''' InvalidCastException, which is caught, so the getter returns False.
    ''' </summary>
    Public Property UseWindowsLogon(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = CBool(GetSetting("UseWindowsLogon", cn, gn))
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As Boolean)
            ' Value reaches SetSetting as "True" or "False" through the implicit Boolean-to-String
            ' conversion.
            SetSetting("UseWindowsLogon", Value, cn, gn)
        End Set
    End Property


    Public Property msLoginName(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("msLoginName", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("msLoginName", Value, cn, gn)
        End Set
    End Property

    Public Property msLoginPassword(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("msLoginPassword", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("msLoginPassword", Value, cn, gn)
        End Set
    End Property

    Public Property VNCVersion(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("VNCVersion", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("VNCVersion", Value, cn, gn)
        End Set
    End Property

    Public Property Icon(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("Icon", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("Icon", Value, cn, gn)
        End Set
    End Property

    Public Property IPAddress(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("IPAddress", cn, gn)

            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("IPAddress", Value, cn, gn)
        End Set
    End Property

    Public Property Location(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("Location", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("Location", Value, cn, gn)
        End Set
    End Property

    Public Property PurchaseDate(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("PurchaseDate", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("PurchaseDate", Value, cn, gn)
        End Set
    End Property

    Public Property User(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("User", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("User", Value, cn, gn)
        End Set
    End Property

    Public Property PhoneNumber(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("PhoneNumber", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("PhoneNumber", Value, cn, gn)
        End Set
    End Property

    Public Property PortNum(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("PortNum", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("PortNum", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' Assigning the String result to a Boolean uses the same conversion as CBool, so an empty
    ''' column throws, the exception is caught, and the getter returns False. OverrideAction,
    ''' UseMSAuth, OverrideTS, TS_Override, UseIP, FoundVNC, HasRDP, Online and InheritPassword read
    ''' the same way.
    ''' </summary>
    Public Property OverrideCommandLine(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = GetSetting("OverrideCommandLine", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("OverrideCommandLine", Value, cn, gn)
        End Set
    End Property


    Public Property OverrideAction(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = GetSetting("OverrideAction", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("OverrideAction", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' Returns whatever GetSetting gives, with no conversion or fallback.
    ''' </summary>
    Public Property UseDSM(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal As String
            Try
                retVal = GetSetting("UseDSM", cn, gn)
            Catch ex As Exception
            End Try
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("UseDSM", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' An empty or missing value falls back to the plugin name "msrc4plugin_noreg". Because VB's =
    ''' treats Nothing as "", a Nothing result from GetSetting is replaced too.
    ''' </summary>
    Public Property DSMPlugin(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal As String
            Try
                retVal = GetSetting("DSMPlugin", cn, gn)
                If retVal = "" Then retVal = "msrc4plugin_noreg"
            Catch ex As Exception
            End Try
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("DSMPlugin", Value, cn, gn)
        End Set
    End Property
    Public Property UseMSAuth(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retVal As Boolean
            Try
                retVal = GetSetting("UseMSAuth", cn, gn)
            Catch ex As Exception
            End Try
            Return retVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("UseMSAuth", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' retVal starts True, and the failed conversion of an empty value leaves it there, so a
    ''' missing InheritBackgroundScan reads as True. NoBackgroundScan below starts False and reads
    ''' as False in the same case.
    ''' </summary>
    Public Property InheritBackgroundScan(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retVal As Boolean = True
            Try
                retVal = GetSetting("InheritBackgroundScan", cn, gn)
            Catch ex As Exception

            End Try
            Return retVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("InheritBackgroundScan", Value, cn, gn)
        End Set
    End Property
    Public Property NoBackgroundScan(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retVal As Boolean = False
            Try
                retVal = GetSetting("NoBackgroundScan", cn, gn)
            Catch ex As Exception

            End Try
            Return retVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("NoBackgroundScan", Value, cn, gn)
        End Set
    End Property
    'background actions:

    Public Property bgVNC(ByVal cn As String, ByVal gn As String) As String
        Get
            ' Each background flag is kept as text. An empty or missing value falls back to
            ' "False" here and in most of the flags that follow.
            Dim retVal = GetSetting("bgVNC", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("bgVNC", Value, cn, gn)
        End Set
    End Property

    Public Property WindowsStuff(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("WindowsStuff", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("WindowsStuff", Value, cn, gn)
        End Set
    End Property

    Public Property bgRDP(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("bgRDP", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("bgRDP", Value, cn, gn)
        End Set
    End Property

    Public Property bgPing(ByVal cn As String, ByVal gn As String) As String
        Get
            ' Defaults to "True", unlike most other flags, so an unset bgPing reads as enabled;
            ' bgOverRide below does the same.
            Dim retVal = GetSetting("bgPing", cn, gn)
            If retVal = "" Then retVal = "True"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("bgPing", Value, cn, gn)
        End Set
    End Property

    Public Property bgOverRide(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("bgOverRide", cn, gn)
            If retVal = "" Then retVal = "True"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("bgOverRide", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' EmailOnUp, EmailOnDown, Windows, ConnectOnUp, ConnectOnUpOnce, RunCommandOnDown, PopupOnDown
    ''' and RunScriptOnUp all use the same "False" fallback.
    ''' </summary>
    Public Property EmailOnUp(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("EmailOnUp", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("EmailOnUp", Value, cn, gn)
        End Set
    End Property
    Public Property EmailOnDown(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("EmailOnDown", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("EmailOnDown", Value, cn, gn)
        End Set
    End Property

    Public Property Windows(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("Windows", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("Windows", Value, cn, gn)
        End Set
    End Property

    Public Property ConnectOnUp(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("ConnectOnUp", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("ConnectOnUp", Value, cn, gn)
        End Set
    End Property


    Public Property ConnectOnUpOnce(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("ConnectOnUpOnce", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("ConnectOnUpOnce", Value, cn, gn)
        End Set
    End Property


    Public Property RunCommandOnDown(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("RunCommandOnDown", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("RunCommandOnDown", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' CommandToRun has no fallback, so an unset command reads as "".
    ''' </summary>
    Public Property CommandToRun(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("CommandToRun", cn, gn)
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("CommandToRun", Value, cn, gn)
        End Set
    End Property

    Public Property PopupOnDown(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("PopupOnDown", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("PopupOnDown", Value, cn, gn)
        End Set
    End Property

    Public Property RunScriptOnUp(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("RunScriptOnUp", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("RunScriptOnUp", Value, cn, gn)
        End Set
    End Property

    Public Property ScriptToRun(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("ScriptToRun", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("ScriptToRun", Value, cn, gn)
        End Set
    End Property

    Public Property OverrideTS(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim s As Boolean
            Try
                s = GetSetting("OverrideTS", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("OverrideTS", Value, cn, gn)
        End Set
    End Property

    Public Property TS_UserName(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("TS_UserName", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("TS_UserName", Value, cn, gn)
        End Set
    End Property

    Public Property TS_Password(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("TS_Password", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("TS_Password", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' An empty value falls back to the text "4"; the setter stores whatever string it is given.
    ''' </summary>
    Public Property TS_Resolution(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal As String = ""
            retVal = GetSetting("TS_Resolution", cn, gn)
            If retVal = "" Then retVal = "4"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("TS_Resolution", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' Empty is mapped to "False" before the conversion, so an unset value gives False without an
    ''' exception. Any other text that isn't a Boolean makes the conversion throw out of this
    ''' getter, which has no Try.
    ''' </summary>
    Public Property RDP_NLA(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retVal As Boolean = False
            Dim ret As String = GetSetting("RDP_NLA", cn, gn)
            If ret = "" Then ret = "False"
            retVal = ret
            Return retVal
        End Get
        Set(ByVal value As Boolean)
            SetSetting("RDP_NLA", value, cn, gn)
        End Set
    End Property
    Public Property RDPPort(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("RDPPort", cn, gn)
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("RDPPort", Value, cn, gn)
        End Set
    End Property

    Public Property RDP_Console(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("RDP_Console", cn, gn)
            If retVal = "" Then retVal = "False"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("RDP_Console", Value, cn, gn)
        End Set
    End Property


    Public Property TS_FullScreen(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String
            Try
                ' GetSetting catches its own exceptions, so s holds its result, or "" when unset.
                s = GetSetting("TS_FullScreen", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("TS_FullScreen", Value, cn, gn)
        End Set
    End Property


    Public Property TS_Compression(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String
            Try
                s = GetSetting("TS_Compression", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("TS_Compression", Value, cn, gn)
        End Set
    End Property

    Public Property TS_CacheBitMaps(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String
            Try
                s = GetSetting("TS_CacheBitMaps", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("TS_CacheBitMaps", Value, cn, gn)
        End Set
    End Property
    Public Property ScanName(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String
            Try
                s = GetSetting("ScanName", cn, gn)
            Catch ex As Exception

            End Try
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("ScanName", Value, cn, gn)

        End Set
    End Property

    Public Property UseIP(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retval As Boolean
            Try
                retval = GetSetting("UseIP", cn, gn)
            Catch ex As Exception
                Dim s As String = ex.ToString
                s = ""
            End Try
            Return retval
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("UseIP", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' Returns True when any of three flags is set, checked in this order: the computer's own
    ''' UseIP, then GroupSettings.UseIP for the group, then PS.UseIP. The first True wins and the
    ''' later sources are not queried; when all three are False the result is False.
    ''' </summary>
    Public Function ShouldUseIP(ByVal cn As String, ByVal gn As String) As Boolean
        If UseIP(cn, gn) = True Then
            Return True
        End If
        If GroupSettings.UseIP(gn) = True Then
            Return True
        End If
        If PS.UseIP = True Then
            Return True
        End If
        Return False
    End Function

    Public Property FoundVNC(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim returnVal As Boolean
            Try
                returnVal = GetSetting("FoundVNC", cn, gn)
            Catch ex As Exception

            End Try
            Return returnVal
        End Get
        Set(ByVal Value As Boolean)
            ' ToString gives "True" or "False", the same text the implicit conversion produces in
            ' the other Boolean setters.
            SetSetting("FoundVNC", Value.ToString(), cn, gn)
        End Set
    End Property
    Public Property HasRDP(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim returnVal As Boolean
            Try
                returnVal = GetSetting("HasRDP", cn, gn)
            Catch ex As Exception

            End Try
            Return returnVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("HasRDP", Value.ToString(), cn, gn)
        End Set
    End Property

    Public Property TS_Override(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim returnVal As Boolean
            Try
                returnVal = GetSetting("TS_Override", cn, gn)
            Catch ex As Exception

            End Try
            Return returnVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("TS_Override", Value, cn, gn)
        End Set
    End Property

    Public Property Online(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retVal As Boolean
            Try
                Dim o As Boolean = False
                ' The lowercase "online" names the same column that SetSettings(ComputerProps)
                ' writes as [Online]; Jet matches column names without regard to case.
                o = GetSetting("online", cn, gn)
                retVal = o
            Catch ex As Exception

            End Try
            Return retVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("online", Value, cn, gn)
        End Set
    End Property

    Public Property LaunchAction(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("LaunchAction", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("LaunchAction", Value, cn, gn)
        End Set
    End Property

    Public Property CommandLine(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("CommandLine", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("CommandLine", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' Get returns cn itself without a query. Set renames through SetSetting("HostName"), which,
    ''' unlike RenameComputerTo, inserts a new row named Value in gn when cn has no row there.
    ''' </summary>
    Public Property Computer(ByVal cn As String, ByVal gn As String) As String
        Get
            Return cn
        End Get
        Set(ByVal Value As String)
            SetSetting("HostName", Value, cn, gn)
        End Set
    End Property
    Public Property LastRefresh(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("LastRefresh", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("LastRefresh", Value, cn, gn)
        End Set
    End Property
    Public Property Comments(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("Comments", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("Comments", Value, cn, gn)
        End Set
    End Property

    Public Property ViewerPath(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("ViewerPath", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("ViewerPath", Value, cn, gn)
        End Set
    End Property

    Public Property VNCBrand(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("VNCBrand", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("VNCBrand", Value, cn, gn)
        End Set
    End Property
    Public Property Password(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("Password", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("Password", Value, cn, gn)
        End Set
    End Property
    Public Property PasswordEnc(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("PasswordEnc", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("PasswordEnc", Value, cn, gn)
        End Set
    End Property
    Public Property InheritPassword(ByVal cn As String, ByVal gn As String) As Boolean
        Get
            Dim retVal As Boolean = False
            Try
                retVal = GetSetting("InheritPassword", cn, gn)
            Catch ex As Exception
            End Try
            Return retVal
        End Get
        Set(ByVal Value As Boolean)
            SetSetting("InheritPassword", Value, cn, gn)
        End Set
    End Property

    Public Property Mac(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim retVal = GetSetting("Mac", cn, gn)
            ' An empty or missing value falls back to six zero pairs separated by dashes.
            If retVal = "" Then retVal = "00-00-00-00-00-00"
            Return retVal
        End Get
        Set(ByVal Value As String)
            SetSetting("Mac", Value, cn, gn)
        End Set
    End Property

    Public Property LastUser(ByVal cn As String, ByVal gn As String) As String
        Get
            Dim s As String = GetSetting("LastUser", cn, gn)
            Return s
        End Get
        Set(ByVal Value As String)
            SetSetting("LastUser", Value, cn, gn)
        End Set
    End Property

    ''' <summary>
    ''' SetSettings(ComputerProps) also writes LastPolled, LastUp, LastUser, Mac, IPAddress,
    ''' PortNum, FoundVNC, HasRDP and Online. The next such record therefore replaces what these
    ''' setters stored, except that an empty Mac or LastUser in that record leaves the stored value
    ''' alone.
    ''' </summary>
    Public Property LastPolled(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("LastPolled", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("LastPolled", Value, cn, gn)
        End Set
    End Property

    Public Property LastUp(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("LastUp", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("LastUp", Value, cn, gn)
        End Set
    End Property

    Public Property LastAccess(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("LastAccess", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("LastAccess", Value, cn, gn)
        End Set
    End Property

    Public Property LastDeployedProfile(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("LastDeployedProfile", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("LastDeployedProfile", Value, cn, gn)
        End Set
    End Property

    Public Property Scale(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("Scale", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("Scale", Value, cn, gn)
        End Set
    End Property

    Public Property CompanyName(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("CompanyName", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("CompanyName", Value, cn, gn)
        End Set
    End Property

    Public Property Tag(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("Tag", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("Tag", Value, cn, gn)
        End Set
    End Property

    Public Property EmailAddress(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("EmailAddress", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("EmailAddress", Value, cn, gn)
        End Set
    End Property

    Public Property ServerPath(ByVal cn As String, ByVal gn As String) As String
        Get
            Return GetSetting("ServerPath", cn, gn)
        End Get
        Set(ByVal Value As String)
            SetSetting("ServerPath", Value, cn, gn)
        End Set
    End Property
    ''' <summary>
    ''' True when the computer's stored OS name is Mac OS X.
    ''' </summary>
    Public Function IsOSX(ByVal cn As String, ByVal gn As String) As Boolean
        Dim os As String = GetSetting("OSName", cn, gn)
        ' InStr returns 0 when the text is absent, and CompareMethod.Text makes the match
        ' case-insensitive. So "Mac OS X 10.6" and "MACOS 14" both give True, and an empty or
        ' unset name gives False.
        Return InStr(os, "OS X", CompareMethod.Text) <> 0 Or InStr(os, "macOS", CompareMethod.Text) <> 0
    End Function
    Private Sub oAccessConn_StateChange(ByVal sender As System.Object, ByVal e As System.Data.StateChangeEventArgs) Handles oAccessConn.StateChange
    End Sub
End Class
End Namespace
