''' <summary>
''' Dialog for entering or editing a command: the constructor fills the controls when given a
''' non-empty name, and OK copies the controls back into the public fields and closes with
''' DialogResult.OK, so the caller reads those fields after ShowDialog returns OK.
''' </summary>
Public Class dlgNewCommand

    Public CommandName As String  'command name
    Public CommandLine As String  'full command line

    Public KeepOpen As Boolean  ' keep open

    Public Folder As String
    Public Subfolder As String  'Path to subfolder

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        CommandName = txtLabel.Text
        CommandLine = txtPath.Text
        KeepOpen = chkCommand.Checked
        Subfolder = txtSubFolder.Text

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgNewCommand_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Public Sub New(ByVal Command As String, ByVal CLine As String, ByVal KO As Boolean, ByVal SF As String)

        InitializeComponent()

        CommandName = Command
        CommandLine = CLine
        KeepOpen = KO

        ' An empty name means a new command, so the controls start blank; SF is only shown in the
        ' text box, and Subfolder is set only when OK is pressed.
        If CommandName <> "" Then
            Me.Text = "Editing " & CommandName
            txtLabel.Text = Command
            txtPath.Text = CLine
            chkCommand.Checked = KO
            txtSubFolder.Text = SF
            txtLabel.ReadOnly = True
        End If
    End Sub

    Private Sub cmdinsertVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdinsertVariable.Click
        Dim selectionIndex As Integer
        Dim varText As String

        ' The variable is inserted at the caret without replacing any selection; for example,
        ' caret 2 in "abcd" with "%V%" gives "ab%V%cd".
        If cmbVariables.SelectedItem <> "" Then
            selectionIndex = txtPath.SelectionStart
            varText = CStr(cmbVariables.SelectedItem)

            txtPath.Text = txtPath.Text.Insert(selectionIndex, varText)

        End If

    End Sub
End Class
