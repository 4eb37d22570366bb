''' <summary>
''' Quick-connect dialog whose combo box history is kept in qConnect.dat under PS.DataPath, one
''' entry per line. Load fills the combo from the file. OK adds the typed text if it is new, then
''' rewrites the file from the combo items.
''' </summary>
Public Class dlgQuickRDP

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Contains compares exact strings, so the same text typed again is not added twice.
            If cmbQuickConnect.Items.Contains(cmbQuickConnect.Text) = False Then
                cmbQuickConnect.Items.Add(cmbQuickConnect.Text)
            End If

            ' This StreamWriter overwrites the file, so the whole list is saved again each time.
            Dim sW As New IO.StreamWriter(PS.DataPath & "\qConnect.dat")
            Dim r As Integer
            For r = 0 To cmbQuickConnect.Items.Count - 1
                ' Blank items are skipped. The trailing newline on the last saved line turns into
                ' an empty entry on load, and without this check the blanks would build up in the
                ' file.
                If cmbQuickConnect.Items(r) <> "" Then
                    sW.WriteLine(cmbQuickConnect.Items(r))
                End If
            Next
            sW.Close()
        Catch
        End Try
        ' This runs even if saving failed, because the empty Catch hides any error.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgQuickRDP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            DW("Loading QuickConnect cache")
            Dim sR As New IO.StreamReader(PS.DataPath & "\qconnect.dat")

            ' The TextBox is used only for its Lines property, which splits the file text at line
            ' breaks.
            Dim t As New TextBox
            t.Text = sR.ReadToEnd
            sR.Close()
            Me.cmbQuickConnect.Items.AddRange(t.Lines)

        Catch ex As Exception

        End Try

    End Sub
End Class
