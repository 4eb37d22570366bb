' Stands in for the Jet OLE DB provider on SQLite (System.Data.OleDb.OleDbDataAdapter): Fill loads the
' rows of the select command into a DataTable, with the columns even when no row comes back.
Namespace Global.System.Data.OleDb
    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>Fills (or adds) the DataSet's table named "Table".</summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim table As DataTable = dataSet.Tables("Table")
            If table Is Nothing Then
                table = New DataTable("Table")
                Dim rows As Integer = Fill(table)
                dataSet.Tables.Add(table)
                Return rows
            End If
            Return Fill(table)
        End Function

        ''' <summary>A closed connection is opened for the fill and closed again afterwards.</summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            If SelectCommand Is Nothing Then Throw New InvalidOperationException("The SelectCommand property has not been initialized before calling 'Fill'.")
            Dim conn As OleDbConnection = SelectCommand.Connection
            If conn Is Nothing Then Throw New InvalidOperationException("Fill: SelectCommand.Connection property has not been initialized.")
            Dim wasClosed As Boolean = conn.State = ConnectionState.Closed
            If wasClosed Then conn.Open()
            Try
                Dim rd As OleDbDataReader = SelectCommand.ExecuteReader()
                Dim map(rd.Names.Length - 1) As Integer
                For i As Integer = 0 To rd.Names.Length - 1
                    Dim col As DataColumn = dataTable.Columns(rd.Names(i))
                    If col Is Nothing Then col = dataTable.Columns.Add(rd.Names(i), rd.Types(i))
                    map(i) = col.Ordinal
                Next
                dataTable.BeginLoadData()
                For Each values As Object() In rd.Rows
                    Dim row As DataRow = dataTable.NewRow()
                    For i As Integer = 0 To values.Length - 1
                        row(map(i)) = values(i)
                    Next
                    dataTable.Rows.Add(row)
                    row.AcceptChanges()
                Next
                dataTable.EndLoadData()
                rd.Close()
                Return rd.Rows.Count
            Finally
                If wasClosed Then conn.Close()
            End Try
        End Function
    End Class
End Namespace
