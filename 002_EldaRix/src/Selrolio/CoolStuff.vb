' Gathers small machine and network helpers: reading the Windows directory through a kernel32
' call, forward and reverse name resolution that fall back to the input on any error, a password
' encoder that wraps a native library routine and joins its output bytes into a string, and a
' routine that registers the tspkg and credssp.dll security providers through WMI registry calls.
' The helpers are independent of each other; EnableNLA alone touches shared state, forcing the
' ShouldDebug flag on and putting the caller's value back in its Finally block.
Imports EldaRix.Selrolio
Imports System.Security.Cryptography

Namespace Selrolio
Public Class CoolStuff

    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias _
    "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer


    ''' <summary>
    ''' The API writes the path into the preallocated 250-space buffer and returns its length, so
    ''' Left keeps only the written part; for a return of 10 such as "C:\Windows" the trailing 240
    ''' spaces are dropped, and a return of 0 yields an empty string.
    ''' </summary>
    Public Function LocalWinDir() As String
        Dim r As Integer, Buffer As String
        Buffer = Space$(250)
        r = GetWindowsDirectory(Buffer, 250)
        LocalWinDir = Left$(Buffer, r)
    End Function


    ''' <summary>
    ''' Reverse lookup of an address; any lookup failure returns the input unchanged, so callers
    ''' always get a printable name.
    ''' </summary>
    Public Shared Function ResolveToHostName(ByVal IP As String) As String
        Try
            ResolveToHostName = System.Net.Dns.Resolve(IP).HostName
        Catch eIP As Exception
            ResolveToHostName = IP
        End Try
    End Function

    ''' <summary>
    ''' Forward lookup that returns the first address in the resolved list; failures, including an
    ''' empty list whose index 0 throws, fall into the Catch and return the input unchanged.
    ''' </summary>
    Public Shared Function ResolveToIP(ByVal HostName As String) As String
        Dim ip() As Net.IPAddress
        Try
            Dim strHostName As String = System.Net.Dns.GetHostName()
            Dim iphe As System.Net.IPHostEntry = Net.Dns.GetHostByName(HostName)
            'Get the first IP Address in the list
            ip = iphe.AddressList
            ResolveToIP = ip(0).ToString
        Catch eH As Exception
            ResolveToIP = HostName
        End Try
    End Function
    ' Encrypt password. Example:
    ' Store encrypted password to encryptedPasswd variable
    '   encryptedPasswd = VNCEncryptedPassword("password")


    Public Function VNCEncryptedPassword(ByVal PlainTxtPass As String) As String
        ' Declaring with upper bound 16 gives 17 bytes, indexes 0 to 16, for the native routine to
        ' fill.
        Dim encryptedPasswd(16) As Byte
        Dim Index As Integer
        Dim NumOfBytes As Integer

        Try

            vncEncryptPasswd(encryptedPasswd, PlainTxtPass)
            ' UBound is 16 here, so the loop appends 17 characters, one per byte via Chr.
            NumOfBytes = UBound(encryptedPasswd)

            For Index = 0 To NumOfBytes
                VNCEncryptedPassword = VNCEncryptedPassword & (Chr(encryptedPasswd(Index)))
            Next

        Catch ex As Exception
            Throw
        End Try

    End Function
    ' Encrypt and decrypt passwords.
    ' The functions are located in the vp.dll component.

    Private Declare Ansi Function vncEncryptPasswd Lib "vp.dll" _
    (ByVal encryptedPasswd As Byte(), ByVal _passwd As Char()) As String

    Private Declare Ansi Function vncDecryptPasswd Lib "vp.dll" _
        (ByVal encryptedPasswd As Char()) As String

    ''' <summary>
    ''' Creates an RSA provider with a fresh key pair and exports only its public parameters, since
    ''' the argument False excludes private ones.
    ''' </summary>
    Public Sub GenerateKeys()
        Dim Rsa As RSACryptoServiceProvider = New RSACryptoServiceProvider

        Dim RsaKeys As RSAParameters = Rsa.ExportParameters(False)
    End Sub

    ''' <summary>
    ''' Signed 32-bit form of the local-machine hive identifier that StdRegProv methods take as
    ''' their first argument.
    ''' </summary>
    Private Const HKEY_LOCAL_MACHINE = -2147483646
    Public Shared Sub EnableNLA()

        Dim objWMIService, objReg, objItem, colItems, strComputer, strKeyPath, arrValues, strValueName, blnFound, strOpSysVersion, strServicePack, strProviderList, blnNeedToModifyProviderList, strPolicyPath, strPolicyValue, i, UBound_arrValues
        Dim blnOldShouldDebug As Boolean

        Try
            ' The caller's flag is saved before forcing it on; the Finally block restores it even
            ' after the early Exit Sub paths below.
            blnOldShouldDebug = ShouldDebug
            ShouldDebug = True

            'http://stackoverflow.com/questions/165451/writing-a-string-array-to-the-registry-with-vbscript

            strKeyPath = "SYSTEM\CurrentControlSet\Control\Lsa"
            strValueName = "Security Packages"
            strPolicyPath = "SYSTEM\CurrentControlSet\Control\SecurityProviders"
            strPolicyValue = "SecurityProviders"
            strComputer = "."
            blnNeedToModifyProviderList = False
            blnFound = False
            objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & _
             strComputer & "\root\cimv2")

            ' Each returned row overwrites the two variables, so the last row's version and
            ' service pack are the ones checked.
            colItems = objWMIService.ExecQuery("SELECT * FROM Win32_OperatingSystem")
            For Each objItem In colItems
                strOpSysVersion = objItem.Version
                strServicePack = objItem.ServicePackMajorVersion

            Next

            If Left(strOpSysVersion, 3) = "5.1" Then
                ' WinXP
            Else
                DW("This script is only intended for Windows XP.")
                Exit Sub
            End If

            ' A service pack below 3 stops the routine before any registry access.
            If strServicePack < 3 Then
                DW("Please install the latest Windows XP Service Pack from Windows Update.")
                Exit Sub
            End If

            objReg = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & _
             strComputer & "\root\default:StdRegProv")

            objReg.GetMultiStringValue(HKEY_LOCAL_MACHINE, strKeyPath, _
             strValueName, arrValues)

            ' If the read failed and left arrValues empty, UBound throws and the Catch reports the
            ' error.
            UBound_arrValues = UBound(arrValues)
            For i = 0 To UBound_arrValues

                If arrValues(i) = "tspkg" Then
                    blnFound = True
                End If
            Next

            If blnFound = True Then
                DW("tspkg already added to HKLM\SYSTEM\CurrentControlSet\Control\Lsa")
            Else
                ' Grows the array by one slot while keeping existing entries; with three entries
                ' (upper bound 2) "tspkg" lands at index 3.
                ReDim Preserve arrValues(UBound_arrValues + 1)
                arrValues(UBound_arrValues + 1) = "tspkg"
                ' StdRegProv returns 0 on success, so any other value is treated as a failed write
                ' and stops before the second key is touched.
                If objReg.SetMultiStringValue(HKEY_LOCAL_MACHINE, strKeyPath, _
                 strValueName, arrValues) <> 0 Then
                    MsgBox("Could not write HKLM\SYSTEM\CurrentControlSet\Control\Lsa. Please run as administrator.")
                    Exit Sub
                End If
                ' Set after either successful write so the restart notice at the end appears only
                ' when something was changed.
                blnNeedToModifyProviderList = True
            End If

            objReg.GetStringValue(HKEY_LOCAL_MACHINE, strPolicyPath, _
             strPolicyValue, strProviderList)

            ' InStr returns 0 when the name is absent; for "schannel.dll" the new value becomes
            ' "schannel.dll, credssp.dll".
            If InStr(strProviderList, "credssp.dll") = 0 Then
                strProviderList = strProviderList & ", credssp.dll"
                If objReg.SetStringValue(HKEY_LOCAL_MACHINE, strPolicyPath, _
                 strPolicyValue, strProviderList) <> 0 Then
                    MsgBox("Could not write HKLM\SYSTEM\CurrentControlSet\Control\SecurityProviders. Please run as administrator.")
                    Exit Sub
                End If
                blnNeedToModifyProviderList = True
            Else
                DW("credssp.dll already added to HKLM\SYSTEM\CurrentControlSet\Control\SecurityProviders")
            End If

            If blnNeedToModifyProviderList = True Then
                DW("Settings updated. You will need to restart for the changes to become active.")
                MsgBox("Changes have been made to your PC to allow connections to RDP computers using Network Level Authentication.  You will need to reboot for this change to take effect.  For more information please see http://bit.ly/rdp7nla.")

            End If

            ' Releases the WMI objects on the normal path; early exits leave them to be collected
            ' instead.
            objReg = Nothing
            objWMIService = Nothing

        Catch ex As Exception
            ' Only on Windows XP, the system this routine serves, is the user told; elsewhere it is logged.
            If Left(strOpSysVersion, 3) = "5.1" Then MsgBox("Network Level Authentication could not be enabled: " & ex.Message) Else DW("Network Level Authentication could not be enabled: " & ex.Message)
        Finally
            ShouldDebug = blnOldShouldDebug
        End Try
    End Sub


End Class
End Namespace
