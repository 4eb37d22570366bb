#Region " Imports "

Imports Microsoft.Win32
Imports System
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Diagnostics
Imports System.Diagnostics.Debug
Imports System.IO

#End Region

Public Class frmVNCPass

#Region "   Definitions "

#End Region

#Region "   Constructor "

#End Region

#Region "   Properties "

#End Region

#Region "   Methods "

#End Region

#Region "   Event Handlers "
    Private Sub TaskItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' An empty password writes no file and shows no message.
        If txtPlainText.Text <> "" Then
            Try
                Dim strEncPwd As String
                strEncPwd = strEncPass(txtPlainText.Text, True)

                'Create the file and open a writer
                Dim sw As New StreamWriter(txtNewReg.Text)

                'Write out the .REG file
                Dim strReg As String
                ' REGEDIT4 must be the first line or regedit will not import the file; a blank
                ' line ends each key section.
                strReg = "REGEDIT4" & vbCrLf & vbCrLf
                ' Every key gets the same value, and "hex:" marks binary data, so strEncPwd must
                ' be comma-separated byte pairs.
                strReg = strReg & "[HKEY_LOCAL_MACHINE\Software\orl\winvnc3]" & vbCrLf & """Password""=hex:" & strEncPwd & vbCrLf & vbCrLf
                strReg = strReg & "[HKEY_LOCAL_MACHINE\Software\orl\winvnc3\default]" & vbCrLf & """Password""=hex:" & strEncPwd & vbCrLf & vbCrLf
                strReg = strReg & "[HKEY_LOCAL_MACHINE\Software\RealVNC\winvnc4]" & vbCrLf & """Password""=hex:" & strEncPwd & vbCrLf & vbCrLf
                strReg = strReg & "[HKEY_CURRENT_USER\Software\ORL\WinVNC3]" & vbCrLf & """Password""=hex:" & strEncPwd & vbCrLf & vbCrLf
                strReg = strReg & "[HKEY_CURRENT_USER\Software\RealVNC\winvnc4]" & vbCrLf & """Password""=hex:" & strEncPwd & vbCrLf & vbCrLf

                sw.Write(strReg)
                ' Close flushes the buffered text, so it must run before the editor opens the
                ' file.
                sw.Close()

                Process.Start("notepad.exe", txtNewReg.Text)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        dlgSave.ShowDialog()
        Try
            txtNewReg.Text = dlgSave.FileName
        Catch IoEx As Exception

        End Try
    End Sub

#End Region

End Class
