''' <summary>
''' Writes one maintenance-log entry (subject and text) for one computer or for each of several
''' computers, into each computer's _maint.xml through MaintenanceLogs.
''' </summary>
Public Class frmNewEntry
    Private Hosts As New ArrayList
    Private MyGroup As String

    Public Sub New(ByVal HostName As String, ByVal GroupName As String)
        InitializeComponent()
        Hosts.Add(HostName)
        MyGroup = GroupName
        ShowHosts()
    End Sub

    Public Sub New(ByVal HostNames As ArrayList, ByVal GroupName As String)
        InitializeComponent()
        For Each h As Object In HostNames
            If CStr(h) <> "" Then Hosts.Add(CStr(h))
        Next
        MyGroup = GroupName
        ShowHosts()
    End Sub

    Private Sub ShowHosts()
        Dim names As String = ""
        For Each h As String In Hosts
            If names <> "" Then names &= ", "
            names &= h
        Next
        txtComputers.Text = names
        If Hosts.Count = 1 Then
            Me.Text = "New log entry for " & names
        Else
            Me.Text = "New log entry for " & Hosts.Count & " computers"
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If txtSubject.Text = "" Then
            MsgBox("Please enter a subject for the log entry.")
            Exit Sub
        End If
        For Each h As String In Hosts
            Try
                Dim Logs As New VNCScanSettings.MaintenanceLogs(h)
                Logs.AddLog(h, txtSubject.Text, txtEntry.Text)
            Catch ex As Exception
                DW(ex.ToString)
                MsgBox("Could not save the log entry for " & h & "." & vbCrLf & vbCrLf & ex.Message)
            End Try
        Next
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
