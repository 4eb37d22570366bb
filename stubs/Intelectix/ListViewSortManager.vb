' Stand-in for the Intelectix list view sorting helpers (Intelectix.Windows.Forms.ListViewSortManager,
' ListViewTextSort, ListViewIPSort): sorts a ListView by one column with that column's sorter type.
Namespace Intelectix.Windows.Forms
    ''' <summary>Base of the column sorters: compares the text of one column of two rows.</summary>
    Public MustInherit Class ListViewColumnSorter
        Implements IComparer

        Private mColumn As Integer
        Private mAscending As Boolean

        Protected Sub New(ByVal column As Integer, ByVal ascending As Boolean)
            mColumn = column
            mAscending = ascending
        End Sub

        Protected MustOverride Function CompareText(ByVal x As String, ByVal y As String) As Integer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim r As Integer = CompareText(CellText(CType(x, ListViewItem)), CellText(CType(y, ListViewItem)))
            Return If(mAscending, r, -r)
        End Function

        Private Function CellText(ByVal item As ListViewItem) As String
            If mColumn < item.SubItems.Count Then Return item.SubItems(mColumn).Text
            Return ""
        End Function
    End Class

    Public Class ListViewTextSort
        Inherits ListViewColumnSorter

        Public Sub New(ByVal column As Integer, ByVal ascending As Boolean)
            MyBase.New(column, ascending)
        End Sub

        Protected Overrides Function CompareText(ByVal x As String, ByVal y As String) As Integer
            Return String.Compare(x, y, StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

    ''' <summary>Compares dotted IPv4 addresses part by part as numbers; text that is no address sorts first.</summary>
    Public Class ListViewIPSort
        Inherits ListViewColumnSorter

        Public Sub New(ByVal column As Integer, ByVal ascending As Boolean)
            MyBase.New(column, ascending)
        End Sub

        Private Shared Function ToNumber(ByVal s As String) As Long
            Dim parts() As String = s.Trim().Split("."c)
            If parts.Length <> 4 Then Return -1
            Dim n As Long = 0
            For Each p As String In parts
                Dim b As Integer
                If Not Integer.TryParse(p, b) OrElse b < 0 OrElse b > 255 Then Return -1
                n = n * 256 + b
            Next
            Return n
        End Function

        Protected Overrides Function CompareText(ByVal x As String, ByVal y As String) As Integer
            Dim a As Long = ToNumber(x)
            Dim b As Long = ToNumber(y)
            If a = -1 AndAlso b = -1 Then Return String.Compare(x, y, StringComparison.CurrentCultureIgnoreCase)
            Return a.CompareTo(b)
        End Function
    End Class

    Public Class ListViewSortManager
        Private mList As ListView
        Private mSorters() As Type
        Private mColumn As Integer
        Private mOrder As SortOrder

        ''' <summary>columnSorters holds one sorter type per column; column and order give the sort to apply.</summary>
        Public Sub New(ByVal list As ListView, ByVal columnSorters() As Type, ByVal column As Integer, ByVal order As SortOrder)
            mList = list
            mSorters = columnSorters
            mColumn = column
            mOrder = order
        End Sub

        Public Sub Sort()
            If mOrder = SortOrder.None Then Exit Sub
            Dim t As Type = GetType(ListViewTextSort)
            If mColumn >= 0 AndAlso mColumn < mSorters.Length AndAlso mSorters(mColumn) IsNot Nothing Then t = mSorters(mColumn)
            mList.ListViewItemSorter = CType(Activator.CreateInstance(t, mColumn, mOrder = SortOrder.Ascending), IComparer)
            mList.Sort()
            ' The list is sorted once; the sorter does not stay on it.
            mList.ListViewItemSorter = Nothing
        End Sub
    End Class
End Namespace
