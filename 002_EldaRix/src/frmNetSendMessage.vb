''' <summary>
''' Writes a batch file with one escaped "Net send" line for each comma-separated computer name in
''' ComputerName, then runs it and closes the form.
''' </summary>
Public Class frmNetSendMessage
    Public ComputerName As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim mFile As String = Application.StartupPath & "\send.bat"
        Dim mStreamWriter As IO.StreamWriter
        Dim x As Integer
        Dim thisProcess As New Process
        ' "A,,B" splits into {"A", "", "B"}, and the empty entry is skipped below.
        Dim mComps() As String = Split(ComputerName, ",")
        mStreamWriter = New IO.StreamWriter(mFile)
        For x = 0 To UBound(mComps)
            If mComps(x) <> "" Then
                mStreamWriter.WriteLine("Net send " & EscapeBatch(mComps(x)) & " " & EscapeBatch(txtmessage.Text) & vbNewLine)
            End If
        Next
        mStreamWriter.Flush()
        mStreamWriter.Close()
        Try
            ' If the file cannot be started, a message box shows the error, and the form closes
            ' either way.
            Process.Start(mFile)
        Catch ex As Exception
            MsgBox("Error attempting to send message." & vbNewLine & ex.Message)
        End Try
        Me.Close()
    End Sub

    'Keeps text from being run as separate batch commands.
    Private Function EscapeBatch(ByVal value As String) As String
        ' Line breaks become spaces. Carets are doubled before the other escapes, so the carets
        ' added after them stay single: "a&b^" becomes "a^&b^^".
        Dim result As String = Replace(Replace(value, vbCr, " "), vbLf, " ")
        result = Replace(result, "^", "^^")
        For Each metaChar As String In New String() {"&", "|", "<", ">", "(", ")"}
            result = Replace(result, metaChar, "^" & metaChar)
        Next
        Return Replace(result, "%", "%%")
    End Function
End Class
