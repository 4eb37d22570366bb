' Stand-in for the PureComponents EntrySet tab control (PureComponents.EntrySet.Controls.TabControl/TabPage):
' a Windows Forms TabControl whose Pages collection holds EntrySet tab pages and shows one page at a time.
Namespace PureComponents.EntrySet.Controls
    Public Class TabPage
        Inherits System.Windows.Forms.TabPage
    End Class

    Public Class TabControl
        Inherits System.Windows.Forms.TabControl

        Private mPages As TabPageCollection

        Public Sub New()
            MyBase.New()
            mPages = New TabPageCollection(Me)
        End Sub

        Public ReadOnly Property Pages() As TabPageCollection
            Get
                Return mPages
            End Get
        End Property

        ''' <summary>The pages of a TabControl in tab order; enumerating takes a copy, so pages can be disposed in a For Each.</summary>
        Public Shadows Class TabPageCollection
            Implements IEnumerable

            Private mOwner As TabControl

            Friend Sub New(ByVal owner As TabControl)
                mOwner = owner
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As TabPage
                Get
                    Return CType(mOwner.TabPages(index), TabPage)
                End Get
            End Property

            Public ReadOnly Property Count() As Integer
                Get
                    Return mOwner.TabPages.Count
                End Get
            End Property

            Public Sub Add(ByVal page As TabPage)
                mOwner.TabPages.Add(page)
            End Sub

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Dim copy(mOwner.TabPages.Count - 1) As System.Windows.Forms.TabPage
                CType(mOwner.TabPages, ICollection).CopyTo(copy, 0)
                Return copy.GetEnumerator()
            End Function
        End Class
    End Class
End Namespace
