' Stand-in for the PureComponents EntrySet label (PureComponents.EntrySet.Controls.Label): a plain
' Windows Forms label whose Style object carries the colours and font it is drawn with.
Imports System.ComponentModel

Namespace PureComponents.EntrySet
    Public Enum FillStyle
        None
        Solid
        GradientVertical
        GradientHorizontal
        RadialCenter
    End Enum

    Public Enum BorderStyle
        None
        Solid
    End Enum

    Public Enum Shape
        Square
        Rounded
    End Enum
End Namespace

Namespace PureComponents.EntrySet.Controls
    Public Class LabelStyle
        Public Property BackColor As Color = SystemColors.Control
        Public Property BorderColor As Color = Color.Black
        Public Property BorderStyle As PureComponents.EntrySet.BorderStyle
        Public Property FadeColor As Color
        Public Property FillStyle As PureComponents.EntrySet.FillStyle
        Public Property Font As Font
        Public Property ForeColor As Color = SystemColors.ControlText
        Public Property Shape As PureComponents.EntrySet.Shape
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label
        Implements ISupportInitialize

        Private mStyle As New LabelStyle

        Public Property Style As LabelStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As LabelStyle)
                mStyle = value
                If value.Font IsNot Nothing Then Font = value.Font
                ForeColor = value.ForeColor
                If value.BackColor <> Color.Empty Then BackColor = value.BackColor
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
