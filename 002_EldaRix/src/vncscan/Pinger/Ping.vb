Imports System.Threading

Namespace vncscan.Pinger
''' <summary>
''' Pings a host on a worker thread while the caller keeps pumping UI messages.
''' </summary>
Public Class Ping

    Dim Cancel As Boolean
    Dim _timeout As Integer
    Dim _hostname As String
    Dim RetString As String
    Dim th As Thread

    Dim WithEvents Timer1 As New Timers.Timer

    Private Sub _PingHost()
        ' The host name reaches the worker through its thread name, after the "Pinging_" prefix.
        Dim Hostname As String = Replace(Thread.CurrentThread.Name, "Pinging_", "")
        Dim p As New VNCScanStuff.GARNOVO.Util.Ping
        RetString = p.PingHost(Hostname)
    End Sub

    Public Function PingHost(Hostname As String, timeout As Integer) As Boolean
        ' Values below 50 become 100. The wait itself is limited by Timer1's fixed 1000 ms.
        If timeout < 50 Then timeout = 100

        _timeout = timeout
        _hostname = Hostname
        th = New Thread(AddressOf _PingHost)
        th.Name = "Pinging_" & Hostname

        Timer1.Interval = 1000
        Timer1.Enabled = True
        Timer1.Start()
        th.Start()

        ' DoEvents keeps the form responsive. The loop ends on a reply or when the timer sets
        ' Cancel.
        Do While RetString = "" And Cancel = False
            Application.DoEvents()
        Loop

        Try
        Catch ex As Exception

        End Try

        If Cancel = True Then Return False

        If RetString = "" Then Return False


        If InStr(LCase(RetString), "host not") <> 0 Then
            Return False
        Else
            Try
                Dim Strings() As String
                ' A reply such as "23:..." gives 23 before the colon. Anything under 1000 counts
                ' as reachable.
                Strings = Split(LCase(RetString), ":")
                Dim intstring As String = Strings(0)
                Dim intTime As Integer = CInt(Val(Strings(0)))
                If intTime < 1000 Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End If

    End Function

    Private Sub TimedOut(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        Cancel = True
        Timer1.Stop()

        Try
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
