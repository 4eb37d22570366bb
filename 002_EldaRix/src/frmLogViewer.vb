''' <summary>
''' Browses maintenance logs kept as one XML file per computer, named "&lt;computer&gt;_maint.xml"
''' in the clients directory. Loading the form calls FillComputers, which lists the computer names
''' taken from those file names. Clicking a computer, or either reload menu item, calls FillLogs,
''' which lists every section of that computer's file as one log entry and records the computer in
''' SelComputer. Deleting entries and closing the new-entry form both reload the list through
''' SelComputer, while printing and clearing act on every selected computer.
''' </summary>
Public Class frmLogViewer

    ''' <summary>
    ''' Holds the same names as lstComputers, in the same order, and is rebuilt on each
    ''' FillComputers call.
    ''' </summary>
    Private Computers As New ArrayList
    Private WithEvents NewEntry As frmNewEntry
    ''' <summary>
    ''' Stays empty until FillLogs first runs, which is why the delete handler checks it before
    ''' acting.
    ''' </summary>
    Private SelComputer As String
    Private MyGroup As String

    Private Sub lstLogs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLogs.DoubleClick

    End Sub

    Private Sub frmLogViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComputers()
    End Sub
    Private Sub FillComputers()
        Dim d As New System.IO.DirectoryInfo(GetClientsPath)
        ' Only files matching the suffix count, so for example "PC01_maint.xml" becomes the
        ' computer "PC01".
        Dim files() As System.IO.FileInfo = d.GetFiles("*_maint.xml")
        Dim i As Integer
        Computers.Clear()
        lstComputers.Items.Clear()
        ' With no matching files UBound returns -1, so the loop body never runs.
        For i = 0 To UBound(files)
            Try
                Computers.Add(Replace(files(i).Name, "_maint.xml", ""))
                lstComputers.Items.Add(Replace(files(i).Name, "_maint.xml", ""), 0)
            Catch ex As Exception

            End Try
        Next
        Try
            ' With an empty list Items(0) throws and the error is ignored. Setting Selected in
            ' code does not raise Click, so no entries load until the user clicks a computer or
            ' reloads.
            lstComputers.Items(0).Selected = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FillLogs(ByVal ComputerName As String)
        SelComputer = ComputerName
        Dim LogSects() As String
        Dim XML As New clsXML.Settings("Maint", GetClientsPath() & "\" & ComputerName & "_maint.xml")
        Try
            LogSects = XML.GetSectionNames
            Try
                ' Cleared only after the section names are read. If that read fails, the outer
                ' handler clears the list instead.
                lstLogs.Items.Clear()
                Dim i As Integer
                Dim tStr As String
                ' Each section name becomes the row text, and DeleteEntry later uses that text to
                ' find the entry.
                For i = 0 To UBound(LogSects)

                    Dim lItem As New ListViewItem
                    lItem.Text = LogSects(i)
                    tStr = XML.GetSettingStr(LogSects(i), "User", "")
                    ' The second and third columns show the section's User and Subject values, or
                    ' an empty string if a value is absent.
                    lItem.SubItems.Add(XML.GetSettingStr(LogSects(i), "User", ""))
                    lItem.SubItems.Add(XML.GetSettingStr(LogSects(i), "Subject", ""))
                    lItem.ImageIndex = 1
                    lstLogs.Items.Add(lItem)

                Next
            Catch ex As Exception
                ' An error here keeps any rows already added, so the list can show only part of
                ' the file.
                Dim temp As String = ex.ToString
                temp = ""
            End Try
        Catch ex As Exception
            ' Reached when the section names cannot be read, so the previous computer's entries
            ' are not left on screen.
            lstLogs.Items.Clear()
            MsgBox("Unable to read the log file for " & ComputerName & ": " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub

    Private Sub lstComputers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstComputers.Click
        If lstComputers.SelectedItems.Count > 0 Then
            FillLogs(lstComputers.SelectedItems(0).Text)
        End If
    End Sub

    Private Sub OpenLogEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLogEntryToolStripMenuItem.Click
        If lstLogs.SelectedItems.Count > 0 Then
        End If
    End Sub

    Private Sub DeleteLogEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLogEntryToolStripMenuItem.Click
        If SelComputer = "" Then Exit Sub
        If MsgBox("Are you sure that you want to delete the selected log item(s)?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then Exit Sub
        ' Entries are deleted from the computer last loaded, not from whatever is selected in
        ' lstComputers now.
        Dim Logs As New VNCScanSettings.MaintenanceLogs(SelComputer)
        Dim i As Integer
        Try
            ' The first failed delete skips the rest, but the list is still reloaded afterwards,
            ' so it shows what actually remains.
            For i = 0 To lstLogs.SelectedItems.Count - 1
                Logs.DeleteEntry(lstLogs.SelectedItems(i).Text)
            Next
        Catch ex As Exception

        End Try
        FillLogs(SelComputer)
    End Sub

    ''' <summary>
    ''' Reloads the entries for SelComputer once the new-entry form closes.
    ''' </summary>
    Private Sub EntryDone(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewEntry.Closed
        FillLogs(SelComputer)
    End Sub

    Private Sub NewEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewEntryToolStripMenuItem.Click
        If lstComputers.SelectedItems.Count > 0 Then
        End If
    End Sub
    Private Sub CreateMaintPrintText(ByVal ComputerName As String)
        Dim logs As New VNCScanSettings.MaintenanceLogs(ComputerName)
        ' GetLogsText is outside the Try, so its errors reach the calling menu handler instead of
        ' the message box below.
        Dim txt As String = logs.GetLogsText
        Try
            'POST TO STRING AND OPEN TO USER
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\report.txt")
            writer.Write(txt)
            writer.Close()
            Try
                ' If Notepad cannot be started the error is ignored, and the report is still left
                ' on disk.
                Process.Start("notepad.exe", Application.StartupPath & "\report.txt")
            Catch ex As Exception

            End Try

        Catch ex As Exception
            MsgBox("Unable to create the report for " & ComputerName & ": " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub

    Private Sub PrintLogsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintLogsToolStripMenuItem.Click
        If lstComputers.SelectedItems.Count > 0 Then
            Dim i As Integer
            Try
                ' An exception raised from CreateMaintPrintText stops the loop, so later selected
                ' computers get no report.
                For i = 0 To lstComputers.SelectedItems.Count - 1
                    CreateMaintPrintText(lstComputers.SelectedItems(i).Text)
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub DeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeToolStripMenuItem.Click
        If lstComputers.SelectedItems.Count < 1 Then Exit Sub
        Dim sMsg As String
        ' The message names the computer only when exactly one is selected.
        If lstComputers.SelectedItems.Count = 1 Then
            sMsg = "Are you sure that you want to clear ALL of the logs for " & lstComputers.SelectedItems(0).Text & " and remove it from the log list?"
        Else
            sMsg = "Are you sure that you want to clear ALL of the logs for the selected computers and remove them from the log list?"
        End If
        If MsgBox(sMsg, MsgBoxStyle.YesNo, "Clear all logs?") = MsgBoxResult.Yes Then
            Dim i As Integer
            For i = 0 To lstComputers.SelectedItems.Count - 1
                ' The path is rebuilt from the list text, matching the file name FillComputers
                ' started from.
                Dim filename As String = GetClientsPath() & "\" & lstComputers.SelectedItems(i).Text & "_maint.xml"
                If IO.File.Exists(filename) Then
                    Try
                        ' A file that cannot be deleted is skipped silently and will appear again
                        ' in the rebuilt list.
                        IO.File.Delete(filename)
                    Catch ex As Exception

                    End Try
                End If
            Next
            ' Rebuilds the list from the files that remain and selects the first computer again.
            FillComputers()
        End If
    End Sub

    Private Sub LeteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeteToolStripMenuItem.Click
        If lstComputers.SelectedItems.Count > 0 Then
            ' Reloads the entries for the first selected computer, the same as the refresh menu
            ' item.
            FillLogs(lstComputers.SelectedItems(0).Text)
        End If
    End Sub

    Private Sub RefreshEntriesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshEntriesToolStripMenuItem.Click
        If lstComputers.SelectedItems.Count > 0 Then
            FillLogs(lstComputers.SelectedItems(0).Text)
        End If
    End Sub

    Private Sub PrintLogEntriesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintLogEntriesToolStripMenuItem.Click
        If lstComputers.SelectedItems.Count > 0 Then
            Dim i As Integer
            Try
                For i = 0 To lstComputers.SelectedItems.Count - 1
                    CreateMaintPrintText(lstComputers.SelectedItems(i).Text)
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub lstComputers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstComputers.SelectedIndexChanged

    End Sub
End Class
