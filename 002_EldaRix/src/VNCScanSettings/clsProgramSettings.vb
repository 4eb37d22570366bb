' Keeps the program's options as named text values in the "VNCScan_Options" section of an XML
' settings document held by clsXML.Settings. It also reads group, profile and company data from
' folders, a Jet OLE DB database file or a group XML file. Most option properties go through
' GetSetting and SetSetting, where an empty string means the option is unset, and each getter
' supplies its own default or conversion. Option Strict Off matters here, because many Boolean and
' Integer getters depend on implicit conversion from the stored text. MyPath names the settings
' file; New, Refresh, ChangeSettingsPath and the SettingsPath setter each rebuild the document
' object from it, and Flush saves the current one. ShouldDebug uses a marker file and
' DisableDNSCheck the registry instead of the document.
Option Strict Off
Option Explicit On
Imports System.Management
Imports System
Imports System.IO
Imports System.IO.Directory


Namespace VNCScanSettings
Public Class clsProgramSettings
    ''' <summary>
    ''' Full path of the XML settings file; every rebuild of _settings binds to this path, and
    ''' DataPath derives the data folder from it.
    ''' </summary>
    Private MyPath As String

    ''' <summary>
    ''' Document object behind GetSetting, SetSetting, GroupsPathExists, GroupsFilePath and Flush;
    ''' it is replaced rather than edited whenever the settings path changes.
    ''' </summary>
    Private _settings As clsXML.Settings

    ''' <summary>
    ''' Cache for MinimizeToTray: empty until that setter runs once in this instance, after which
    ''' the getter returns it without reading the document. Refresh and ChangeSettingsPath do not
    ''' clear it, so the cached value outlives a switch of settings file.
    ''' </summary>
    Private _minimizetotray As String = ""
    Private _ProfilePath As String

    Private _GroupsPath As String
    Private _ScriptEngine As String
    Private _PushPath As String
    Private _VNCPath As String
    Private _LastGroup As String
    Private _CheckForUpdates As String
    Private _ShowUpdateNotice As String
    Private _LastRun As String
    Private _RDP_Resolution As String
    Private _ShowDefaultHomePageOnStart As String
    Private _BackgroundInterval As String
    Private _NextUpdate As String
    Private _DatabasePath As String
    Private _WindowState As String
    Private _Window_Height As String
    Private _Window_Width As String
    Private _MFState As String
    Private _SettingsPath As String
    Private _SettingsRoot As String
    Private _ScriptsRoot As String
    Private _LastProfle As String
    Private _NoDeplyicons As String
    Private _PingFirst As String
    Private _DefaultHomepage As String
    Private _DomtResolveDNS As String
    Private _UseIP As String
    Private _Password As String
    Private _UseWindowsLogon As String
    Private _msLoginName As String
    Private _msLoginPassword As String
    Private _ThreadedBackgroundScan As String
    Private _SMTPSSL As String
    Private _SMTPPort As String
    Private _RDP_FullScreen As String
    Private _RDP_CompressData As String
    Private _RDP_CacheBitmaps As String
    Private _STMPServer As String
    Private _FromAddress As String
    Private _RDP_NLA As String
    Private _RDP_Login As String
    Private _RDP_Password As String
    Private _RDP_RedirectPorts As String
    Private _RDP_RedirectPrinters As String
    Private _RDP_RedirectDrives As String
    Private _RDP_SmootheScroll As String
    Private _RDP_Reconnect As String
    Private _RDP_MaxAttempts As String
    Private _BackgroundScan As String
    Private _BackupCount As String
    Private _Switches As String
    Private _ShowStatus As String
    Private _WindowsUserName As String
    Private _WindowsPassword As String
    Private _RDPPort As String
    Private _LastFlavor As String
    Private _VisibleButtons As String
    Private _DeployDriver As String
    Private _iPassword As String
    Private _SMTP_User As String
    Private _SMTP_Password As String
    Private _TabbedRDP As String
    Private _dontResolveDNS As String
    Private _UseCustomIcons As String
    Private _KGFound As String

    Private _PassbookInit As String
    ''' <summary>
    ''' Replaces the document object with a new one bound to MyPath. The SettingsPath setter changes
    ''' MyPath first and then calls this, so its later writes land in the new file.
    ''' </summary>
    Sub Refresh()
        _settings = New clsXML.Settings("Settings", MyPath)
        _settings.XMLFileName = MyPath
    End Sub


    ''' <summary>
    ''' The document object is built straight away from the given path, so every property can be
    ''' used without a separate load call.
    ''' </summary>
    Sub New(ByVal settingsPath As String)
        MyPath = settingsPath
        _settings = New clsXML.Settings("Settings", MyPath)
        _settings.XMLFileName = MyPath
    End Sub


    ''' <summary>
    ''' Takes the same steps as the SettingsPath setter, except that nothing is written into the new
    ''' document, so its own SettingsPath entry keeps whatever the file already holds.
    ''' </summary>
    Sub ChangeSettingsPath(ByVal NewPath As String)
        MyPath = NewPath
        _settings = New clsXML.Settings("Settings", MyPath)
        _settings.XMLFileName = MyPath
    End Sub
    ''' <summary>
    ''' Reports whether any non-empty entry in the GroupPaths section has its file directly inside
    ''' iPath; column 0 holds the entry name and column 1 the file path. For example the row
    ''' ("Sales", "C:\g\sales.xml") matches iPath "C:\g" but not "C:\g\", because the directory part
    ''' is compared as an exact string.
    ''' </summary>
    Public Function GroupsPathExists(ByVal iPath As String) As Boolean
        Dim arrDomains As String(,) = _settings.GetSettingAll("GroupPaths")
        Dim i As Integer
        Dim retval As Boolean = False
        ' UBound without a dimension argument gives the last row index of the two-dimensional
        ' array.
        For i = 0 To UBound(arrDomains)
            Try


                ' A row whose path makes GetDirectoryName throw is skipped by the empty Catch
                ' instead of ending the scan. The loop continues after a match, so the result only
                ' says whether any row matched.
                If arrDomains(i, 0) <> "" And Path.GetDirectoryName(arrDomains(i, 1)) = iPath Then
                    retval = True
                End If
            Catch ex As Exception

            End Try
        Next i
        Return retval

    End Function

#Region "Helper"
    ''' <summary>
    ''' Lists company names from the data folder under PS.SettingsRoot by stripping the prefix and
    ''' the extension from the file names; for example "Company_North.xml" yields "North".
    ''' </summary>
    Public Function EnumerateCompanyNames() As String()
        Dim _sDir As DirectoryInfo = New DirectoryInfo(PS.SettingsRoot + "\data")
        Dim fI As FileInfo() = _sDir.GetFiles("Company_*.*")
        Dim Founds() As String
        Dim i As Integer

        ' The array gets one more slot than there are files, and slots for files that fail the
        ' check below stay Nothing, so callers receive Nothing entries, the last slot always among
        ' them.
        ReDim Founds(UBound(fI) + 1)

        For i = 0 To UBound(fI)

            ' The wildcard pattern also lets through other extensions, so the extension and the
            ' eight-character prefix are checked again here; the extension must equal ".xml"
            ' exactly.
            If fI(i).Extension = ".xml" And Left(fI(i).Name, 8) = "Company_" Then
                ' Replace removes every occurrence, not only the leading prefix, so a name that
                ' contains "Company_" or ".xml" again in its middle is shortened there as well.
                Founds(i) = Replace(fI(i).Name, "Company_", "")
                Founds(i) = Replace(Founds(i), ".xml", "")
            End If

        Next

        Return Founds

    End Function

    ''' <summary>
    ''' Returns the path stored for Name in the GroupPaths section, or an empty string when the
    ''' entry is missing or the lookup throws.
    ''' </summary>
    Function GroupsFilePath(ByVal Name As String) As String
        Dim strRet As String = ""
        Try
            strRet = _settings.GetSettingStr("GroupPaths", Name, "")
        Catch ex As Exception

        End Try
        Return strRet
    End Function
    ''' <summary>
    ''' Sets VNCPath to vncviewer.exe, looking first in the application's startup folder and
    ''' otherwise asking the user to pick the file.
    ''' </summary>
    Public Sub FindVNCPath()
        Dim path As String = System.Windows.Forms.Application.StartupPath & "\vncviewer.exe"
        If System.IO.File.Exists(path) Then
            VNCPath = path
        Else

            DW("Need to locate vncviewer.exe")
            Dim dlg As New OpenFileDialog
            dlg.FileName = ""
            dlg.DefaultExt = ".exe"
            dlg.InitialDirectory = Application.StartupPath
            dlg.Title = "Please locate vncviewer.exe"
            ' The dialog result is not checked. Cancelling leaves FileName empty, which fails the
            ' File.Exists test below and leads to the program ending.
            dlg.ShowDialog()
            Dim NewLocation As String = dlg.FileName

            If System.IO.File.Exists(NewLocation) Then
                VNCPath = NewLocation
            Else
                ' End stops the whole application at once, so no caller code after FindVNCPath
                ' runs when no viewer file is chosen.
                MsgBox("Program can not run without vncviewer.exe.  It is freely available from http://www.vendor.example/viewer.")
                End

            End If



        End If

        DW("VNCViewer is at " & VNCPath)
    End Sub
    ''' <summary>
    ''' The user's yes/no answer becomes the second argument of DeleteGroup, where Yes asks for the
    ''' group's computers to be deleted as well.
    ''' </summary>
    Sub DeleteDomain(ByVal Name As String)
        If MsgBox("Would you also like to delete all computers in this domain?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            GroupSettings.DeleteGroup(Name, True)
        Else
            GroupSettings.DeleteGroup(Name, False)
        End If
    End Sub

#End Region
    ''' <summary>
    ''' The property setters never call this, so callers decide when the document in _settings is
    ''' passed to SaveDocument.
    ''' </summary>
    Sub Flush()
        _settings.SaveDocument()
    End Sub
    ''' <summary>
    ''' Central read path for the option properties. Every key is looked up in the VNCScan_Options
    ''' section, and a missing key comes back as an empty string, which the getters below treat as
    ''' unset.
    ''' </summary>
    Public Function GetSetting(ByVal Setting As String) As String
        Return _settings.GetSettingStr("VNCScan_Options", Setting, "")
    End Function


    ''' <summary>
    ''' Central write path. Values are stored as text, so the Boolean and Integer setters rely on
    ''' implicit conversion, which writes "True" or "False" and plain decimal digits.
    ''' </summary>
    Public Sub SetSetting(ByVal Setting As String, ByVal value As String)
        _settings.SaveSettingStr("VNCScan_Options", Setting, value)
    End Sub

    ''' <summary>
    ''' Compares the lower-cased text, so only "true" in any casing gives True; "false", empty or
    ''' any other text gives False, and this getter never throws.
    ''' </summary>
    Public Property DeployViewer() As Boolean
        Get
            Dim retval As Boolean = False
            Dim s As String = LCase(GetSetting("DeployViewer"))
            If s = "true" Then
                retval = True
            ElseIf s = "false" Then
                retval = False
            Else
                retval = False
            End If
            Return retval
        End Get
        Set(ByVal value As Boolean)
            SetSetting("DeployViewer", value.ToString)
        End Set
    End Property

    Public Property NextUpdate() As String
        Get
            Return GetSetting("NextUpdate")
        End Get
        Set(ByVal value As String)
            SetSetting("NextUpdate", value)
        End Set
    End Property
    ''' <summary>
    ''' Relies on implicit String-to-Boolean conversion: "True", "False" or a number convert, while
    ''' empty or other text throws and the empty Catch leaves the default False. Every other Boolean
    ''' getter wrapped in a Try with an empty Catch follows this rule.
    ''' </summary>
    Public Property PassBookDone() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("PassBookDone")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("PassBookDone", value.ToString)
        End Set
    End Property

    Public Property RDPPort() As String
        Get
            Return GetSetting("RDPPort")
        End Get
        Set(ByVal value As String)
            SetSetting("RDPPort", value)
        End Set
    End Property

    Public Property MainForm_Height() As String
        Get
            Return GetSetting("MFHeight")
        End Get
        Set(ByVal value As String)
            SetSetting("MFHeight", value)
        End Set
    End Property
    Public Property MainForm_Width() As String
        Get
            Return GetSetting("MFWidth")
        End Get
        Set(ByVal value As String)
            SetSetting("MFWidth", value)
        End Set
    End Property
    Public Property MainForm_WindowState() As String
        Get
            Return GetSetting("MFState")
        End Get
        Set(ByVal value As String)
            SetSetting("MFState", value)
        End Set
    End Property

    Public Property NavigatorWidth() As String
        Get
            Return GetSetting("NavigatorWidth")
        End Get
        Set(ByVal value As String)
            SetSetting("NavigatorWidth", value)
        End Set
    End Property
    ''' <summary>
    ''' An unset value reads as "3", but that default is not written back to the document.
    ''' </summary>
    Public Property VisibleButtons() As String
        Get
            Dim retval As String = GetSetting("VisibleButtons")
            If retval = "" Then
                retval = "3"
            End If
            Return retval
        End Get
        Set(ByVal value As String)
            SetSetting("VisibleButtons", value)
        End Set
    End Property

    Public Property LastProfile() As String
        Get
            Return GetSetting("LastProfile")
        End Get
        Set(ByVal value As String)
            SetSetting("LastProfile", value)
        End Set
    End Property

    Public Property NoDeployIcons() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("NoDeployIcons")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("NoDeployIcons", value)
        End Set
    End Property
    Public Property DeployDriver() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("DeployDriver")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("DeployDriver", value)
        End Set
    End Property


    Public Property iPassword() As String
        Get
            Return GetSetting("iPassword")
        End Get
        Set(ByVal value As String)
            SetSetting("iPassword", value)
        End Set
    End Property

    Public Property SMTPUser() As String
        Get
            Return GetSetting("SMTPUser")
        End Get
        Set(ByVal value As String)
            SetSetting("SMTPUser", value)
        End Set
    End Property
    Public Property SMTPPassword() As String
        Get
            Return GetSetting("SMTPPassword")
        End Get
        Set(ByVal value As String)
            SetSetting("SMTPPassword", value)
        End Set
    End Property
    Public Property SMTPSSL() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("SMTPSSL")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("SMTPSSL", value)
        End Set
    End Property
    ''' <summary>
    ''' An unset value reads as "25" without being stored.
    ''' </summary>
    Public Property SMTPPort() As String
        Get
            Dim ret As String = GetSetting("SMTPPort")
            If ret = "" Then
                ret = "25"
            End If
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("SMTPPort", value)
        End Set
    End Property

    ''' <summary>
    ''' After the first set in this instance the cached text is returned and the document is not
    ''' read again, so a change made to the file by other code is not seen here.
    ''' </summary>
    Public Property MinimizeToTray() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                If _minimizetotray <> "" Then
                    ' The cache only ever holds text the setter produced from a Boolean, so this
                    ' CBool always succeeds.
                    Return CBool(_minimizetotray)
                Else
                    ret = GetSetting("MinimizeToTray")
                End If
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("MinimizeToTray", value)
            ' The Boolean is kept in the String cache as "True" or "False".
            _minimizetotray = value
        End Set
    End Property
    Public Property TabbedRDP() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("TabbedRDP")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("TabbedRDP", value)
        End Set
    End Property


    Public Property WindowsUserName() As String
        Get
            Dim ret As String = GetSetting("WindowsUserName")

            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("WindowsUserName", value)
        End Set
    End Property
    Public Property WindowsPassword() As String
        Get

            Dim ret As String = GetSetting("WindowsPassword")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("WindowsPassword", value)
        End Set
    End Property

    Public Property UseWindowsLogon() As Boolean

        Get
            Dim ret As Boolean
            Try
                ret = GetSetting("UseWindowsLogon")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("UseWindowsLogon", value)
        End Set
    End Property

    Public Property msLoginName() As String
        Get

            Dim ret As String = GetSetting("msLoginName")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("msLoginName", value)
        End Set
    End Property
    Public Property msLoginPassword() As String
        Get

            Dim ret As String = GetSetting("msLoginPassword")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("msLoginPassword", value)
        End Set
    End Property

    Public Property ScriptEngine() As String
        Get
            Dim ret As String = GetSetting("ScriptEngine")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("ScriptEngine", value)
        End Set
    End Property
    Public Property ScriptsRoot() As String
        Get
            Return GetSetting("ScriptsRoot")
        End Get
        Set(ByVal value As String)
            SetSetting("ScriptsRoot", value)
        End Set
    End Property
    ''' <summary>
    ''' String-typed flag: an unset value reads as the text "False", and callers get text instead of
    ''' a Boolean. UseCustomIcons, several RDP_ flags, BackgroundScan, ShowStatus and
    ''' CheckForUpdates use the same pattern.
    ''' </summary>
    Public Property DontResolveDNS() As String
        Get
            Dim ret As String = GetSetting("DontResolveDNS")
            If ret = "" Then
                ret = "False"

            End If

            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("DontResolveDNS", value)
        End Set
    End Property


    Public Property UseCustomIcons() As String
        Get
            Dim ret As String = GetSetting("UseCustomIcons")
            If ret = "" Then
                ret = "False"

            End If

            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("UseCustomIcons", value)
        End Set
    End Property


    Public Property UseIP() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("UseIP")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("UseIP", value)
        End Set
    End Property

    ''' <summary>
    ''' Only a stored value equal to "true", ignoring case, returns True; empty or any other text
    ''' returns False.
    ''' </summary>
    Public Property KGFound() As Boolean
        Get
            Try
                Dim tmp As String = LCase(GetSetting("KGFound"))

                If tmp <> "true" Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            SetSetting("KGFound", value)
        End Set
    End Property
    Public Property DefaultDomainName() As String
        Get
            Return GetSetting("DefaultDomainName")
        End Get
        Set(ByVal value As String)
            SetSetting("DefaultDomainName", value)
        End Set
    End Property

    Public Property DomainAdminName() As String
        Get
            Return GetSetting("DomainAdminName")
        End Get
        Set(ByVal value As String)
            SetSetting("DomainAdminName", value)
        End Set
    End Property
    Public Property DomainAdminPassword() As String
        Get
            Return GetSetting("DomainAdminPassword")
        End Get
        Set(ByVal value As String)
            SetSetting("DomainAdminPassword", value)
        End Set
    End Property
    Public Property DefaultDomainController() As String
        Get
            Return GetSetting("DefaultDomainController")
        End Get
        Set(ByVal value As String)
            SetSetting("DefaultDomainController", value)
        End Set
    End Property

    Public Property ServicePassword() As String
        Get

            Dim ret As String = GetSetting("ServicePassword")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("ServicePassword", value)
        End Set
    End Property



    ''' <summary>
    ''' The initial "4" is overwritten by the read, so the empty check below is what supplies "4" as
    ''' the default for an unset value.
    ''' </summary>
    Public Property RDP_Resolution() As String
        Get
            Dim ret As String = "4"
            ret = GetSetting("RDP_Resolution")
            If ret = "" Then
                ret = "4"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_Resolution", value)
        End Set
    End Property

    Public Property RDP_FullScreen() As String
        Get
            Dim ret As String = GetSetting("RDP_FullScreen")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_FullScreen", value)
        End Set
    End Property
    Public Property RDP_CompressData() As String
        Get
            Dim ret As String = GetSetting("RDP_CompressData")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_CompressData", value)
        End Set
    End Property
    Public Property RDP_Console() As String
        Get
            Dim ret As String = GetSetting("RDP_Console")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_Console", value)
        End Set
    End Property
    Public Property RDP_CacheBitmaps() As String
        Get
            Dim ret As String = GetSetting("RDP_CacheBitmaps")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_CacheBitmaps", value)
        End Set
    End Property

    ''' <summary>
    ''' Val reads the leading number and gives 0 for empty or non-numeric text, so any result below
    ''' 16 becomes 16. For example "8" gives 16, "24" gives 24, and "24bit" also gives 24. The
    ''' Integer result turns back into text on return.
    ''' </summary>
    Public Property RDP_Colors() As String
        Get
            Dim ret As Integer

            ret = Val(GetSetting("RDP_Colors"))
            If Val(ret) < 16 Then
                ret = "16"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_Colors", value)
        End Set
    End Property

    Public Property RDP_Login() As String
        Get
            Dim ret As String = GetSetting("RDP_Login")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_Login", value)
        End Set
    End Property
    Public Property RDP_Password() As String
        Get
            Dim ret As String = GetSetting("RDP_Password")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_Password", value)
        End Set
    End Property
    Public Property RDP_RedirectPorts() As String
        Get
            Dim ret As String = GetSetting("RDP_RedirectPorts")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_RedirectPorts", value)
        End Set
    End Property
    Public Property RDP_RedirectPrinters() As String
        Get
            Dim ret As String = GetSetting("RDP_RedirectPrinters")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_RedirectPrinters", value)
        End Set
    End Property

    Public Property RDP_RedirectDrives() As String
        Get
            Dim ret As String = GetSetting("RDP_RedirectDrives")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_RedirectDrives", value)
        End Set
    End Property

    Public Property RDP_SmootheScroll() As String
        Get
            Dim ret As String = GetSetting("RDP_SmootheScroll")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_SmootheScroll", value)
        End Set
    End Property
    ''' <summary>
    ''' An unset value becomes "False" before CBool. CBool sits outside any Try, so stored text that
    ''' is neither a Boolean nor a number throws to the caller.
    ''' </summary>
    Public Property RDP_NLA() As Boolean
        Get
            Dim retval As Boolean = False
            Dim s As String = GetSetting("RDP_NLA")
            If s = "" Then
                s = "False"
            End If

            retval = CBool(s)
            Return retval
        End Get
        Set(ByVal value As Boolean)
            SetSetting("RDP_NLA", value)
        End Set
    End Property

    Public Property RDP_Reconnect() As String
        Get
            Dim ret As String = GetSetting("RDP_Reconnect")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_Reconnect", value)
        End Set
    End Property
    Public Property RDP_MaxAttempts() As String
        Get
            Dim ret As String = GetSetting("RDP_MaxAttempts")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("RDP_MaxAttempts", value)
        End Set
    End Property
    Public Property BackupCount() As String
        Get
            Return GetSetting("BackupCount")
        End Get
        Set(ByVal value As String)
            SetSetting("BackupCount", value)
        End Set
    End Property
    Public Property BackgroundScan() As String
        Get
            Dim ret As String = GetSetting("BackgroundScan")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("BackgroundScan", value)
        End Set
    End Property
    Public Property ThreadedBackgroundScan() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("ThreadedBackgroundScan")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("ThreadedBackgroundScan", value)
        End Set
    End Property

    Public Property ShowStatus() As String
        Get
            Dim ret As String = GetSetting("ShowStatus")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("ShowStatus", value)
        End Set
    End Property

    ''' <summary>
    ''' Any value under 60000, including unset or non-numeric text for which Val gives 0, is
    ''' replaced by 1.5 * 60000 = 90000. For example "30000" reads as "90000", while "120000" stays
    ''' "120000".
    ''' </summary>
    Public Property BackgroundInterval() As String
        Get
            Dim ret As Integer
            ret = Val(GetSetting("BackgroundInterval"))
            If ret < 60000 Then
                ' The product is the Double 90000, converted to Integer on assignment; the
                ' replacement is not written back.
                ret = 1.5 * 60000
            End If

            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("BackgroundInterval", value)
        End Set
    End Property
    Public Property Switches() As String
        Get
            Dim ret As String = GetSetting("Switches")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("Switches", value)
        End Set
    End Property
    Public Property SMTPServer() As String
        Get
            Return GetSetting("SMTPServer")
        End Get
        Set(ByVal value As String)
            SetSetting("SMTPServer", value)
        End Set
    End Property

    Public Property FromAddress() As String
        Get
            Return GetSetting("FromAddress")
        End Get
        Set(ByVal value As String)
            SetSetting("FromAddress", value)
        End Set
    End Property
    Public Property CheckForUpdates() As String
        Get
            Dim ret As String = GetSetting("CheckForUpdates")
            If ret = "" Then

                ret = "False"
            End If


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("CheckForUpdates", value)
        End Set
    End Property
    ''' <summary>
    ''' An unset value reads as False; any other text goes to CBool without a Try, so invalid text
    ''' throws. UseDSMQuick works the same way, and ThumbViewOnly differs only in reading an unset
    ''' value as True.
    ''' </summary>
    Public Property CacheLocalNetwork() As Boolean

        Get
            Dim ret As String = GetSetting("CacheLocalNetwork")
            If ret = "" Then


                Return False


            Else
                Return CBool(ret)

            End If

        End Get
        Set(ByVal value As Boolean)
            SetSetting("CacheLocalNetwork", value)
        End Set
    End Property
    Public Property UseDSMQuick() As Boolean

        Get
            Dim ret As String = GetSetting("UseDSMQuick")
            If ret = "" Then


                Return False


            Else
                Return CBool(ret)

            End If

        End Get
        Set(ByVal value As Boolean)
            SetSetting("UseDSMQuick", value)
        End Set
    End Property
    Public Property ThumbViewOnly() As Boolean
        Get
            Dim ret As String = GetSetting("ThumbViewOnly")
            If ret = "" Then


                Return True


            Else
                Return CBool(ret)

            End If

        End Get
        Set(ByVal value As Boolean)
            SetSetting("ThumbViewOnly", value)
        End Set
    End Property
    Public Property PushPath() As String
        Get

            Dim ret As String = GetSetting("PushPath")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("PushPath", value)
        End Set
    End Property
    Public Property ProfilePath() As String
        Get
            Return GetSetting("ProfilePath")
        End Get
        Set(ByVal value As String)
            SetSetting("ProfilePath", value)
        End Set
    End Property
    ''' <summary>
    ''' Returns DirectoryInfo objects, one per subfolder of PS.ProfilePath, not name strings. If the
    ''' folder is missing or cannot be read, the exception is swallowed and the list comes back
    ''' empty.
    ''' </summary>
    Public Function GetProfileNames() As ArrayList

        Dim retval As New ArrayList


        Try
            Dim di As System.IO.DirectoryInfo = New DirectoryInfo(PS.ProfilePath)
            Dim fil As System.IO.DirectoryInfo() = di.GetDirectories()

            Dim i As Integer
            For i = 0 To UBound(fil)
                retval.Add(fil(i))

            Next

        Catch ex As Exception

        End Try

        Return retval

    End Function

    ''' <summary>
    ''' An unset value reads as the text "1/4".
    ''' </summary>
    Public Property ThumbnailSize() As String
        Get
            Dim ret As String = GetSetting("ThumbnailSize")
            If ret = "" Then


                ret = "1/4"
            End If
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("ThumbnailSize", value)
        End Set
    End Property

    Public Property LastGroup() As String
        Get
            Dim ret As String = GetSetting("LastGroup")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("LastGroup", value)
        End Set
    End Property
    Public Property LastRun() As String
        Get
            Dim ret As String = GetSetting("LastRun")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("LastRun", value)
        End Set
    End Property
    Public Property LastView() As String
        Get
            Return GetSetting("LastView")
        End Get
        Set(ByVal value As String)
            SetSetting("LastView", value)
        End Set
    End Property
    Public Property ShowUpdateNotice() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("ShowUpdateNotice")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("ShowUpdateNotice", value)
        End Set
    End Property

    Public Property Password() As String
        Get

            Dim ret As String = GetSetting("Password")


            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("Password", value)
        End Set
    End Property
    Public Property PasswordEnc() As String
        Get
            Password = GetSetting("PasswordEnc")

            Return Nothing
        End Get
        Set(ByVal value As String)
            SetSetting("PasswordEnc", value)
        End Set
    End Property
    ''' <summary>
    ''' Returns the path recorded inside the current document, which can differ from MyPath when the
    ''' file was opened through New or ChangeSettingsPath without that path being recorded.
    ''' </summary>
    Public Property SettingsPath() As String
        Get

            Dim ret As String = GetSetting("SettingsPath")
            Return ret
        End Get
        Set(ByVal value As String)
            ' Order matters: MyPath and Refresh switch the document first, so the SetSetting below
            ' records the path inside the new file rather than the old one.
            MyPath = value
            Refresh()
            SetSetting("SettingsPath", value)
        End Set
    End Property
    Public Property SettingsRoot() As String
        Get
            Return GetSetting("SettingsRoot")
        End Get
        Set(ByVal value As String)
            ' Example: root "C:\Data" on machine PC1 for user user1 switches the settings file to
            ' "C:\Data\data\PC1-user1-settings.xml", so each machine and Windows user gets a
            ' separate settings file under the same root.
            SettingsPath = value & "\data\" & System.Environment.MachineName.ToString & "-" & System.Environment.UserName.ToString & "-settings.xml"
            SetDefaultDataPath_settings(value)
            ' These writes run after the switch above, so they go into the new per-machine file;
            ' the SettingsPath getter read below returns the value its setter has just stored.
            SetSetting("SettingsRoot", value)
            SetSetting("SettingsPath", SettingsPath)
            ' ProfilePath is reset to the Profiles folder under the new root, for example
            ' "C:\Data\Profiles".
            SetSetting("ProfilePath", value & "\Profiles")

        End Set
    End Property
    ''' <summary>
    ''' Derived from SettingsRoot, so "C:\Data" gives "C:\Data\VNCScan\data". The setter ignores its
    ''' value, so this folder can only change through SettingsRoot.
    ''' </summary>
    Public Property GroupsFolder() As String
        Get
            Return SettingsRoot & "\VNCScan\data"
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    Public Property ShowDefaultHomepageOnStart() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("ShowDefaultHomepageOnStart")
            Catch ex As Exception

            End Try


            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("ShowDefaultHomepageOnStart", value)
        End Set
    End Property
    Public Property DefaultHomepage() As String
        Get
            Dim retval As String
            Dim strModVersionCheck As String
            retval = GetSetting("DefaultHomepage")
            strModVersionCheck = Application.ProductVersion
            If Not Registered Then
                strModVersionCheck = strModVersionCheck & "." & DaysLeft.ToString
            End If
            If retval = "" Then
                retval = "http://www.product.example/blog/?ver=" & strModVersionCheck

            End If
            If retval = "http://blog.product.example?bc_ignore_vm=true" Then
                retval = "http://www.product.example/blog/?ver=" & strModVersionCheck

            End If
            If retval = "http://blog.product.example" Then
                retval = "http://www.product.example/blog/?ver=" & strModVersionCheck

            End If
            If retval = "http://www.product.example/vs/support.htm?bc_ignore_vm=true" Then
                retval = "http://www.product.example/blog/?ver=" & strModVersionCheck

            End If
            ' InStr returns a position, and any non-zero position counts as True under Option
            ' Strict Off.
            If InStr(retval, "?ver") Then
                retval = "http://www.product.example/blog/?ver=" & strModVersionCheck

            End If

            Return retval
        End Get
        Set(ByVal value As String)
            SetSetting("DefaultHomepage", value)
        End Set
    End Property
    ''' <summary>
    ''' Folder part of MyPath, so "C:\Data\data\PC1-user1-settings.xml" gives "C:\Data\data". If
    ''' GetDirectoryName throws, Nothing is returned. The setter ignores its value.
    ''' </summary>
    Public Property DataPath() As String
        Get
            Dim retval As String

            Try
                Dim dName As String = Path.GetDirectoryName(MyPath)
                retval = dName
            Catch ex As Exception

            End Try

            Return retval

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property GroupCollaps() As Boolean

        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("GroupCollaps")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("GroupCollaps", value)
        End Set
    End Property
    Public Property TasksExpanded() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("TasksExpanded")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("TasksExpanded", value)
        End Set
    End Property
    Public Property QuickConnectExpanded() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("QuickConnectExpanded")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("QuickConnectExpanded", value)
        End Set
    End Property
    Public Property ComputerCollaps() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("ComputerCollaps")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("ComputerCollaps", value)
        End Set
    End Property
    ''' <summary>
    ''' Not stored in the document: the flag is whether a debug.true file exists in the startup
    ''' folder, so it applies to every settings file and every user running from that folder.
    ''' </summary>
    Public Property ShouldDebug() As Boolean

        Get

            Dim ret As Boolean = False
            Try
                ret = File.Exists(Application.StartupPath & "\debug.true")

            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            Select Case value
                Case True

                    ' Failures to create or delete the marker file are swallowed, for example when
                    ' the startup folder cannot be written, so the getter may still report the old
                    ' state after a set.
                    Try
                        ' Write to the file using a StreamWriter class
                        Dim swPath As New StreamWriter(Application.StartupPath & "\debug.true")

                        swPath.WriteLine("Debug")
                        swPath.Close()
                        swPath.Dispose()

                    Catch objException As Exception

                    End Try

                Case False

                    Try
                        File.Delete(Application.StartupPath & "\debug.true")
                    Catch ex As Exception

                    End Try


            End Select

        End Set
    End Property

    ''' <summary>
    ''' Unlike the other Boolean getters, a failed conversion returns True here, so an unset
    ''' PingFirst reads as True, while a stored "False" still reads as False.
    ''' </summary>
    Public Property PingFirst() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("PingFirst")
            Catch ex As Exception

                ret = True
            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)

            SetSetting("PingFirst", value)

        End Set
    End Property

    ''' <summary>
    ''' An unset value reads as "230"; if GetSetting throws, Nothing is returned instead.
    ''' </summary>
    Public Property GroupsHeight() As String
        Get

            Dim ret As String
            Try
                ret = GetSetting("GroupsHeight")
                If ret = "" Then
                    ret = "230"
                End If
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As String)

            SetSetting("GroupsHeight", value)

        End Set
    End Property


    Public Property QuickLaunchCollaps() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("QuickLaunchCollaps")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("QuickLaunchCollaps", value)
        End Set
    End Property


    ''' <summary>
    ''' Implicit String-to-Integer conversion: empty or non-numeric text throws and the Catch leaves
    ''' 0, so callers see 0 for an unset size. Window_Width follows the same rule.
    ''' </summary>
    Public Property Window_Height() As Integer

        Get
            Dim ret As Integer
            Try


                ret = GetSetting("Window_Height")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Integer)
            SetSetting("Window_Height", value)
        End Set
    End Property

    Public Property Window_Width() As Integer
        Get

            Dim ret As Integer
            Try
                ret = GetSetting("Window_Width")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Integer)
            SetSetting("Window_Width", value)
        End Set
    End Property

    Public Property Workgroup() As String
        Get
            Dim ret As String = GetSetting("Workgroup")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("Workgroup", value)
        End Set
    End Property
    Public Property LastFlavor() As String
        Get
            Dim ret As String = GetSetting("LastFlavor")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("LastFlavor", value)
        End Set
    End Property

    Public Property VNCPath() As String
        Get
            Dim ret As String = GetSetting("VNCPath")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("VNCPath", value)
        End Set
    End Property
    Public Property DotNetPath() As String
        Get
            Dim ret As String = GetSetting("DotNetPath")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("DotNetPath", value)
        End Set
    End Property

    ''' <summary>
    ''' Empty text is replaced by vncscan.mdb under SettingsRoot\data, and that default is
    ''' written back. Reading this property can therefore change the settings document.
    ''' </summary>
    Public Property databasepath() As String
        Get
            Dim ret As String = ""

            ret = GetSetting("databasepath")

            If ret = "" Then
                ret = Module1.SettingsRoot & "\data\vncscan.mdb"
                SetSetting("databasepath", ret)

            End If
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("databasepath", value)
        End Set
    End Property

    Public Property GroupsPath() As String
        Get
            Dim ret As String = GetSetting("GroupsPath")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("GroupsPath", value)
        End Set
    End Property


    Public Property WindowState() As String
        Get
            Dim ret As String = GetSetting("WindowState")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("WindowState", value)
        End Set
    End Property
    Public Property SortOrder() As String
        Get

            Return GetSetting("SortOrder")
        End Get
        Set(ByVal value As String)
            SetSetting("SortOrder", value)
        End Set
    End Property
    Public Property Name() As String
        Get
            Dim ret As String = GetSetting("Name")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("Name", value)
        End Set
    End Property
    Public Property SN() As String
        Get
            Dim ret As String = GetSetting("SN")
            Return ret
        End Get
        Set(ByVal value As String)
            SetSetting("SN", value)
        End Set
    End Property
    ''' <summary>
    ''' Kept in the current user's registry key SOFTWARE\VNCScan instead of the settings document,
    ''' so one value is shared by every settings file of that Windows user.
    ''' </summary>
    Public Property DisableDNSCheck() As Boolean

        Get
            Dim ret As Boolean = False
            'read registry rather than DB
            Dim regKey As Microsoft.Win32.RegistryKey

            ' CreateSubKey opens the key, or creates it when absent, so the getter does not have
            ' to handle a missing key.
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            Try


                ' An absent value reads as False. The Finally closes the key even though both
                ' branches return from inside the Try.
                If LCase(regKey.GetValue("DisableDNSCheck")) = "true" Then
                    Return True
                Else
                    Return False

                End If
            Catch ex As Exception

            Finally
                regKey.Close()
            End Try


            Return ret
        End Get
        Set(ByVal value As Boolean)
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            regKey.SetValue("DisableDNSCheck", value.ToString)
            ' Flush pushes the value to the registry before the key is closed.
            regKey.Flush()
            regKey.Close()
        End Set

    End Property

    ''' <summary>
    ''' Returns the ranking GroupSettings holds for the group, turned into an Integer by implicit
    ''' conversion.
    ''' </summary>
    Public Function GetGroupRank(ByVal GroupName As String) As Integer
        Dim retval As Integer = 0
        retval = GroupSettings.Ranking(GroupName)

        Return retval

    End Function

    ''' <summary>
    ''' Runs the caller's SQL, exactly as given, against the database file at PS.databasepath
    ''' through the Jet OLE DB provider and splits the groups by their strFreeField1 column. With
    ''' Domains True only rows whose field converts to True are returned, otherwise only the
    ''' remaining rows. The query must return GroupName and strFreeField1 columns.
    ''' </summary>
    Public Function GetGroupNamesSQL(ByVal SQL As String, ByVal Domains As Boolean) As ArrayList
        Dim retval As New ArrayList
        Dim SettingsPath As String

        ' Reading databasepath writes a default path into the settings document when none is
        ' stored.
        SettingsPath = PS.databasepath
        Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SettingsPath & ";Persist Security Info=False"

        Dim dbcon As New System.Data.OleDb.OleDbConnection(connectionString)


        ' A new connection always starts closed, so Open runs on every call, and a failure to open
        ' throws to the caller.
        If dbcon.State <> ConnectionState.Open Then

            dbcon.Open()

        End If


        Dim cmd As New System.Data.OleDb.OleDbCommand(SQL, dbcon)
        Dim dr As System.Data.OleDb.OleDbDataReader


        dr = cmd.ExecuteReader()

        If dr.HasRows Then

            While dr.Read

                If Domains Then
                    Dim domain As Boolean = False
                    Try
                        ' Implicit String-to-Boolean conversion: "True" or a non-zero number marks
                        ' a domain, while empty or other text throws, is caught and leaves the row
                        ' counted as a non-domain.
                        domain = dr.Item("strFreeField1").ToString
                    Catch ex As Exception
                        Debug.WriteLine(ex.ToString)

                    End Try


                    If domain Then
                        retval.Add(dr.Item("GroupName").ToString)

                    End If
                Else
                    Dim domain As Boolean = False
                    Try
                        domain = dr.Item("strFreeField1").ToString
                    Catch ex As Exception

                    End Try
                    If Not domain Then
                        retval.Add(dr.Item("GroupName").ToString)

                    End If
                End If
            End While

        End If

        dbcon.Close()


        Return retval

    End Function

    ''' <summary>
    ''' Returns the sorted names of all non-domain groups, read from tblGroups when AccessDb is set,
    ''' or else from the section names of the XML file at PS.GroupsPath. When nothing is found a
    ''' "Default Group" is created, so a returned list always holds at least one name.
    ''' </summary>
    Public Function GetGroupsSimpleAL() As ArrayList
        Dim retval As New ArrayList

        If AccessDb Then


            Dim SettingsPath As String

            SettingsPath = PS.databasepath
            Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SettingsPath & ";Persist Security Info=False"

            Dim dbcon As New System.Data.OleDb.OleDbConnection(connectionString)


            If dbcon.State <> ConnectionState.Open Then

                dbcon.Open()

            End If


            Dim cmd As New System.Data.OleDb.OleDbCommand("SELECT * FROM tblGroups ORDER BY GroupName", dbcon)
            Dim dr As System.Data.OleDb.OleDbDataReader


            dr = cmd.ExecuteReader()

            If dr.HasRows Then

                While dr.Read
                    Dim domain As String
                    ' Only OleDbException is caught. When it occurs, domain stays Nothing, which
                    ' compares as empty text, so the row is kept as an ordinary group.
                    Try
                        domain = dr.Item("strFreeField1").ToString
                    Catch ex As OleDb.OleDbException
                        DW(ex.ToString)

                    End Try


                    ' A text comparison with "True" rather than a Boolean conversion, so a stored
                    ' "1" still counts as an ordinary group here, although GetGroupNamesSQL would
                    ' treat it as a domain.
                    If domain <> "True" Then
                        retval.Add(dr.Item("GroupName").ToString)

                    End If
                End While

            End If

            dr.Close()
            dbcon.Close()
        Else

            ' This branch treats every section name in the group file as a group, with no domain
            ' filtering.
            Dim tmp_Settings As New clsXML.Settings("Test", PS.GroupsPath)

            retval = tmp_Settings.GetSectionNamesAL
        End If


        ' An empty store gets a "Default Group" through clsGroupSettings.AddGroup, and the name is
        ' also added to this list directly.
        If retval.Count = 0 Then

            Dim GS As New clsGroupSettings
            GS.AddGroup("Default Group")
            retval.Add("Default Group")

        End If
        ' Sorted with the ArrayList's default comparer, so both branches return names in the same
        ' kind of order, even though the SQL branch already orders them.
        retval.Sort()
        Return retval


    End Function
    ''' <summary>
    ''' Collects the non-empty Tag of every group from GetGroupsSimpleAL, in that name order.
    ''' Duplicate tags are kept, and a group whose tag lookup throws is skipped.
    ''' </summary>
    Public Function GetAllTags() As ArrayList
        Dim retval As New ArrayList
        Try
            Dim groupNames As New ArrayList
            Dim i As Integer
            groupNames = GetGroupsSimpleAL()
            For i = 0 To groupNames.Count - 1


                Try
                    If GroupSettings.Tag(groupNames(i)) <> "" Then


                        retval.Add(GroupSettings.Tag(groupNames(i)))

                    End If
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Returns a two-dimensional array with the group name in column 0 and its position as text in
    ''' column 1. The array has one more row than there are groups and column 2 is never filled, so
    ''' the last row stays Nothing.
    ''' </summary>
    Public Function GetGroups() As String(,)
        Dim groupList As New ArrayList
        Dim sort2 As New iSelrolio.MDAs.Sorting
        Dim util As New iSelrolio.MDAs.Utility
        Dim i As Integer


        groupList = GetGroupsSimpleAL()
        Dim Groups(0 To groupList.Count, 0 To 2) As String
        ' With SortSpecial on, rows are ordered by the MultiDimensionalArrayComparer over (rank,
        ' name) pairs. A group without a rank uses its index in the name list, so unranked groups
        ' at positions 0 and 3 get keys 0 and 3.
        If PS.SortSpecial Then
            Dim sortedGroups(0 To groupList.Count - 1, 0 To 2) As String
            For i = 0 To groupList.Count - 1



                sortedGroups(i, 1) = groupList(i)


                Dim rank As String = GroupSettings.Ranking(groupList(i))


                If rank <> "" Then


                    ' Val reads the leading number of the rank, and the result is stored back as
                    ' text in column 0.
                    sortedGroups(i, 0) = Val(rank)


                Else
                    sortedGroups(i, 0) = i
                End If


            Next


            Try


                Dim comp As New iSelrolio.MDAs.MultiDimensionalArrayComparer
                sort2.Sort(sortedGroups, comp)
            Catch ex As Exception

            End Try


            For i = 0 To UBound(sortedGroups)

                Try
                    Groups(i, 0) = sortedGroups(i, 1)
                    ' Column 1 gets the position after sorting, not the group's original index.
                    Groups(i, 1) = CStr(i)

                Catch ex As Exception

                End Try


            Next


        Else

            ' Without SortSpecial the rows keep the alphabetical order GetGroupsSimpleAL already
            ' produced.
            For i = 0 To groupList.Count - 1
                Groups(i, 0) = groupList(i)
                Groups(i, 1) = CStr(i)

            Next

            Try
                Array.Sort(Groups)

            Catch ex As Exception

            End Try
        End If


        Return Groups

    End Function


    ''' <summary>
    ''' Returns only groups whose strFreeField1 converts to True, taken from all rows of tblGroups
    ''' in the order the database returns them, with no sorting.
    ''' </summary>
    Public Function GetDomains() As ArrayList
        Dim retval As New ArrayList
        retval = GetGroupNamesSQL("SELECT * FROM tblGroups", True)


        Return retval

    End Function

    ''' <summary>
    ''' Chooses the rank-based branch of GetGroups; an unset value reads as False.
    ''' </summary>
    Public Property SortSpecial() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("SortSpecial")
            Catch ex As Exception

            End Try


            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("SortSpecial", value)
        End Set
    End Property
    ''' <summary>
    ''' Values below 5000, including unset or non-numeric text for which Val gives 0, are replaced
    ''' by 10000, and that default is written back, so reading this property can change the
    ''' document. For example "3000" reads as 10000 and is stored as "10000", while "8000" is
    ''' returned unchanged.
    ''' </summary>
    Public Property ThumbnailRefresh() As Integer
        Get
            Dim ret As Integer
            Try
                ret = Val(GetSetting("ThumbnailRefresh"))

            Catch ex As Exception

            End Try

            If ret >= 5000 Then
                Return ret
            Else
                ret = 10000
                SetSetting("ThumbnailRefresh", ret.ToString)
                Return ret
            End If

        End Get
        Set(ByVal value As Integer)
            SetSetting("ThumbnailRefresh", value.ToString)
        End Set
    End Property
    Public Property IgnoreWizard() As Boolean
        Get
            Dim ret As Boolean = False
            Try
                ret = GetSetting("IgnoreWizard")
            Catch ex As Exception

            End Try

            Return ret
        End Get
        Set(ByVal value As Boolean)
            SetSetting("IgnoreWizard", value)
        End Set
    End Property
End Class
End Namespace
