Namespace SaveListView
''' <summary>
''' The column widths and display order of a ListView, kept so that they can be written with a
''' BinaryFormatter and put back on the list later.
''' </summary>
<Serializable()>
Public Class ListViewSettings
    Private Widths() As Integer
    Private DisplayOrder() As Integer

    Public Sub New(ByVal lv As ListView)
        Dim n As Integer = lv.Columns.Count
        ReDim Widths(n - 1)
        ReDim DisplayOrder(n - 1)
        Dim i As Integer
        For i = 0 To n - 1
            Widths(i) = lv.Columns(i).Width
            DisplayOrder(i) = lv.Columns(i).DisplayIndex
        Next
    End Sub

    ''' <summary>
    ''' Puts the saved widths and display order back on the columns the list has now; columns
    ''' beyond those saved keep theirs.
    ''' </summary>
    Public Sub RestoreFormat(ByVal lv As ListView)
        If Widths Is Nothing Then Exit Sub
        Dim n As Integer = Math.Min(Widths.Length, lv.Columns.Count)
        Dim i As Integer
        lv.BeginUpdate()
        Try
            For i = 0 To n - 1
                lv.Columns(i).Width = Widths(i)
            Next
            ' A display order is applied only when the saved one covers every column, since a
            ' partial one cannot be set without moving the others.
            If DisplayOrder IsNot Nothing AndAlso DisplayOrder.Length = lv.Columns.Count Then
                ' Set in order of position, so each move leaves the positions already set alone.
                Dim pos As Integer
                For pos = 0 To n - 1
                    For i = 0 To n - 1
                        If DisplayOrder(i) = pos Then lv.Columns(i).DisplayIndex = pos
                    Next
                Next
            End If
        Finally
            lv.EndUpdate()
        End Try
    End Sub
End Class
End Namespace
