' Stands in for the Jet OLE DB provider on SQLite (System.Data.OleDb.OleDbParameter and its collection).
' Jet binds parameters by position: the names are kept but never used for binding.
Namespace Global.System.Data.OleDb
    Public Class OleDbParameter
        Public Property ParameterName As String = ""
        Public Property Value As Object
        Public Property IsNullable As Boolean
        Public Property SourceColumnNullMapping As Boolean

        Public Sub New()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly _items As New Global.System.Collections.Generic.List(Of OleDbParameter)

        Public Function Add(ByVal value As OleDbParameter) As OleDbParameter
            If value Is Nothing Then Throw New ArgumentNullException("value")
            _items.Add(value)
            Return value
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter
            p.ParameterName = parameterName
            p.Value = value
            Return Add(p)
        End Function

        Friend ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Friend ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
        End Property
    End Class
End Namespace
