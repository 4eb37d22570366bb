''' <summary>
''' Sorting of the rows of a two-dimensional String array.
''' </summary>
Namespace iSelrolio.MDAs

    ''' <summary>
    ''' Compares two rows (String arrays) by their first column: numerically when both are numbers,
    ''' otherwise as text.
    ''' </summary>
    Public Class MultiDimensionalArrayComparer
        Implements IComparer

        Public Column As Integer = 0

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a As String = CType(x, String())(Column)
            Dim b As String = CType(y, String())(Column)
            If a Is Nothing Then a = ""
            If b Is Nothing Then b = ""
            Dim da, db As Double
            If Double.TryParse(a, da) And Double.TryParse(b, db) Then
                Return da.CompareTo(db)
            End If
            Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

    Public Class Sorting
        ''' <summary>
        ''' Reorders the rows of the array in place; rows that compare equal keep their order.
        ''' </summary>
        Public Sub Sort(ByVal data As String(,), ByVal comparer As IComparer)
            Dim rows As Integer = data.GetLength(0)
            Dim cols As Integer = data.GetLength(1)
            Dim list As New List(Of String())
            For r As Integer = 0 To rows - 1
                Dim row(cols - 1) As String
                For c As Integer = 0 To cols - 1
                    row(c) = data(r, c)
                Next
                list.Add(row)
            Next
            Dim sorted As List(Of String()) = list.OrderBy(Function(row) row, New RowComparer(comparer)).ToList
            For r As Integer = 0 To rows - 1
                For c As Integer = 0 To cols - 1
                    data(r, c) = sorted(r)(c)
                Next
            Next
        End Sub

        Private Class RowComparer
            Implements IComparer(Of String())
            Private ReadOnly inner As IComparer
            Public Sub New(ByVal c As IComparer)
                inner = c
            End Sub
            Public Function Compare(ByVal x As String(), ByVal y As String()) As Integer Implements IComparer(Of String()).Compare
                Return inner.Compare(x, y)
            End Function
        End Class
    End Class

    Public Class Utility
    End Class

End Namespace
