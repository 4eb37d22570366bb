' Stand-in for the DevComponents DotNetBar controls (ButtonItem, ItemPanel, ExpandablePanel, ButtonX, PanelEx,
' ComboBoxEx and their style enums): plain Windows Forms buttons, panels and combo boxes.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar
    Public Enum eDotNetBarStyle
        OfficeXP = 0
        Office2003 = 1
        VS2005 = 2
        Office2007 = 3
        Metro = 8
        StyleManagerControlled = 9
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
        All = 15
    End Enum

    Public Enum eButtonColor
        Flat
        OrangeWithBackground
    End Enum

    Public Enum eColorSchemePart
        None
        PanelBorder
        PanelText
    End Enum

    Public Enum eCornerType
        Square
        Rounded
    End Enum

    Public Enum eShortcut
        None
        F2
    End Enum

    Public Class RoundRectangleShapeDescriptor
        Public ReadOnly Property CornerSize As Integer
        Public Sub New(ByVal cornerSize As Integer)
            Me.CornerSize = cornerSize
        End Sub
    End Class

    ''' <summary>A task button shown by an ItemPanel; not a control of its own.</summary>
    Public Class ButtonItem
        Inherits Component

        Public Event Click As EventHandler

        Public Property Name As String
        Public Property Text As String
        Public Property Image As Image

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A panel that lists its ButtonItems as flat buttons, one a row; clicking one raises its Click.</summary>
    Public Class ItemPanel
        Inherits System.Windows.Forms.FlowLayoutPanel

        Private mItems As ItemCollection

        Public Sub New()
            MyBase.New()
            FlowDirection = System.Windows.Forms.FlowDirection.TopDown
            WrapContents = False
            AutoScroll = True
            mItems = New ItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As ItemCollection
            Get
                Return mItems
            End Get
        End Property

        Private Sub AddButton(ByVal item As ButtonItem)
            Dim b As New System.Windows.Forms.Button
            b.FlatStyle = FlatStyle.Flat
            b.FlatAppearance.BorderSize = 0
            b.TextAlign = ContentAlignment.MiddleLeft
            b.ImageAlign = ContentAlignment.MiddleLeft
            b.TextImageRelation = TextImageRelation.ImageBeforeText
            b.Text = item.Text
            b.Image = item.Image
            b.Tag = item
            b.Width = Math.Max(100, ClientSize.Width - 6)
            AddHandler b.Click, Sub(s As Object, e As EventArgs) item.RaiseClick()
            Controls.Add(b)
        End Sub

        Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
            MyBase.OnResize(eventargs)
            For Each c As Control In Controls
                c.Width = Math.Max(100, ClientSize.Width - 6)
            Next
        End Sub

        Public Class ItemCollection
            Private mOwner As ItemPanel
            Private mList As New List(Of ButtonItem)
            Friend Sub New(ByVal owner As ItemPanel)
                mOwner = owner
            End Sub
            Public Sub Add(ByVal item As ButtonItem)
                mList.Add(item)
                mOwner.AddButton(item)
            End Sub
            Public Sub AddRange(ByVal items() As ButtonItem)
                For Each i As ButtonItem In items
                    Add(i)
                Next
            End Sub
            Public ReadOnly Property Count As Integer
                Get
                    Return mList.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(ByVal index As Integer) As ButtonItem
                Get
                    Return mList(index)
                End Get
            End Property
        End Class
    End Class

    ''' <summary>A panel with a title bar; clicking the title collapses it to the bar or expands it.</summary>
    Public Class ExpandablePanel
        Inherits System.Windows.Forms.Panel

        Private WithEvents mTitle As New System.Windows.Forms.Label
        Private mExpandedHeight As Integer

        Public Sub New()
            MyBase.New()
            mTitle.Dock = DockStyle.Top
            mTitle.Height = 24
            mTitle.TextAlign = ContentAlignment.MiddleLeft
            mTitle.BackColor = SystemColors.ActiveCaption
            mTitle.ForeColor = SystemColors.ActiveCaptionText
            mTitle.Font = New Font(Font, FontStyle.Bold)
            Controls.Add(mTitle)
        End Sub

        Public Property TitleText As String
            Get
                Return mTitle.Text
            End Get
            Set(ByVal value As String)
                mTitle.Text = value
            End Set
        End Property

        Public Property Expanded As Boolean = True

        Private Sub mTitle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mTitle.Click
            If Expanded Then
                mExpandedHeight = Height
                Expanded = False
                Height = mTitle.Height
            Else
                Expanded = True
                If mExpandedHeight > mTitle.Height Then Height = mExpandedHeight
            End If
        End Sub
    End Class

    Public Class ButtonX
        Inherits System.Windows.Forms.Button

        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property FadeEffect As Boolean = True
        Public Property FocusCuesEnabled As Boolean = True
        Public Property Shape As RoundRectangleShapeDescriptor
        Public Property ShowSubItems As Boolean = True
    End Class

    Public Class ColorPart
        Public Property Color As Color
        Public Property Alpha As Byte = 255
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    Public Class PanelExStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ColorPart
        Public ReadOnly Property BackColor2 As New ColorPart
        Public Property Border As eBorderType
        Public ReadOnly Property BorderColor As New ColorPart
        Public Property BorderSide As eBorderSide = eBorderSide.All
        Public Property BorderWidth As Integer = 1
        Public Property CornerDiameter As Integer
        Public Property CornerType As eCornerType
        Public ReadOnly Property ForeColor As New ColorPart
        Public Property GradientAngle As Integer
    End Class

    ''' <summary>A panel painted with its Style's two-colour gradient and border.</summary>
    Public Class PanelEx
        Inherits System.Windows.Forms.Panel

        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color
        Public ReadOnly Property Style As New PanelExStyle

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Private Function PartColor(ByVal part As ColorPart) As Color
            Return Color.FromArgb(part.Alpha, part.Color)
        End Function

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            If Width <= 0 OrElse Height <= 0 Then Exit Sub
            If Style.BackColor1.Color <> Color.Empty Then
                Dim c2 As Color = If(Style.BackColor2.Color <> Color.Empty, Style.BackColor2.Color, Style.BackColor1.Color)
                Using br As New Drawing2D.LinearGradientBrush(ClientRectangle, PartColor(Style.BackColor1), Color.FromArgb(Style.BackColor2.Alpha, c2), CSng(Style.GradientAngle))
                    e.Graphics.FillRectangle(br, ClientRectangle)
                End Using
            End If
            If Style.Border = eBorderType.SingleLine AndAlso Style.BorderWidth > 0 Then
                Dim bc As Color = If(Style.BorderColor.Color <> Color.Empty, Style.BorderColor.Color, SystemColors.ControlDark)
                Using p As New Pen(bc, Style.BorderWidth)
                    If Style.BorderSide = eBorderSide.Top Then
                        e.Graphics.DrawLine(p, 0, 0, Width, 0)
                    Else
                        e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                    End If
                End Using
            End If
        End Sub
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls
    Public Class ComboBoxEx
        Inherits System.Windows.Forms.ComboBox
    End Class
End Namespace

Namespace DevComponents.AdvTree
    Public Class ColumnHeader
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property Width As Integer
    End Class
End Namespace
