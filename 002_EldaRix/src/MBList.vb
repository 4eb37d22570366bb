#Region "Master Browse List"
''' <summary>
''' Class to use NetServerEnum API
''' 
'''    
''' NetServerEnum Win32 API:
''' http://msdn.microsoft.com/library/default.asp?url=/library/en-us/netmgmt/netmgmt/netserverenum.asp
'''   
''' Server Info Structures
''' http://msdn.microsoft.com/library/default.asp?url=/library/en-us/netmgmt/netmgmt/server_info_structures.asp
''' </summary>
''' <remarks></remarks>
Public Class MasterBrowseList

  ' declaration to free the buffer returned by NetServerEnum
  Private Declare Auto Function NetApiBufferFree Lib "netapi32.dll" (ByVal bufptr As IntPtr) As Integer
  ' used in call to NetServerEnum
  Private Const MAX_PREFERRED_LENGTH As Integer = -1 ' unlimited length
  Private Const NERR_SUCCESS As Long = 0
  Private Const ERROR_MORE_DATA As Long = 234
  Private Const SV_TYPE_WORKSTATION As Long = &H1          ' workstation (NT/95/Mac)
  Private Const SV_TYPE_SERVER As Long = &H2          ' server
  Private Const SV_TYPE_SQLSERVER As Long = &H4          ' any server running sql server
  Private Const SV_TYPE_DOMAIN_CTRL As Long = &H8          ' domain controller
  Private Const SV_TYPE_DOMAIN_BAKCTRL As Long = &H10         ' backup domain controller
  Private Const SV_TYPE_TIME_SOURCE As Long = &H20         ' timesource
  Private Const SV_TYPE_AFP As Long = &H40         ' mac services for Apple filing protocol
  Private Const SV_TYPE_NOVELL As Long = &H80         ' Novell server
  Private Const SV_TYPE_DOMAIN_MEMBER As Long = &H100        ' domain member
  Private Const SV_TYPE_PRINTQ_SERVER As Long = &H200        ' printer queue server
  Private Const SV_TYPE_DIALIN_SERVER As Long = &H400        ' dial in server
  Private Const SV_TYPE_XENIX_SERVER As Long = &H800         ' Xenix server
  Private Const SV_TYPE_SERVER_UNIX As Long = &H800         ' server for unix
  Private Const SV_TYPE_NT As Long = &H1000        ' NT (NT4/W2k/XP)
  Private Const SV_TYPE_WFW As Long = &H2000        ' wfw server (95/98/ME)
  Private Const SV_TYPE_SERVER_MFPN As Long = &H4000        ' file and print for netware
  Private Const SV_TYPE_SERVER_NT As Long = &H8000        ' NT server
  Private Const SV_TYPE_POTENTIAL_BROWSER As Long = &H10000       ' potential browser
  Private Const SV_TYPE_BACKUP_BROWSER As Long = &H20000       ' backup browser
  Private Const SV_TYPE_MASTER_BROWSER As Long = &H40000       ' master browser
  Private Const SV_TYPE_DOMAIN_MASTER As Long = &H80000       ' domain master browser
  Private Const SV_TYPE_SERVER_OSF As Long = &H100000      ' OSF (Open Systems Foundation) unix
  Private Const SV_TYPE_SERVER_VMS As Long = &H200000      ' Open VMS
  Private Const SV_TYPE_WINDOWS As Long = &H400000      ' windows (95/98/ME)
  Private Const SV_TYPE_DFS As Long = &H800000      ' Dfs root
  Private Const SV_TYPE_CLUSTER_NT As Long = &H1000000     ' Windows 2000 cluster node
  Private Const SV_TYPE_TERMINALSERVER As Long = &H2000000     ' windows 2000 terminal server
  Private Const SV_TYPE_DCE As Long = &H10000000    ' IBM DSS
  Private Const SV_TYPE_ALTERNATE_XPORT As Long = &H20000000    ' return list for alternate transport
  Private Const SV_TYPE_LOCAL_LIST_ONLY As Long = &H40000000    ' return local list only
  Private Const SV_TYPE_DOMAIN_ENUM As Long = &H80000000    ' enumerate domains
  Private Const SV_TYPE_ALL As Long = &HFFFFFFFF   ' all types

  ' mask defined in lmserver.h for the major version number
  Private Const MAJOR_VERSION_MASK As Long = &HF

  ''' <summary>
  ''' NetServerEnum Win32 API
  ''' </summary>
  ''' <remarks>
  ''' NetServerEnum Win32 API:
  ''' http://msdn.microsoft.com/library/default.asp?url=/library/en-us/netmgmt/netmgmt/netserverenum.asp
  '''   
  ''' Server Info Structures
  ''' http://msdn.microsoft.com/library/default.asp?url=/library/en-us/netmgmt/netmgmt/server_info_structures.asp
  ''' </remarks>
  Private Declare Auto Function NetServerEnum Lib "netapi32.dll" ( _
      ByVal nullptr As Integer, _
      ByVal Level As Integer, _
      ByRef BufPtr As IntPtr, _
      ByVal BufMaxLen As Integer, _
      ByRef EntriesRead As Integer, _
      ByRef TotalEntries As Integer, _
      ByVal ServerType As Integer, _
      ByVal Domain As IntPtr, _
      ByVal ResumeHandle As Integer) As Integer

  ''' <summary>
  ''' layout of records in structure returned by NetServerEnum
  ''' </summary>
  ''' <remarks></remarks>
  <System.Runtime.InteropServices.StructLayoutAttribute( _
   System.Runtime.InteropServices.LayoutKind.Sequential)> _
  Private Structure SERVER_INFO_101
      Dim PlatformID As Integer
      Dim Name As IntPtr
      Dim VersionMajor As Integer
      Dim VersionMinor As Integer
      Dim Type As Integer
      Dim Comment As IntPtr
  End Structure

  ''' <summary>
  ''' OS types
  ''' </summary>
  ''' <remarks></remarks>
  Public Enum MACHINEPLATFORM As Integer
      ''' <summary>
      ''' DOS not tested
      ''' </summary>
      ''' <remarks></remarks>
      DOS = 300
      ''' <summary>
      ''' OS2 not tested
      ''' </summary>
      ''' <remarks></remarks>
      OS2 = 400
      ''' <summary>
      ''' NT 4/2000/XP
      ''' </summary>
      ''' <remarks></remarks>
      NT_2K_XP = 500
      ''' <summary>
      ''' OSF not tested
      ''' </summary>
      ''' <remarks></remarks>
      OSF = 600
      ''' <summary>
      ''' VMS not tested
      ''' </summary>
      ''' <remarks></remarks>
      VMS = 700
  End Enum

  ''' <summary>
  ''' Defined machine types
  ''' </summary>
  ''' <remarks></remarks>
  <Flags()> _
  Public Enum MACHINETYPE
      Workstation = &H1
      Server = &H2
      SQLServer = &H4
      DomainController = &H8
      BackupDomainController = &H10
      TimeSource = &H20
      AppleFileProtocolServer = &H40
      NovellServer = &H80
      DomainMember = &H100
      PrintServer = &H200
      DialinServer = &H400
      UnixOrXenix = &H800
      NT_2K_XP = &H1000
      WinForWorkgroups = &H2000
      ServerFilePrintForNetware = &H4000
      ServerNT = &H8000
      PotentialBrowser = &H10000
      BackupBrowser = &H20000
      MasterBrowser = &H40000
      DomainMaster = &H80000
      ServerOSF = &H100000
      ServerVMS = &H200000
      Windows95OrHigher = &H400000
      DFSRoot = &H800000
      ClusterNode = &H1000000
      TerminalServer = &H2000000
      ClusterVirtualServer = &H4000000
  End Enum

  ''' <summary>
  ''' structure to hold info on servers
  ''' </summary>
  ''' <remarks></remarks>
  Public Structure MACHINE
      Public Platform As MasterBrowseList.MACHINEPLATFORM
      Public Name As String
      Public VersionMajor As Integer
      Public VersionMinor As Integer
      Public TypeBits As MasterBrowseList.MACHINETYPE
      Public Comment As String
  End Structure

  ' call without specifying a domain
  Public Shared Function GetMasterBrowseList() As MasterBrowseList.MACHINE()
      Return GetMasterBrowseList(Nothing)
  End Function

  ''' <summary>
  ''' enumerate the machines in a domain
  ''' </summary>
  ''' <param name="Domain">domain name to enumerate</param>
  ''' <returns>array of MACHINE structures</returns>
  ''' <remarks>
  ''' For more control over the information retrieved
  ''' search Win32 API for NetServerEnum, and page 
  ''' "Server Info Structures"
  ''' </remarks>
  Public Shared Function GetMasterBrowseList(ByVal Domain As String) As MasterBrowseList.MACHINE()
      Dim pBuffer As IntPtr ' pointer used in call to NetServerEnum
      Dim cEntries As Integer   ' number of entries returned by NetServerEnum
      Dim si101 As SERVER_INFO_101 ' current record being examined
      Dim cTotal As Integer      ' total number of entries returned by NetServerEnum
      Dim i As Integer         ' loop variable on calls to NetServerEnum
      Dim si101size As Integer     ' size of data that si101 represents
      Dim type As Integer         ' type of machines to return
      Dim strDomain As IntPtr     ' null-terminated domain passed in
      Dim ec As Integer           ' error code returned by NetServerEnum
      Dim rtn As New ArrayList
      Dim M As MACHINE
      ' get the size of the SERVER_INFO_101 structure so we 
      ' can increment the buffer through the returned values
      si101size = System.Runtime.InteropServices.Marshal.SizeOf(si101)

      ' we want all workstations and servers
      type = SV_TYPE_WORKSTATION Or SV_TYPE_SERVER

      ' get the domain into unmanaged memory
      If Domain Is Nothing Or Domain = "" Then
          strDomain = New IntPtr(0)
      Else
          strDomain = System.Runtime.InteropServices.Marshal.StringToBSTR(Domain & vbNullChar)
      End If

      ' call the api to get the list
      ec = NetServerEnum( _
      0, 101, pBuffer, MAX_PREFERRED_LENGTH, cEntries, cTotal, _
          type, strDomain, 0)

      ' free the domain if allocated above
      System.Runtime.InteropServices.Marshal.FreeBSTR(strDomain)

      ' walk the returned list
      Try
          If ec = NERR_SUCCESS Then
              Dim ix As IntPtr
              For i = 0 To CInt(cEntries) - 1
                  ' work out where the current entry is
                  ix = New IntPtr(pBuffer.ToInt64() + (si101size * i))
                  ' turn the data at this location into an SI_101 structure
                  si101 = CType( _
                      System.Runtime.InteropServices.Marshal.PtrToStructure(ix, GetType(SERVER_INFO_101)), _
                      SERVER_INFO_101)
                  ' add the machine to the list
                  M.Name = System.Runtime.InteropServices.Marshal.PtrToStringUni(si101.Name)
                  M.Comment = System.Runtime.InteropServices.Marshal.PtrToStringUni(si101.Comment)
                  M.Platform = CType(si101.PlatformID, MasterBrowseList.MACHINEPLATFORM)
                  M.TypeBits = CType(si101.Type, MasterBrowseList.MACHINETYPE)
                  M.VersionMajor = CInt(si101.VersionMajor And MAJOR_VERSION_MASK)
                  M.VersionMinor = si101.VersionMinor
                  rtn.Add(M)
              Next
          End If
          ' return the list
          Return CType(rtn.ToArray(GetType(MACHINE)), MACHINE())
      Catch ex As Exception
          ' rethrow the error
          Throw ex
      Finally
          ' free the memory allocated by the API calls (the buffers returned by the API calls)
          NetApiBufferFree(pBuffer)
      End Try
  End Function
  ''' <summary>
  ''' Get List of Domains on Network
  ''' </summary>
  ''' <addon>
  ''' http://www.vbforums.com/showthread.php?t=460336
  ''' </addon>
  Public Shared Function GetDomains(Optional ByVal Domain As String = "") As String()
      Dim pBuffer As IntPtr ' pointer used in call to NetServerEnum
      Dim cEntries As Integer   ' number of entries returned by NetServerEnum
      Dim si101 As SERVER_INFO_101 ' current record being examined
      Dim cTotal As Integer      ' total number of entries returned by NetServerEnum
      Dim i As Integer         ' loop variable on calls to NetServerEnum
      Dim si101size As Integer     ' size of data that si101 represents
      Dim type As Integer         ' type of entries to return
      Dim Names() As String   ' array of names we're returning
      Dim strDomain As IntPtr     ' null-terminated domain passed in
      Dim ec As Integer           ' error code returned by NetServerEnum
      Dim rtn As New ArrayList
      ' get the size of the SERVER_INFO_101 structure so we 
      ' can increment the buffer through the returned values
      si101size = System.Runtime.InteropServices.Marshal.SizeOf(si101)

      ' we want the domains
      type = SV_TYPE_DOMAIN_ENUM

      ' get the domain into unmanaged memory
      If Domain Is Nothing Or Domain = "" Then
          strDomain = New IntPtr(0)
      Else
          strDomain = System.Runtime.InteropServices.Marshal.StringToBSTR(Domain & vbNullChar)
      End If

      ' call the api to get the list
      ec = NetServerEnum( _
      0, 101, pBuffer, MAX_PREFERRED_LENGTH, cEntries, cTotal, _
          type, strDomain, 0)

      ' free the domain if allocated above
      System.Runtime.InteropServices.Marshal.FreeBSTR(strDomain)

      ReDim Names(cEntries - 1)
      ' walk the returned list
      Try
          If ec = NERR_SUCCESS Then
              Dim ix As IntPtr
              For i = 0 To CInt(cEntries) - 1
                  ' work out where the current entry is
                  ix = New IntPtr(pBuffer.ToInt64() + (si101size * i))
                  ' turn the data at this location into an SI_101 structure
                  si101 = CType( _
                      System.Runtime.InteropServices.Marshal.PtrToStructure(ix, GetType(SERVER_INFO_101)), _
                      SERVER_INFO_101)
                  ' add the name to the list
                  Names(i) = System.Runtime.InteropServices.Marshal.PtrToStringUni(si101.Name)
              Next
          End If
          ' return the list
          Return Names
      Catch ex As Exception
          ' rethrow the error
          Throw ex
      Finally
          ' free the memory allocated by the API calls (the buffers returned by the API calls)
          NetApiBufferFree(pBuffer)
      End Try
  End Function

End Class
#End Region

''' <summary>
''' Sends a network message to a machine with the net send command
''' </summary>
Public Class NetSend
  Public Sub Message(ByVal _to As String, ByVal _message As String)
      ' the recipient is quoted so that it stays a single argument
      Shell("Net send """ & Replace(_to, """", "") & """ " & _message, AppWinStyle.MinimizedFocus, False, -1)
  End Sub
End Class

''' <summary>
''' PictureBox that paints double buffered
''' </summary>
Public Class DoubleBufferedPictureBox
  Inherits System.Windows.Forms.PictureBox

  Public Sub New()
      Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
  End Sub
End Class
