' Stands in for the Jet OLE DB provider on SQLite (System.Data.OleDb.OleDbException): the error raised
' when the database or a statement fails.
Namespace Global.System.Data.OleDb
    Public NotInheritable Class OleDbException
        Inherits Global.System.Data.Common.DbException

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Friend Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class
End Namespace
