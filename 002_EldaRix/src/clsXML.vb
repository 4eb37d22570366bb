Imports System.Xml
Public Class clsXML


    ''' <summary>Lets the developer save and read a single setting record from Registery or XML or Databases.  Does not access Section or Key.</summary>
    Public Class Settings
        Private WithEvents SaveTimer As System.Timers.Timer
        ''' <summary>
        ''' The string "False" converts to the Boolean False. SaveDocument writes only while this is
        ''' True.
        ''' </summary>
        Private Modified As Boolean = "False"
        Dim m_sXMLFileName As String
        Dim m_xmlDocument As Xml.XmlDocument
        ''' <summary>
        ''' A stored value equal to this text reads back as the caller's default.
        ''' </summary>
        Const NOTFOUND As String = "<<nothing>>"

        ''' <summary>
        ''' The XMLFileName setter already loads the file, so the later call loads it a second time.
        ''' A name containing "\.xml" returns early, and no timer is created.
        ''' </summary>
        Public Sub New(ByVal AppName As String, ByVal SettingsFile As String)
            XMLFileName = SettingsFile
            If InStr(XMLFileName, "\.xml") Then
                Dim sm As System.Diagnostics.StackFrame
                sm = New System.Diagnostics.StackFrame(1)
                Dim strName As String = sm.GetMethod().DeclaringType.FullName
                Exit Sub
            End If
            _OpenXMLFile()
            ' CREATE A TIMER TO DO PERIODIC PERSISTENCE TO XML FILE
            SaveTimer = New System.Timers.Timer
            ' 30000 ms is 30 seconds.
            SaveTimer.Interval = 30000
            SaveTimer.Start()
        End Sub

        ''' <summary>
        ''' Pending changes are written to the old file before the name changes. The setter loads
        ''' the new file even when the "\.xml" check then exits.
        ''' </summary>
        Public Sub ChangeDocument(ByVal AppName As String, ByVal SettingsFile As String)
            SaveDocument()
            XMLFileName = SettingsFile
            If InStr(XMLFileName, "\.xml") Then
                Exit Sub
            End If
            _OpenXMLFile()
        End Sub

        ' CHANGED TO PROPERTY WITH INTERNAL OPEN TO MIGHT BE ABLE TO 
        ' OPEN DIFFERENT FILES IN THE SAME MEMORY
        Public Property XMLFileName() As String
            Get
                Return m_sXMLFileName
            End Get
            Set(ByVal Value As String)
                ' A Nothing value throws on Trim; the exception is swallowed and the old name
                ' stays.
                Try
                    m_sXMLFileName = Value.Trim
                    _OpenXMLFile()
                Catch ex As Exception
                End Try
            End Set
        End Property

        ''' <summary>
        ''' The document is replaced before Load, so a missing or unreadable file leaves an empty
        ''' document without a root, which the save paths fill in.
        ''' </summary>
        Public Sub _OpenXMLFile()
            Try
                Dim xmlTextReader As New Xml.XmlTextReader(XMLFileName)
                m_xmlDocument = New Xml.XmlDocument
                Try
                    m_xmlDocument.Load(xmlTextReader)
                Finally
                    xmlTextReader.Close()
                End Try
                xmlTextReader = Nothing
            Catch ex As Exception
                Debug.WriteLine("Settings Constructor Error: " & ex.ToString)
            End Try
        End Sub

        Public Function GetSettingStr(ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultValue As String = "") As String
            GetSettingStr = _GetSetting(SectionName, KeyName)
            If GetSettingStr = NOTFOUND Then
                GetSettingStr = DefaultValue
            End If
        End Function
        ''' <summary>
        ''' Names are placed inside single quotes in the XPath, so a name containing an apostrophe
        ''' makes the query throw and this returns NOTFOUND. The first matching Key at
        ''' any depth in the section wins.
        ''' </summary>
        Private Function _GetSetting(ByVal SectionName As String, ByVal KeyName As String) As String
            Dim xmlNode As Xml.XmlNode
            Dim sectionNode As Xml.XmlNode
            Try
                sectionNode = m_xmlDocument.SelectSingleNode( _
                "//Section[@Name='" & SectionName & "']")
                If sectionNode Is Nothing Then
                    Return NOTFOUND
                End If

                xmlNode = sectionNode.SelectSingleNode( _
                "descendant::Key[@Name='" & KeyName & "']")
                If xmlNode Is Nothing Then
                    Return NOTFOUND
                End If

                ' A Key without a Value attribute throws here, and the result is NOTFOUND.
                _GetSetting = xmlNode.Attributes("Value").Value
                xmlNode = Nothing
                sectionNode = Nothing
            Catch ex As Exception
                Return NOTFOUND
            End Try
        End Function
        ''' <summary>
        ''' Sections with an empty Name are skipped; a Section with no Name attribute throws to the
        ''' caller.
        ''' </summary>
        Public Overloads Function GetSectionNamesAL() As Collections.ArrayList
            Dim i As Integer
            GetSectionNamesAL = New Collections.ArrayList
            Dim node As Xml.XmlNode
            Dim sectionNodes As Xml.XmlNodeList = _
            m_xmlDocument.SelectNodes("//Section")
            If Not sectionNodes Is Nothing Then
                For Each node In sectionNodes
                    If node.Attributes("Name").Value <> "" Then
                        GetSectionNamesAL.Add(node.Attributes("Name").Value)
                        i = i + 1
                    End If
                Next
            End If
            node = Nothing
            sectionNodes = Nothing
        End Function
        Public Overloads Function GetSectionNames() As String()
            Dim i As Integer
            Dim node As Xml.XmlNode
            Dim sectionNodes As Xml.XmlNodeList = _
                m_xmlDocument.SelectNodes("//Section")
            If Not sectionNodes Is Nothing Then
                ' Only non-empty names are kept, and the array is trimmed to them: 3 sections with
                ' one empty name give 2 slots. No sections give an empty array.
                ReDim GetSectionNames(sectionNodes.Count - 1)
                Dim names As String() = GetSectionNames
                For Each node In sectionNodes
                    If node.Attributes("Name").Value <> "" Then
                        names(i) = node.Attributes("Name").Value
                        i = i + 1
                    End If
                Next
                ReDim Preserve GetSectionNames(i - 1)
            End If
            node = Nothing
            sectionNodes = Nothing
        End Function

        Public Sub DeleteNode(ByVal SectionName As String)
            Dim node As Xml.XmlNode
            Dim sectionNode As Xml.XmlNode
            If m_xmlDocument.DocumentElement Is Nothing Then
                Try
                    m_xmlDocument.LoadXml("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<ApplicationSettings>" & vbCrLf & "</ApplicationSettings>")
                Catch ex As Exception
                End Try
            End If
            sectionNode = m_xmlDocument.SelectSingleNode("//Section[@Name='" & SectionName & "']")
            If Not sectionNode Is Nothing Then
                ' RemoveAll clears the Name and the keys but leaves an empty Section element.
                sectionNode.RemoveAll()
            End If

            Try
            Catch ex As Exception
            End Try
            node = Nothing
            sectionNode = Nothing
            Try
                Dim ss As IO.StringWriter
                ss = New System.IO.StringWriter
                m_xmlDocument.Save(ss)
                Try
                    Dim sNew As String
                    ' Only an empty section written as two-space-indented open and close tags on
                    ' separate lines is removed; any other form stays in the file.
                    sNew = Replace(ss.ToString, "  <Section>" & vbCrLf & "  </Section>", "")
                    m_xmlDocument = New System.Xml.XmlDocument
                    m_xmlDocument.LoadXml(sNew)
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Modified = True
            SaveDocument()
        End Sub

        ' get all of the values of the keys in a two dimensional array.
        Public Function GetSettingAll(ByVal SectionName) As String(,)
            Dim xmlNodeList As Xml.XmlNodeList
            Dim sectionNode As Xml.XmlNode
            Dim xmlNode As Xml.XmlNode
            Dim i As Integer
            Try
                sectionNode = _
                m_xmlDocument.SelectSingleNode("//Section[@Name='" & SectionName & "']")
                If Not sectionNode Is Nothing Then
                    xmlNodeList = sectionNode.SelectNodes("descendant::Key")

                    If Not xmlNodeList Is Nothing Then
                        ReDim GetSettingAll(xmlNodeList.Count - 1, 1)
                        ' values refers to the same array as the result, so the writes below fill
                        ' the returned array.
                        Dim values As String(,) = GetSettingAll

                        For Each xmlNode In xmlNodeList
                            values(i, 0) = xmlNode.Attributes("Name").Value
                            values(i, 1) = xmlNode.Attributes("Value").Value
                            i = i + 1
                        Next xmlNode

                    End If
                End If
                xmlNodeList = Nothing
                sectionNode = Nothing
            Catch ex As Exception
            End Try
        End Function

        ' lets try to delete a key from the model
        Public Sub DeleteKey(ByVal SectionName As String, _
                              ByVal KeyName As String)

            Dim sectionNode As Xml.XmlNode
            Dim xmlNode As Xml.XmlNode

            sectionNode = m_xmlDocument.SelectSingleNode("//Section[@Name='" & SectionName & "']")

            If sectionNode Is Nothing Then Exit Sub

            ' An empty key name removes the whole section, which must be a direct child of the
            ' root or RemoveChild throws. A key nested below the section also throws on removal.
            If KeyName.Length = 0 Then
                m_xmlDocument.DocumentElement.RemoveChild(sectionNode)
            Else
                xmlNode = sectionNode.SelectSingleNode("descendant::Key[@Name='" & KeyName & "']")

                If xmlNode Is Nothing Then Exit Sub
                sectionNode.RemoveChild(xmlNode)
                xmlNode = Nothing
            End If
            ' Written to disk at once; Modified stays True, so the next SaveDocument writes again.
            m_xmlDocument.Save(XMLFileName)
            Modified = True
            sectionNode = Nothing
        End Sub
        ''' <summary>
        ''' Unsaved changes are not written here; call SaveDocument first.
        ''' </summary>
        Public Sub Dispose()
            If Not SaveTimer Is Nothing Then
                SaveTimer.Stop()
                SaveTimer.Dispose()
            End If
            Me.Finalize()
        End Sub
        ''' <summary>
        ''' Writes to disk immediately and ignores failures; SaveSettingStr2 changes only memory
        ''' until SaveDocument.
        ''' </summary>
        Public Sub SaveSettingStr(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)
            _SaveSetting(SectionName, KeyName, Setting)
            Modified = True
            Try
                m_xmlDocument.Save(XMLFileName)
            Catch ex As Exception
            End Try
        End Sub
        Public Sub SaveSettingStr2(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)
            DW("Saving " & SectionName & "," & KeyName & "," & Setting)
            _SaveSetting(SectionName, KeyName, Setting)
            Modified = True
        End Sub
        Private Sub _SaveSetting(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)

            Dim xmlNode, sectionNode As Xml.XmlNode
            Dim xmlAttribute As Xml.XmlAttribute

            ' insert a root if one is not present
            If m_xmlDocument.DocumentElement Is Nothing Then
                Try
                    m_xmlDocument.LoadXml("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<ApplicationSettings>" & vbCrLf & "</ApplicationSettings>")
                Catch ex As Exception
                End Try
            End If

            ' SELECT THE SECTION TO WORK ON
            sectionNode = m_xmlDocument.SelectSingleNode("//Section[@Name='" & SectionName & "']")

            ' IF THE SECTION I WANT DOES NOT EXIST
            ' IF IT DOES NOT EXIST, LETS CREATE A SECTION
            If sectionNode Is Nothing Then
                ' If creating the section fails, sectionNode stays Nothing and the lookup below
                ' throws to the caller.
                Try
                    sectionNode = m_xmlDocument.CreateNode(System.Xml.XmlNodeType.Element, "Section", "")
                    xmlAttribute = m_xmlDocument.CreateAttribute("Name")
                    xmlAttribute.Value = SectionName
                    sectionNode.Attributes.SetNamedItem(xmlAttribute)
                    With m_xmlDocument.DocumentElement
                        .AppendChild(sectionNode)
                    End With
                Catch ex As Exception
                End Try
            End If
            xmlNode = sectionNode.SelectSingleNode("descendant::Key[@Name='" & KeyName & "']")
            If xmlNode Is Nothing Then
                Try
                    xmlNode = m_xmlDocument.CreateNode(System.Xml.XmlNodeType.Element, "Key", "")
                    xmlAttribute = m_xmlDocument.CreateAttribute("Name")
                    xmlAttribute.Value = KeyName
                    xmlNode.Attributes.SetNamedItem(xmlAttribute)
                    xmlAttribute = m_xmlDocument.CreateAttribute("Value")
                    xmlAttribute.Value = Setting
                    xmlNode.Attributes.SetNamedItem(xmlAttribute)
                    sectionNode.AppendChild(xmlNode)
                Catch ex As Exception
                End Try
            Else
                ' An existing Key without a Value attribute throws here.
                xmlNode.Attributes("Value").Value = Setting
            End If

            Try
            Catch ex As Exception
            End Try
            Modified = True
            xmlNode = Nothing
            sectionNode = Nothing
        End Sub

        ''' <summary>
        ''' A failed write leaves Modified True, so the next call tries again.
        ''' </summary>
        Public Overloads Sub SaveDocument()
            Try
                If Modified Then
                    Dim streamWriter As New IO.StreamWriter(XMLFileName)
                    m_xmlDocument.Save(streamWriter)
                    streamWriter.Close()
                    Modified = False
                End If
            Catch ex As Exception
                Debug.Write(ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Shows the error and returns Nothing when the document cannot be written, e.g. when none
        ''' is loaded.
        ''' </summary>
        Public Function GetXML() As String
            Try
                Dim stringWriter As New IO.StringWriter
                m_xmlDocument.Save(stringWriter)
                GetXML = stringWriter.ToString
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End Function

        Private Sub SaveTimer_Elapsed(ByVal sender As Object, _
            ByVal e As System.Timers.ElapsedEventArgs) _
        Handles SaveTimer.Elapsed
        End Sub
    End Class


End Class
