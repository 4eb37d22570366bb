Imports System.Threading
''' <summary>
''' Runs one prepared remote script (a folder under ScriptsRoot holding script.xml) on a list of
''' computers through the script engine (remoteExec), one thread per computer, and shows the
''' state of each run.
''' </summary>
Public Class frmExecuteScript

    Public Structure ComputerNames
        Public ComputerName As String
        Public GroupName As String
    End Structure

    Dim MyComputers As List(Of ComputerNames)
    Dim MyScript As String

    Private Delegate Sub SetStatusDelegate(ByVal Index As Integer, ByVal Status As String)

    ''' <summary>
    ''' ComputerName is the address the script is run against (host name or IP).
    ''' </summary>
    Public Sub New(ByVal Computers As List(Of ComputerNames), ByVal Script As String)
        InitializeComponent()
        MyComputers = Computers
        MyScript = Script
        If MyComputers Is Nothing Then MyComputers = New List(Of ComputerNames)
    End Sub

    Private Sub frmExecuteScript_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Text = "Execute Script - " & MyScript
        lblScript.Text = "Script: " & MyScript & "   (" & ScriptsRoot & "\" & MyScript & ")"
        lstComputers.Items.Clear()
        Dim i As Integer
        For i = 0 To MyComputers.Count - 1
            Dim lvi As New ListViewItem(MyComputers(i).ComputerName)
            lvi.SubItems.Add(MyComputers(i).GroupName)
            lvi.SubItems.Add("Waiting")
            lstComputers.Items.Add(lvi)
        Next
        If Not System.IO.File.Exists(ScriptsRoot & "\" & MyScript & "\script.xml") Then
            For i = 0 To lstComputers.Items.Count - 1
                lstComputers.Items(i).SubItems(2).Text = "The script was not found"
            Next
            Exit Sub
        End If
        For i = 0 To MyComputers.Count - 1
            Dim t As New Thread(AddressOf RunScript)
            t.IsBackground = True
            t.Name = MyScript & " - " & MyComputers(i).ComputerName
            t.Start(i)
        Next
    End Sub

    Private Sub SetStatus(ByVal Index As Integer, ByVal Status As String)
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New SetStatusDelegate(AddressOf SetStatus), Index, Status)
            Catch ex As Exception

            End Try
            Exit Sub
        End If
        Try
            lstComputers.Items(Index).SubItems(2).Text = Status
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Thread body for one computer. Credentials come from script.xml or, when it names no user,
    ''' from the computer's stored Windows credentials, looked up by its host name.
    ''' </summary>
    Private Sub RunScript(ByVal IndexObject As Object)
        Dim Index As Integer = CInt(IndexObject)
        Dim Computer As ComputerNames = MyComputers(Index)
        Dim HostName As String = Computer.ComputerName
        Try
            Dim ip As System.Net.IPAddress = Nothing
            If System.Net.IPAddress.TryParse(Computer.ComputerName, ip) Then
                Dim Name As String = GroupSettings.GetHostNameFromIP(Computer.ComputerName, Computer.GroupName)
                If Name <> "" Then HostName = Name
            End If
        Catch ex As Exception

        End Try
        SetStatus(Index, "Running")
        Try
            Dim r As New remoteExec
            r.StartScripting(Computer.ComputerName, MyScript, Computer.GroupName, HostName, True)
            SetStatus(Index, "Finished " & Now.ToShortTimeString)
        Catch ex As Exception
            DW("Error running script " & MyScript & " on " & Computer.ComputerName & ": " & ex.ToString)
            SetStatus(Index, "Error: " & ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
