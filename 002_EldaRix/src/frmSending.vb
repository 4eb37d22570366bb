''' <summary>
''' Shows a timed progress window for sending to ComputerName, which must be set before Load builds
''' the caption; Timer1 drives the bar and closes the form.
''' </summary>
Public Class frmSending

    Public ComputerName As String

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

    Private Sub frmSending_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox1.Text = "Sending the message to " & ComputerName
        ProgressBar1.Value = 0
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Counting from 0, the bar takes 29 ticks to reach 29, and the next tick closes; the Try
        ' covers a bar Maximum below 29.
        If ProgressBar1.Value < 29 Then
            Try
                ProgressBar1.Value += 1
            Catch
            End Try
        Else
            Timer1.Enabled = False
            Timer1.Stop()
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
