Imports System.Text
Imports System.Windows.Forms
Imports System.Management
''' <summary>
''' Helpers for string encryption, local address lookup, NetBIOS queries and finding logged-on users
''' through WMI.
''' </summary>
Public Class clsGeneral


    ''' <summary>
    ''' Reverses Encrypt. The key is the 16-byte MD5 hash of the ASCII password, used as two-key
    ''' TripleDES in ECB mode with the provider's default padding. Input that is not Base64 throws
    ''' before the Try. A wrong password or corrupt data returns an empty string.
    ''' </summary>
    Public Shared Function Decrypt(ByVal sToDecrypt As String, ByVal Password As String) As String

        Dim inputByteArray() As Byte
        Dim returnStr As String

        inputByteArray = Convert.FromBase64String(sToDecrypt)
        Try
            Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            Dim keyArray() As Byte = hashmd5.ComputeHash((System.Text.ASCIIEncoding.ASCII.GetBytes(Password)))

            Dim tDESalg As New System.Security.Cryptography.TripleDESCryptoServiceProvider()
            tDESalg.Key = keyArray
            tDESalg.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim cTransform As System.Security.Cryptography.ICryptoTransform = tDESalg.CreateDecryptor()
            returnStr = System.Text.ASCIIEncoding.ASCII.GetString(cTransform.TransformFinalBlock(inputByteArray, 0, inputByteArray.Length))

        Catch ex As Exception
            returnStr = String.Empty
        End Try
        Return returnStr
    End Function

    Public Shared Function Encrypt(ByVal sToEncrypt As String, ByVal Password As String) As String

        Dim inputByteArray() As Byte
        Dim returnStr As String

        ' Characters outside ASCII become "?" and cannot be restored. "abc" (3 bytes) pads to one
        ' 8-byte block, which gives 12 Base64 characters.
        inputByteArray = Encoding.ASCII.GetBytes(sToEncrypt)
        Try
            Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            Dim keyArray() As Byte = hashmd5.ComputeHash((System.Text.ASCIIEncoding.ASCII.GetBytes(Password)))

            Dim tDESalg As New System.Security.Cryptography.TripleDESCryptoServiceProvider()
            tDESalg.Key = keyArray
            tDESalg.Mode = System.Security.Cryptography.CipherMode.ECB
            ' Any failure returns an empty string instead of throwing.
            returnStr = Convert.ToBase64String(tDESalg.CreateEncryptor().TransformFinalBlock(inputByteArray, 0, inputByteArray.Length))
        Catch ex As Exception
            returnStr = String.Empty
        End Try
        Return returnStr
    End Function

    ''' <summary>
    ''' Gets the local IP Address
    ''' </summary>
    ''' <returns>Local IP Address</returns>
    Public Shared Function GetLocalIPAddress() As String
        Dim LocalhostName As String
        Dim LocalIPAddresses() As Net.IPAddress

        'Get hostname of the local machine
        Try
            LocalhostName = Net.Dns.GetHostName()

            'Get all IP Addresses of the local host
            LocalIPAddresses = Net.Dns.GetHostByName(LocalhostName).AddressList
            ' Only the first entry of the host's address list is returned. Any lookup failure
            ' gives an empty string.
            Return LocalIPAddresses(0).ToString

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Determines whether a valid IP address exists.
    ''' </summary>
    ''' <param name="_IPAddress">IP Address to check for validity.</param>
    ''' <returns>
    ''' True if valid; otherwise, false.
    ''' </returns>
    Public Shared Function IsRealIP(ByVal _IPAddress As String) As Boolean

        Try
            Dim addr As System.Net.IPAddress
            addr = System.Net.IPAddress.Parse(_IPAddress)

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Function NBTStatInfo(ByVal ip As String) As String
        Dim proc As Process = Nothing

        Try
            Dim addr As Net.IPAddress = Nothing
            ' Null or unparsable input returns Nothing without starting a process.
            If ip Is Nothing OrElse Not Net.IPAddress.TryParse(ip, addr) Then
                Return Nothing
            End If

            proc = New Process
            Dim cmdPath As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
            cmdPath &= "\cmd.exe"
            proc.StartInfo.FileName = cmdPath

            ' The parsed address is formatted again rather than passing the raw string, so only a
            ' normalised address reaches the command line.
            proc.StartInfo.Arguments = String.Format("/C nbtstat -A {0}", addr.ToString)

            proc.StartInfo.RedirectStandardOutput = True
            proc.StartInfo.UseShellExecute = False
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

            proc.Start()
            ' Waits at most one second. ReadToEnd then blocks until nbtstat closes its output.
            proc.WaitForExit(1000)
            Return proc.StandardOutput.ReadToEnd()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            Return Nothing

        Finally
            If proc IsNot Nothing Then
                proc.Dispose()
                proc = Nothing
            End If
        End Try
    End Function

    Function LoggedOnUser(ByVal MyComputer As String, ByVal UserName As String, ByVal Password As String, ByVal GroupName As String) As ArrayList
        Dim Users As New ArrayList
        Dim options As New System.Management.ConnectionOptions
        'my remote computer machine name or other
        Dim computer As String = "\\" + MyComputer + "\root\cimv2"
        Dim UserResult As ManagementScope

        Dim user As String
        ' GetUserName must return at least two elements, a user name and a password. If either is
        ' empty, the scope connects with the current credentials.
        Dim results() As String = GetUserName(GroupName, MyComputer)

        If results(0) <> "" And results(1) <> "" Then
            options.Username = results(0)
            options.Password = results(1)
            UserResult = New ManagementScope(computer, options)
        Else
            UserResult = New ManagementScope(computer)
        End If


        Dim objQuery As Management.SelectQuery
        objQuery = New Management.SelectQuery("SELECT * FROM Win32_Process")
        Dim objSearch As System.Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher(UserResult, objQuery)

        For Each _Comp As Management.ManagementObject In objSearch.Get()
            ' Each explorer.exe process stands for an interactive session. Two sessions of one
            ' user add the name twice.
            If Trim(CStr(_Comp.Properties("Name").Value)) = "explorer.exe" Then

                Try
                    Dim parms As Object() = New [Object](2) {}
                    ' GetOwner fills its out arguments into parms, with the user name at index 0.
                    Dim retval As Object = _Comp.InvokeMethod("GetOwner", parms)
                    If 0 < UBound(parms) Then
                        user = CType(parms(0), String)
                    End If
                    Users.Add(user)

                Catch ex As Exception

                End Try

            End If
        Next

        Return Users
    End Function


End Class

''' <summary>
''' Loads the computer list as the section names of a vncscan-rooted XML file.
''' </summary>
Public Class clsImportComputers

    Private Computers As ArrayList
    Dim srcFile As String         'Variables used to create the new instance
    Dim DestGroup As String        'of this object.

    Public Sub New(ByVal FileName As String, ByVal _DestGroup As String)
        srcFile = FileName
        DestGroup = _DestGroup

    End Sub


    Public Function ImportComputers() As Boolean

        ImportComputers = False
        Computers = New ArrayList
        Dim m_xdoc As clsXML.Settings = New clsXML.Settings("vncscan", srcFile)
        ' This replaces the list created above. The method returns True whenever the load does not
        ' throw.
        Computers = m_xdoc.GetSectionNamesAL


        Return True

    End Function
End Class

''' <summary>
''' Writes the stored settings of a list of lComputer items to one vncscan XML file, one section per
''' host.
''' </summary>
Public Class ExportComputers
 Private Computers As ArrayList
    Private DestFolder As String
    Private GroupName As String


    Public Sub New(ByVal _computers As ArrayList, ByVal _GroupName As String, ByVal _destFolder As String)

        Computers = New ArrayList
        ' Keeps the caller's list, so later changes to it show up in WriteFile.
        Computers = _computers

        DestFolder = _destFolder
        GroupName = _GroupName
        If DestFolder = "" Then

            ' With no destination, group "Lab" gives "<startup folder>\Lab ComputerExport.xml".
            DestFolder = Application.StartupPath & "\" & GroupName & " ComputerExport.xml"

        End If

    End Sub


    ''' <summary>
    ''' Writes the xml file.
    ''' </summary>
    ''' <returns>String, the path to the destination file</returns>
    Public Function WriteFile() As String


        Dim sClientsPath As String = GetClientsPath()
        Dim ComputerSettings As clsXML.Settings = New clsXML.Settings("vncscan", DestFolder)
        Dim i As Integer
        Dim destfile As String
        Dim clientsFile As clsXML.Settings = New clsXML.Settings("vncscan", sClientsPath & "\" & GroupName & ".xml")
        Dim Computer As lComputer
        'Create a section for the computer and details
        Dim j As Integer
        Dim settings(,) As String

        Try

            For i = 0 To Computers.Count - 1
                Computer = Computers.Item(i)
                ' AccessDb chooses the Access table. Otherwise the group's own XML file in the
                ' clients folder is used.
                If AccessDb Then
                    settings = GetSettingAllDB(Computer.HostName)
                Else
                    settings = clientsFile.GetSettingAll(Computer.HostName)
                End If
                For j = 0 To UBound(settings)
                    ' Pairs with an empty name or value are not written.
                    If settings(j, 0) <> "" And settings(j, 1) <> "" Then
                        ComputerSettings.SaveSettingStr(Computer.HostName, settings(j, 0), settings(j, 1))
                    End If
                Next

            Next

        Catch ex As Exception

        End Try


        destfile = DestFolder

        Try
            ComputerSettings.SaveDocument()
            ComputerSettings.Dispose()
            clientsFile.Dispose()
        Catch ex As Exception

        End Try

        ' The path is returned even when saving fails.
        Return destfile


    End Function

    ''' <summary>
    ''' The computer's row of tblComputers as (column, value) pairs.
    ''' </summary>
    Private Function GetSettingAllDB(ByVal HostName As String) As String(,)
        Dim cnn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PS.databasepath & ";Persist Security Info=False")
        Dim da As New System.Data.OleDb.OleDbDataAdapter()
        ' OleDb binds "?" by position, so GroupName must be added before HostName.
        da.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM tblComputers WHERE GroupName = ? AND HostName = ?", cnn)
        da.SelectCommand.Parameters.AddWithValue("?", If(GroupName, ""))
        da.SelectCommand.Parameters.AddWithValue("?", If(HostName, ""))
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            ' A failed query is logged and leaves the table empty, which gives the empty result
            ' below.
            DW(ex.ToString)
        Finally
            cnn.Close()
        End Try
        If dt.Rows.Count = 0 Then
            ' A 0-by-2 array has UBound -1, so the loop in WriteFile runs zero times for an
            ' unknown host.
            Dim none(-1, 1) As String
            Return none
        End If
        ' Only the first matching row is used. Row (f, 0) holds the column name and (f, 1) the
        ' value as text.
        Dim values(dt.Columns.Count - 1, 1) As String
        For f As Integer = 0 To dt.Columns.Count - 1
            values(f, 0) = dt.Columns(f).ColumnName
            values(f, 1) = dt.Rows(0)(f).ToString
        Next
        Return values
    End Function

    ''' <summary>
    ''' Returns an empty string whatever the object's state.
    ''' </summary>
    Public Function GetXML() As String

        Return ""
    End Function

End Class
