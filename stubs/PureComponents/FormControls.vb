' Stand-in for the PureComponents EntrySet form controls used by the new-computer form (FormManager, EditBox,
' GroupBox, CheckBox, RadioButton, Divider, Header and their style objects): plain Windows Forms controls.
Imports System.ComponentModel

Namespace PureComponents.EntrySet
    Public Class MarkStyle
    End Class
End Namespace

Namespace PureComponents.EntrySet.Controls
    Public Class FormManagerStyle
        Inherits Component
        Public Property Name As String
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property FadeColor As Color
        Public Property FillStyle As PureComponents.EntrySet.FillStyle
        Public Property ForeColor As Color
    End Class

    Public Class FormManager
        Inherits Component
        Private mStyles As New List(Of FormManagerStyle)
        Public Property HostingForm As Form
        Public ReadOnly Property Styles As StyleCollection
            Get
                Return New StyleCollection(mStyles)
            End Get
        End Property

        Public Class StyleCollection
            Private mList As List(Of FormManagerStyle)
            Friend Sub New(ByVal list As List(Of FormManagerStyle))
                mList = list
            End Sub
            Public Sub AddRange(ByVal styles() As FormManagerStyle)
                mList.AddRange(styles)
            End Sub
        End Class
    End Class

    Public Class ScreenTip
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property FadeColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
    End Class

    Public Class StickyLabel
        Public Property Alignment As ContentAlignment
        Public Property LabelControl As Control
    End Class

    Public Class ControlProgressStyle
        Public Property BackColor As Color
        Public Property FadeColor As Color
    End Class

    Public Class EditBoxStyle
        Public Property BackColor As Color = SystemColors.Window
        Public Property BorderColor As Color
        Public Property Font As Font
        Public Property ProgressStyle As New ControlProgressStyle
    End Class

    Public Class EditBoxMark
        Public Property Style As New PureComponents.EntrySet.MarkStyle
    End Class

    Public Class EditBox
        Inherits System.Windows.Forms.TextBox
        Implements ISupportInitialize

        Private mStyle As New EditBoxStyle
        Public Property Description As String
        Public Property HintText As String
        Public ReadOnly Property LeftMark As New EditBoxMark
        Public ReadOnly Property RightMark As New EditBoxMark
        Public Property ScreenTip As New ScreenTip
        Public Property StickyLabel As New StickyLabel

        Public Property Style As EditBoxStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As EditBoxStyle)
                mStyle = value
                If value.Font IsNot Nothing Then Font = value.Font
                If value.BackColor <> Color.Empty Then BackColor = value.BackColor
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupBoxHeaderStyle
        Public Property BackColor As Color
        Public Property BorderColor As Color
    End Class

    Public Class GroupBoxStyle
        Public Property BorderColor As Color
        Public Property Font As Font
        Public Property HeaderStyle As New GroupBoxHeaderStyle
    End Class

    Public Class GroupBox
        Inherits System.Windows.Forms.GroupBox
        Private mStyle As New GroupBoxStyle
        Public Property Style As GroupBoxStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As GroupBoxStyle)
                mStyle = value
                If value.Font IsNot Nothing Then Font = value.Font
            End Set
        End Property
    End Class

    Public Class CheckSignStyle
        Public Property BorderColor As Color
    End Class

    Public Class CheckBoxLabelStyle
        Public Property ForeColor As Color
    End Class

    Public Class CheckBoxStyle
        Public Property CheckStyle As New CheckSignStyle
        Public Property LabelStyle As New CheckBoxLabelStyle
    End Class

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox
        Private mStyle As New CheckBoxStyle
        Public Property Description As String
        Public Property Style As CheckBoxStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As CheckBoxStyle)
                mStyle = value
                If value.LabelStyle IsNot Nothing AndAlso value.LabelStyle.ForeColor <> Color.Empty Then ForeColor = value.LabelStyle.ForeColor
            End Set
        End Property
    End Class

    Public Class RadioButton
        Inherits System.Windows.Forms.RadioButton
        Implements ISupportInitialize
        Private mStyle As New CheckBoxStyle
        Public Property Description As String
        Public Property Style As CheckBoxStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As CheckBoxStyle)
                mStyle = value
                If value.LabelStyle IsNot Nothing AndAlso value.LabelStyle.ForeColor <> Color.Empty Then ForeColor = value.LabelStyle.ForeColor
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Enum DividerFading
        None
        Center
    End Enum

    Public Class DividerStyle
        Public Property FadeColor As Color
        Public Property Fading As DividerFading
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class Divider
        Inherits System.Windows.Forms.Control
        Private mStyle As New DividerStyle
        Public Property Style As DividerStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As DividerStyle)
                mStyle = value
                Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Using p As New Pen(mStyle.LineColor)
                e.Graphics.DrawLine(p, 0, Height \ 2, Width, Height \ 2)
            End Using
        End Sub
    End Class

    Public Class HeaderBorderStyle
        Public Property FadeColor As Color
        Public Property LineColor As Color
        Public Property Width As Integer
    End Class

    Public Class HeaderStyle
        Public Property BackColor As Color
        Public Property BorderBottom As New HeaderBorderStyle
        Public Property BorderLeft As New HeaderBorderStyle
        Public Property BorderRight As New HeaderBorderStyle
        Public Property BorderTop As New HeaderBorderStyle
        Public Property FillStyle As PureComponents.EntrySet.FillStyle
        Public Property Font As Font
        Public Property FontSubstring As Font
        Public Property ForeColor As Color
    End Class

    Public Class Header
        Inherits System.Windows.Forms.Label
        Private mStyle As New HeaderStyle
        Public Property Style As HeaderStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As HeaderStyle)
                mStyle = value
                If value.Font IsNot Nothing Then Font = value.Font
                If value.ForeColor <> Color.Empty Then ForeColor = value.ForeColor
            End Set
        End Property
    End Class
End Namespace
