' Stand-in for the SteepValley caption pane (SteepValley.Windows.Forms.XPCaptionPane): a panel with a caption
' bar (CaptionControl) docked at the top above the controls it holds.
Namespace SteepValley.Windows.Forms
    Public Class XPCaptionPane
        Inherits System.Windows.Forms.Panel

        Private mCaption As New System.Windows.Forms.Label

        Public Sub New()
            MyBase.New()
            mCaption.Dock = DockStyle.Top
            mCaption.Height = 22
            mCaption.TextAlign = ContentAlignment.MiddleLeft
            mCaption.BackColor = SystemColors.ActiveCaption
            mCaption.ForeColor = SystemColors.ActiveCaptionText
            mCaption.Font = New Font(Font, FontStyle.Bold)
            Controls.Add(mCaption)
        End Sub

        ''' <summary>The caption bar itself.</summary>
        Public ReadOnly Property CaptionControl As Control
            Get
                Return mCaption
            End Get
        End Property

        Public Property CaptionText As String
            Get
                Return mCaption.Text
            End Get
            Set(ByVal value As String)
                mCaption.Text = value
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The caption stays last in the z-order so that it is docked first, above a filling child.
            If e.Control IsNot mCaption Then mCaption.SendToBack()
        End Sub
    End Class
End Namespace
