' Window that lists the software installed on a remote computer, using the credentials given to
' its constructor. Loading and refreshing both start a background thread that calls
' clsPrograms.GetPrograms and stores the result in the Software list. That thread then invokes
' ShowList on the window's thread, which rebuilds and sorts the list view and restores the cursor.
' Export writes the listed entries to a chosen text file and opens it with its associated program.
Imports System.Threading
Imports System.IO
Public Class frmRemotePrograms
    Inherits System.Windows.Forms.Form
    Dim ComputerName As String
    Dim UserName As String
    Dim Password As String
    Private Software As ArrayList
    ''' <summary>
    ''' Created in Load, so a refresh depends on Load having run first.
    ''' </summary>
    Private Progs As clsPrograms

#Region "Main Functions"
    Public Sub New(ByVal _ComputerName As String, ByVal _UserName As String, ByVal _Password As String)
        MyBase.New()
        ComputerName = _ComputerName
        UserName = _UserName
        Password = _Password
        InitializeComponent()
    End Sub
    Private Sub frmRemotePrograms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Progs = New clsPrograms
        Progs.UserName = UserName
        Progs.Password = Password
        Progs.ComputerName = ComputerName
        Me.Text = "Installed Software [" & ComputerName & "]"
        Dim t As New Thread(AddressOf FillList)
        Me.Cursor = Cursors.WaitCursor
        Me.lstPrograms.Cursor = Cursors.WaitCursor
        t.Start()
    End Sub

    Private Sub FillList()
        ' Errors are ignored, so the Invoke below still runs after a failed fetch.
        On Error Resume Next
        Software = Progs.GetPrograms()
        ' The list itself is filled on the window's thread.
        Me.Invoke(New MethodInvoker(AddressOf ShowList))
    End Sub

    ''' <summary>
    ''' The list is cleared and rebuilt from Software each time, so a refresh replaces the entries
    ''' instead of adding to them.
    ''' </summary>
    Private Sub ShowList()
        On Error Resume Next
        Me.lstPrograms.Items.Clear()
        Dim x As Integer = 0
        For x = 0 To Software.Count - 1
            lstPrograms.Items.Add(Software.Item(x))
        Next
        lstPrograms.Sort()
        Me.Cursor = Cursors.Default
        Me.lstPrograms.Cursor = Cursors.Default
    End Sub
#End Region

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' A failure to write or open the chosen file is ignored.
        If S.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim FileName As String = S.FileName
        Dim i As Integer
        Dim SW As StreamWriter
        Try
            ' False overwrites any existing file rather than appending.
            SW = New StreamWriter(FileName, False)
            For i = 0 To Me.lstPrograms.Items.Count
                Try
                    SW.WriteLine(Me.lstPrograms.Items.Item(i).Text)
                Catch ex As Exception

                End Try
            Next
            SW.Flush()
            SW.Close()
        Catch ex As Exception

        End Try
        Try
            System.Diagnostics.Process.Start(FileName)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Runs the same path as Load, reusing the Progs object and the credentials set there.
        Dim t As New Thread(AddressOf FillList)
        Me.Cursor = Cursors.WaitCursor
        Me.lstPrograms.Cursor = Cursors.WaitCursor
        t.Start()
    End Sub
End Class
