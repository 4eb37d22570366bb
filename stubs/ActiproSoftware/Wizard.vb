' Stand-in for the Actipro wizard control (ActiproSoftware.Wizard): a panel that shows its pages one at a time
' under a caption header, with Back/Next/Finish/Cancel buttons that raise the page and wizard events.
Imports System.ComponentModel

Namespace ActiproSoftware.Wizard
    Public Enum WizardButtonEnabledDefault
        [Default] = 0
        [False] = 1
        [True] = 2
    End Enum

    Public Enum WizardAcceptButtonDefault
        [Default] = 0
        [False] = 1
        [True] = 2
    End Enum

    Public Class WizardPageCancelEventArgs
        Inherits CancelEventArgs
    End Class

    Public Delegate Sub WizardPageCancelEventHandler(ByVal sender As Object, ByVal e As WizardPageCancelEventArgs)

    Public Class WizardPage
        Inherits System.Windows.Forms.Panel

        Public Event NextButtonClick As WizardPageCancelEventHandler
        Public Event FinishButtonClick As EventHandler

        Friend Owner As Wizard
        Private mCaption As String = ""
        Private mDescription As String = ""
        Private mBack, mNext, mFinish, mCancel As WizardButtonEnabledDefault
        Private mHelpVisible As Boolean = True
        Private mInterior As Boolean = True

        Public Property PageCaption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                Changed()
            End Set
        End Property

        Public Property PageDescription As String
            Get
                Return mDescription
            End Get
            Set(ByVal value As String)
                mDescription = value
                Changed()
            End Set
        End Property

        Public Property PageTitleBarText As String = ""

        ''' <summary>False for a page drawn without the caption header (a welcome page).</summary>
        Public Property IsInteriorPage As Boolean
            Get
                Return mInterior
            End Get
            Set(ByVal value As Boolean)
                mInterior = value
                Changed()
            End Set
        End Property

        Public Property HelpButtonVisible As Boolean
            Get
                Return mHelpVisible
            End Get
            Set(ByVal value As Boolean)
                mHelpVisible = value
                Changed()
            End Set
        End Property

        Public Property BackButtonEnabled As WizardButtonEnabledDefault
            Get
                Return mBack
            End Get
            Set(ByVal value As WizardButtonEnabledDefault)
                mBack = value
                Changed()
            End Set
        End Property

        Public Property NextButtonEnabled As WizardButtonEnabledDefault
            Get
                Return mNext
            End Get
            Set(ByVal value As WizardButtonEnabledDefault)
                mNext = value
                Changed()
            End Set
        End Property

        Public Property FinishButtonEnabled As WizardButtonEnabledDefault
            Get
                Return mFinish
            End Get
            Set(ByVal value As WizardButtonEnabledDefault)
                mFinish = value
                Changed()
            End Set
        End Property

        Public Property CancelButtonEnabled As WizardButtonEnabledDefault
            Get
                Return mCancel
            End Get
            Set(ByVal value As WizardButtonEnabledDefault)
                mCancel = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.UpdateState()
        End Sub

        Friend Sub RaiseNextButtonClick(ByVal e As WizardPageCancelEventArgs)
            RaiseEvent NextButtonClick(Me, e)
        End Sub

        Friend Sub RaiseFinishButtonClick()
            RaiseEvent FinishButtonClick(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class WizardWelcomePage
        Inherits WizardPage

        Public Property WatermarkImage As Image
        Public Property WatermarkImageLocation As Point
        Public Property WatermarkImageSize As Size

        Public Sub New()
            MyBase.New()
            IsInteriorPage = False
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If WatermarkImage IsNot Nothing Then
                Dim sz As Size = If(WatermarkImageSize.IsEmpty, WatermarkImage.Size, WatermarkImageSize)
                e.Graphics.DrawImage(WatermarkImage, New Rectangle(WatermarkImageLocation, sz))
            End If
        End Sub
    End Class

    Public Class Wizard
        Inherits System.Windows.Forms.Panel

        Public Event CancelButtonClick As EventHandler

        Private Const HeaderHeight As Integer = 64
        Private Const ButtonBarHeight As Integer = 44

        Private mPages As WizardPageCollection
        Private mSelected As WizardPage
        Private mFinishEnabled As Boolean = True
        Private mHeader As New System.Windows.Forms.Panel
        Private mCaption As New System.Windows.Forms.Label
        Private mDescription As New System.Windows.Forms.Label
        Private mHeaderPicture As New PictureBox
        Private mButtonBar As New System.Windows.Forms.Panel
        Private WithEvents mBack As New System.Windows.Forms.Button
        Private WithEvents mNext As New System.Windows.Forms.Button
        Private WithEvents mFinish As New System.Windows.Forms.Button
        Private WithEvents mCancel As New System.Windows.Forms.Button
        Private mHelp As New System.Windows.Forms.Button

        Public Sub New()
            MyBase.New()
            mPages = New WizardPageCollection(Me)
            mHeader.BackColor = SystemColors.Window
            mCaption.Font = New Font(Font, FontStyle.Bold)
            mCaption.Location = New Point(16, 10)
            mCaption.AutoSize = True
            mDescription.Location = New Point(28, 32)
            mDescription.AutoSize = True
            mHeaderPicture.SizeMode = PictureBoxSizeMode.CenterImage
            mHeader.Controls.Add(mCaption)
            mHeader.Controls.Add(mDescription)
            mHeader.Controls.Add(mHeaderPicture)
            mBack.Text = "< &Back"
            mNext.Text = "&Next >"
            mFinish.Text = "&Finish"
            mCancel.Text = "Cancel"
            mHelp.Text = "&Help"
            For Each b As System.Windows.Forms.Button In New System.Windows.Forms.Button() {mHelp, mBack, mNext, mFinish, mCancel}
                b.Size = New Size(75, 23)
                mButtonBar.Controls.Add(b)
            Next
            Controls.Add(mHeader)
            Controls.Add(mButtonBar)
        End Sub

        Public ReadOnly Property Pages As WizardPageCollection
            Get
                Return mPages
            End Get
        End Property

        Public Property SelectedPage As WizardPage
            Get
                Return mSelected
            End Get
            Set(ByVal value As WizardPage)
                mSelected = value
                For Each p As WizardPage In mPages
                    p.Visible = (p Is value)
                Next
                If value IsNot Nothing Then
                    value.BringToFront()
                    If value.PageTitleBarText <> "" AndAlso FindForm() IsNot Nothing Then FindForm().Text = value.PageTitleBarText
                End If
                UpdateState()
            End Set
        End Property

        Public Property FinishButtonEnabled As Boolean
            Get
                Return mFinishEnabled
            End Get
            Set(ByVal value As Boolean)
                mFinishEnabled = value
                UpdateState()
            End Set
        End Property

        Public Property CancelButtonText As String
            Get
                Return mCancel.Text
            End Get
            Set(ByVal value As String)
                mCancel.Text = value
            End Set
        End Property

        Public Property HelpButtonEnabled As Boolean
            Get
                Return mHelp.Enabled
            End Get
            Set(ByVal value As Boolean)
                mHelp.Enabled = value
            End Set
        End Property

        Public Property HelpButtonTabStop As Boolean
            Get
                Return mHelp.TabStop
            End Get
            Set(ByVal value As Boolean)
                mHelp.TabStop = value
            End Set
        End Property

        Public Property BackButtonBackColor As Color
            Get
                Return mBack.BackColor
            End Get
            Set(ByVal value As Color)
                mBack.BackColor = value
            End Set
        End Property

        Public Property NextButtonBackColor As Color
            Get
                Return mNext.BackColor
            End Get
            Set(ByVal value As Color)
                mNext.BackColor = value
            End Set
        End Property

        Public Property FinishButtonBackColor As Color
            Get
                Return mFinish.BackColor
            End Get
            Set(ByVal value As Color)
                mFinish.BackColor = value
            End Set
        End Property

        Public Property CancelButtonBackColor As Color
            Get
                Return mCancel.BackColor
            End Get
            Set(ByVal value As Color)
                mCancel.BackColor = value
            End Set
        End Property

        Public Property HelpButtonBackColor As Color
            Get
                Return mHelp.BackColor
            End Get
            Set(ByVal value As Color)
                mHelp.BackColor = value
            End Set
        End Property

        Public Property ButtonFlatStyle As FlatStyle
            Get
                Return mNext.FlatStyle
            End Get
            Set(ByVal value As FlatStyle)
                For Each b As System.Windows.Forms.Button In New System.Windows.Forms.Button() {mHelp, mBack, mNext, mFinish, mCancel}
                    b.FlatStyle = value
                Next
            End Set
        End Property

        Public Property HeaderImage As Image
            Get
                Return mHeaderPicture.Image
            End Get
            Set(ByVal value As Image)
                mHeaderPicture.Image = value
            End Set
        End Property

        Public Property PageCaptionFont As Font
            Get
                Return mCaption.Font
            End Get
            Set(ByVal value As Font)
                mCaption.Font = value
            End Set
        End Property

        ''' <summary>With True, Enter on the form presses Next (or Finish on the last page).</summary>
        Public Property FormAcceptButton As WizardAcceptButtonDefault

        Public Sub PerformBackButtonClick()
            Dim i As Integer = mPages.IndexOf(mSelected)
            If i > 0 Then SelectedPage = mPages(i - 1)
        End Sub

        Private Sub mBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mBack.Click
            PerformBackButtonClick()
        End Sub

        Private Sub mNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mNext.Click
            If mSelected Is Nothing Then Exit Sub
            Dim args As New WizardPageCancelEventArgs
            mSelected.RaiseNextButtonClick(args)
            If args.Cancel Then Exit Sub
            Dim i As Integer = mPages.IndexOf(mSelected)
            If i >= 0 AndAlso i < mPages.Count - 1 Then SelectedPage = mPages(i + 1)
        End Sub

        Private Sub mFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mFinish.Click
            If mSelected IsNot Nothing Then mSelected.RaiseFinishButtonClick()
        End Sub

        Private Sub mCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mCancel.Click
            RaiseEvent CancelButtonClick(Me, EventArgs.Empty)
        End Sub

        Private Shared Function Resolve(ByVal setting As WizardButtonEnabledDefault, ByVal byDefault As Boolean) As Boolean
            Select Case setting
                Case WizardButtonEnabledDefault.True
                    Return True
                Case WizardButtonEnabledDefault.False
                    Return False
                Case Else
                    Return byDefault
            End Select
        End Function

        ''' <summary>Sets the header and the buttons from the selected page; safe to call from any thread.</summary>
        Friend Sub UpdateState()
            If InvokeRequired AndAlso IsHandleCreated Then
                BeginInvoke(New MethodInvoker(AddressOf UpdateState))
                Exit Sub
            End If
            Dim p As WizardPage = mSelected
            Dim i As Integer = mPages.IndexOf(p)
            Dim last As Boolean = (i = mPages.Count - 1)
            If p Is Nothing Then
                mBack.Enabled = False
                mNext.Enabled = False
                mFinish.Enabled = False
                Exit Sub
            End If
            mCaption.Text = p.PageCaption
            mDescription.Text = p.PageDescription
            mHeader.Visible = p.IsInteriorPage
            mHelp.Visible = p.HelpButtonVisible
            mBack.Enabled = Resolve(p.BackButtonEnabled, i > 0)
            mNext.Enabled = Resolve(p.NextButtonEnabled, Not last)
            mFinish.Enabled = Resolve(p.FinishButtonEnabled, mFinishEnabled AndAlso last)
            mCancel.Enabled = Resolve(p.CancelButtonEnabled, True)
            If FormAcceptButton = WizardAcceptButtonDefault.True AndAlso FindForm() IsNot Nothing Then
                FindForm().AcceptButton = If(mNext.Enabled, mNext, mFinish)
            End If
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim w As Integer = ClientSize.Width
            Dim h As Integer = ClientSize.Height
            mHeader.SetBounds(0, 0, w, HeaderHeight)
            mHeaderPicture.SetBounds(w - HeaderHeight, 0, HeaderHeight, HeaderHeight)
            mButtonBar.SetBounds(0, h - ButtonBarHeight, w, ButtonBarHeight)
            Dim x As Integer = w - 10
            For Each b As System.Windows.Forms.Button In New System.Windows.Forms.Button() {mCancel, mFinish, mNext, mBack}
                x -= b.Width
                b.Location = New Point(x, (ButtonBarHeight - b.Height) \ 2)
                x -= 6
            Next
            mHelp.Location = New Point(10, (ButtonBarHeight - mHelp.Height) \ 2)
            If mSelected IsNot Nothing Then
                If mSelected.IsInteriorPage Then
                    mSelected.SetBounds(12, HeaderHeight + 8, Math.Max(0, w - 24), Math.Max(0, h - HeaderHeight - ButtonBarHeight - 16))
                Else
                    mSelected.SetBounds(0, 0, w, Math.Max(0, h - ButtonBarHeight))
                End If
            End If
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            UpdateState()
        End Sub

        ''' <summary>The wizard's pages in the order Next walks through them.</summary>
        Public Class WizardPageCollection
            Implements IEnumerable

            Private mOwner As Wizard
            Private mList As New List(Of WizardPage)

            Friend Sub New(ByVal owner As Wizard)
                mOwner = owner
            End Sub

            Public Sub AddRange(ByVal pages() As WizardPage)
                For Each p As WizardPage In pages
                    mList.Add(p)
                    p.Owner = mOwner
                    If p.Parent IsNot mOwner Then mOwner.Controls.Add(p)
                Next
                If mOwner.SelectedPage Is Nothing AndAlso mList.Count > 0 Then
                    mOwner.SelectedPage = mList(0)
                Else
                    mOwner.SelectedPage = mOwner.SelectedPage
                End If
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As WizardPage
                Get
                    Return mList(index)
                End Get
            End Property

            Public ReadOnly Property Count As Integer
                Get
                    Return mList.Count
                End Get
            End Property

            Public Function IndexOf(ByVal page As WizardPage) As Integer
                Return mList.IndexOf(page)
            End Function

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return mList.ToArray().GetEnumerator()
            End Function
        End Class
    End Class
End Namespace
