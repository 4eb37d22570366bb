Imports System.Net.Sockets

Namespace vncscan
''' <summary>
''' TCP port probes used by the scanners and the connect forms.
''' </summary>
Public Class clsVNCScanner

    ''' <summary>
    ''' Checks one port of one host with a TCP connect that gives up after a timeout.
    ''' </summary>
    Public Class clsScanSinglePort

        Public Sub New()
        End Sub

        ''' <summary>
        ''' True when Host accepts a TCP connection on Port within TimeOut milliseconds. Any error,
        ''' including a name that does not resolve, counts as not responding.
        ''' </summary>
        Public Function isResponding(ByVal Host As String, ByVal Port As Integer, ByVal TimeOut As Integer) As Boolean
            Dim client As TcpClient = Nothing
            Try
                If Host = "" Or Port <= 0 Or Port > 65535 Then Return False
                If TimeOut <= 0 Then TimeOut = 1000
                client = New TcpClient
                Dim ar As IAsyncResult = client.BeginConnect(Host, Port, Nothing, Nothing)
                If ar.AsyncWaitHandle.WaitOne(TimeOut, False) Then
                    client.EndConnect(ar)
                    Return client.Connected
                End If
                Return False
            Catch ex As Exception
                Return False
            Finally
                Try
                    If client IsNot Nothing Then client.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Address, port and timeout of a port check, filled in by the connect forms.
    ''' </summary>
    Public Class ScanPortNew
        Public cIP As String
        Public cPort As Integer
        Public TimeOut As Integer
    End Class

End Class
End Namespace
