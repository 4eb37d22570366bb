' Loads the computers of one group, from the tblComputers table of an Access database when
' AccessDb is true or otherwise from an XML settings file named after the group, and turns each
' into an Entry. GetComputers and GetComputersList return them as ArrayList and List(Of Entry) and
' also fill Hosts, while GetComputersDS returns the raw query result. An XML load sets XMLFileName
' and parses the file into m_xmlDocument, which _GetSetting and _SaveSetting then read and change
' by Section and Key name, so GetSectionNames and the save methods need a load first.
' SaveSettingStr writes the file on every change; SaveSettingStr2 waits for SaveDocument.
Imports System.Xml
Imports System.Data.OleDb
Imports System.Data
Public Class clsClientListComputers
    ''' <summary>
    ''' Group whose computers are loaded; it filters the database query and also names the XML file.
    ''' </summary>
    Dim MyGroup As String
    ''' <summary>
    ''' Host names from the latest load that found computers; a database query with no rows leaves
    ''' the earlier value in place.
    ''' </summary>
    Public Hosts() As String
    Dim m_sXMLFileName As String        'File name & path
    Dim m_xmlDocument As XmlDocument
    ''' <summary>
    ''' Full path of the group's XML file, set by the XML branch of GetComputers and
    ''' GetComputersList and used by every save.
    ''' </summary>
    Dim XMLFileName As String
    ''' <summary>
    ''' Returned by _GetSetting when the section or key is absent.
    ''' </summary>
    Const NOTFOUND As String = ""
    ''' <summary>
    ''' One computer record; every field except Online is kept as text, exactly as read from the
    ''' column or key.
    ''' </summary>
    Public Structure Entry
        Public ComputerName As String
        Public HostName As String
        Public IPAddress As String
        Public LastUser As String
        Public Comment As String
        Public User As String
        Public Location As String
        Public PurchaseDate As String
        Public Icon As String
        Public FoundVNC As String
        Public HasRDP As String
        Public LastDeployedProfile As String
        Public VNCVersion As String
        Public Online As Boolean
        Public LastAccess As String
        Public LastPolled As String
        Public LastUp As String
    End Structure
    ''' <summary>
    ''' The connection and its string are built only when AccessDb is true at construction;
    ''' otherwise both stay Nothing, so the database branches and GetComputersDS depend on that
    ''' flag.
    ''' </summary>
    Dim oAccessConn As OleDbConnection
    Dim conn As String
    Sub New(ByVal GroupName As String)
        If AccessDb Then
            Dim a As String
            a = PS.databasepath
            ' Jet 4.0 OLE DB provider pointed at the database file given by PS.databasepath.
            conn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & a & ";Persist Security Info=False"
            oAccessConn = New OleDbConnection(conn)
        End If
        MyGroup = GroupName
    End Sub

    ''' <summary>
    ''' Runs the group query through a data adapter and returns the filled DataSet; Fill opens and
    ''' closes the connection itself when it is closed. On Error Resume Next skips any failing
    ''' statement, so if the query fails the caller gets a DataSet with no tables and should check
    ''' Tables.Count before using Tables(0).
    ''' </summary>
    Function GetComputersDS() As DataSet
        On Error Resume Next
        Dim ds As DataSet
        Dim t As ArrayList
        t = New ArrayList
        Dim oAccessDataAdapter As OleDbDataAdapter
        Dim oAccessCommand As OleDbCommand
        oAccessCommand = New OleDbCommand("SELECT * FROM tblComputers WHERE GroupName = ?", oAccessConn)
        ' OleDb binds ? placeholders by position, so this parameter name is not matched against
        ' the SQL; If(MyGroup, "") gives an empty string when no group was passed.
        oAccessCommand.Parameters.AddWithValue("@GroupName", If(MyGroup, ""))
        oAccessCommand.Connection = oAccessConn
        oAccessDataAdapter = New OleDbDataAdapter
        oAccessDataAdapter.SelectCommand = oAccessCommand
        ds = New DataSet
        ds.EndInit()
        oAccessDataAdapter.Fill(ds)
        Dim dt As DataTable
        Dim dr As DataRow
        dt = ds.Tables(0)
        Dim ee As Entry
        If dt.Rows.Count Then
            For Each dr In dt.Rows
                ee = New Entry
                ee.ComputerName = dr("HostName").ToString
                ee.HostName = dr("HostName").ToString
                ee.Comment = dr("Comments").ToString
                ee.FoundVNC = dr("FoundVNC").ToString
                ee.HasRDP = dr("HasRDP").ToString
                ee.Icon = dr("Icon").ToString
                ee.IPAddress = dr("IPAddress").ToString
                ee.LastAccess = dr("LastAccess").ToString
                ee.LastPolled = dr("LastPolled").ToString
                ee.LastUp = dr("LastUp").ToString
                ee.LastUser = dr("LastUser").ToString
                ee.Location = dr("Location").ToString
                ' Online is Boolean, so the column text is converted implicitly; text that is not
                ' a Boolean value raises an error that On Error Resume Next skips, leaving Online
                ' False.
                ee.Online = dr("Online").ToString
                ee.PurchaseDate = dr("PurchaseDate").ToString
                ee.User = dr("User").ToString
                ee.VNCVersion = dr("VNCVersion").ToString
                t.Add(ee)
            Next
        End If
        Return ds
    End Function
    ''' <summary>
    ''' Returns one Entry per computer of the group, from the database when AccessDb is true,
    ''' otherwise from the group's XML file, and sets Hosts to the names read. With no matching rows
    ''' or named sections the list comes back empty.
    ''' </summary>
    Function GetComputers() As ArrayList
        Dim l As New ArrayList
        If AccessDb Then
            Dim oAccessCommand As OleDbCommand
            oAccessCommand = New OleDbCommand("SELECT * FROM tblComputers WHERE GroupName = ?", oAccessConn)
            oAccessCommand.Parameters.AddWithValue("@GroupName", If(MyGroup, ""))

            With oAccessConn
                ' ConnectionString can only be assigned while the connection is closed, so an open
                ' connection is closed first and then reopened with conn for the reader.
                If .State = ConnectionState.Open Then
                    .Close()
                End If
                .ConnectionString = conn
                .Open()
            End With


            Dim r As OleDbDataReader
            r = oAccessCommand.ExecuteReader
            Dim t As New ArrayList
            Dim ee As Entry
            If r.HasRows Then
                Dim g(r.RecordsAffected) As String
                Dim gl As Integer = 0
                Dim h() As String
                If r.FieldCount > 0 Then ReDim h(r.FieldCount - 1)
                Dim u As Integer = 0
                ' Each row yields one host name in t and one Entry in l, in the order the query
                ' returns them.
                While (r.Read)
                    ee = New Entry
                    ' In this branch ComputerName and HostName are both filled from the HostName column.
                    t.Add(r("HostName").ToString)
                    ee.ComputerName = r("HostName").ToString
                    ee.HostName = r("HostName").ToString
                    ' Every column after HostName is read inside its own Try: a column missing
                    ' from the table makes the reader throw, and the field is left Nothing while
                    ' the row is still added. HostName above is not guarded, so a table without it
                    ' throws out of the method.
                    Try
                        ee.Comment = r("Comments").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.FoundVNC = r("FoundVNC").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.HasRDP = r("HasRDP").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.Icon = r("Icon").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.IPAddress = r("IPAddress").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastAccess = r("LastAccess").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastPolled = r("LastPolled").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastUp = r("LastUp").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastUser = r("LastUser").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.Location = r("Location").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ' Implicit conversion of the column text to Boolean; text that is not a
                        ' Boolean value throws and leaves Online False.
                        ee.Online = r("Online").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.PurchaseDate = r("PurchaseDate").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.User = r("User").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.VNCVersion = r("VNCVersion").ToString
                    Catch ex As Exception

                    End Try
                    l.Add(ee)
                    Try
                        u += 1
                    Catch ex As Exception

                    End Try
                End While
                ' Hosts is replaced only when rows came back.
                Hosts = t.ToArray(GetType(String))
            Else
                'no rows returned
            End If
            ' Reader and connection are both closed before returning, so the next call finds the
            ' connection closed.
            r.Close()
            oAccessConn.Close()
        Else
            ' For group Office this is GetClientsPath() followed by \Office.xml; the file holds
            ' one Section per computer.
            XMLFileName = GetClientsPath() & "\" & MyGroup & ".xml"
            _OpenXMLFile()
            Dim a() As String
            a = GetSectionNames()
            Hosts = a
            Dim i As Integer
            ' UBound of an empty section array is -1, so nothing is added when the file has no
            ' named sections.
            For i = 0 To UBound(a)
                ' Any failure while reading one section skips that computer without a message.
                Try
                    Dim ee As Entry
                    ee = New Entry
                    ' Here ComputerName is the Section's Name attribute, while HostName comes from
                    ' its HostName key.
                    ee.ComputerName = a(i)
                    ee.HostName = _GetSetting(a(i), "HostName")
                    ' A section without a HostName key gets its own name as host name, and the key
                    ' is written to the file at once: section PC1 gains a Key HostName with Value
                    ' PC1.
                    If ee.HostName = "" Then
                        ee.HostName = a(i)
                        SaveSettingStr(a(i), "HostName", a(i))
                    End If
                    ee.IPAddress = _GetSetting(a(i), "IPAddress")
                    ee.LastUser = _GetSetting(a(i), "LastUser")
                    ee.Comment = _GetSetting(a(i), "Comments")
                    ee.LastPolled = _GetSetting(a(i), "LastPolled")
                    ee.PurchaseDate = _GetSetting(a(i), "PurchaseDate")
                    ee.LastAccess = _GetSetting(a(i), "LastAccess")
                    ee.Icon = Me._GetSetting(a(i), "Icon")
                    ee.HasRDP = _GetSetting(a(i), "HasRDP")
                    ee.FoundVNC = _GetSetting(a(i), "FoundVNC")
                    ee.LastUp = _GetSetting(a(i), "LastUp")
                    ee.VNCVersion = _GetSetting(a(i), "VNCVersion")
                    ee.User = _GetSetting(a(i), "User")
                    ee.Location = _GetSetting(a(i), "Location")
                    Try
                        ee.Online = False
                        Dim v As String
                        ' XPath matching is case-sensitive, so only a key named exactly online is
                        ' read; a missing key leaves Online False, and text CBool cannot convert
                        ' shows a message box but the entry is still added.
                        v = _GetSetting(a(i), "online")
                        If v <> "" Then
                            ee.Online = CBool(v)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    l.Add(ee)
                Catch ex As Exception

                End Try
            Next
        End If

        Return l
    End Function


    ''' <summary>
    ''' Same result as GetComputers in a typed List(Of Entry). Unlike GetComputers it opens the
    ''' connection only when its state is Closed and keeps whatever ConnectionString it already has.
    ''' </summary>
    Function GetComputersList() As List(Of Entry)
        Dim l As New List(Of Entry)
        If AccessDb Then
            Dim oAccessCommand As OleDbCommand
            oAccessCommand = New OleDbCommand("SELECT * FROM tblComputers WHERE GroupName = ?", oAccessConn)
            oAccessCommand.Parameters.AddWithValue("@GroupName", If(MyGroup, ""))

            With oAccessConn
                If .State = ConnectionState.Closed Then
                    .Open()
                End If

            End With

            Dim r As OleDbDataReader
            r = oAccessCommand.ExecuteReader
            Dim t As New ArrayList
            Dim ee As Entry
            If r.HasRows Then
                Dim g(r.RecordsAffected) As String
                Dim gl As Integer = 0
                Dim h() As String
                If r.FieldCount > 0 Then ReDim h(r.FieldCount - 1)
                Dim u As Integer = 0
                While (r.Read)
                    ee = New Entry
                    t.Add(r("HostName").ToString)
                    ee.ComputerName = r("HostName").ToString
                    ee.HostName = r("HostName").ToString
                    Try
                        ee.Comment = r("Comments").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.FoundVNC = r("FoundVNC").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.HasRDP = r("HasRDP").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.Icon = r("Icon").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.IPAddress = r("IPAddress").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastAccess = r("LastAccess").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastPolled = r("LastPolled").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastUp = r("LastUp").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.LastUser = r("LastUser").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.Location = r("Location").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.Online = r("Online").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.PurchaseDate = r("PurchaseDate").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.User = r("User").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        ee.VNCVersion = r("VNCVersion").ToString
                    Catch ex As Exception

                    End Try
                    l.Add(ee)
                    Try
                        u += 1
                    Catch ex As Exception

                    End Try
                End While
                Hosts = t.ToArray(GetType(String))
            Else
                'no rows returned
            End If
            r.Close()
            oAccessConn.Close()
        Else
            ' Same file naming, host-name write-back and online parsing as in GetComputers.
            XMLFileName = GetClientsPath() & "\" & MyGroup & ".xml"
            _OpenXMLFile()
            Dim a() As String
            a = GetSectionNames()
            Hosts = a
            Dim i As Integer
            For i = 0 To UBound(a)
                Try
                    Dim ee As Entry
                    ee = New Entry
                    ee.ComputerName = a(i)
                    ee.HostName = _GetSetting(a(i), "HostName")
                    If ee.HostName = "" Then
                        ee.HostName = a(i)
                        SaveSettingStr(a(i), "HostName", a(i))
                    End If
                    ee.IPAddress = _GetSetting(a(i), "IPAddress")
                    ee.LastUser = _GetSetting(a(i), "LastUser")
                    ee.Comment = _GetSetting(a(i), "Comments")
                    ee.LastPolled = _GetSetting(a(i), "LastPolled")
                    ee.PurchaseDate = _GetSetting(a(i), "PurchaseDate")
                    ee.LastAccess = _GetSetting(a(i), "LastAccess")
                    ee.Icon = Me._GetSetting(a(i), "Icon")
                    ee.HasRDP = _GetSetting(a(i), "HasRDP")
                    ee.FoundVNC = _GetSetting(a(i), "FoundVNC")
                    ee.LastUp = _GetSetting(a(i), "LastUp")
                    ee.VNCVersion = _GetSetting(a(i), "VNCVersion")
                    ee.User = _GetSetting(a(i), "User")
                    ee.Location = _GetSetting(a(i), "Location")
                    Try
                        ee.Online = False
                        Dim v As String
                        v = _GetSetting(a(i), "online")
                        If v <> "" Then
                            ee.Online = CBool(v)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    l.Add(ee)
                Catch ex As Exception

                End Try
            Next
        End If


        Return l
    End Function




    ''' <summary>
    ''' Parses XMLFileName into a new m_xmlDocument, replacing any document loaded before. Errors
    ''' are only written to debug output, so after a missing or malformed file the caller carries on
    ''' with whatever document m_xmlDocument then holds.
    ''' </summary>
    Private Sub _OpenXMLFile()


        Try
            Dim oStreamReader As New XmlTextReader(XMLFileName)
            ' With no resolver, external resources referenced by the file, such as a DTD, are not
            ' fetched.
            oStreamReader.XmlResolver = Nothing

            m_xmlDocument = New XmlDocument

            Try
                m_xmlDocument.Load(oStreamReader)
            Finally
                ' The Finally releases the file handle even when parsing fails.
                oStreamReader.Close()
            End Try
            oStreamReader = Nothing
        Catch ex As Exception
            Debug.WriteLine("Settings Constructor Error: " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the first Section whose Name equals SectionName, then the first Key named KeyName at
    ''' any depth below it, and returns its Value attribute; with duplicate section names only the
    ''' first is ever read. Names are spliced into the XPath text, so a name containing an
    ''' apostrophe makes the expression invalid; that exception, like a Key without a Value
    ''' attribute, is swallowed and the function returns Nothing rather than NOTFOUND.
    ''' </summary>
    Private Function _GetSetting(ByVal SectionName As String, ByVal KeyName As String) As String

        Try
            Dim oNode As XmlNode
            Dim oSectionNode As XmlNode

            oSectionNode = m_xmlDocument.SelectSingleNode("//Section[@Name='" & SectionName & "']")

            If oSectionNode Is Nothing Then
                Return NOTFOUND
            End If


            oNode = oSectionNode.SelectSingleNode("descendant::Key[@Name='" & KeyName & "']")

            If oNode Is Nothing Then
                Return NOTFOUND
            End If

            _GetSetting = oNode.Attributes("Value").Value
            oNode = Nothing
            oSectionNode = Nothing

        Catch ex As Exception

        End Try


    End Function


    ''' <summary>
    ''' Only non-empty names are stored, and the array is trimmed to them. For example, 3
    ''' sections with one empty name give {"A", "B"}.
    ''' </summary>
    Public Function GetSectionNames() As String()

        Dim oNode As XmlNode
        Dim oSectionList As XmlNodeList
        Dim SectionNames() As String

        Dim i As Integer

        ' SelectNodes finds Section elements anywhere in the document, nested ones included.
        oSectionList = m_xmlDocument.SelectNodes("//Section")

        If oSectionList IsNot Nothing Then
            ReDim SectionNames(oSectionList.Count - 1)

            For Each oNode In oSectionList
                ' Every Section must carry a Name attribute; without one Attributes("Name") is
                ' Nothing and this line throws out of the method.
                If oNode.Attributes("Name").Value <> "" Then
                    SectionNames(i) = oNode.Attributes("Name").Value
                    i += 1
                End If
            Next oNode
            ' With no named sections i is 0, and ReDim to -1 yields an empty array, which the
            ' loaders' For loops skip.
            ReDim Preserve SectionNames(i - 1)
        End If


        oNode = Nothing
        oSectionList = Nothing

        Return SectionNames

    End Function


    ''' <summary>
    ''' Sets the key in memory and writes the whole document to XMLFileName straight away; a failed
    ''' write is ignored, leaving only the in-memory change.
    ''' </summary>
    Public Sub SaveSettingStr(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)

        _SaveSetting(SectionName, KeyName, Setting)
        'Save the Document
        Try
            m_xmlDocument.Save(XMLFileName)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Logs the change through DW and updates memory only; the file changes when SaveDocument is
    ''' called.
    ''' </summary>
    Public Sub SaveSettingStr2(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)
        DW("Saving " & SectionName & "," & KeyName & "," & Setting)
        _SaveSetting(SectionName, KeyName, Setting)
    End Sub


    ''' <summary>
    ''' Creates or updates one Key under one Section, creating each as needed. Example: setting
    ''' Location to Lab for PC1 in a file without a PC1 section appends a Section named PC1 holding
    ''' a Key with Name Location and Value Lab under the root; a second call with Hall only rewrites
    ''' that Value.
    ''' </summary>
    Private Sub _SaveSetting(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)

        Dim SettingsNode As XmlNode
        Dim SectionNode As XmlNode
        Dim oSettingsAttribute As XmlAttribute

        'Add a root element
        If m_xmlDocument.DocumentElement Is Nothing Then
            Try
                ' A document with no root, such as one left empty by a failed load, gets an
                ' ApplicationSettings root so new sections have a parent.
                m_xmlDocument.LoadXml("<?xml version=""1.0"" encoding=""UTF-8""?>" & _
                                      vbNewLine & "<ApplicationSettings>" & vbNewLine & "</ApplicationSettings>")
            Catch ex As Exception

            End Try
        End If

        ' Lookups use the same XPath forms as _GetSetting, so a setting written here is found
        ' there.
        SectionNode = m_xmlDocument.SelectSingleNode("//Section[@Name='" & SectionName & "']")

        'See if we already have this node
        If SectionNode Is Nothing Then
            Try
                'Create a new section node
                SectionNode = m_xmlDocument.CreateNode(XmlNodeType.Element, "Section", "")
                oSettingsAttribute = m_xmlDocument.CreateAttribute("Name")
                oSettingsAttribute.Value = SectionName
                SectionNode.Attributes.SetNamedItem(oSettingsAttribute)

                'Append this node to the document node
                With m_xmlDocument.DocumentElement
                    .AppendChild(SectionNode)
                End With
            Catch ex As Exception

            End Try
        End If


        ' If the section could not be created above, SectionNode is Nothing and this line throws
        ' to the caller.
        SettingsNode = SectionNode.SelectSingleNode("descendant::Key[@Name='" & KeyName & "']")

        'See if we already have this node
        If SettingsNode Is Nothing Then
            Try

                'Create a new keyname node
                SettingsNode = m_xmlDocument.CreateNode(XmlNodeType.Element, "Key", "")
                oSettingsAttribute = m_xmlDocument.CreateAttribute("Name")
                oSettingsAttribute.Value = KeyName
                SettingsNode.Attributes.SetNamedItem(oSettingsAttribute)

                oSettingsAttribute = m_xmlDocument.CreateAttribute("Value")
                oSettingsAttribute.Value = Setting
                SettingsNode.Attributes.SetNamedItem(oSettingsAttribute)

                SectionNode.AppendChild(SettingsNode)

            Catch ex As Exception

            End Try
        Else

            ' An existing Key must already have a Value attribute; this assignment is outside any
            ' Try.
            SettingsNode.Attributes("Value").Value = Setting

        End If

        Try

        Catch ex As Exception

        End Try


        SettingsNode = Nothing
        SectionNode = Nothing

    End Sub


    ''' <summary>
    ''' Writes the in-memory document to XMLFileName; save errors are shown in a message box.
    ''' </summary>
    Public Sub SaveDocument()

        'Save the Document
        Try
            m_xmlDocument.Save(XMLFileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
