' Queries Active Directory over LDAP for computer objects and their description attribute. When
' the stored Windows credentials are set, it binds with them after decrypting the password.
' GetComputers walks every computer in a domain and builds a three-column ListViewItem for each:
' name, resolved IP and description. It raises FoundOne per item and Done at the end, and returns
' the items. GetADDesc looks up one computer's description, with EscapeLdapFilterValue keeping the
' name from altering the filter, and the public Cancel field is polled so GetComputers can be
' stopped early.
Imports System
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory 'for getting a DC for communication.
Imports System.Windows.Forms
Public Class clsActiveDirectory
    Public Event FoundOne(ByVal ComputerName As String, ByVal IPAddress As String, ByVal DomainName As String, ByVal Comment As String)
    Public Event Done()
    ''' <summary>
    ''' Set True from outside to stop GetComputers; it is checked before the search and around each
    ''' item.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' The controller list comes from the current domain, and each global catalog overwrites the
    ''' previous match. The last one found is returned, or an empty string when none is a global
    ''' catalog.
    ''' </summary>
    Public Function GetDC(ByVal domainname As String) As String
        Dim DC As DomainController
        Dim DCs As DomainControllerCollection
        GetDC = ""
        DCs = System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain.DomainControllers
        For Each DC In DCs
            If DC.IsGlobalCatalog Then
                GetDC = DC.Name
            End If
        Next
    End Function
    Public Function GetADDesc(ByVal ComputerName As String, ByVal DomainName As String) As String
        GetADDesc = ""
        ' Keeps only the host label, so pc1.corp.local becomes pc1, which is the form compared
        ' against the name attribute in the filter.
        If InStr(ComputerName, ".") <> 0 Then
            ComputerName = Microsoft.VisualBasic.Left(ComputerName, InStr(ComputerName, ".") - 1)
        End If

        Dim ldapPath As String
        Dim entry As DirectoryEntry
        Dim mysearcher As DirectorySearcher
        Dim sr As System.DirectoryServices.SearchResult

        ldapPath = "LDAP://" & DomainName
        entry = New DirectoryEntry(ldapPath)
        ' Credentials are set only when both user name and stored password are non-empty, and the
        ' password is decrypted using the user name; otherwise the bind uses the current security
        ' context.
        If (Module1.PS.WindowsUserName <> "") And (PS.WindowsPassword <> "") Then
            entry.Username = Module1.PS.WindowsUserName
            entry.Password = Module1.Decrypt(PS.WindowsPassword, PS.WindowsUserName)
        End If
        mysearcher = New DirectorySearcher(entry)
        mysearcher.Filter = "(&(objectClass=computer)(objectCategory=computer)(name=" & EscapeLdapFilterValue(ComputerName) & "))"
        mysearcher.SearchScope = SearchScope.Subtree
        mysearcher.PageSize = 100000
        mysearcher.SizeLimit = 100000


        mysearcher.PropertiesToLoad.Add("Name")
        mysearcher.PropertiesToLoad.Add("description")


        ' If several objects match, the last non-empty description wins; with no match the result
        ' stays empty.
        For Each sr In mysearcher.FindAll()
            If sr.Properties.Contains("description") AndAlso sr.Properties("description")(0) <> "" Then
                GetADDesc = sr.Properties("description")(0)
            End If
        Next

    End Function
    ''' <summary>
    ''' Turns each LDAP filter special character into backslash-hex form, one character at a time;
    ''' for example a*(b) becomes a\2a\28b\29, and Nothing yields an empty string.
    ''' </summary>
    Private Shared Function EscapeLdapFilterValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In value
            Select Case c
                Case "\"c
                    sb.Append("\5c")
                Case "*"c
                    sb.Append("\2a")
                Case "("c
                    sb.Append("\28")
                Case ")"c
                    sb.Append("\29")
                Case ChrW(0)
                    sb.Append("\00")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function
    Public Function GetComputers(ByVal DomainName As String) As ArrayList
        Dim ListViewItem As ListViewItem
        Dim MyArrayList As New ArrayList
        Dim ldapPath As String
        Dim entry As DirectoryEntry
        Dim mysearcher As DirectorySearcher
        Dim sr As System.DirectoryServices.SearchResult
        Dim MyIP As String
        ldapPath = "LDAP://" & DomainName
        entry = New DirectoryEntry(ldapPath)
        If (Module1.PS.WindowsUserName <> "") And (PS.WindowsPassword <> "") Then
            entry.Username = Module1.PS.WindowsUserName
            entry.Password = Module1.Decrypt(PS.WindowsPassword, PS.WindowsUserName)
        End If
        mysearcher = New DirectorySearcher(entry)
        mysearcher.Filter = "(&(objectClass=computer)(objectCategory=computer))"
        mysearcher.SearchScope = SearchScope.Subtree
        mysearcher.PageSize = 100000
        mysearcher.SizeLimit = 100000


        mysearcher.PropertiesToLoad.Add("Name")
        mysearcher.PropertiesToLoad.Add("description")


        ' Returning here, or at the later cancel checks, skips the Done event.
        If Cancel Then Return MyArrayList

        Try
            For Each sr In mysearcher.FindAll()
                If sr.Properties("Name")(0) <> "" Then
                    If Cancel Then Return MyArrayList
                    ListViewItem = New ListViewItem
                    ListViewItem.Text = sr.Properties("Name")(0)
                    ListViewItem.ImageIndex = 0


                    ' ResolveToIP handing back the name unchanged counts as no resolution and
                    ' leaves the IP column blank, as does turning resolution off.
                    If Not CBool(PS.DontResolveDNS) Then
                        Dim myCoolStuff As New Selrolio.CoolStuff
                        Dim str As String = Selrolio.CoolStuff.ResolveToIP(sr.Properties("Name")(0))
                        If str <> sr.Properties("Name")(0) Then
                            ListViewItem.SubItems.Add(str)
                        Else
                            ListViewItem.SubItems.Add("")
                        End If
                    Else
                        ListViewItem.SubItems.Add("")
                    End If
                    ' If reading the description fails, the catch still adds a blank column, so
                    ' SubItems(2) below always exists.
                    Try
                        Dim str2 As String
                        str2 = sr.Properties("description")(0)
                        ListViewItem.SubItems.Add(str2)
                    Catch ex As Exception
                        ListViewItem.SubItems.Add("")
                    End Try

                    ' MyIP holds the description column, which FoundOne receives as its Comment
                    ' argument.
                    MyIP = ListViewItem.SubItems(2).Text
                    RaiseEvent FoundOne(ListViewItem.Text, ListViewItem.SubItems(1).Text, DomainName, MyIP)

                    MyArrayList.Add(ListViewItem)
                    If Cancel Then Return MyArrayList
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        RaiseEvent Done()
        Return MyArrayList
    End Function

End Class
