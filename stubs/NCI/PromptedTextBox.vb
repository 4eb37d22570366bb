' Stand-in for the NCI prompted text box (NCI.Windows.Controls.PromptedTextBox): a text box that shows grey
' prompt text while it is empty and unfocused; Text reads "" while only the prompt shows.
Namespace NCI.Windows.Controls
    Public Class PromptedTextBox
        Inherits System.Windows.Forms.TextBox

        Private mPromptText As String = ""
        Private mPromptForeColor As Color = SystemColors.GrayText
        Private mPromptFont As Font
        Private mShowing As Boolean
        Private mSwitching As Boolean
        Private mForeColor As Color
        Private mFont As Font

        Public Property FocusSelect As Boolean = True

        Public Property PromptText As String
            Get
                Return mPromptText
            End Get
            Set(ByVal value As String)
                mPromptText = If(value, "")
                If mShowing Then
                    ShowPrompt(False)
                    ShowPrompt(True)
                Else
                    ShowPrompt(True)
                End If
            End Set
        End Property

        Public Property PromptForeColor As Color
            Get
                Return mPromptForeColor
            End Get
            Set(ByVal value As Color)
                mPromptForeColor = value
                If mShowing Then MyBase.ForeColor = value
            End Set
        End Property

        Public Property PromptFont As Font
            Get
                Return If(mPromptFont, Font)
            End Get
            Set(ByVal value As Font)
                mPromptFont = value
                If mShowing AndAlso value IsNot Nothing Then MyBase.Font = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If mShowing Then Return ""
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                If mShowing Then ShowPrompt(False)
                MyBase.Text = value
                ShowPrompt(True)
            End Set
        End Property

        ''' <summary>Shows the prompt (when the box is empty, unfocused and has a prompt) or takes it away.</summary>
        Private Sub ShowPrompt(ByVal show As Boolean, Optional ByVal checkFocus As Boolean = True)
            mSwitching = True
            Try
                If show Then
                    If mShowing OrElse (checkFocus AndAlso Focused) OrElse mPromptText = "" OrElse MyBase.Text <> "" Then Exit Sub
                    mForeColor = MyBase.ForeColor
                    mFont = MyBase.Font
                    mShowing = True
                    MyBase.Text = mPromptText
                    MyBase.ForeColor = mPromptForeColor
                    If mPromptFont IsNot Nothing Then MyBase.Font = mPromptFont
                ElseIf mShowing Then
                    mShowing = False
                    MyBase.Text = ""
                    MyBase.ForeColor = mForeColor
                    MyBase.Font = mFont
                End If
            Finally
                mSwitching = False
            End Try
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If mSwitching Then Exit Sub
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            ShowPrompt(False)
            MyBase.OnGotFocus(e)
            If FocusSelect Then SelectAll()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            ShowPrompt(True, False)
        End Sub
    End Class
End Namespace
