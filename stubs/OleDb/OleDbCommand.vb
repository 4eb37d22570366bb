' Stands in for the Jet OLE DB provider on SQLite (System.Data.OleDb.OleDbCommand): the Jet SQL is
' made into SQLite SQL (see JetSql) and run on the connection's database.
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly _parameters As New OleDbParameterCollection

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ''' <summary>Statements on one connection run one at a time, whichever thread sends them.</summary>
        Public Function ExecuteNonQuery() As Integer
            Dim conn As OleDbConnection = Connection
            If conn Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery: Connection property has not been initialized.")
            SyncLock conn
                Dim st As JetStatement = Prepare("ExecuteNonQuery", conn)
                If st.Sql Is Nothing Then Return 0
                Try
                    Using cmd As SqliteCommand = st.Command(conn.Database)
                        Return cmd.ExecuteNonQuery()
                    End Using
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                Finally
                    If st.IsDdl Then conn.SchemaChanged()
                End Try
            End SyncLock
        End Function

        ''' <summary>All rows are read at once; the reader then serves them from memory.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Dim conn As OleDbConnection = Connection
            If conn Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            Dim names() As String = {}
            Dim types() As Type = {}
            Dim rows As New List(Of Object())
            SyncLock conn
                Dim st As JetStatement = Prepare("ExecuteReader", conn)
                If st.Sql Is Nothing Then Return New OleDbDataReader(names, types, rows)
                Try
                    Using cmd As SqliteCommand = st.Command(conn.Database)
                        Using rd As SqliteDataReader = cmd.ExecuteReader()
                            ReDim names(rd.FieldCount - 1)
                            ReDim types(rd.FieldCount - 1)
                            For i As Integer = 0 To rd.FieldCount - 1
                                names(i) = rd.GetName(i)
                                types(i) = JetSql.FieldType(rd, i)
                            Next
                            While rd.Read()
                                Dim row(rd.FieldCount - 1) As Object
                                For i As Integer = 0 To rd.FieldCount - 1
                                    row(i) = JetSql.ReadValue(rd, i)
                                Next
                                rows.Add(row)
                            End While
                        End Using
                    End Using
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                Finally
                    If st.IsDdl Then conn.SchemaChanged()
                End Try
            End SyncLock
            Return New OleDbDataReader(names, types, rows)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function Prepare(ByVal method As String, ByVal conn As OleDbConnection) As JetStatement
            If conn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            End If
            If String.IsNullOrEmpty(CommandText) Then Throw New InvalidOperationException(method & ": CommandText property has not been initialized")
            Try
                Return JetSql.Translate(CommandText, _parameters, conn)
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class
End Namespace
