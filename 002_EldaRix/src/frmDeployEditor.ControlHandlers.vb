' Event handlers and helpers for the deployment profile editor form. They keep the authorized-host
' list, the custom key list and the key-file paths in the form's controls, and show or hide two
' tab pages according to the chosen server version. WriteFile drives an external registry-dump
' utility through a generated batch file. It then swaps placeholder key paths in the dumped text
' for the real target registry locations and moves the results into the push folder's common
' subfolder. PushPathFolder is shared state: WriteFile sets it from PS.PushPath, and CreateNewKey
' and the RC4 prompt build their paths from whatever it currently holds.
Imports EldaRix.ExtXml
Imports Microsoft.Win32
Imports System.IO
Imports System.Web
Imports EldaRix.MySharedFunctions
Imports selrolio.SelectAdContainerDialog

Partial Public Class frmDeployEditor
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Cached references to the tab pages at positions 3 and 4. They are captured on the first
    ''' SetVersionTabs call so the pages can be removed and reinserted later without losing them.
    ''' </summary>
    Private vncTabPage3 As TabPage
    Private vncTabPage4 As TabPage
#End Region
#Region "Registry Connection Writing"
    ''' <summary>
    ''' Builds machine.ini and vnc4.ini under the push folder's common subfolder. The steps run in
    ''' order: a batch file dumps four placeholder keys into two temp files, the old INI files are
    ''' deleted, each temp file is read, its placeholders are replaced and it is written back, and
    ''' both files are moved into place. Most failures are only logged with DW, and the following
    ''' steps still run.
    ''' </summary>
    Private Sub WriteFile()
        Try
            ' If this throws, the exception is ignored and PushPathFolder keeps whatever it held
            ' before.
            PushPathFolder = Path.GetDirectoryName(PS.PushPath)
        Catch ex As Exception

        End Try

        ' And does not short-circuit, so both sides are evaluated. Directory.Exists returns False
        ' for an empty path rather than throwing, so an empty folder simply skips everything.
        If PushPathFolder <> "" And System.IO.Directory.Exists(PushPathFolder) = True Then

            Dim RegDirPath As String = PushPathFolder & "\utils\regdir.exe"
            DW("RegDir = " & RegDirPath)
            If File.Exists(RegDirPath) = True Then

                ' The temp path is quoted because it is used as a shell redirection target, and
                ' the per-user app data folder can contain spaces.
                Dim tmpPath As String = """" & Application.UserAppDataPath & "\tmp.tmp" & """"

                DW("tmpPath = " & tmpPath)

                Dim pathCommand As String
                Try
                    ' The first command overwrites tmp.tmp with >, and the next two append with
                    ' >>. As a result tmp.tmp holds the dumps of pushvnc1, pushvnc2 and pushvnc3
                    ' in that order, while pushvnc4 goes to its own tmp2.tmp.
                    pathCommand = """" & RegDirPath & """" & " \registry\machine\software\vncscan\pushvnc1 > " & tmpPath
                    ' False makes the writer overwrite any earlier settings.bat instead of
                    ' appending to it.
                    Dim settingsBatFile As New IO.StreamWriter(Application.UserAppDataPath & "\settings.bat", False)
                    DW("bat path = " & Application.UserAppDataPath & "\settings.bat")
                    settingsBatFile.WriteLine(pathCommand)
                    pathCommand = """" & RegDirPath & """" & " \registry\machine\software\vncscan\pushvnc2 >> " & tmpPath
                    settingsBatFile.WriteLine(pathCommand)
                    pathCommand = """" & RegDirPath & """" & " \registry\machine\software\vncscan\pushvnc3 >> " & tmpPath
                    settingsBatFile.WriteLine(pathCommand)
                    pathCommand = """" & RegDirPath & """" & " \registry\machine\software\vncscan\pushvnc4 > """ & Application.UserAppDataPath & "\tmp2.tmp" & """"
                    settingsBatFile.WriteLine(pathCommand)
                    settingsBatFile.Flush()
                    settingsBatFile.Close()
                    DW("Done writing " & Application.UserAppDataPath & "\settings.bat")
                Catch ex As Exception
                End Try
                Dim exe As String = """" & Application.UserAppDataPath & "\settings.bat" & """"
                Try
                    ' Passing True for Wait blocks until the batch file finishes, so both temp
                    ' files exist before they are read below.
                    Shell(exe, AppWinStyle.Hide, True)
                Catch ex As Exception
                    DW("Error executing " & exe & " - " & ex.ToString)
                End Try
                Try
                    File.Delete(Application.UserAppDataPath & "\settings.bat")
                Catch ex As Exception

                End Try

            Else
                DW("RegDir not found at " & RegDirPath)
                ' Without the utility no INI file is touched, and the existing ones stay in place.
                Exit Sub
            End If
            Try

                ' Deleting first lets File.Move below succeed, because Move fails when the
                ' destination exists. Both deletes share one Try, so if the first throws, vnc4.ini
                ' is left in place.
                File.Delete(PushPathFolder & "\common\machine.ini")
                File.Delete(PushPathFolder & "\common\vnc4.ini")
            Catch ex As Exception
                DW("Could not delete existing INI files at " & PushPath & "\common - " & ex.ToString)
            End Try

            ' If the read fails, contents stays empty, and the rewrite below then leaves tmp.tmp
            ' empty.
            Dim contents As String = ""
            Try
                Dim tmpFile As New StreamReader(Application.UserAppDataPath & "\tmp.tmp")
                DW("Reading " & Application.UserAppDataPath & "\tmp.tmp")
                contents = tmpFile.ReadToEnd
                tmpFile.Close()
            Catch ex As Exception
                DW("Error reading " & Application.UserAppDataPath & "\tmp.tmp - " & ex.ToString)
            End Try
            Try


                ' Opening the writer truncates tmp.tmp, which does no harm because the text is
                ' already in memory.
                Dim tmpFileW As New StreamWriter(Application.UserAppDataPath & "\tmp.tmp")

                ' Flavor picks the target of the first placeholder: the "Legacy UltraVNC" value
                ' maps pushvnc1 to one key, and any other value maps it to the other. Replace
                ' compares in binary mode by default, so only the exact lowercase spelling of each
                ' placeholder is matched.
                If Flavor = "Legacy UltraVNC" Then
                    contents = Replace(contents, "\registry\machine\software\vncscan\pushvnc1", "\registry\machine\software\orl\winvnc3\default")
                Else
                    contents = Replace(contents, "\registry\machine\software\vncscan\pushvnc1", "\registry\machine\software\tightvnc\server")
                End If
                contents = Replace(contents, "\registry\machine\software\vncscan\pushvnc2", "\registry\machine\software\orl\winvnc3")
                contents = Replace(contents, "\registry\machine\software\vncscan\pushvnc3", "\registry\users\.default\software\orl")

                DW("Writing to " & Application.UserAppDataPath & "\tmp.tmp")

                tmpFileW.Write(contents)
                tmpFileW.Close()
            Catch ex As Exception
                DW("Error writing " & Application.UserAppDataPath & "\tmp.tmp - " & ex.ToString)
            End Try
            Try
                ' contents is reused here. It is replaced by tmp2.tmp's text, or still holds
                ' tmp.tmp's rewritten text if this read fails.
                Dim tmpFile2 As New StreamReader(Application.UserAppDataPath & "\tmp2.tmp")
                DW("Reading " & Application.UserAppDataPath & "\tmp2.tmp")
                contents = tmpFile2.ReadToEnd
                tmpFile2.Close()
            Catch ex As Exception
                DW("Error reading " & Application.UserAppDataPath & "\tmp2.tmp - " & ex.ToString)
            End Try

            Try
                Dim tmpFileW2 As New StreamWriter(Application.UserAppDataPath & "\tmp2.tmp")

                ' Only the pushvnc4 placeholder appears in this file, so one replacement is
                ' enough.
                contents = Replace(contents, "\registry\machine\software\vncscan\pushvnc4", "\registry\machine\software\realvnc\winvnc4")

                DW("Writing " & Application.UserAppDataPath & "\tmp2.tmp")
                tmpFileW2.Write(contents)
                tmpFileW2.Close()
            Catch ex As Exception
                DW("Error writing " & Application.UserAppDataPath & "\tmp2.tmp - " & ex.ToString)
            End Try
            Try
                DW("Moving temp files into " & PushPathFolder)
                ' If the first Move throws, the second is skipped and both temp files stay in the
                ' app data folder.
                File.Move(Application.UserAppDataPath & "\tmp.tmp", PushPathFolder & "\common\machine.ini")
                File.Move(Application.UserAppDataPath & "\tmp2.tmp", PushPathFolder & "\common\vnc4.ini")

            Catch ex As Exception
                DW("It didn't work.  Sometimes it pays to try again. " & ex.ToString)
            End Try
        End If
    End Sub
#Region "Connections"
    ''' <summary>
    ''' Shows the host dialog modelessly and pumps messages until its emask is non-empty. It then
    ''' appends that mask to the list, closes the dialog and refreshes the hosts.
    ''' </summary>
    Private Sub connections_cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles connections_cmdAdd.Click
        Dim frmAuthHosts As New frmAuthHosts
        frmAuthHosts.Show()
        Do Until frmAuthHosts.emask <> ""
            Application.DoEvents()
        Loop
        Connections_lstAuthHosts.Items.Add(frmAuthHosts.emask)
        frmAuthHosts.Close()
        frmAuthHosts.Dispose()
        RefreshHost()
    End Sub

    Private Sub connections_cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles connections_cmdRemove.Click
        Try
            ' With no selection SelectedIndex is -1, so RemoveAt throws, the exception is
            ' swallowed and the list is unchanged.
            Connections_lstAuthHosts.Items.RemoveAt(Connections_lstAuthHosts.SelectedIndex)
            RefreshHost()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The edited mask is appended after the original entry is removed, so an edited host moves to
    ''' the bottom of the list instead of keeping its position.
    ''' </summary>
    Private Sub connections_cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles connections_cmdEdit.Click
        If Connections_lstAuthHosts.SelectedItems.Count < 1 Then
            Exit Sub
        End If

        Dim ed As New frmAuthHosts
        ' The item is read as a String, which matches how the Add handler fills the list with
        ' emask strings.
        Dim itemText As String = Connections_lstAuthHosts.SelectedItem
        Dim itemIndex As Integer = Connections_lstAuthHosts.SelectedIndex

        ed.EditHost(itemText)
        Do Until ed.emask <> ""
            Application.DoEvents()
        Loop

        ' The loop above exits only when emask is non-empty, so this branch always runs.
        If ed.emask <> "" Then
            Connections_lstAuthHosts.Items.RemoveAt(itemIndex)
            Connections_lstAuthHosts.Items.Add(ed.emask)
            RefreshHost()
        End If
        ed.Close()
        ed.Dispose()

    End Sub
#End Region
    ''' <summary>
    ''' A cancelled dialog leaves FileName empty, so the text box keeps its previous path.
    ''' </summary>
    Private Sub cmdBrowseForRC4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseForRC4.Click
        Dim filename As String
        Dim myDialog As New OpenFileDialog
        myDialog.DefaultExt = ".key"
        myDialog.Filter = "Regisry Files|*.key"
        myDialog.ValidateNames = True
        myDialog.ShowDialog()
        filename = myDialog.FileName
        If filename <> "" Then
            txtRC4Path.Text = filename
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the RC4 browse, but for a .reg file shown in txtRegFile.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim filename As String
        Dim myDialog As New OpenFileDialog
        myDialog.DefaultExt = ".reg"
        myDialog.Filter = "Regisry Files|*.reg"
        myDialog.ValidateNames = True
        myDialog.ShowDialog()
        filename = myDialog.FileName
        If filename <> "" Then
            txtRegFile.Text = filename
        End If

    End Sub
    ''' <summary>
    ''' Adds a row with key, type and value columns to lstCustom. It then appends the key name to
    ''' keys.dat only if that file already exists, because the file is never created here. Any write
    ''' failure is ignored after an attempt to close the writer.
    ''' </summary>
    Private Sub cmdAddCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddCustom.Click
        Dim lstitem As New ListViewItem
        lstitem.Text = cmbAddKey.Text
        lstitem.SubItems.Add(cmbRegType.SelectedItem)
        lstitem.SubItems.Add(txtValue.Text)
        lstCustom.Items.Add(lstitem)
        Try
            Dim keysDatFile As String = Application.UserAppDataPath & "\keys.dat"
            If File.Exists(keysDatFile) Then
                Dim oWrite As New StreamWriter(keysDatFile, True)
                Try
                    oWrite.WriteLine(cmbAddKey.Text)
                    oWrite.Close()

                Catch ex As Exception
                    Try
                        oWrite.Close()
                    Catch ex2 As Exception

                    End Try
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbVNCVersion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVNCVersion.SelectedIndexChanged
        VNCVersionOptions()
    End Sub

    ''' <summary>
    ''' Deletes any existing rc4.key in the ultra folder, then runs crypto.exe with -k and that path
    ''' and waits for it to finish. The text box is updated only if the key file exists afterwards.
    ''' If crypto.exe is missing, only the delete happens.
    ''' </summary>
    Private Sub CreateNewKey()
        Dim exepath As String = PushPathFolder & "\ultra\rc4.key"
        Try
            File.Delete(exepath)
        Catch ex As Exception

        End Try
        Dim crypto As String = PushPathFolder & "\ultra\plugin\crypto.exe"
        If File.Exists(crypto) = True Then

            Dim tmpPath As String = ""
            Dim exe As String
            Try

                exe = """" & crypto & """" & " -k " & """" & exepath & """"
                Shell(exe, AppWinStyle.Hide, True)
                If File.Exists(exepath) Then
                    txtRC4Path.Text = exepath
                End If

            Catch ex As Exception
                DW("Error creating rc4.key file")
            End Try


        End If
    End Sub
    ''' <summary>
    ''' Only a Yes answer proceeds, and No and Cancel both do nothing. Passing True to File.Copy
    ''' overwrites any rc4.key already beside the viewer.
    ''' </summary>
    Private Sub cmdCreateNewRc4Key_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateNewRc4Key.Click
        If MsgBox("The RC4.KEY file that you are about to generate must be copied into the same folder as " _
                  & "the vncviewer.exe that you plan to use when connecting to the encryption " _
                  & "enabled computers.  The custom rc4.key file will be copied to " & PushPathFolder _
                  & "\ultra\rc4.key.  You will need to manually copy it to the location of your vncviewer.exe.  " _
                  & "Currently the default path is " & PS.VNCPath & ".  You can set custom vncviewer.exe paths in the group " _
                  & "properties as well as the computer properties." & vbCrLf & vbCrLf & "Would you like to proceed?", MsgBoxStyle.YesNoCancel, "Create a new custom RC4.key?") = MsgBoxResult.Yes Then
            CreateNewKey()
            If MsgBox("Would you like to copy this new rc4.key file into the same folder as " & PS.VNCPath & "?", MsgBoxStyle.YesNo, "Copy rc4.key?") = MsgBoxResult.Yes Then
                Try
                    File.Copy(PushPathFolder & "\ultra\rc4.key", Path.GetDirectoryName(PS.VNCPath) & "\rc4.key", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a fixed information text line by line and shows it in a message box.
    ''' </summary>
    Private Sub lblVistaNotice_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblVistaNotice.LinkClicked
        Dim str As String = ""
        str = str & "Deploying FROM a Windows 7 or Windows Vista computer" & vbCrLf
        str = str & "----------------------------------------------------" & vbCrLf & vbCrLf
        str = str & " This process uses REGEDIT.EXE to create profiles that deploy out to computers.  Selrolio VENM will need to be run in Administrator mode under Windows Vista and 7 to avoid errors when creating the profile.  We're working on a fix to this. Until then, you will need to force the console to run as Administrator when you wish to create new deployment profiles.  You can do this by right-clicking the shortcut to VNCScan and choosing to run as Administrator." & vbCrLf & vbCrLf
        str = str & "Deploying TO a Windows 7 or Windows Vista computer" & vbCrLf
        str = str & "----------------------------------------------------" & vbCrLf & vbCrLf
        str = str & "  You will want to use UltraVNC when deploying VNC to Windows 7 or Windows Vista computers. This is the only version of VNC that is compatible with these operating systems."
        MsgBox(str, MsgBoxStyle.Information, "VNC Profile Creation Information")
    End Sub

    ''' <summary>
    ''' Each case does one of three things: it shows page 3 and hides lblUltraVNC, shows page 4 and
    ''' hides lblTightVNC, or shows both labels and neither page. A selection matching no case
    ''' changes nothing.
    ''' </summary>
    Private Sub VNCVersionOptions()
        Select Case cmbVNCVersion.SelectedItem

            Case "RealVNC"
                lblTightVNC.Visible = True
                lblUltraVNC.Visible = True
                SetVersionTabs(False, False)
            Case "TightVNC"
                lblTightVNC.Visible = False
                lblUltraVNC.Visible = True
                SetVersionTabs(False, True)
            Case "UltraVNC"
                lblTightVNC.Visible = True
                lblUltraVNC.Visible = False
                SetVersionTabs(True, False)
            Case "UltraVNC 1.1.8"
                lblTightVNC.Visible = True
                lblUltraVNC.Visible = False
                SetVersionTabs(True, False)
            Case "Legacy TightVNC"
                lblTightVNC.Visible = False
                lblUltraVNC.Visible = True
                SetVersionTabs(False, True)
            Case "Legacy UltraVNC"
                lblTightVNC.Visible = True
                lblUltraVNC.Visible = False
                SetVersionTabs(True, False)
        End Select
    End Sub

    ''' <summary>
    ''' Removes both cached pages, then reinserts the wanted ones starting at index 3. Example:
    ''' (True, True) puts them at 3 and 4, while (False, True) puts page 4 at index 3. The first
    ''' call must happen while both pages still sit at positions 3 and 4, because that is when they
    ''' are cached.
    ''' </summary>
    Private Sub SetVersionTabs(ByVal showPage3 As Boolean, ByVal showPage4 As Boolean)
        If vncTabPage3 Is Nothing Then
            vncTabPage3 = Tabs.TabPages(3)
            vncTabPage4 = Tabs.TabPages(4)
        End If
        Tabs.TabPages.Remove(vncTabPage3)
        Tabs.TabPages.Remove(vncTabPage4)
        Dim index As Integer = 3
        If showPage3 Then
            Tabs.TabPages.Insert(index, vncTabPage3)
            index = 4
        End If
        If showPage4 Then
            Tabs.TabPages.Insert(index, vncTabPage4)
        End If
    End Sub

    Private Sub connections_txtJavaPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connections_txtJavaPort.TextChanged

    End Sub

    ''' <summary>
    ''' Opens a web page with the default handler, and any failure to start it is ignored.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Try
            System.Diagnostics.Process.Start("http://www.tightvnc.com")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub desktop_chkRemoveWallpaper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles desktop_chkRemoveWallpaper.CheckedChanged

    End Sub

    Private Sub desktop_chkRemoveBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles desktop_chkRemoveBackground.CheckedChanged

    End Sub

#End Region
#Region "Designer Fields"

#End Region
End Class
