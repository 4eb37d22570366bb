Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmDeployEditor
    Inherits System.Windows.Forms.Form

    Private mPath As String
    Private RegFile As String

    Public Declare Function vncEncryptPasswd Lib "vp.dll" (ByVal encryptedPasswd() As Byte, ByVal _passwd As String) As String


    Private Sub CreateProfile()

        ' Only an empty name is refused; a name of spaces passes.
        If txtProfileName.Text = "" Then
            MsgBox("Could not create a profile with no name!")
            Exit Sub
        End If

        DW("Creating the profile " + txtProfileName.Text)

        MyProfileName = txtProfileName.Text

        MyProfileFolder = AllProfilesFolder & "\" & MyProfileName

        Dim RegFilePath = MyProfileFolder & "\" & MyProfileName & ".reg"
        Try

            ' A failure here is swallowed, and later writes into the folder then fail one by one.
            If Directory.Exists(MyProfileFolder) = False Then
                Directory.CreateDirectory(MyProfileFolder)
                DW("Creating " & MyProfileFolder)
            End If

        Catch ex As Exception

        End Try


        ' This must run before WriteIniFiles, which reads this same .reg file back at RegFilePath.
        WriteFinalRegfile(RegFilePath)


        ' Left returns the whole string when Flavor is shorter than five characters, and "" for
        ' Nothing, so those cases still reach WriteIniFiles.
        If Strings.Left(Flavor, 5) <> "Ultra" Then
            WriteIniFiles()

        End If


        ''delete these files.
        Dim MyCustomReg As String

        ' Stale custom.reg and ultravnc.ini are removed from the shared common folder so the copy
        ' loop below doesn't carry them into the profile.
        MyCustomReg = PushPathFolder & "\common"

        Try
            If File.Exists(MyCustomReg & "\custom.reg") = True Then
                File.Delete(MyCustomReg & "\custom.reg")

            End If
            If File.Exists(MyCustomReg & "\ultravnc.ini") = True Then
                File.Delete(MyCustomReg & "\ultravnc.ini")

            End If

        Catch ex As Exception

        End Try


        ''copy common files over from the push dir
        Dim FileToCopy(500) As FileInfo
        Dim FromFolder As DirectoryInfo

        FromFolder = New DirectoryInfo(MyCustomReg)
        ' GetFiles replaces the 501-slot array with one exactly as long as the file list. With an
        ' empty folder UBound is -1 and the loop doesn't run.
        FileToCopy = FromFolder.GetFiles

        Dim F As Integer

        For F = 0 To UBound(FileToCopy)
            Try
                ' Overwrite is on, and a failing file is skipped so the rest still copy.
                File.Copy(FileToCopy(F).FullName, MyProfileFolder & "\" & FileToCopy(F).Name, True)

            Catch ex As Exception

            End Try
        Next

        ''if user specified a path to THEIR rc4 key, via settings, copy that key instead.
        If System.IO.File.Exists(txtRC4Path.Text) = True Then
            Try
                File.Copy(txtRC4Path.Text, MyProfileFolder & "\rc4.key", True)
            Catch ex As Exception

            End Try

        Else
            Try
                File.Copy(PushPathFolder & "\ultra\rc4.key", MyProfileFolder & "\rc4.key", True)

            Catch ex As Exception

            End Try

        End If


        ' The path is saved even when the file doesn't exist.
        SettingsFile.SaveSettingStr("Settings", "RegFilePath", txtRegFile.Text)

        ''copy custom reg file
        Try

            If System.IO.File.Exists(txtRegFile.Text) = True Then
                File.Copy(txtRegFile.Text, MyProfileFolder & "\custom.reg", True)

                Try

                    Dim TextFileReader As New StreamReader(MyProfileFolder & "\custom.reg")

                    Dim CustomRegStr As String = TextFileReader.ReadToEnd()

                    ' The reader must be closed before the StreamWriter below reopens the same
                    ' path, or the file stays locked.
                    TextFileReader.Close()

                    ''add DSM plugin info if the key isn't there
                    If InStr(CustomRegStr.ToLower, """dsmplugin""") = False Then
                        Dim CustomRegFile As New StreamWriter(MyProfileFolder & "\custom.reg")

                        Dim AppendStr As String = ""

                        ' The original content is kept and the block is appended after it.
                        ' WriteLine adds one more line break at the end.
                        AppendStr = CustomRegStr & vbCrLf
                        AppendStr = AppendStr & "[HKEY_CURRENT_USER\SOFTWARE\orl\winvnc3\default]" & vbCrLf
                        AppendStr = AppendStr & """DSMPlugin""=hex:6d,73,72,63,34,70,6c,75,67,69,6e,5f,6e,6f,72,65,67,2e,64,73,6d,\" & vbCrLf
                        AppendStr = AppendStr & "   00,00,00,00,00,00,00,00,b0,fd,7f,fc,07,30,c0,14,9c,6c,f7,cf,cb,44,80,00,a0,\" & vbCrLf
                        AppendStr = AppendStr & "   fd,7f,00,00,00,00,00,00,00,00,00,a0,fd,7f,88,81,14,fd,01,51,a7,fd,00,00,00,\" & vbCrLf
                        AppendStr = AppendStr & "   00,68,ff,1f,c0,88,e3,78,fd,b0,65,a7,fd,00,00,00,00,88,e3,78,fd,00,9c,6c,f7,\" & vbCrLf
                        AppendStr = AppendStr & "   d5,3c,42,80,00,00,00,00,10,2f,06,80,00,2e,06,80,dc,9b,6c,f7,03,00,00,00,10,\" & vbCrLf
                        AppendStr = AppendStr & "   a7,46,80,60,2c,37,fd,68,53,8f,00,01,00,00,00,00,00,00,00,00,00,00,00,00,ae,\" & vbCrLf
                        AppendStr = AppendStr & "   46,80,60,2c,37,fd,01,00,00,00,70,d1,62,fe,40,74,8c,fe,cc,fc,af,00,04,00,00,\" & vbCrLf
                        AppendStr = AppendStr & "   00,40,ff,af,00,00,70,d8,77,c0,4f,d3,77,ff,ff,ff,ff,50,ff,af,00,e5,d3,2d,7c,\" & vbCrLf
                        AppendStr = AppendStr & "   d8,ce,2e,7c,ba,44,2e,7c,1c,ff,af,00,01,00,00,00,00,00,00,00,00,00,00,00,90,\" & vbCrLf
                        AppendStr = AppendStr & "   a6,13,00,00,00,00,00,58,56,8f,00,5a,00,17,00,11,01,00,00,40,9c,00,00,00,00,\" & vbCrLf
                        AppendStr = AppendStr & "   00,00,42,36,69,15,a6,02,00,00" & vbCrLf

                        CustomRegFile.WriteLine(AppendStr)

                        CustomRegFile.Flush()
                        CustomRegFile.Close()

                    End If

                Catch ex As Exception

                End Try

            Else

                ' Without a custom file, a fresh REGEDIT4 file is built from the header plus the
                ' same block.
                Dim MyStr As String = "REGEDIT4" & vbCrLf & vbCrLf

                MyStr = MyStr & "[HKEY_CURRENT_USER\SOFTWARE\orl\winvnc3\default]" & vbCrLf
                MyStr = MyStr & """DSMPlugin""=hex:6d,73,72,63,34,70,6c,75,67,69,6e,5f,6e,6f,72,65,67,2e,64,73,6d,\" & vbCrLf
                MyStr = MyStr & "   00,00,00,00,00,00,00,00,b0,fd,7f,fc,07,30,c0,14,9c,6c,f7,cf,cb,44,80,00,a0,\" & vbCrLf
                MyStr = MyStr & "   fd,7f,00,00,00,00,00,00,00,00,00,a0,fd,7f,88,81,14,fd,01,51,a7,fd,00,00,00,\" & vbCrLf
                MyStr = MyStr & "   00,68,ff,1f,c0,88,e3,78,fd,b0,65,a7,fd,00,00,00,00,88,e3,78,fd,00,9c,6c,f7,\" & vbCrLf
                MyStr = MyStr & "   d5,3c,42,80,00,00,00,00,10,2f,06,80,00,2e,06,80,dc,9b,6c,f7,03,00,00,00,10,\" & vbCrLf
                MyStr = MyStr & "   a7,46,80,60,2c,37,fd,68,53,8f,00,01,00,00,00,00,00,00,00,00,00,00,00,00,ae,\" & vbCrLf
                MyStr = MyStr & "   46,80,60,2c,37,fd,01,00,00,00,70,d1,62,fe,40,74,8c,fe,cc,fc,af,00,04,00,00,\" & vbCrLf
                MyStr = MyStr & "   00,40,ff,af,00,00,70,d8,77,c0,4f,d3,77,ff,ff,ff,ff,50,ff,af,00,e5,d3,2d,7c,\" & vbCrLf
                MyStr = MyStr & "   d8,ce,2e,7c,ba,44,2e,7c,1c,ff,af,00,01,00,00,00,00,00,00,00,00,00,00,00,90,\" & vbCrLf
                MyStr = MyStr & "   a6,13,00,00,00,00,00,58,56,8f,00,5a,00,17,00,11,01,00,00,40,9c,00,00,00,00,\" & vbCrLf
                MyStr = MyStr & "   00,00,42,36,69,15,a6,02,00,00" & vbCrLf

                Dim s As New StreamWriter(MyProfileFolder & "\custom.reg")
                s.WriteLine(MyStr)
                s.Flush()
                s.Close()

            End If


        Catch ex As Exception
            MsgBox("Error copying the custom reg file.  Error was: " & vbCrLf & ex.Message)
        End Try


        ''create the ACL file
        If chkWindowsLogon.Checked = True AndAlso txtACL.Text <> "" Then
            Try
                Dim s As New StreamWriter(MyProfileFolder & "\acl.txt")
                s.Write(txtACL.Text)

                s.Close()
            Catch ex As Exception

            End Try

        End If


        ' flavor.txt is written last, after every other profile file.
        GenerateLocalScript(MyProfileFolder + "\" + "flavor.txt")

    End Sub

    Private Sub GenerateLocalScript(ByVal Path As String)

        ''Save the last flavor, so it will be a default...
        Dim sFile As New clsXML.Settings("VNCScan", SettingsPath)
        Try
            ' Any failure saving or flushing is ignored, and flavor.txt is still written below.
            sFile.SaveSettingStr("VNCScan_Options", "LastFlavor", cmbVNCVersion.SelectedItem)
            aKey.Flush()
        Catch
            'just means they don't have aKey - we won't generate a FaDeploy.vbs without a key - so why print the errors
        End Try

        Dim s As New StreamWriter(Path)

        ' SelectedItem is written through its ToString; no selection gives an empty line.
        s.WriteLine(cmbVNCVersion.SelectedItem)
        s.Flush()
        s.Close()

    End Sub

    Private Sub WriteIniFiles()

        DW("Writing INI Files")

        ''write out the extra INI files
        Dim RegKey As RegistryKey

        Dim PushVNCNode As String
        Dim i As Integer
        Dim RegFileName As String
        Dim Settings As String
        Dim AppKey As String

        ''read the registry file to create the TMP1.REG file

        RegFileName = txtProfileName.Text

        ' This uses the same name as MyProfileName, so the path matches the file written by
        ' CreateProfile.
        Dim RegFilePath = MyProfileFolder & "\" & RegFileName & ".reg"

        Try
            RegKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\VNCScan")
        Catch ex As Exception

        End Try


        DW("Deleting keys")

        ''delete all the nodes first, GOSH Registry is FUBAR in vista and 64 bit os (read hacked)

        Try
            ' DeleteSubKey throws when the subkey is missing or has children. Each call has its
            ' own Try so one failure doesn't skip the rest.
            RegKey.DeleteSubKey("pushvnc1")

        Catch ex As Exception

        End Try
        Try
            RegKey.DeleteSubKey("pushvnc2")

        Catch ex As Exception

        End Try
        Try
            RegKey.DeleteSubKey("pushvnc3")

        Catch ex As Exception

        End Try
        Try
            RegKey.DeleteSubKey("pushvnc4")

        Catch ex As Exception

        End Try
        Try
            RegKey.DeleteSubKey("pushvnc5")

        Catch ex As Exception

        End Try

        PushVNCNode = PushPathFolder

        DW("FastPushDir: " & PushVNCNode)

        Dim UtilitiesPath As String
        Dim CommonPath As String

        UtilitiesPath = PushVNCNode & "\utils"
        CommonPath = PushVNCNode & "\common"


        Try
            DW("Copying " & RegFilePath & " to " & MyProfileFolder & "\" & MyProfileName & ".orig.reg")
            ' Overwrite is off, so once an .orig.reg exists, later runs throw here and the first
            ' copy is kept.
            File.Copy(RegFilePath, MyProfileFolder & "\" & MyProfileName & ".orig.reg")
        Catch ex As Exception

        End Try

        ''read our settings from the regfile
        Dim TextFileReader As StreamReader
        ' If the read fails, Settings stays unset and the tmp files get whatever Replace returns
        ' for it.
        Try
            DW("Reading " & RegFilePath)
            TextFileReader = New StreamReader(RegFilePath)
            Settings = TextFileReader.ReadToEnd()
            TextFileReader.Close()
        Catch ex As Exception
            DW("Error reading " & RegFilePath & " " & ex.ToString)
        End Try

        ' This must match the header text written by CreateRegFile exactly, since the binary
        ' Replace below is case-sensitive. If WriteFinalRegfile already renamed the key for the
        ' "TightVNC" flavor, each tmp file is an unchanged copy.
        AppKey = "HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\temp"

        ''copy the REG files to the Profile folder.
        ''Change the AppKey to the correct version for each user.

        Dim BatchFile As New IO.StreamWriter(My.Computer.FileSystem.SpecialDirectories.Temp & "\vncscan.cmd", False)
        '' Ok, so bridging server 2003 2000 XP and Vista starts with a giant mess.
        ''Let me explain.
        ''In vista and above, The registry is curiously different, when accessed by an app
        ''like vncscan and a service like the windows update service.
        ''Apps have access to the HKCU of the logged in user, and the
        ''HKLM of the conventional registry is, I think, redirected to ~software and ~software64
        ''Services don't have access to a logged in user, vista and above, and we have to change the
        ''way this works to access hklm/software normally.

        ''work around UAC and uac virtualisation.
        ''The batch file is there
        ''to allow regedit to write the hklm keys required by
        ''UAC VIRTUALISED UNPROTECTED ADMIN.
        Dim RunRegEdit As String = ""
        ' With i = 2 the header becomes ...\VNCScan\pushvnc2, the file is tmp2.reg, and the batch
        ' line runs regedit /s on it.
        For i = 1 To 3
            Dim TargetStr As String
            Try
                TargetStr = Replace(Settings, AppKey, "HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\pushvnc" & i, 1, -1, CompareMethod.Binary)
                DW("writing1 " & MyProfileFolder & "\" & "tmp" & i & ".reg")
                Dim regfile As New StreamWriter(MyProfileFolder & "\" & "tmp" & i & ".reg")
                regfile.Write(TargetStr)
                regfile.Close()
            Catch ex As Exception
            End Try
            DW("Running regedit /s """ & MyProfileFolder & "\" & "tmp" & i & ".reg""")
            BatchFile.WriteLine(Environment.SystemDirectory & "\regedit.exe" & " /s """ & MyProfileFolder & "\" & "tmp" & i & ".reg""")

        Next

        BatchFile.Flush()
        BatchFile.Close()

        ''run the batch...

        MsgBox("You may be prompted for authentication from UAC so that the registry access can happen", MsgBoxStyle.Information)
        Try
            ' Waits for this batch to finish before the batch file is rewritten below; the second
            ' Shell also waits for its batch to finish.
            Shell(My.Computer.FileSystem.SpecialDirectories.Temp & "\vncscan.cmd", AppWinStyle.Hide, True)
        Catch ex As Exception

        End Try

        DW("Trying " & MyProfileFolder & "\" & "tmp4.reg")
        Dim TargetStr4 As String = Replace(Settings, AppKey, "HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\pushvnc4", 1, -1, CompareMethod.Binary)
        ' There is no Try here, so a write failure leaves WriteIniFiles.
        Dim regfile4 As New StreamWriter(MyProfileFolder & "\" & "tmp4.reg")
        regfile4.Write(TargetStr4)
        regfile4.Close()

        Dim TargetStr5 As String = Replace(Settings, AppKey, "HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\pushvnc5", 1, -1, CompareMethod.Binary)
        Dim regfile5 As New StreamWriter(MyProfileFolder & "\" & "tmp5.reg")
        regfile5.Write(TargetStr5)
        regfile5.Close()

        ''Yeah, we can run the bat file at the end again, to make regedit as system write tmp4 and tmp5
        ''tmp4 and tmp5 are portable only INI files for UVNC in portable mode.
        BatchFile = New IO.StreamWriter(My.Computer.FileSystem.SpecialDirectories.Temp & "\vncscan.cmd", False)
        BatchFile.WriteLine(Environment.SystemDirectory & "\regedit" & " /s """ & MyProfileFolder & "\" & "tmp4.reg""")
        BatchFile.WriteLine(Environment.SystemDirectory & "\regedit" & " /s """ & MyProfileFolder & "\" & "tmp5.reg""")
        BatchFile.Flush()
        BatchFile.Close()


        ' Wait=True blocks until the tmp4/tmp5 import exits, before WriteFile runs.
        Shell(My.Computer.FileSystem.SpecialDirectories.Temp & "\vncscan.cmd", AppWinStyle.Hide, True)

        WriteFile()

    End Sub

    Private Sub CreateRegFile()
        ''create the REG file we are going to use

        Dim mypal As String

        ' LCase makes the match case-insensitive, and any other item, including none, falls to
        ' Case Else. Every branch writes the same temp-key header, which AppendSetting extends.
        Select Case LCase(cmbVNCVersion.SelectedItem)

            Case "realvnc4"
                mypal = "SOFTWARE\RealVNC\WinVNC4"
                mPath = MyProfileFolder & "\settings.reg"
                RegFile = "REGEDIT4" & vbCrLf & vbCrLf & "[HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\temp]" & vbCrLf

            Case "tightvnc"
                mypal = "SOFTWARE\TightVNC\Server"
                mPath = MyProfileFolder & "\settings.reg"
                RegFile = "REGEDIT4" & vbCrLf & vbCrLf & "[HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\temp]" & vbCrLf

            Case Else
                mypal = "SOFTWARE\orl\winvnc3\default"
                mPath = MyProfileFolder & "\settings.reg"
                RegFile = "REGEDIT4" & vbCrLf & vbCrLf & "[HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\temp]" & vbCrLf

        End Select

        Try
            Dim regfile As New StreamWriter(mPath)
            regfile.Write(Me.RegFile)
            regfile.Close()
        Catch ex As Exception
            DW("Error writing " & mPath & " - " & ex.ToString)

        End Try


    End Sub

    Private Sub WriteFinalRegfile(ByVal Path As String)

        Try
            ' This is an exact, case-sensitive compare, unlike the lower-cased match in
            ' CreateRegFile.
            If Flavor = "TightVNC" Then
                RegFile = Replace(RegFile, "HKEY_LOCAL_MACHINE\SOFTWARE\VNCScan\temp", "HKEY_LOCAL_MACHINE\SOFTWARE\TightVNC\server")
            End If

            Dim s As New StreamWriter(Path)
            DW("Creating Regfile at " & Path)

            s.Write(RegFile)
            s.Flush()
            s.Close()

        Catch ex As Exception
            DW("Error creating the reg file! " & ex.ToString())

        End Try

    End Sub

    ''''' this sub will write the setting into the registry file we are copying
    ''' AddToRegFile(mapping.Key, mapping.Type, mapping.Value) in other words
    ''' is a single setting add to regfile or registry entry
    Private Sub AppendSetting(ByVal Key As String, ByVal Type As String, ByVal Value As String)

        ''save settings to the settings file and set to true and false instead of
        ''0's and 1's.

        Dim TrueFalseValue As String
        TrueFalseValue = Value
        Dim HexValue As String
        ' "1" and "0" become True/False only for the settings file. The registry file still gets
        ' the raw Value, e.g. dword:1.
        Select Case Value
            Case "1"

                TrueFalseValue = "True"

            Case "0"

                TrueFalseValue = "False"

            Case Else


        End Select

        ''encrypt passwords
        If LCase(Key) = "password" Then
            ' The settings file gets Encrypt of the plain password, so this must run before Value
            ' is replaced on the next line; the registry file only ever gets the Password() form.
            TrueFalseValue = Encrypt(Value, "ENCRYPTION_KEY_PLACEHOLDER")
            Value = Password(Value)

        End If

        If LCase(Key) = "passwordviewonly" Then
            TrueFalseValue = Encrypt(Value, "ENCRYPTION_KEY_PLACEHOLDER")
            Value = Password(Value)

        End If

        If LCase(Key) = "controlpassword" Then
            TrueFalseValue = Encrypt(Value, "ENCRYPTION_KEY_PLACEHOLDER")
            Value = Password(Value)

        End If

        '' this differs in the importReg file from the custom reg file.
        ''write the setting out to the regfile
        Select Case UCase(Type)

            Case "REG_SZ"

                RegFile = RegFile & """" & Key & """" & "=" & """" & Value & """" & vbCrLf

            Case "REG_DWORD"

                ' Hex(Val("255")) gives "FF", written as dword:FF. A non-numeric Value leaves
                ' HexValue unset, so the line ends at "dword:".
                If IsNumeric(Value) = True Then
                    HexValue = Hex(Val(Value))
                End If

                RegFile = RegFile & """" & Key & """" & "=" & "dword:" & HexValue & vbCrLf

            Case "REG_BINARY"

                ' Value is written verbatim and must already be comma-separated hex bytes. An
                ' unmatched Type adds no registry line but is still saved below.
                RegFile = RegFile & """" & Key & """" & "=" & "hex:" & Value & vbCrLf

        End Select

        ''save the key to the settings file for VncScan
        SettingsFile.SaveSettingStr("Settings", Key, TrueFalseValue)


    End Sub

    Private Function Password(ByVal _Password As String) As String
        ' Index 16 gives 17 bytes; Password reads indices 0 to 15.
        Dim EncryptedData(16) As Byte

        vncEncryptPasswd(EncryptedData, _Password)
        ' This covers only the lines after it, not the DLL call above.
        On Error Resume Next
        ' Password starts as Nothing, which & treats as "". The result is 8 two-character pairs
        ' joined by 7 commas, 23 characters in all.
        Password = Password & Chr(EncryptedData(0)) & Chr(EncryptedData(1))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(2)) & Chr(EncryptedData(3))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(4)) & Chr(EncryptedData(5))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(6)) & Chr(EncryptedData(7))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(8)) & Chr(EncryptedData(9))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(10)) & Chr(EncryptedData(11))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(12)) & Chr(EncryptedData(13))
        Password = Password & ","
        Password = Password & Chr(EncryptedData(14)) & Chr(EncryptedData(15))

    End Function


End Class
