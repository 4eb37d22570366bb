' Stand-in for the PureComponents EntrySet container panel (PureComponents.EntrySet.Controls.ContainerPanel):
' a Windows Forms panel filled with its Style's colours and, when Border is All, framed.
Namespace PureComponents.EntrySet.Controls
    Public Enum ContainerPanelBorder
        None
        All
    End Enum

    Public Class ContainerPanelStyle
        Public Property BackColor As Color = SystemColors.Control
        Public Property FadeColor As Color
        Public Property FillStyle As PureComponents.EntrySet.FillStyle
    End Class

    Public Class ContainerPanel
        Inherits System.Windows.Forms.Panel

        Private mStyle As New ContainerPanelStyle
        Private mBorder As ContainerPanelBorder

        Public Property Border As ContainerPanelBorder
            Get
                Return mBorder
            End Get
            Set(ByVal value As ContainerPanelBorder)
                mBorder = value
                BorderStyle = If(value = ContainerPanelBorder.All, System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.None)
            End Set
        End Property

        Public Property Style As ContainerPanelStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As ContainerPanelStyle)
                mStyle = value
                If value.BackColor <> Color.Empty Then BackColor = value.BackColor
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If mStyle.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical AndAlso mStyle.FadeColor <> Color.Empty _
                    AndAlso Width > 0 AndAlso Height > 0 Then
                Using br As New Drawing2D.LinearGradientBrush(ClientRectangle, mStyle.BackColor, mStyle.FadeColor, Drawing2D.LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(br, ClientRectangle)
                End Using
            Else
                MyBase.OnPaintBackground(e)
            End If
        End Sub
    End Class
End Namespace
