''' <summary>
''' Holds a target host and group name for a diagnostics window and lets one button start and stop a
''' background check thread. CheckComputer sets the fields that the checks read, so it should run
''' before the user starts them. The Running flag decides whether a click on cmdControl starts or
''' stops the thread.
''' </summary>
Public Class frmDiags
    Dim HostName As String
    Dim GroupName As String
    Dim Running As Boolean
    Dim Output As String
    Dim CheckThread As Threading.Thread
    Private Sub frmDiags_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turning this check off lets the background thread set properties such as lblStatus.Text
        ' without the runtime raising a cross-thread exception.
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub
    Public Sub CheckComputer(ByVal _HostName As String, ByVal _GroupName As String)
        HostName = _HostName
        GroupName = _GroupName
    End Sub
    'Purpose: Begin the checking process

    Private Sub cmdControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdControl.Click
        ' Running also tracks the button state: it is True only while the caption reads Stop.
        If Running = True Then
            StopChecks()
        Else
            StartChecks()
        End If


    End Sub
    Private Sub StartChecks()

        Running = True
        cmdControl.Text = "&Stop"

        CheckThread = New Threading.Thread(AddressOf CheckProcess)
        CheckThread.Start()
    End Sub
    Private Sub StopChecks()
        Running = False
        cmdControl.Text = "&Start"

        ' CheckThread cannot be Nothing here, because Running becomes True only in StartChecks
        ' after the thread is created, and this method is only reached while Running is True.
        CheckThread.Abort()

    End Sub
    Private Sub CheckProcess()
    End Sub
    Private Sub AppendOutput(ByVal Text As String)
        If Output <> "" Then
            Output += vbCrLf & "------------------------------------------------" & vbCrLf & Text
        Else
            Output = Text
        End If

    End Sub
    Private Function PingHost() As String
        Dim Result As Boolean
        Dim ftp As String
        ftp = ""
        lblStatus.Text = "Pinging " & HostName
        Result = My.Computer.Network.Ping(HostName, 1000)

        If Result = True Then
            ftp = HostName & " replied to the PING"
        Else
            ftp = HostName & " PING failed after 1000ms.  Please make sure that the firewall is turned off."
        End If

        Return ftp
    End Function

End Class
