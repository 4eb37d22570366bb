' Reads the version number stored in tblVer of the Jet database at PS.databasepath and, for
' versions 2 through 5, brings the schema forward by adding tables and columns. DatabaseInit
' drives the flow: it reads the version through DataBaseVer, waits until DatabaseIsExclusive can
' open the file exclusively, runs the upgrade steps for that version and every later one, then
' writes version 6 only when DoesFieldExist finds the last column those steps add. Each step opens
' its own OleDbConnection from PS.databasepath. Most failures are passed to DW instead of thrown,
' so a step that already ran only logs an error and the sequence continues.
Option Explicit On

Imports System.Data.OleDb
Public Class clsDatabaseVer

    Private DatabasePath As String

    '2 = pre-release 3
    '3 = beta 4
    '4 = beta 7
    '5 = beta 8
    '6 = beta 9
    Public Sub DatabaseInit()
        Dim iVer As Integer
        Dim dbg As Boolean
        ' The caller's ShouldDebug setting is saved here, forced to True for the upgrade and put
        ' back at the end of the method.
        dbg = ShouldDebug
        ShouldDebug = True
        DW("Getting database version")
        iVer = DataBaseVer()
        DW("Database Version = " & iVer)
        ' Databases from version 2 to 5 are offered an upgrade; version 0 (no readable database)
        ' and version 6 pass straight through.
        If iVer > 0 And iVer < 6 Then
            Try
                Dim MsgBoxServerReply As MsgBoxResult
                ' Pressing Cancel here skips the upgrade and leaves tblVer unchanged, so
                ' DatabaseInit offers the upgrade again the next time it runs.
                MsgBoxServerReply = MsgBox("Database Upgrade Required.  Press OK only after all other users have exited VNCScan.", MsgBoxStyle.OkCancel, "VNCScan Database Upgrade")
                If MsgBoxServerReply = vbOK Then
                    ' An exclusive open fails while anyone else holds the file, so the loop keeps
                    ' asking until it succeeds. Pressing OK re-tests the lock, and Cancel ends the
                    ' whole application through End.
                    While DatabaseIsExclusive(PS.databasepath) = False
                        MsgBoxServerReply = MsgBox("The database is opened by someone else right now.  Please close them out and press OK to continue.  To cancel and close out of VNCScan at this time, press Cancel", MsgBoxStyle.OkCancel, "Selrolio VNCScan Database Upgrade")
                        If MsgBoxServerReply = vbCancel Then
                            End
                        End If
                    End While
                    ' Each version runs its own step set and every later one.
                    Select Case iVer
                        Case 2
                            Version2Upgrades()
                            Version3Upgrades()
                            Version4Upgrades()
                            Version5Upgrades()
                            Version6Upgrades()
                        ' For version 3, the version is set to 5 whatever Version4Upgrades
                        ' returned, before the version 5 and 6 steps run.
                        Case 3
                            Dim bUpgraded As Boolean
                            bUpgraded = Version4Upgrades()
                            SetDatabaseVer(5)
                            Version5Upgrades()
                            Version6Upgrades()
                        Case 4
                            Version5Upgrades()
                            Version6Upgrades()
                        Case 5
                            Version6Upgrades()
                    End Select
                    ' strProgramFiles is the last column Version6Upgrades adds, so its presence is
                    ' the test that the chain finished. For example, a version 4 database runs
                    ' Version5Upgrades and Version6Upgrades, gains strProgramFiles, and is stamped
                    ' 6. DoesFieldExist can throw, for instance if tblComputers is missing, and
                    ' that lands in the Catch below.
                    If DoesFieldExist("tblComputers", "strProgramFiles") = True Then
                        SetDatabaseVer(6)
                    Else
                        MsgBox("There was an error.  Please check the debug log under the Help menu to see what happened", MsgBoxStyle.OkOnly)
                    End If

                End If
            Catch ex As Exception
                DW(ex.ToString)
                MsgBox("There was an error.  Please check the debug log under the Help menu to see what happened", MsgBoxStyle.OkOnly)
            End Try

        End If
        ' This runs after the Try block, so the saved debug setting is restored whether the
        ' upgrade succeeded, failed or was declined.
        ShouldDebug = dbg

    End Sub

    ''' <summary>
    ''' Returns the value in the first column of the first row of tblVer. An empty table or any
    ''' exception yields the default of 0, for which DatabaseInit offers no upgrade.
    ''' </summary>
    Public Function DataBaseVer() As Integer

        Try
            Dim ver As Integer

            Dim cnnStr As String
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False"
            ' The connection is opened without exclusive mode, so the version can be read while
            ' other users have the database open.
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)
            Dim cmd As New OleDbCommand("SELECT * FROM tblVer", cnn)

            With cmd.Connection
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With

            Dim dr As Global.System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
            ' With no rows, ver keeps its default of 0 and the method returns 0.
            If dr.HasRows Then
                dr.Read()
                ' Only column 0 of the first row is read. A non-numeric value makes CInt throw,
                ' which also ends in 0.
                ver = CInt(dr(0))
                dr.Close()
                cnn.Close()
                cnn.Dispose()
            End If
            Return ver
        Catch ex As Exception

        End Try


    End Function
    Public Sub Version2Upgrades()
        Try
            Dim b As Boolean = True
            Try
                Dim cnnStr As String
                cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
               PS.databasepath & ";Persist Security Info=False"
                ' One connection and one command are reused for all four ALTER statements, with
                ' only CommandText changing between them.
                Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)

                Dim t As String = "ALTER TABLE tblGroups ADD COLUMN WindowsPassword TEXT(100)"
                Dim tmpCmd As OleDbCommand = New OleDbCommand(t, cnn)

                Try
                    cnn.Close()
                Catch ex As Exception

                End Try


                Try
                    If cnn.State <> ConnectionState.Open Then
                        cnn.Open()
                    End If
                    ' An OleDbException, such as the column already existing, is logged and the
                    ' next statement still runs, so running this method again on an upgraded
                    ' database is harmless.
                    tmpCmd.ExecuteNonQuery()
                    cnn.Close()
                Catch eeee As OleDb.OleDbException

                    DW(eeee.ToString)
                End Try


                t = "ALTER TABLE tblComputers ADD COLUMN bgscaning TEXT(100)"
                tmpCmd.CommandText = t
                Try
                    If cnn.State <> ConnectionState.Open Then
                        cnn.Open()
                    End If
                    ' The connection stays open after this statement, and the State check before
                    ' the next one reuses it instead of opening it again.
                    tmpCmd.ExecuteNonQuery()
                Catch eeee As OleDb.OleDbException

                    DW(eeee.ToString)
                End Try

                t = "ALTER TABLE tblGroups ADD COLUMN PasswordEnc TEXT(255)"
                tmpCmd.CommandText = t
                Try
                    If cnn.State <> ConnectionState.Open Then
                        cnn.Open()
                    End If
                    tmpCmd.ExecuteNonQuery()
                    cnn.Close()
                Catch eeee As OleDb.OleDbException

                    DW(eeee.ToString)
                End Try


                t = "ALTER TABLE tblComputers ADD COLUMN DateAdded DateTime"
                tmpCmd.CommandText = t
                Try
                    If cnn.State <> ConnectionState.Open Then
                        cnn.Open()
                    End If
                    tmpCmd.ExecuteNonQuery()

                    cnn.Close()

                Catch eeee As OleDb.OleDbException

                    DW(eeee.ToString)
                End Try
                tmpCmd.Dispose()


                ' b is never changed from True, so tblVer is always set to 2 once the ALTER steps
                ' have been attempted, whether or not they succeeded.
                If b = True Then
                    Dim tmpCmd2 As OleDbCommand = New OleDbCommand("UPDATE tblVer SET [ver] = 2", cnn)
                    With tmpCmd2.Connection
                        If .State <> ConnectionState.Open Then
                            .Open()
                        End If
                    End With
                    ' A failed version update is swallowed here without reaching DW.
                    Try
                        tmpCmd2.ExecuteNonQuery()
                        cnn.Close()
                    Catch ex As Exception

                    End Try


                End If
                Exit Sub

            Catch ex As Exception
                DW(ex.ToString)
                Exit Sub
            End Try
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Version3Upgrades()
        Try
            Dim b As Boolean = True

            Dim cnnStr As String
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False"
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)

            Dim t As String = "ALTER TABLE tblGroups ADD COLUMN SortRank Long"
            Dim tmpCmd As OleDbCommand = New OleDbCommand(t, cnn)

            Try
                If cnn.State <> ConnectionState.Open Then
                    cnn.Open()
                End If

                ' This is the only change made for version 3. Exceptions other than OleDbException
                ' are caught by the outer handler and not logged.
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
            Catch eeee As OleDbException

                DW(eeee.ToString)
            End Try

        Catch ex As Exception

        End Try
    End Sub
    Public Function Version4Upgrades() As Boolean
        Dim bUpgradeSuccess As Boolean = False
        Try


            Dim b As Boolean = True

            Dim cnnStr As String
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False"
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)

            Dim t As String = "ALTER TABLE tblGroups ADD COLUMN FolderParent TEXT(255)"
            Dim tmpCmd As OleDbCommand = New OleDbCommand(t, cnn)

            ' Each ALTER has its own Try, so one failing statement does not stop the ones after
            ' it.
            Try
                If cnn.State <> ConnectionState.Open Then
                    cnn.Open()
                End If
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
            Catch eeee As OleDbException
                DW(eeee.ToString)
                bUpgradeSuccess = False
            End Try
            t = "ALTER TABLE tblComputers Add COLUMN OSName TEXT(255)"
            tmpCmd.CommandText = t
            Try
                If cnn.State <> ConnectionState.Open Then
                    cnn.Open()
                End If
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
            Catch eeee As OleDbException
                DW(eeee.ToString)
                bUpgradeSuccess = False
            End Try


            t = "ALTER TABLE tblComputers ALTER COLUMN Comments Memo"
            tmpCmd.CommandText = t

            t = "ALTER TABLE tblComputers Add COLUMN OSVer TEXT(255)"
            tmpCmd.CommandText = t
            Try
                If cnn.State <> ConnectionState.Open Then
                    cnn.Open()
                End If
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
            Catch eeee As OleDbException
                DW(eeee.ToString)
                bUpgradeSuccess = False
            End Try


            t = "ALTER TABLE tblComputers ALTER COLUMN Comments Memo"
            tmpCmd.CommandText = t

            ' Changing Comments to Memo lifts the TEXT length limit on the column.
            Try
                If cnn.State <> ConnectionState.Open Then
                    cnn.Open()
                End If
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
            Catch eeee As OleDbException
                DW(eeee.ToString)
                bUpgradeSuccess = False
            End Try


            t = "ALTER TABLE tblMaintenance ALTER COLUMN [Data] Memo"
            tmpCmd.CommandText = t
            Try
                If cnn.State <> ConnectionState.Open Then
                    cnn.Open()
                End If
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
                ' bUpgradeSuccess becomes True only here, so the return value reflects just this
                ' last ALTER. A failure in an earlier statement is logged, but a later success
                ' overwrites its False.
                bUpgradeSuccess = True

            Catch eeee As OleDbException
                DW(eeee.ToString)
                bUpgradeSuccess = False
            End Try
            ' Version 4 is recorded only when that last statement succeeded. Otherwise tblVer
            ' keeps its previous value.
            If bUpgradeSuccess = True Then
                SetDatabaseVer(4)
            End If


        Catch ex As Exception
            DW(ex.ToString)
        End Try

        Version4Upgrades = bUpgradeSuccess
    End Function
    Public Sub Version5Upgrades()
        ' If PassBook already exists, AddTable and each AddColumn log an OleDbException and carry
        ' on, so this step can be repeated.
        AddTable("PassBook")
        AddColumn("PassBook", "Label", "TEXT(250)")
        AddColumn("PassBook", "UserName", "TEXT(100)")
        AddColumn("PassBook", "Password", "TEXT(100)")
        AddColumn("PassBook", "Type", "TEXT(50)")
    End Sub
    Public Sub Version6Upgrades()
        ' The six columns are added one at a time in this order. DatabaseInit uses the last one,
        ' strProgramFiles, as the marker that this step completed.
        AddColumn("tblComputers", "strOSVer", "TEXT(50)")
        AddColumn("tblComputers", "strCSDVersion", "TEXT(50)")
        AddColumn("tblComputers", "strOSName", "TEXT(50)")
        AddColumn("tblComputers", "strArc", "TEXT(50)")
        AddColumn("tblComputers", "strUAC", "TEXT(50)")
        AddColumn("tblComputers", "strProgramFiles", "TEXT(50)")
    End Sub
    ''' <summary>
    ''' Returns a boxed Boolean: True when the ALTER ran, False when it threw. The callers in this
    ''' class ignore the result.
    ''' </summary>
    Private Function AddColumn(ByVal Table As String, ByVal ColumnName As String, ByVal Type As String) As Object
        Dim bReturn As Boolean = False
        Try
            Dim b As Boolean = True
            Dim cnnStr As String
            ' Mode=12 is the OLE DB share-exclusive mode, so this open fails while another user
            ' holds the database, and the failure is logged like any other.
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False;Mode=12"
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)


            ' The SQL is built by concatenation, with only the column name bracketed. For example,
            ' ("PassBook", "Label", "TEXT(250)") gives ALTER TABLE PassBook ADD COLUMN [Label]
            ' TEXT(250).
            Dim t As String = "ALTER TABLE " & Table & " ADD COLUMN [" & ColumnName & "] " & Type
            Dim tmpCmd As OleDbCommand = New OleDbCommand(t, cnn)
            Try
                cnn.Open()
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
                bReturn = True

            Catch eeee As OleDbException
                DW(eeee.ToString)
                bReturn = False
                ' Close is attempted again in its own Try, so an error while closing cannot
                ' replace the logged OleDbException.
                Try
                    cnn.Close()
                Catch ex As Exception

                End Try

            End Try


        Catch ex As Exception
            DW(ex.ToString)

        End Try
        Return bReturn
    End Function
    Private Sub AddTable(ByVal TableName As String)
        Try
            Dim b As Boolean = True
            Dim cnnStr As String
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False;Mode=12"
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)


            ' COUNTER is Jet's auto-increment type. The new table starts with only its ID primary
            ' key, and AddColumn adds the remaining columns afterwards.
            Dim t As String = "CREATE TABLE [" & TableName & "] ([ID] COUNTER NOT NULL PRIMARY KEY)"
            Dim tmpCmd As OleDbCommand = New OleDbCommand(t, cnn)
            Try
                cnn.Open()
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
            Catch eeee As OleDbException
                DW(eeee.ToString)
            End Try
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
    Public Sub SetDatabaseVer(ByVal ver As Integer)
        Try
            Dim cnnStr As String
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                PS.databasepath & ";Persist Security Info=False"
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)
            ' The UPDATE has no WHERE clause, so every row in tblVer gets the new value.
            ' DataBaseVer reads back the first row.
            Dim tmpCmd As OleDbCommand = New OleDbCommand("UPDATE tblVer SET [ver] = " & ver.ToString, cnn)
            ' Open sits outside the inner Try, so a failed open is logged by the outer handler,
            ' while a failed UPDATE is swallowed silently.
            With tmpCmd.Connection
                If .State <> ConnectionState.Open Then
                    .Open()
                End If
            End With
            Try
                tmpCmd.ExecuteNonQuery()
                cnn.Close()
                Exit Sub
            Catch ex As Exception

            End Try
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
    Public Function DatabaseIsExclusive(ByVal FilePath As String) As Boolean
        DatabaseIsExclusive = False
        Try
            Dim b As Boolean = True
            Dim cnnStr As String
            ' The exclusive-mode test opens the file at PS.databasepath. It returns True only when
            ' that open succeeds, and any exception means another user holds the file.
            cnnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False;Mode=12"
            Dim cnn As OleDbConnection = New OleDbConnection(cnnStr)
            cnn.Open()
            cnn.Close()
            cnn.Dispose()
            DatabaseIsExclusive = True
        Catch ex As Exception
            DatabaseIsExclusive = False
        End Try
    End Function
    Public Function DoesTableExist(ByVal tblName As String, ByVal cnnStr As String) As Boolean
        Dim cnnStr2 As String
        cnnStr2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
           PS.databasepath & ";Persist Security Info=False"
        Dim cnn As OleDbConnection = New OleDbConnection(cnnStr2)
        ' The array has four slots, indices 0 to 3. Index 2 is the TABLE_NAME restriction of the
        ' Tables schema, so only rows for that table name come back.
        Dim restrictions(3) As String
        restrictions(2) = tblName
        ' There is no exception handling here, so a failed open or schema query propagates to the
        ' caller.
        cnn.Open()
        Dim dt As DataTable = cnn.GetSchema("Tables", restrictions)
        If dt.Rows.Count = 0 Then
            ' table does not exist
            DoesTableExist = False
        Else
            ' table exists
            DoesTableExist = True
        End If
        dt.Dispose()
        cnn.Close()
        cnn.Dispose()
    End Function
    Public Function DoesFieldExist(ByVal tblName As String, ByVal fldName As String) As Boolean
        Dim strCon As String
        strCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            PS.databasepath & ";Persist Security Info=False"
        Dim myConnection As OleDbConnection = New OleDbConnection(strCon)
        Dim dt As DataTable = New DataTable()
        Dim sSQL As String
        Dim adapter As OleDbDataAdapter
        ' tblName is concatenated straight into the SQL. TOP 1 limits the data read, because only
        ' the column list of the filled DataTable is examined.
        sSQL = "Select TOP 1 * from " & tblName
        adapter = New OleDbDataAdapter(sSQL, myConnection)
        ' Fill opens and closes the still-closed connection by itself. Any error, such as a
        ' missing table, is thrown to the caller, which in DatabaseInit reaches its Catch.
        adapter.Fill(dt)
        Dim i As Integer

        ' IndexOf returns -1 when no column of that name was loaded, which maps to False.
        i = dt.Columns.IndexOf(fldName)
        If i = -1 Then
            DoesFieldExist = False
        Else
            DoesFieldExist = True
        End If
        dt.Dispose()

        myConnection.Close()
        myConnection.Dispose()
    End Function
End Class
