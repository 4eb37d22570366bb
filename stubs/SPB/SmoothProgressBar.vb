' Stand-in for the smooth progress bar (SPB.SmoothProgressBar): a control that fills Value/Maximum of its width
' with the bar colour over a one- or two-colour background.
Namespace SPB
    Public Class SmoothProgressBar
        Inherits System.Windows.Forms.Control

        Public Enum ColorStyle
            Solid
            Gradient2
        End Enum

        Private mMin As Integer = 0
        Private mMax As Integer = 100
        Private mValue As Integer = 0

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property BackColor1 As Color = SystemColors.Control
        Public Property BackColor2 As Color = SystemColors.Control
        Public Property BackColorStyle As ColorStyle
        Public Property BarColor2 As Color = SystemColors.Highlight

        Public Property Minimum As Integer
            Get
                Return mMin
            End Get
            Set(ByVal value As Integer)
                mMin = value
                If mValue < mMin Then mValue = mMin
                Invalidate()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return mMax
            End Get
            Set(ByVal value As Integer)
                mMax = value
                If mValue > mMax Then mValue = mMax
                Invalidate()
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return mValue
            End Get
            Set(ByVal value As Integer)
                mValue = Math.Max(mMin, Math.Min(mMax, value))
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Width <= 0 OrElse Height <= 0 Then Exit Sub
            Dim back2 As Color = If(BackColorStyle = ColorStyle.Gradient2, BackColor2, BackColor1)
            Using br As New Drawing2D.LinearGradientBrush(ClientRectangle, BackColor1, back2, Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(br, ClientRectangle)
            End Using
            If mMax > mMin AndAlso mValue > mMin Then
                Dim w As Integer = CInt(CLng(Width) * (mValue - mMin) \ (mMax - mMin))
                If w > 0 Then
                    Dim r As New Rectangle(0, 0, w, Height)
                    Using br As New Drawing2D.LinearGradientBrush(r, SystemColors.Highlight, BarColor2, Drawing2D.LinearGradientMode.Vertical)
                        e.Graphics.FillRectangle(br, r)
                    End Using
                End If
            End If
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class
End Namespace
