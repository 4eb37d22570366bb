' Stands in for the Jet OLE DB provider on SQLite (System.Data.OleDb.OleDbConnection): the Data Source
' of a Jet connection string names an SQLite file, opened through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Implements IDisposable

        ''' <summary>
        ''' Open connections per database file, as Jet keeps them in its lock file: Mode=12 (share
        ''' exclusive) opens only a file nobody holds, and nobody opens a file held exclusively.
        ''' </summary>
        Private Class FileUse
            Public Count As Integer
            Public Exclusive As Boolean
        End Class
        Private Shared ReadOnly OpenFiles As New Global.System.Collections.Generic.Dictionary(Of String, FileUse)

        Private _connectionString As String = ""
        Private _state As ConnectionState = ConnectionState.Closed
        Private _db As SqliteConnection
        Private _path As String
        Private _columns As New Global.System.Collections.Generic.Dictionary(Of String, Global.System.Collections.Generic.Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

        Public Event StateChange As StateChangeEventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                If _state <> ConnectionState.Closed Then
                    Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                End If
                _connectionString = If(value, "")
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property

        Public Sub Open()
            If _state <> ConnectionState.Closed Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If
            If _connectionString = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Dim csb As New Global.System.Data.Common.DbConnectionStringBuilder
            csb.ConnectionString = _connectionString
            Dim source As String = ""
            Dim mode As String = ""
            If csb.ContainsKey("Data Source") Then source = CStr(csb("Data Source"))
            If csb.ContainsKey("Mode") Then mode = CStr(csb("Mode"))
            Dim path As String = FilePath(source)
            If source = "" OrElse Not Global.System.IO.File.Exists(path) Then
                Throw New OleDbException("Could not find file '" & source & "'.")
            End If
            Dim exclusive As Boolean = IsExclusive(mode)

            SyncLock OpenFiles
                Dim use As FileUse = Nothing
                If Not OpenFiles.TryGetValue(path, use) Then
                    use = New FileUse
                End If
                If use.Exclusive OrElse (exclusive AndAlso use.Count > 0) Then
                    Throw New OleDbException("Could not use '" & source & "'; file already in use.")
                End If
                Dim csq As New SqliteConnectionStringBuilder
                csq.DataSource = path
                csq.FailIfMissing = True
                ' A file another process holds is waited for a second at Open, so a writer's brief
                ' lock passes but an exclusive holder fails the open, as with Jet. Statements
                ' later wait up to 30 seconds for a busy file.
                csq.DefaultTimeout = 1
                Dim db As New SqliteConnection(csq.ConnectionString)
                Try
                    db.Open()
                    ' A file that is no database fails here at Open too.
                    Using probe As SqliteCommand = db.CreateCommand()
                        If exclusive Then
                            probe.CommandText = "PRAGMA locking_mode=EXCLUSIVE"
                            probe.ExecuteNonQuery()
                            probe.CommandText = "BEGIN EXCLUSIVE"
                            probe.ExecuteNonQuery()
                            probe.CommandText = "COMMIT"
                            probe.ExecuteNonQuery()
                        End If
                        probe.CommandText = "SELECT COUNT(*) FROM sqlite_master"
                        probe.ExecuteScalar()
                    End Using
                    db.DefaultTimeout = 30
                Catch ex As SqliteException
                    db.Dispose()
                    Dim msg As String = ex.Message.ToLowerInvariant
                    If msg.Contains("locked") OrElse msg.Contains("busy") Then
                        Throw New OleDbException("Could not use '" & source & "'; file already in use.", ex)
                    End If
                    Throw New OleDbException("Unrecognized database format '" & source & "'.", ex)
                End Try
                use.Count += 1
                use.Exclusive = exclusive
                OpenFiles(path) = use
                _db = db
                _path = path
            End SyncLock
            _columns.Clear()
            _state = ConnectionState.Open
            RaiseEvent StateChange(Me, New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Sub Close()
            If _state = ConnectionState.Closed Then Exit Sub
            SyncLock Me
                If _state = ConnectionState.Closed Then Exit Sub
                CloseDatabase()
            End SyncLock
            RaiseEvent StateChange(Me, New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Private Sub CloseDatabase()
            SyncLock OpenFiles
                Try
                    _db.Dispose()
                Finally
                    Dim use As FileUse = Nothing
                    If OpenFiles.TryGetValue(_path, use) Then
                        use.Count -= 1
                        use.Exclusive = False
                        If use.Count <= 0 Then OpenFiles.Remove(_path)
                    End If
                    _db = Nothing
                End Try
            End SyncLock
            _state = ConnectionState.Closed
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            _connectionString = ""
        End Sub

        ''' <summary>
        ''' The "Tables" collection: one row per table (TABLE_TYPE "TABLE") or view ("VIEW").
        ''' Restrictions are catalog, schema, table name and table type; names match regardless of
        ''' case, as Jet's do.
        ''' </summary>
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
            If Not String.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("The requested collection (" & collectionName & ") is not defined.")
            End If
            Dim r(3) As String
            If restrictionValues IsNot Nothing Then
                For i As Integer = 0 To Math.Min(3, restrictionValues.Length - 1)
                    r(i) = restrictionValues(i)
                Next
            End If
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_CATALOG", GetType(String))
            dt.Columns.Add("TABLE_SCHEMA", GetType(String))
            dt.Columns.Add("TABLE_NAME", GetType(String))
            dt.Columns.Add("TABLE_TYPE", GetType(String))
            ' Jet has no catalogs or schemas, so a restriction on either matches nothing.
            If r(0) IsNot Nothing OrElse r(1) IsNot Nothing Then Return dt
            SyncLock Me
                Using cmd As SqliteCommand = _db.CreateCommand()
                    cmd.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name"
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            Dim name As String = rd.GetString(0)
                            Dim type As String = If(rd.GetString(1) = "view", "VIEW", "TABLE")
                            If r(2) IsNot Nothing AndAlso Not String.Equals(r(2), name, StringComparison.OrdinalIgnoreCase) Then Continue While
                            If r(3) IsNot Nothing AndAlso Not String.Equals(r(3), type, StringComparison.OrdinalIgnoreCase) Then Continue While
                            dt.Rows.Add(DBNull.Value, DBNull.Value, name, type)
                        End While
                    End Using
                End Using
            End SyncLock
            Return dt
        End Function

        Friend ReadOnly Property Database As SqliteConnection
            Get
                Return _db
            End Get
        End Property

        ''' <summary>
        ''' The declared type of a column, or Nothing when the table or column does not exist. Names
        ''' match regardless of case.
        ''' </summary>
        Friend Function ColumnType(ByVal table As String, ByVal column As String) As String
            If table Is Nothing OrElse column Is Nothing Then Return Nothing
            Dim cols As Global.System.Collections.Generic.Dictionary(Of String, String) = Nothing
            If Not _columns.TryGetValue(table, cols) Then
                cols = New Global.System.Collections.Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Using cmd As SqliteCommand = _db.CreateCommand()
                    cmd.CommandText = "PRAGMA table_info(""" & table.Replace("""", """""") & """)"
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            cols(Convert.ToString(rd("name"))) = Convert.ToString(rd("type"))
                        End While
                    End Using
                End Using
                _columns(table) = cols
            End If
            Dim t As String = Nothing
            If cols.TryGetValue(column, t) Then Return t
            Return Nothing
        End Function

        Friend Function TableExists(ByVal table As String) As Boolean
            Using cmd As SqliteCommand = _db.CreateCommand()
                cmd.CommandText = "SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE"
                cmd.Parameters.Add(New SqliteParameter With {.Value = table})
                Return Convert.ToInt64(cmd.ExecuteScalar()) > 0
            End Using
        End Function

        Friend Sub SchemaChanged()
            _columns.Clear()
        End Sub

        ''' <summary>
        ''' A Jet (Windows) path as a file path here: backslashes become slashes, a drive letter is
        ''' dropped, a UNC \\host\share becomes /host/share, and each part is matched regardless of
        ''' case against what exists.
        ''' </summary>
        Private Shared Function FilePath(ByVal source As String) As String
            Dim p As String = source.Trim().Trim(""""c).Replace("\"c, "/"c)
            If p.Length >= 2 AndAlso Char.IsLetter(p(0)) AndAlso p(1) = ":"c Then p = p.Substring(2)
            While p.StartsWith("//")
                p = p.Substring(1)
            End While
            If p = "" Then Return p
            p = Global.System.IO.Path.GetFullPath(p)
            Dim parts() As String = p.Split("/"c)
            Dim found As String = "/"
            For i As Integer = 1 To parts.Length - 1
                If parts(i) = "" Then Continue For
                Dim exact As String = Global.System.IO.Path.Combine(found, parts(i))
                If Global.System.IO.File.Exists(exact) OrElse Global.System.IO.Directory.Exists(exact) OrElse Not Global.System.IO.Directory.Exists(found) Then
                    found = exact
                    Continue For
                End If
                Dim match As String = exact
                For Each entry As String In Global.System.IO.Directory.GetFileSystemEntries(found)
                    If String.Equals(Global.System.IO.Path.GetFileName(entry), parts(i), StringComparison.OrdinalIgnoreCase) Then
                        match = entry
                        Exit For
                    End If
                Next
                found = match
            Next
            Return found
        End Function

        ''' <summary>Mode=12 (adModeShareExclusive) or "Share Exclusive".</summary>
        Private Shared Function IsExclusive(ByVal mode As String) As Boolean
            Dim n As Integer
            If Integer.TryParse(mode.Trim(), n) Then Return (n And 12) = 12
            Return mode.IndexOf("Share Exclusive", StringComparison.OrdinalIgnoreCase) >= 0
        End Function
    End Class
End Namespace
