' Stand-in for the WRM property tree (WRM.Windows.Forms.PropertyTree/PropertyPane): a node tree on the left
' built from the panes added to PaneNodes, and the pane of the selected node shown on the right.
Imports System.ComponentModel

Namespace WRM.Windows.Forms
    ''' <summary>One pane in the tree; Expanded opens its child nodes.</summary>
    Public Class PaneNode
        Private mPane As PropertyPane

        Friend Sub New(ByVal pane As PropertyPane)
            mPane = pane
        End Sub

        Public ReadOnly Property PropertyPane As PropertyPane
            Get
                Return mPane
            End Get
        End Property

        Public ReadOnly Property PaneNodes As PaneNodeCollection
            Get
                Return mPane.PaneNodes
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return mPane.TreeNode.IsExpanded
            End Get
            Set(ByVal value As Boolean)
                If value Then mPane.TreeNode.Expand() Else mPane.TreeNode.Collapse()
            End Set
        End Property
    End Class

    Public Class PaneNodeCollection
        Private mNodes As TreeNodeCollection
        Private mList As New List(Of PaneNode)

        Friend Sub New(ByVal nodes As TreeNodeCollection)
            mNodes = nodes
        End Sub

        ''' <summary>Adds a pane's node at position index with the given images (-1 = the tree's own).</summary>
        Public Function Add(ByVal pane As PropertyPane, ByVal index As Integer, ByVal imageIndex As Integer, ByVal selectedImageIndex As Integer) As PaneNode
            Dim node As New PaneNode(pane)
            pane.Node = node
            pane.TreeNode.Text = pane.Text
            pane.TreeNode.ImageIndex = imageIndex
            pane.TreeNode.SelectedImageIndex = selectedImageIndex
            If index < 0 OrElse index > mList.Count Then index = mList.Count
            mList.Insert(index, node)
            mNodes.Insert(index, pane.TreeNode)
            ' The tree's first pane is selected and shown until another is.
            If mList.Count = 1 AndAlso pane.TreeNode.Parent Is Nothing AndAlso TypeOf pane.TreeNode.TreeView?.Parent Is PropertyTree Then CType(pane.TreeNode.TreeView.Parent, PropertyTree).SelectedPaneNode = node
            Return node
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As PaneNode
            Get
                Return mList(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property
    End Class

    Public Class PropertyPane
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Friend ReadOnly TreeNode As New TreeNode
        Friend Node As PaneNode
        Private mPaneNodes As PaneNodeCollection

        Public Sub New()
            MyBase.New()
            TreeNode.Tag = Me
            mPaneNodes = New PaneNodeCollection(TreeNode.Nodes)
            Visible = False
        End Sub

        Public Property ImageIndex As Integer = -1
        Public Property SelectedImageIndex As Integer = -1

        Public ReadOnly Property PaneNodes As PaneNodeCollection
            Get
                Return mPaneNodes
            End Get
        End Property

        ''' <summary>Shows this pane in front of the other panes of its tree; the selected node stays.</summary>
        Public Shadows Sub BringToFront()
            If TreeNode.TreeView IsNot Nothing Then CType(TreeNode.TreeView.Parent, PropertyTree).ShowPane(Me)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            TreeNode.Text = Text
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PropertyTree
        Inherits System.Windows.Forms.UserControl
        Implements ISupportInitialize

        Private WithEvents mTree As New TreeView
        Private WithEvents mSplitter As New Splitter
        Private mContent As New System.Windows.Forms.Panel
        Private mPaneNodes As PaneNodeCollection
        ' The node whose pane was last shown by selecting it; a pane brought to the front leaves it selected.
        Private mSelected As TreeNode

        Public Sub New()
            MyBase.New()
            mTree.Dock = DockStyle.Left
            mTree.Width = 180
            mTree.HideSelection = False
            mSplitter.Dock = DockStyle.Left
            mContent.Dock = DockStyle.Fill
            Controls.Add(mContent)
            Controls.Add(mSplitter)
            Controls.Add(mTree)
            mPaneNodes = New PaneNodeCollection(mTree.Nodes)
        End Sub

        Public ReadOnly Property PaneNodes As PaneNodeCollection
            Get
                Return mPaneNodes
            End Get
        End Property

        Public Property SelectedPaneNode As PaneNode
            Get
                If mTree.SelectedNode Is Nothing Then Return Nothing
                Return CType(mTree.SelectedNode.Tag, PropertyPane).Node
            End Get
            Set(ByVal value As PaneNode)
                If value Is Nothing Then
                    mTree.SelectedNode = Nothing
                ElseIf mSelected IsNot value.PropertyPane.TreeNode Then
                    mSelected = value.PropertyPane.TreeNode
                    mTree.SelectedNode = mSelected
                    ShowPane(value.PropertyPane)
                End If
            End Set
        End Property

        Public Property ImageList As ImageList
            Get
                Return mTree.ImageList
            End Get
            Set(ByVal value As ImageList)
                mTree.ImageList = value
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return mTree.ImageIndex
            End Get
            Set(ByVal value As Integer)
                mTree.ImageIndex = value
            End Set
        End Property

        Public Property SelectedImageIndex As Integer
            Get
                Return mTree.SelectedImageIndex
            End Get
            Set(ByVal value As Integer)
                mTree.SelectedImageIndex = value
            End Set
        End Property

        Public Property Indent As Integer
            Get
                Return mTree.Indent
            End Get
            Set(ByVal value As Integer)
                mTree.Indent = value
            End Set
        End Property

        Public Property ShowLines As Boolean
            Get
                Return mTree.ShowLines
            End Get
            Set(ByVal value As Boolean)
                mTree.ShowLines = value
            End Set
        End Property

        Public Property ShowPlusMinus As Boolean
            Get
                Return mTree.ShowPlusMinus
            End Get
            Set(ByVal value As Boolean)
                mTree.ShowPlusMinus = value
            End Set
        End Property

        Public Property ShowRootLines As Boolean
            Get
                Return mTree.ShowRootLines
            End Get
            Set(ByVal value As Boolean)
                mTree.ShowRootLines = value
            End Set
        End Property

        Public Property SplitterColor As Color
            Get
                Return mSplitter.BackColor
            End Get
            Set(ByVal value As Color)
                mSplitter.BackColor = value
            End Set
        End Property

        ''' <summary>Width of the node tree, in pixels.</summary>
        Public Property SplitterLeft As Integer
            Get
                Return mTree.Width
            End Get
            Set(ByVal value As Integer)
                mTree.Width = value
            End Set
        End Property

        Friend Sub ShowPane(ByVal pane As PropertyPane)
            If pane.Parent IsNot mContent Then
                mContent.Controls.Add(pane)
                pane.Dock = DockStyle.Fill
            End If
            For Each c As Control In mContent.Controls
                c.Visible = (c Is pane)
            Next
        End Sub

        Private Sub mTree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles mTree.AfterSelect
            If e.Node IsNot mSelected AndAlso TypeOf e.Node?.Tag Is PropertyPane Then
                mSelected = e.Node
                ShowPane(CType(e.Node.Tag, PropertyPane))
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
