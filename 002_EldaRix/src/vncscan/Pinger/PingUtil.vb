Imports System.Net.NetworkInformation

Namespace VNCScanStuff.GARNOVO.Util
''' <summary>
''' One ICMP echo to a host, answered as text: "&lt;ms&gt;:Reply from &lt;address&gt;" on a reply,
''' otherwise a text that starts with "Host not".
''' </summary>
Public Class Ping
    Private Const TimeOut As Integer = 1000

    Public Sub New()
    End Sub

    Public Function PingHost(ByVal Host As String) As String
        Dim p As New System.Net.NetworkInformation.Ping
        Try
            Dim reply As PingReply = p.Send(Host, TimeOut)
            If reply.Status = IPStatus.Success Then
                Return reply.RoundtripTime & ":Reply from " & reply.Address.ToString
            End If
            Return "Host not responding: " & reply.Status.ToString
        Catch ex As Exception
            Dim msg As String = ex.Message
            If ex.InnerException IsNot Nothing Then msg = ex.InnerException.Message
            Return "Host not found: " & msg
        Finally
            p.Dispose()
        End Try
    End Function
End Class
End Namespace
