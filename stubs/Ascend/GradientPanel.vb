' Stand-in for the Ascend gradient controls (Ascend.Windows.Forms.GradientPanel/GradientCaption, Ascend.Border,
' Ascend.BorderColor): panels painted with a vertical two-colour gradient and a coloured border.
Namespace Ascend
    Public Class Border
        Public ReadOnly Property Width As Integer
        Public Sub New(ByVal width As Integer)
            Me.Width = width
        End Sub
    End Class

    Public Class BorderColor
        Public ReadOnly Property Color As Color
        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub
    End Class
End Namespace

Namespace Ascend.Windows.Forms
    Public Class GradientPanel
        Inherits System.Windows.Forms.Panel

        Private mBorder As New Ascend.Border(0)
        Private mBorderColor As New Ascend.BorderColor(SystemColors.ControlDark)
        Private mHigh As Color = SystemColors.Window
        Private mLow As Color = SystemColors.Control

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Border As Ascend.Border
            Get
                Return mBorder
            End Get
            Set(ByVal value As Ascend.Border)
                mBorder = value
                Padding = New Padding(value.Width)
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Ascend.BorderColor
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Ascend.BorderColor)
                mBorderColor = value
                Invalidate()
            End Set
        End Property

        Public Property GradientHighColor As Color
            Get
                Return mHigh
            End Get
            Set(ByVal value As Color)
                mHigh = value
                Invalidate()
            End Set
        End Property

        Public Property GradientLowColor As Color
            Get
                Return mLow
            End Get
            Set(ByVal value As Color)
                mLow = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Width <= 0 OrElse Height <= 0 Then Exit Sub
            Using br As New Drawing2D.LinearGradientBrush(ClientRectangle, mHigh, mLow, Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(br, ClientRectangle)
            End Using
            If mBorder.Width > 0 Then
                Using p As New Pen(mBorderColor.Color, mBorder.Width)
                    Dim h As Integer = mBorder.Width \ 2
                    e.Graphics.DrawRectangle(p, h, h, Width - mBorder.Width, Height - mBorder.Width)
                End Using
            End If
        End Sub
    End Class

    Public Class GradientCaption
        Inherits System.Windows.Forms.Label

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            TextAlign = ContentAlignment.MiddleLeft
            ForeColor = SystemColors.ActiveCaptionText
            Font = New Font(Font, FontStyle.Bold)
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Width <= 0 OrElse Height <= 0 Then Exit Sub
            Using br As New Drawing2D.LinearGradientBrush(ClientRectangle, SystemColors.ActiveCaption, SystemColors.GradientActiveCaption, Drawing2D.LinearGradientMode.Horizontal)
                e.Graphics.FillRectangle(br, ClientRectangle)
            End Using
        End Sub
    End Class
End Namespace
