' Shows a trial and registration dialog. On load it checks a stored name and serial, and either
' closes at once for a valid registration or shows the trial days left on a progress bar. The
' trial length comes from a first-run date kept in the current user's registry. The user can type
' a name and serial, which go through the same decrypt-and-compare checks and are saved to the
' registry and an XML settings file, or can continue the trial. The shared values PS, SN,
' DaysLeft, Expires and rg live outside this class, and several paths end the whole process with
' End.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.DirectoryServices
Imports System.Windows.Forms
Public Class frmPleaseRegister
    Private WithEvents tm As New Timers.Timer
    Dim CanTry As Boolean


    Private Sub frmPleaseRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A reset.tmp file next to the executable clears the stored key-generator flag. The
            ' file is deleted so the reset happens only once, and any error is ignored so the form
            ' still loads.
            If IO.File.Exists(Application.StartupPath & "\reset.tmp") = True Then
                IO.File.Delete(Application.StartupPath & "\reset.tmp")
                PS.KGFound = False
            End If
        Catch ex As Exception
        End Try
        tm.Interval = 500
        ' The trial display runs when the stored key fails or the key-generator flag is set.
        ' Otherwise the form closes at once and the program continues as registered.
        If CheckKey1() = False Or PS.KGFound = True Then
            Bar1.Maximum = 30
            Bar1.Minimum = 0
            Dim daysleft As Integer
            daysleft = CheckTime()
            ' Only 1 to 30 days fit the bar's range. Zero, negative and larger values show expired
            ' with an empty bar. For example, 12 days gives bar value 12 and "You have 12 days
            ' left."
            If daysleft > 0 And daysleft < 31 Then
                Bar1.Value = daysleft
                lblTimeLeft.Text = "You have " & daysleft & " days left."
            Else
                Bar1.Value = 0
                lblTimeLeft.Text = "*** Expired ***"
            End If

            If daysleft = 0 Then

            End If
        Else

            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the trial days left and also sets the shared Expires and DaysLeft. On first run it
    ''' writes today's encrypted date under the registry subkey named by Impersonate.i2 and returns
    ''' 30. Later runs read the stored date, add 30 days and subtract the current time.
    ''' </summary>
    Private Function CheckTime() As Integer
        Dim DriverKey As String
        Dim quickReg As String
        Dim DHK As String
        ' Year, month and day are joined with colons in that order without zero padding, which is
        ' the layout the Split below turns back into three parts.
        DriverKey = Now.Year & ":" & Now.Month & ":" & Now.Day
        quickReg = Encrypt(DriverKey, "vncscan")
        DHK = Impersonate.i2

        Dim DriverHash As String
        Dim rk As Microsoft.Win32.RegistryKey
        Try

            rk = Registry.CurrentUser.CreateSubKey(DHK)
            DriverHash = rk.GetValue("DriverHashv131")

        Catch ex As Exception
        End Try

        ' A missing registry value comes back as Nothing, which VB compares equal to an empty
        ' string, so both cases count as a first run.
        If DriverHash = "" Then
            rk.SetValue("DriverHashv131", quickReg)
            Expires = Now.AddDays(30)
            DaysLeft = 30
            rk.Flush()
            Return DaysLeft
        End If

        DriverHash = Decrypt(DriverHash, "")


        Try
            Dim tarr() As String
            tarr = Split(DriverHash, ":")


            Dim temt As Date

            ' The three split strings are converted to a Date. Fewer parts, or parts that do not
            ' form a real date, throw an exception, and the Catch reports it and terminates the
            ' process.
            temt = New Date(tarr(0), tarr(1), tarr(2))

            Expires = temt.AddDays(30)

            ' Days drops the partial day. Starting 20 days and 5 hours ago leaves 9 days and 19
            ' hours, which gives 9.
            DaysLeft = Expires.Subtract(Now).Days
        Catch ex As Exception
            MsgBox("There has been a problem setting the program into trial mode.  The init date is incorrectly set to: " & DriverHash & vbCrLf & "Please try restarting the program.  This has been known to happen on some computers that use time formats other than HH:MM:SS.  If this is your case, please notify support@vendor.example." & vbCrLf & "The error was: " & ex.Message)
            End
        End Try

        Return DaysLeft

    End Function

    Private Function CheckKey2() As Boolean
        ini.rad = ini.rad + d3
        Dim N As String
        Dim S As String
        Try
            If PS.KGFound = True Then
                Try
                    System.IO.File.Delete(LicensePath)
                Catch ex As Exception

                End Try
                Return False
            End If
            Try
                Dim rk As Microsoft.Win32.RegistryKey
                rk = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
                N = rk.GetValue("Name")
                S = rk.GetValue("SN")
            Catch ex As Exception
            End Try
            If N = "" Or S = "" Then
                Return False
            End If
        Catch
        End Try
        ' Me.Name takes the raw registry value before decryption, so the later "TBM" test here
        ' checks that stored text rather than the decrypted name.
        Me.Name = N
        SN = S
        Dim namx As String
        Try
            namx = Decrypt(N, S)
        Catch ex As Exception
            namx = ""
        End Try
        If namx = "" Then
            ' FAKABLE KEY
            ' Invalid
            Return False
        End If
        N = namx
        If InStr(Me.Name, "TBM") <> 0 Then
            ' invalid key
            Return False
        End If
        If N = "" Or S = "" Then
            Exit Function
        End If

        Dim nam As String
        Dim nam2 As String
        Dim lengname As Integer

        Dim Valid As Boolean

        ' Valid is set to True by any failed check, so True comes back only if all checks pass:
        ' the length equals lengname, the first four characters match nam ignoring case, the
        ' length equals Ieft(), and Corr accepts the name.
        nam = mSN.GetName(S, lengname)
        nam2 = mSN.GSN(N)

        If Len(N) <> lengname Then
            Valid = True
        Else

            If mSN.GetLeft(UCase(N), 4) <> UCase(nam) Then

                Valid = True
            End If

        End If


        If Len(N) <> Ieft() Then
            Valid = True
        End If


        If Corr(N) = False Then
            Valid = True
        End If

        Return (Valid = False)
    End Function

    ''' <summary>
    ''' Reads the name and serial from the registry and decrypts the name using the serial as the
    ''' key. The result must be non-empty, pass ValidSN, contain no "TBM", and pass the length,
    ''' prefix and Corr checks. Along the way it stores the decrypted name in Me.Name and the serial
    ''' in SN.
    ''' </summary>
    Private Function CheckKey1() As Boolean
        Dim N As String = ""
        Dim S As String = ""
        ini.rad = ini.rad + d3
        Try
            Dim rk As Microsoft.Win32.RegistryKey
            rk = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            N = rk.GetValue("Name")
            S = rk.GetValue("SN")
        Catch ex As Exception
        End Try
        ' Only an empty name together with an empty serial stops here. A single blank value goes
        ' on to decryption and to the later Or test.
        If N = "" And S = "" Then
            Return False
        End If
        Dim namx As String
        Try
            namx = Decrypt(N, S)
        Catch ex As Exception
            namx = ""
        End Try
        If namx = "" Then
            ' FAKABLE KEY
            ' Invalid
            Return False
        End If
        N = namx
        Me.Name = N
        SN = S
        If ValidSN(namx) = False Then
            ' INVALID FAKABLE KEY
            Return False
        End If
        If InStr(Me.Name, "TBM") <> 0 Then
            ' invalid key
            Return False
        End If
        ' Exit Function returns the Boolean default, False.
        If N = "" Or S = "" Then
            Exit Function
        End If

        Dim nam As String
        Dim nam2 As String
        Dim lengname As Integer

        Dim Valid As Boolean

        nam = mSN.GetName(S, lengname)
        nam2 = mSN.GSN(N)

        If Len(N) <> lengname Then
            Valid = True
        Else

            If mSN.GetLeft(UCase(N), 4) <> UCase(nam) Then

                Valid = True
            End If

        End If


        If Len(N) <> Ieft() Then
            Valid = True
        End If


        If Corr(N) = False Then
            Valid = True
        End If

        Return (Valid = False)
    End Function


    ''' <summary>
    ''' Closing the dialog while DaysLeft is below 1 terminates the process instead of returning to
    ''' the caller.
    ''' </summary>
    Private Sub frmPleaseRegister_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If DaysLeft < 1 Then End

    End Sub

    Private Sub cmdBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.vendor.example/vncscan/pricing.html")
    End Sub

    Private Sub cmdRunTrial_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Shows frmRegister without a modal call, then pumps messages until it is hidden, which works
    ''' like a modal wait. After that it checks the registry key again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Register

        Dim frg As New frmRegister
        frg.Show()
        Do While frg.Visible = True
            Application.DoEvents()
        Loop

        If CheckKey1() = True Then

            If PS.KGFound = False Then

                CanTry = True
            End If
            Me.Close()
        End If


    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.vendor.example/vncscan/pricing.html")
    End Sub

    Private Sub R_Register_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R_Register.CheckedChanged
        GroupBox2.Enabled = R_Register.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If R_Register.Checked = True Then

            ' Running processes are checked first. On detection the flag is saved through PS.Flush
            ' and the application exits.
            If KeyGen() = True Then
                MsgBox("Invalid key - Keygen detected!")
                PS.KGFound = True
                PS.Flush()
                Application.Exit()
            Else
            End If

            ' A valid key is written both to the registry, where CheckKey1 reads it, and to
            ' settings.xml, and a registry failure is ignored. End then terminates, so the next
            ' start picks up the registration.
            If chk() = True Then


                Try
                    Dim rk As Microsoft.Win32.RegistryKey
                    rk = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
                    rk.SetValue("Name", txtName.Text)
                    rk.SetValue("SN", txtSN.Text)
                    rk.Flush()
                Catch ex As Exception

                End Try
                'put xml info in
                Dim st As New clsXML.Settings("VNCScan", Application.StartupPath & "\settings.xml")
                st.SaveSettingStr("VNCScan_Options", "Name", txtName.Text)
                st.SaveSettingStr("VNCScan_Options", "SN", txtSN.Text)

                rg = True
                MsgBox("Thank you for registering VNCScan Console.  You will need to exit the program and start it again for the changes to take effect.")
                End
            Else
                ' Invalid Key
                MsgBox("Invalid key or serial.  Try copy/paste from the registraion email.", MsgBoxStyle.Critical, "Invalid registration information.")
            End If
        Else


            ' On the trial path, an expired trial opens the pricing page and terminates. Otherwise
            ' closing the form lets the program go on.
            If DaysLeft < 1 Then
                MsgBox("Your trial time has expired.  Please support the development of this product by purchasing a license.")
                Process.Start("http://www.vendor.example/vncscan/pricing.html")
                End
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True if the flag is already set or if any running process name contains "keygen" in
    ''' any letter case. The loop checks every process and does not stop at the first match.
    ''' </summary>
    Private Function KeyGen() As Boolean
        Dim gFound As Boolean = False
        If PS.KGFound = True Then
            Return True
        End If


        Dim p As Process
        For Each p In Process.GetProcesses
            Dim tname As String = p.ProcessName
            If InStr(LCase(p.ProcessName), "keygen") <> 0 Then

                gFound = True
            End If
        Next
        Return gFound
    End Function
    ''' <summary>
    ''' Checks the typed name and serial with the same steps as CheckKey1, plus a rule that the last
    ''' three characters of the decrypted text are numeric. An empty field returns False through
    ''' Exit Function. Goodkey starts True and any failed check clears it.
    ''' </summary>
    Private Function chk() As Boolean
        If txtSN.Text = "" Or txtName.Text = "" Then Exit Function
        Dim Goodkey As Boolean = True


        Dim tstring As String

        Try
            tstring = Decrypt(txtName.Text, txtSN.Text)
        Catch ex As Exception
            tstring = ""
        End Try

        If tstring = "" Then
            Return False
        End If

        If ValidSN(tstring) = False Then
            Return False
        End If


        Dim nam As String
        Dim nam2 As String
        Dim lengname As Integer
        nam = mSN.GetName(txtSN.Text, lengname)
        nam2 = mSN.GSN(txtName.Text)

        If InStr(tstring, "TBM") <> 0 Then
            ' Invalid Key
            Return False
        End If

        If IsNumeric(mSN.GetRight(tstring, 3)) = False Then
            Return False
        End If

        ' The four-character prefix is compared only when the length already matches lengname.
        If Len(tstring) <> lengname Then
            Goodkey = False
        ElseIf mSN.GetLeft(UCase(tstring), 4) <> UCase(nam) Then

            Goodkey = False
        End If

        If Len(tstring) <> Ieft() Then

            Goodkey = False
        End If

        If Corr(tstring) = False Then
            Goodkey = False
        End If

        Return Goodkey
    End Function

    ''' <summary>
    ''' Terminates the process immediately.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        End
    End Sub

    Private Sub Bar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bar1.Click

    End Sub

    ''' <summary>
    ''' Clears the key-generator flag. Unlike the OK button, this handler does not call PS.Flush.
    ''' </summary>
    Private Sub Bar1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bar1.DoubleClick
        PS.KGFound = False
        MsgBox("Reset Success")

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
End Class
