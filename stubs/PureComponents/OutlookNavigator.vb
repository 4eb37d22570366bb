' Stand-in for the PureComponents ActionSet Outlook navigator (PureComponents.ActionSet.Navigators): a panel
' with a caption strip whose button collapses it to a narrow bar (Minimalize) and expands it again (Restore).
Imports System.ComponentModel

Namespace PureComponents.ActionSet.Navigators
    Public Class OutlookNavigator
        Inherits System.Windows.Forms.Panel

        Public Event Minimalize As EventHandler
        Public Event Restore As EventHandler

        Private Const CollapsedWidth As Integer = 30
        Private mMaximalized As Boolean = True
        Private mRestoreWidth As Integer
        Private WithEvents mToggle As New System.Windows.Forms.Button

        Public Sub New()
            MyBase.New()
            mToggle.Text = "<<"
            mToggle.FlatStyle = FlatStyle.Flat
            mToggle.Size = New Size(CollapsedWidth - 4, 22)
            mToggle.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Controls.Add(mToggle)
            ' The caption strip above the docked contents holds the button.
            Padding = New Padding(0, mToggle.Height + 4, 0, 0)
            PlaceToggle()
        End Sub

        ''' <summary>True while the navigator is expanded, False while collapsed to a bar.</summary>
        Public ReadOnly Property Maximalized As Boolean
            Get
                Return mMaximalized
            End Get
        End Property

        Private Sub PlaceToggle()
            mToggle.Location = New Point(Math.Max(0, ClientSize.Width - mToggle.Width - 2), 2)
            mToggle.BringToFront()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            PlaceToggle()
        End Sub

        Private Sub mToggle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mToggle.Click
            Dim ctl As Control
            If mMaximalized Then
                mMaximalized = False
                mRestoreWidth = Width
                For Each ctl In Controls
                    If ctl IsNot mToggle Then ctl.Visible = False
                Next
                mToggle.Text = ">>"
                Width = CollapsedWidth
                RaiseEvent Minimalize(Me, EventArgs.Empty)
            Else
                mMaximalized = True
                For Each ctl In Controls
                    ctl.Visible = True
                Next
                mToggle.Text = "<<"
                If mRestoreWidth > CollapsedWidth Then Width = mRestoreWidth
                RaiseEvent Restore(Me, EventArgs.Empty)
            End If
            PlaceToggle()
        End Sub
    End Class

    Public Class NavigatorsThemeController
        Inherits Component
    End Class

    Public Class GroupEventArgs
        Inherits EventArgs
        Private mItem As Items.NavigatorMenuItem
        Public Sub New(ByVal item As Items.NavigatorMenuItem)
            mItem = item
        End Sub
        Public ReadOnly Property Item As Items.NavigatorMenuItem
            Get
                Return mItem
            End Get
        End Property
    End Class
End Namespace

Namespace PureComponents.ActionSet.Navigators.Items
    Public Class NavigatorControlGroup
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class NavigatorGroupItemContainerPanel
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class NavigatorGroupItemContainer
        Inherits Component
    End Class

    Public Class NavigatorMenuSection
        Inherits Component
        Public Property Text As String
    End Class

    Public Class NavigatorMenuItem
        Inherits Component
        Public Property Text As String
        Public Property Parent As NavigatorMenuSection
    End Class
End Namespace
