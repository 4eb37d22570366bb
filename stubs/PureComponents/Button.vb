' Stand-in for the PureComponents EntrySet button (PureComponents.EntrySet.Controls.Button): a Windows Forms
' button whose Style object carries the font and colours it is drawn with.
Imports System.ComponentModel

Namespace PureComponents.EntrySet.Controls
    Public Enum ButtonTheme
        None
        Vista
    End Enum

    Public Class ButtonStyle
        Public Property BackColor As Color = SystemColors.Control
        Public Property BorderColor As Color
        Public Property FadeColor As Color
        Public Property Font As Font
        Public Property Theme As ButtonTheme
    End Class

    Public Class Button
        Inherits System.Windows.Forms.Button
        Implements ISupportInitialize

        Private mStyle As New ButtonStyle

        Public Property Description As String

        Public Property Style As ButtonStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As ButtonStyle)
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
End Namespace
