' Stand-in for the editable list view (ListViewEx.ListViewEx): a ListView whose sub-items can be edited in place;
' a second click on a cell of the selected row opens a text box there, and ending the edit raises SubItemEndEditing.
Namespace ListViewEx
    Public Class SubItemEventArgs
        Inherits EventArgs

        Private mItem As ListViewItem
        Private mSubItem As Integer

        Public Sub New(ByVal item As ListViewItem, ByVal subItem As Integer)
            mItem = item
            mSubItem = subItem
        End Sub

        Public ReadOnly Property Item As ListViewItem
            Get
                Return mItem
            End Get
        End Property

        Public ReadOnly Property SubItem As Integer
            Get
                Return mSubItem
            End Get
        End Property
    End Class

    Public Class SubItemEndEditingEventArgs
        Inherits SubItemEventArgs

        Public Sub New(ByVal item As ListViewItem, ByVal subItem As Integer, ByVal displayText As String)
            MyBase.New(item, subItem)
            Me.DisplayText = displayText
        End Sub

        ''' <summary>The edited text; what it holds after the event is put into the cell.</summary>
        Public Property DisplayText As String
    End Class

    Public Delegate Sub SubItemEndEditingEventHandler(ByVal sender As Object, ByVal e As SubItemEndEditingEventArgs)

    Public Class ListViewEx
        Inherits System.Windows.Forms.ListView

        Public Event SubItemEndEditing As SubItemEndEditingEventHandler

        Private WithEvents mEditor As New System.Windows.Forms.TextBox
        Private WithEvents mDelay As New System.Windows.Forms.Timer
        Private mEditItem As ListViewItem
        Private mEditSubItem As Integer
        Private mPendingItem As ListViewItem
        Private mPendingSubItem As Integer
        Private mWasSelected As Boolean

        Public Sub New()
            MyBase.New()
            mEditor.Visible = False
            mEditor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Controls.Add(mEditor)
            mDelay.Interval = SystemInformation.DoubleClickTime + 50
        End Sub

        ''' <summary>Column index under x on the given row (0 outside the details view).</summary>
        Private Function ColumnAt(ByVal item As ListViewItem, ByVal x As Integer) As Integer
            If View <> System.Windows.Forms.View.Details Then Return 0
            Dim left As Integer = item.Bounds.Left
            For i As Integer = 0 To Columns.Count - 1
                If x >= left AndAlso x < left + Columns(i).Width Then Return i
                left += Columns(i).Width
            Next
            Return -1
        End Function

        Private Function CellBounds(ByVal item As ListViewItem, ByVal subItem As Integer) As Rectangle
            Dim b As Rectangle = item.Bounds
            If View <> System.Windows.Forms.View.Details OrElse Columns.Count = 0 Then
                Return item.GetBounds(ItemBoundsPortion.Label)
            End If
            Dim left As Integer = b.Left
            For i As Integer = 0 To subItem - 1
                left += Columns(i).Width
            Next
            Return New Rectangle(left, b.Top, Columns(subItem).Width, b.Height)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim hit As ListViewItem = GetItemAt(e.X, e.Y)
            mWasSelected = hit IsNot Nothing AndAlso hit.Selected AndAlso SelectedItems.Count = 1
            mDelay.Stop()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse Not mWasSelected Then Exit Sub
            Dim hit As ListViewItem = GetItemAt(e.X, e.Y)
            If hit Is Nothing Then Exit Sub
            Dim col As Integer = ColumnAt(hit, e.X)
            If col < 0 Then Exit Sub
            mPendingItem = hit
            mPendingSubItem = col
            mDelay.Start()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            mDelay.Stop()
            MyBase.OnDoubleClick(e)
        End Sub

        Private Sub mDelay_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mDelay.Tick
            mDelay.Stop()
            If mPendingItem IsNot Nothing AndAlso mPendingItem.ListView Is Me Then StartEditing(mPendingItem, mPendingSubItem)
            mPendingItem = Nothing
        End Sub

        ''' <summary>Opens the in-place editor over one cell of a row.</summary>
        Public Sub StartEditing(ByVal item As ListViewItem, ByVal subItem As Integer)
            If mEditItem IsNot Nothing Then EndEditing(True)
            While item.SubItems.Count <= subItem
                item.SubItems.Add("")
            End While
            mEditItem = item
            mEditSubItem = subItem
            item.EnsureVisible()
            Dim cell As Rectangle = CellBounds(item, subItem)
            If Parent IsNot Nothing Then
                ' The editor lies over the cell in the list's parent: Mono draws the rows over the list's own children.
                Parent.Controls.Add(mEditor)
                cell = Parent.RectangleToClient(RectangleToScreen(cell))
            End If
            mEditor.Bounds = cell
            mEditor.Font = item.Font
            mEditor.Text = item.SubItems(subItem).Text
            mEditor.Visible = True
            mEditor.BringToFront()
            mEditor.Focus()
            mEditor.SelectAll()
        End Sub

        ''' <summary>Closes the editor; on accept raises SubItemEndEditing and stores its DisplayText in the cell.</summary>
        Public Sub EndEditing(ByVal acceptChanges As Boolean)
            If mEditItem Is Nothing Then Exit Sub
            Dim item As ListViewItem = mEditItem
            Dim subItem As Integer = mEditSubItem
            mEditItem = Nothing
            mEditor.Visible = False
            If acceptChanges Then
                Dim args As New SubItemEndEditingEventArgs(item, subItem, mEditor.Text)
                RaiseEvent SubItemEndEditing(Me, args)
                item.SubItems(subItem).Text = args.DisplayText
            End If
            Focus()
        End Sub

        ''' <summary>Enter or Escape end the edit when released, so that the key does not reach the list.</summary>
        Private Sub mEditor_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mEditor.KeyUp
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                EndEditing(True)
            ElseIf e.KeyCode = Keys.Escape Then
                e.Handled = True
                EndEditing(False)
            End If
        End Sub

        Private Sub mEditor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles mEditor.Leave
            EndEditing(True)
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(ByVal e As ColumnWidthChangedEventArgs)
            EndEditing(True)
            MyBase.OnColumnWidthChanged(e)
        End Sub
    End Class
End Namespace
