' Registration form that saves a name and serial once they pass validation, and exits the
' application when any running process name contains the text keygen. chk sets the Unlock button's
' enabled state on every edit of either box and is checked again on click. A valid pair is written
' to the current user's registry key and to settings.xml beside the executable, and then the
' process ends. The detection result is kept in Module1.PS.KGFound, and once it is set the scan is
' skipped.
Imports Microsoft.Win32
Public Class frmRegister
    Inherits System.Windows.Forms.Form

    Public aKey As RegistryKey

    Private Sub lnkBuy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuy.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor.example/vncscan/pricing.html")
    End Sub

    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Creates the key if it is absent; the click handler opens its own key instead of using
        ' this field.
        aKey = Registry.CurrentUser.CreateSubKey("Software\VNCScan")

        If KeyGen() Then
            Module1.PS.KGFound = True
            Module1.PS.Flush()
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Returns True at once if the flag is already set; otherwise it scans every process, so the
    ''' result is True if any one name matches.
    ''' </summary>
    Private Function KeyGen() As Boolean
        Dim bFound As Boolean = False
        If Module1.PS.KGFound Then
            Return True
        End If
        Dim pName As String
        Dim processes() As Diagnostics.Process = System.Diagnostics.Process.GetProcesses()
        Dim te As Diagnostics.Process
        For Each te In processes
            pName = te.ProcessName
            ' Names are lowercased first, so a process named MyKeyGen matches; a nonzero position
            ' from InStr counts as True.
            If InStr(LCase(te.ProcessName), "keygen") Then
                bFound = True
            End If
        Next
        KeyGen = bFound
    End Function

    Private Sub cmdUnlocl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnlocl.Click
        If KeyGen() = True Then
            MsgBox("Invalid key")
            Module1.PS.KGFound = True
            Module1.PS.Flush()
            Application.Exit()
        End If

        ' When validation fails nothing is saved and the form is only hidden.
        If chk() = False Then GoTo FINAL
        Try
            ' A failed registry write is swallowed, so the settings file below is still written.
            Dim RegK As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            RegK.SetValue("Name", Me.txtName.Text)
            RegK.SetValue("SN", Me.txtSN.Text)
            RegK.Flush()

        Catch ex As Exception

        End Try

        Dim m_Settings As New EldaRix.clsXML.Settings("VNCScan", Application.StartupPath & "\settings.xml")
        m_Settings.SaveSettingStr("VNCScan_Options", "Name", Me.txtName.Text)
        m_Settings.SaveSettingStr("VNCScan_Options", "SN", Me.txtSN.Text)

        rg = True
        ' The End statement after this message terminates the process, so the FINAL label is
        ' reached only when chk fails.
        MsgBox("Thank you for registering VNCScan Console.  You will need to exit the program and start it again for the changes to take effect.")
        End
FINAL:
        Me.Visible = False
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Visible = False
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        cmdUnlocl.Enabled = chk()
    End Sub
    Private Function chk() As Boolean
        ' Exit Function here returns the default False, so an empty name or serial disables the
        ' button.
        If Me.txtSN.Text = "" Or Me.txtName.Text = "" Then Exit Function
        ' The result starts True and each failed test clears it; the earlier tests return at once,
        ' while the later ones keep running and can only clear it.
        chk = True
        Dim sString As String
        Try
            sString = Module1.Decrypt(CStr(Me.txtName.Text), CStr(Me.txtSN.Text))
        Catch
            sString = ""
        End Try
        If sString = "" Then chk = False : Exit Function
        If Not ValidSN(sString) Then chk = False : Exit Function
        Dim sil As Integer
        Dim s As String = mSN.GetName(Me.txtSN.Text, sil)
        Dim sn As String = GSN((Me.txtName.Text))
        If InStr(sString, "TBM") Then chk = False : Exit Function
        If Not IsNumeric(mSN.GetRight(sString, 3)) Then chk = False : Exit Function
        ' The decoded text's length must equal the value GetName returns through sil, and its
        ' first four characters must match GetName's result, ignoring case.
        If Len(sString) <> sil Then
            chk = False
        ElseIf mSN.GetLeft(UCase(sString), 4) <> UCase(s) Then
            chk = False
        End If
        If Len(sString) <> Ieft() Then chk = False
        If Not Corr(sString) Then chk = False
        Exit Function

    End Function

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress

    End Sub

    Private Sub txtSN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSN.TextChanged
        cmdUnlocl.Enabled = chk()
    End Sub

    Private Sub txtName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtName.MouseDown

    End Sub
End Class
