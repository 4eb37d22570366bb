' Stands in for the Jet OLE DB provider on SQLite (System.Data.OleDb.OleDbDataReader). The rows of a
' query are read in full when it runs, so an open reader holds no lock on the database file.
Namespace Global.System.Data.OleDb
    Public Class OleDbDataReader
        Private ReadOnly _names() As String
        Private ReadOnly _types() As Type
        Private ReadOnly _rows As Global.System.Collections.Generic.List(Of Object())
        Private _pos As Integer = -1
        Private _closed As Boolean

        Friend Sub New(ByVal names() As String, ByVal types() As Type, ByVal rows As Global.System.Collections.Generic.List(Of Object()))
            _names = names
            _types = types
            _rows = rows
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                CheckOpen("HasRows")
                Return _rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                CheckOpen("FieldCount")
                Return _names.Length
            End Get
        End Property

        ''' <summary>A query changes no rows: -1, as for every SELECT.</summary>
        Public ReadOnly Property RecordsAffected As Integer
            Get
                Return -1
            End Get
        End Property

        Public Function Read() As Boolean
            CheckOpen("Read")
            If _pos < _rows.Count Then _pos += 1
            Return _pos < _rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                CheckOpen("Item")
                If _pos < 0 OrElse _pos >= _rows.Count Then
                    Throw New InvalidOperationException("No data exists for the row/column.")
                End If
                If ordinal < 0 OrElse ordinal >= _names.Length Then Throw New IndexOutOfRangeException()
                Return _rows(_pos)(ordinal)
            End Get
        End Property

        ''' <summary>Column names are matched exactly first, then regardless of case.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Item(Ordinal(name))
            End Get
        End Property

        Public Sub Close()
            _closed = True
        End Sub

        Friend Function Ordinal(ByVal name As String) As Integer
            CheckOpen("GetOrdinal")
            Dim i As Integer = Array.IndexOf(_names, name)
            If i >= 0 Then Return i
            For i = 0 To _names.Length - 1
                If String.Equals(_names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Friend ReadOnly Property Names As String()
            Get
                Return _names
            End Get
        End Property

        Friend ReadOnly Property Types As Type()
            Get
                Return _types
            End Get
        End Property

        Friend ReadOnly Property Rows As Global.System.Collections.Generic.List(Of Object())
            Get
                Return _rows
            End Get
        End Property

        Private Sub CheckOpen(ByVal member As String)
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call " & member & " when reader is closed.")
        End Sub
    End Class
End Namespace
