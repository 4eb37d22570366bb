' Stand-in for the IP address control (IPAddressControlLib.IPAddressControl): four number fields separated by
' dots; Text reads "a.b.c.d", or "..." when the fields are empty.
Namespace IPAddressControlLib
    Public Class IPAddressControl
        Inherits System.Windows.Forms.UserControl

        Private mFields(3) As System.Windows.Forms.TextBox
        Private mDots(2) As System.Windows.Forms.Label
        Private mReadOnly As Boolean

        Public Sub New()
            MyBase.New()
            For i As Integer = 0 To 3
                Dim t As New System.Windows.Forms.TextBox
                t.BorderStyle = System.Windows.Forms.BorderStyle.None
                t.MaxLength = 3
                t.TextAlign = HorizontalAlignment.Center
                t.Tag = i
                AddHandler t.KeyPress, AddressOf Field_KeyPress
                AddHandler t.TextChanged, AddressOf Field_TextChanged
                mFields(i) = t
                If i < 3 Then
                    Dim l As New System.Windows.Forms.Label
                    l.Text = "."
                    l.AutoSize = False
                    l.TextAlign = ContentAlignment.MiddleCenter
                    l.BackColor = Color.Transparent
                    mDots(i) = l
                End If
            Next
            Controls.AddRange(mFields)
            Controls.AddRange(mDots)
            BackColor = SystemColors.Window
            Size = New Size(120, 20)
        End Sub

        Public Property AllowInternalTab As Boolean
        Public Property AutoHeight As Boolean

        Public Property [ReadOnly] As Boolean
            Get
                Return mReadOnly
            End Get
            Set(ByVal value As Boolean)
                mReadOnly = value
                For Each t As System.Windows.Forms.TextBox In mFields
                    t.ReadOnly = value
                Next
            End Set
        End Property

        ''' <summary>The address as "a.b.c.d"; "..." when nothing is typed.</summary>
        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return mFields(0).Text & "." & mFields(1).Text & "." & mFields(2).Text & "." & mFields(3).Text
            End Get
            Set(ByVal value As String)
                Dim parts() As String = If(value, "").Split("."c)
                For i As Integer = 0 To 3
                    If i < parts.Length Then mFields(i).Text = parts(i).Trim() Else mFields(i).Text = ""
                Next
                OnTextChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            For Each t As System.Windows.Forms.TextBox In mFields
                If t IsNot Nothing Then t.BackColor = BackColor
            Next
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If AutoHeight Then
                Dim want As Integer = mFields(0).PreferredHeight + 4
                If Height <> want Then Height = want
            End If
            Dim dotW As Integer = 6
            Dim fieldW As Integer = Math.Max(8, (ClientSize.Width - 3 * dotW) \ 4)
            Dim y As Integer = Math.Max(0, (ClientSize.Height - mFields(0).Height) \ 2)
            Dim x As Integer = 0
            For i As Integer = 0 To 3
                mFields(i).SetBounds(x, y, fieldW, mFields(i).Height)
                x += fieldW
                If i < 3 Then
                    mDots(i).SetBounds(x, 0, dotW, ClientSize.Height)
                    x += dotW
                End If
            Next
        End Sub

        Private Sub Field_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            OnKeyPress(e)
            If e.Handled Then Exit Sub
            Dim i As Integer = CInt(CType(sender, System.Windows.Forms.TextBox).Tag)
            If e.KeyChar = "."c Then
                e.Handled = True
                ' A "." typed into an empty field (just after a full one moved here) stays put.
                If i < 3 AndAlso mFields(i).Text <> "" Then
                    mFields(i + 1).Focus()
                    mFields(i + 1).SelectAll()
                End If
            ElseIf Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End Sub

        Private Sub Field_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim t As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
            Dim i As Integer = CInt(t.Tag)
            If t.Focused AndAlso t.Text.Length = 3 AndAlso i < 3 Then
                mFields(i + 1).Focus()
                mFields(i + 1).SelectAll()
            End If
            OnTextChanged(EventArgs.Empty)
        End Sub

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If AllowInternalTab AndAlso (keyData And Keys.KeyCode) = Keys.Tab Then
                Dim i As Integer = Array.IndexOf(mFields, ActiveControl)
                Dim back As Boolean = (keyData And Keys.Shift) = Keys.Shift
                If (Not back AndAlso i >= 0 AndAlso i < 3) OrElse (back AndAlso i > 0) Then
                    mFields(If(back, i - 1, i + 1)).Focus()
                    Return True
                End If
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function
    End Class
End Namespace
