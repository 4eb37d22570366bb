Imports System.IO
''' <summary>
''' Writes a group's computers as an HTML table to a file the user picks, then reports the result.
''' </summary>
Public Class frmExport

    Dim ExportFile As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Asks for the target file, writes the table and shows the outcome. Cancelling the file
    ''' dialog writes nothing and shows nothing.
    ''' </summary>
    Public Sub Start(ByVal Group As String)
        Dim sf As New SaveFileDialog
        Try
            sf.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Catch ex As Exception

        End Try
        sf.DefaultExt = ".html"
        sf.Filter = "HTML Files|*.html;*.htm|All Files|*.*"
        sf.FileName = MakeFileName(Group) & ".html"
        sf.Title = "Export " & Group & " as HTML"
        If sf.ShowDialog() <> DialogResult.OK Then
            Me.Dispose()
            Exit Sub
        End If
        ExportFile = sf.FileName

        Me.Text = "Export " & Group & " as HTML"
        Try
            Dim Count As Integer = WriteHTML(Group, ExportFile)
            lblStatus.Text = Count & " computer(s) of " & Group & " exported to " & ExportFile
            cmdOpen.Enabled = True
        Catch ex As Exception
            DW("Error exporting " & Group & " to " & ExportFile & ": " & ex.ToString)
            lblStatus.Text = "The export failed: " & ex.Message
        End Try
        Me.Show()
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Removes characters that a file name cannot hold.
    ''' </summary>
    Private Function MakeFileName(ByVal Name As String) As String
        Dim c As Char
        For Each c In Path.GetInvalidFileNameChars
            Name = Replace(Name, c, "_")
        Next
        Return Name
    End Function

    Private Function Cell(ByVal Value As Object) As String
        Dim s As String = ""
        If Value IsNot Nothing Then s = Value.ToString
        Return "<td>" & System.Net.WebUtility.HtmlEncode(s) & "</td>"
    End Function

    ''' <summary>
    ''' Writes one row per computer of the group with the columns of the main list, and returns
    ''' the number of rows.
    ''' </summary>
    Private Function WriteHTML(ByVal Group As String, ByVal FileName As String) As Integer
        Dim Computers As List(Of VNCScanSettings.clsGroupSettings.Entry) = GroupSettings.GetComputersList(Group)
        Dim Computer As VNCScanSettings.clsGroupSettings.Entry
        Dim Title As String = System.Net.WebUtility.HtmlEncode(Group)
        Dim sw As New StreamWriter(FileName, False, System.Text.Encoding.UTF8)
        Try
            sw.WriteLine("<!DOCTYPE html>")
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<meta charset=""utf-8"">")
            sw.WriteLine("<title>" & Title & "</title>")
            sw.WriteLine("<style>table{border-collapse:collapse;font-family:sans-serif;font-size:10pt}th,td{border:1px solid #999;padding:3px 6px}th{background:#dde}</style>")
            sw.WriteLine("</head>")
            sw.WriteLine("<body>")
            sw.WriteLine("<h2>" & Title & "</h2>")
            sw.WriteLine("<p>" & Computers.Count & " computer(s), exported " & System.Net.WebUtility.HtmlEncode(Now.ToString) & "</p>")
            sw.WriteLine("<table>")
            sw.WriteLine("<tr><th>Computer</th><th>IP Address</th><th>MAC Address</th><th>VNC</th><th>RDP</th><th>Online</th><th>Last User</th><th>Comments</th><th>Last Polled</th><th>Last Connect</th><th>Last Up</th><th>VNC Version</th><th>Location</th><th>User</th></tr>")
            For Each Computer In Computers
                Dim Mac As String = ""
                Try
                    Mac = gComputer.Mac(Computer.ComputerName, Group)
                Catch ex As Exception

                End Try
                sw.WriteLine("<tr>" & Cell(Computer.ComputerName) & Cell(Computer.IPAddress) & Cell(Mac) & _
                             Cell(Computer.FoundVNC) & Cell(Computer.HasRDP) & Cell(Computer.Online) & _
                             Cell(Computer.LastUser) & Cell(Computer.Comment) & Cell(Computer.LastPolled) & _
                             Cell(Computer.LastAccess) & Cell(Computer.LastUp) & Cell(Computer.VNCVersion) & _
                             Cell(Computer.Location) & Cell(Computer.User) & "</tr>")
            Next
            sw.WriteLine("</table>")
            sw.WriteLine("</body>")
            sw.WriteLine("</html>")
        Finally
            sw.Close()
        End Try
        Return Computers.Count
    End Function

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Try
            Process.Start(ExportFile)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
