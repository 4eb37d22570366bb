Imports System.Globalization

''' <summary>
''' Compares ListView rows by the text of one column, as numbers, dates or text depending on
''' ColumnType, for use as a ListView's ListViewItemSorter.
''' </summary>
Public Class ListViewItemSorterClass
    Implements IComparer

    Public Enum ColumnDataType
        Text = 0
        Numeric = 1
        DateTime = 2
    End Enum

    Private _Column As Integer = 0
    Private _ColumnType As ColumnDataType = ColumnDataType.Text
    Private _SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending
    Private _CompareMethod As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary
    Private _CompareFromLeftToDiff As Boolean = False
    Private _CultureInfoName As String = ""
    Private Culture As CultureInfo = CultureInfo.InvariantCulture

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Culture used to read numbers and dates and to compare text; "iv" or "" is the invariant
    ''' culture, an unknown name falls back to it.
    ''' </summary>
    Public Property CultureInfoName() As String
        Get
            Return _CultureInfoName
        End Get
        Set(ByVal value As String)
            _CultureInfoName = value
            Culture = CultureInfo.InvariantCulture
            If value <> "" AndAlso LCase(value) <> "iv" Then
                Try
                    Culture = New CultureInfo(value)
                Catch ex As Exception
                    Culture = CultureInfo.InvariantCulture
                End Try
            End If
        End Set
    End Property

    ''' <summary>Index of the column compared (0 = the item's own text).</summary>
    Public Property Column() As Integer
        Get
            Return _Column
        End Get
        Set(ByVal value As Integer)
            _Column = value
        End Set
    End Property

    Public Property ColumnType() As ColumnDataType
        Get
            Return _ColumnType
        End Get
        Set(ByVal value As ColumnDataType)
            _ColumnType = value
        End Set
    End Property

    ''' <summary>Binary compares text by character code, Text ignores case.</summary>
    Public Property CompareMethod() As Microsoft.VisualBasic.CompareMethod
        Get
            Return _CompareMethod
        End Get
        Set(ByVal value As Microsoft.VisualBasic.CompareMethod)
            _CompareMethod = value
        End Set
    End Property

    ''' <summary>
    ''' True compares text character by character from the left up to the first difference (so
    ''' punctuation counts as much as letters, as in file names); False compares it the way the
    ''' culture sorts words.
    ''' </summary>
    Public Property CompareFromLeftToDiff() As Boolean
        Get
            Return _CompareFromLeftToDiff
        End Get
        Set(ByVal value As Boolean)
            _CompareFromLeftToDiff = value
        End Set
    End Property

    Public Property SortOrder() As System.Windows.Forms.SortOrder
        Get
            Return _SortOrder
        End Get
        Set(ByVal value As System.Windows.Forms.SortOrder)
            _SortOrder = value
        End Set
    End Property

    ''' <summary>
    ''' Ascending becomes Descending; anything else becomes Ascending.
    ''' </summary>
    Public Sub InvertSortOrder()
        If _SortOrder = System.Windows.Forms.SortOrder.Ascending Then
            _SortOrder = System.Windows.Forms.SortOrder.Descending
        Else
            _SortOrder = System.Windows.Forms.SortOrder.Ascending
        End If
    End Sub

    ''' <summary>
    ''' Numeric when every non-empty cell of the column reads as a number, DateTime when every one
    ''' reads as a date, otherwise Text. A column with no text is Text.
    ''' </summary>
    Public Function DetectColumnType(ByVal lv As ListView, ByVal column As Integer) As ColumnDataType
        Dim allNumbers As Boolean = True
        Dim allDates As Boolean = True
        Dim any As Boolean = False
        Dim d As Double
        Dim dt As Date
        For Each item As ListViewItem In lv.Items
            Dim s As String = CellText(item, column).Trim()
            If s = "" Then Continue For
            any = True
            If allNumbers AndAlso Not ReadNumber(s, d) Then allNumbers = False
            If allDates AndAlso Not ReadDate(s, dt) Then allDates = False
            If Not allNumbers And Not allDates Then Exit For
        Next
        If Not any Then Return ColumnDataType.Text
        If allNumbers Then Return ColumnDataType.Numeric
        If allDates Then Return ColumnDataType.DateTime
        Return ColumnDataType.Text
    End Function

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If _SortOrder = System.Windows.Forms.SortOrder.None Then Return 0
        Dim a As String = CellText(TryCast(x, ListViewItem), _Column).Trim()
        Dim b As String = CellText(TryCast(y, ListViewItem), _Column).Trim()
        Dim result As Integer
        Select Case _ColumnType
            Case ColumnDataType.Numeric
                Dim da, db As Double
                Dim okA As Boolean = ReadNumber(a, da)
                Dim okB As Boolean = ReadNumber(b, db)
                result = CompareParsed(okA, okB, da.CompareTo(db), a, b)
            Case ColumnDataType.DateTime
                Dim ta, tb As Date
                Dim okA As Boolean = ReadDate(a, ta)
                Dim okB As Boolean = ReadDate(b, tb)
                result = CompareParsed(okA, okB, ta.CompareTo(tb), a, b)
            Case Else
                result = CompareText(a, b)
        End Select
        If _SortOrder = System.Windows.Forms.SortOrder.Descending Then result = -result
        Return result
    End Function

    ''' <summary>
    ''' Cells that could not be read sort before those that could, and among themselves as text.
    ''' </summary>
    Private Function CompareParsed(ByVal okA As Boolean, ByVal okB As Boolean, ByVal parsedResult As Integer, ByVal a As String, ByVal b As String) As Integer
        If okA And okB Then Return parsedResult
        If okA Then Return 1
        If okB Then Return -1
        Return CompareText(a, b)
    End Function

    Private Function CompareText(ByVal a As String, ByVal b As String) As Integer
        If _CompareFromLeftToDiff Then
            Dim n As Integer = Math.Min(a.Length, b.Length)
            Dim i As Integer
            For i = 0 To n - 1
                Dim ca As Char = a(i)
                Dim cb As Char = b(i)
                If _CompareMethod = Microsoft.VisualBasic.CompareMethod.Text Then
                    ca = Char.ToUpper(ca, Culture)
                    cb = Char.ToUpper(cb, Culture)
                End If
                If ca <> cb Then Return If(AscW(ca) < AscW(cb), -1, 1)
            Next
            Return a.Length.CompareTo(b.Length)
        End If
        Dim opt As CompareOptions = CompareOptions.None
        If _CompareMethod = Microsoft.VisualBasic.CompareMethod.Text Then opt = CompareOptions.IgnoreCase
        Return Math.Sign(Culture.CompareInfo.Compare(a, b, opt))
    End Function

    Private Function ReadNumber(ByVal s As String, ByRef value As Double) As Boolean
        Return Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, Culture, value)
    End Function

    Private Function ReadDate(ByVal s As String, ByRef value As Date) As Boolean
        ' A dotted address such as 10.1.1.5 is not a date.
        If RangeCounterLike(s) Then Return False
        Return Date.TryParse(s, Culture, DateTimeStyles.AllowWhiteSpaces, value) OrElse
               Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, value)
    End Function

    Private Shared Function RangeCounterLike(ByVal s As String) As Boolean
        Dim v As Long
        Return vncscan.RangeCounter.ToNumber(s, v)
    End Function

    Private Shared Function CellText(ByVal item As ListViewItem, ByVal column As Integer) As String
        If item Is Nothing Then Return ""
        If column <= 0 Then
            If item.Text Is Nothing Then Return ""
            Return item.Text
        End If
        If column >= item.SubItems.Count Then Return ""
        If item.SubItems(column).Text Is Nothing Then Return ""
        Return item.SubItems(column).Text
    End Function
End Class
