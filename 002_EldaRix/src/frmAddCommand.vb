' Lists command entries kept as sections of a settings file and lets the user add, edit and delete
' them. Each command is a section named after the command, holding Name, Command, Folder and
' commandwindowopen values, and the list view shows the name with the command line as a subitem.
' FillCommands runs at load and after every change, recreating CC and rebuilding the list, so the
' edit actions depend on it having run first. New and edited entries come from a dlgNewCommand
' dialog, and removals clear keys rather than sections.
Imports System.IO

Public Class frmAddCommand
    ''' <summary>
    ''' Settings object for the commands file, recreated by each FillCommands call and used by
    ''' CreateNew, Edit and Delete.
    ''' </summary>
    Dim CC As clsXML.Settings
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmAddCommand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillCommands()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch so it always mirrors the file after a save or delete.
    ''' </summary>
    Private Sub FillCommands()
        CC = New clsXML.Settings("Commands", GetCommandsPath)
        lstCommands.Items.Clear()
        Dim cArry As Array
        Dim i As Integer

        ' Parse the commands file for all commands and get its contents
        cArry = CC.GetSectionNames()

        If cArry.Length > 0 Then
            'process each command
            For i = 0 To UBound(cArry)

                ' Sections whose Name key is missing or empty are skipped, which is how entries
                ' whose keys were deleted drop out of the list.
                If CC.GetSettingStr(cArry(i), "Name", "") = "" Then Continue For
                Dim itm As New ListViewItem
                itm.Text = CC.GetSettingStr(cArry(i), "Name", "Command " & i)
                ' Subitem 1 holds the command line, which Edit reads back to prefill the dialog.
                itm.SubItems.Add(CC.GetSettingStr(cArry(i), "Command", ""))
                lstCommands.Items.Add(itm)
            Next
        End If
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub cmdOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        CreateNew()
    End Sub

    Private Sub CreateNew()
        Dim dlgNew As New dlgNewCommand("", "", False, "")
        If dlgNew.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                ' The command name is both the section name and the Name value, so saving an
                ' existing name overwrites that section's values.
                CC.SaveSettingStr(dlgNew.CommandName, "Name", dlgNew.CommandName)
                CC.SaveSettingStr(dlgNew.CommandName, "Command", dlgNew.CommandLine)
                CC.SaveSettingStr(dlgNew.CommandName, "Folder", dlgNew.Subfolder)
                CC.SaveSettingStr(dlgNew.CommandName, "commandwindowopen", dlgNew.KeepOpen.ToString)


            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        ' Runs even when the dialog is cancelled, which simply reloads the unchanged list.
        FillCommands()
    End Sub
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Edit()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Delete()
    End Sub

    Private Sub Edit()
        If lstCommands.SelectedItems.Count > 0 Then
            Dim org As String = lstCommands.SelectedItems(0).Text

            ' Only the first selected item is edited, and its Text doubles as the section name for
            ' reading the stored settings.
            Dim dlgNew As New dlgNewCommand(org, lstCommands.SelectedItems(0).SubItems(1).Text, CC.GetSettingStr(lstCommands.SelectedItems(0).Text, "commandwindowopen", False), CC.GetSettingStr(lstCommands.SelectedItems(0).Text, "Folder", ""))
            If dlgNew.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try

                    CC.SaveSettingStr(dlgNew.CommandName, "Name", dlgNew.CommandName)
                    CC.SaveSettingStr(dlgNew.CommandName, "Command", dlgNew.CommandLine)
                    CC.SaveSettingStr(dlgNew.CommandName, "Folder", dlgNew.Subfolder)
                    CC.SaveSettingStr(dlgNew.CommandName, "commandwindowopen", dlgNew.KeepOpen.ToString)
                    ' On a rename the values were saved under the new section, so the old
                    ' section's keys are cleared to hide it; renaming Build to Make writes section
                    ' Make and removes Name, Command and commandwindowopen from Build.
                    If org <> dlgNew.CommandName Then
                        CC.DeleteKey(org, "Name")
                        CC.DeleteKey(org, "Command")
                        CC.DeleteKey(org, "commandwindowopen")
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If

            FillCommands()
        End If
    End Sub

    Private Sub Delete()
        ' A failing DeleteKey is skipped and the loop moves on to the next selected item.
        On Error Resume Next
        If lstCommands.SelectedItems.Count > 0 Then


            For i As Integer = 0 To lstCommands.SelectedItems.Count - 1
                ' Removing the Name key is what makes FillCommands leave this entry out.
                CC.DeleteKey(lstCommands.SelectedItems(i).Text, "Name")
                CC.DeleteKey(lstCommands.SelectedItems(i).Text, "Command")
                CC.DeleteKey(lstCommands.SelectedItems(i).Text, "commandwindowopen")


            Next

            FillCommands()
        End If
    End Sub

    Private Sub lstCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCommands.Click
        Try

            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
            ' One selection enables both buttons, several enable only Delete since Edit handles a
            ' single item, and none disables both.
            If lstCommands.SelectedItems.Count > 0 Then
                If lstCommands.SelectedItems.Count > 1 Then
                    cmdEdit.Enabled = False
                    cmdDelete.Enabled = True

                End If
            Else
                cmdEdit.Enabled = False
                cmdDelete.Enabled = False
            End If
        Catch ex As Exception
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False

        End Try


    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click


        CreateNew()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Delete()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Edit()
    End Sub
End Class
