Imports System.IO

Namespace Global.clsThumbNail
''' <summary>
''' A tab's set of computer thumbnails: one labelled tile per computer (host, address, group and
''' comment; a live picture of the screen cannot be had here). Double-clicking a tile asks to
''' connect to it. The set is kept in tm_&lt;name&gt;.ini in SettingsFolder (the program folder when
''' ""): section Settings (TempFiles, Archives, Count) and one section Computer&lt;n&gt; per computer.
''' </summary>
Public Class ThumbnailContainer
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub ConnectEventHandler(ByVal HostName As String, ByVal GroupName As String)
    Public Delegate Sub GotoComputerEventHandler(ByVal HostName As String, ByVal GroupName As String)
    Public Delegate Sub ShouldCloseEventHandler(ByVal Name As String)
    Public Delegate Sub dWriteEventHandler(ByVal Text As String)

    ''' <summary>A tile was double-clicked or "Connect" chosen on it.</summary>
    Public Event Connect As ConnectEventHandler
    ''' <summary>"Show in list" was chosen on a tile.</summary>
    Public Event GotoComputer As GotoComputerEventHandler
    ''' <summary>"Close tab" was chosen; Name is the tab's name.</summary>
    Public Event ShouldClose As ShouldCloseEventHandler
    ''' <summary>Text for the debug log.</summary>
    Public Event dWrite As dWriteEventHandler

    Private Class ThumbComputer
        Public Address As String
        Public Group As String
        Public HostName As String
        Public UserName As String
        Public Password As String
        Public Comment As String
        Public AutoRefresh As Boolean
        Public Archive As Boolean
        Public ThumbPath As String
        Public ArchivePath As String
        Public Tile As Panel
    End Class

    Private TabName As String
    Private SettingsFolder As String
    Private ShowCaptions As Boolean
    Private Locked As Boolean
    Private TempFiles As String = ""
    Private Archives As String = ""
    Private Computers As New List(Of ThumbComputer)
    Private Flow As FlowLayoutPanel
    Private Const TileWidth As Integer = 200
    Private Const TileHeight As Integer = 150

    ''' <summary>
    ''' ShowCaptions puts the comment under each tile's name; Locked leaves "Remove" and "Close tab"
    ''' out of the tiles' menu; SettingsFolder is where tm_&lt;name&gt;.ini lives ("" = program
    ''' folder).
    ''' </summary>
    Public Sub New(ByVal ShowCaptions As Boolean, ByVal Name As String, ByVal Locked As Boolean, ByVal SettingsFolder As String)
        MyBase.New()
        Me.ShowCaptions = ShowCaptions
        Me.TabName = Name
        Me.Locked = Locked
        Me.SettingsFolder = SettingsFolder
        Me.Name = Name
        Flow = New FlowLayoutPanel
        Flow.Dock = DockStyle.Fill
        Flow.AutoScroll = True
        Flow.BackColor = SystemColors.AppWorkspace
        Me.Controls.Add(Flow)
    End Sub

    Private ReadOnly Property SettingsFile() As String
        Get
            Dim folder As String = SettingsFolder
            If folder = "" Then folder = Application.StartupPath
            Return folder & "\tm_" & TabName & ".ini"
        End Get
    End Property

    ''' <summary>
    ''' Adds a tile for a computer and saves the set. Password is the encrypted password as the
    ''' caller keeps it. AutoRefresh and Archive are kept with the computer; ThumbPath and
    ''' ArchivePath become the tab's TempFiles and Archives folders when given.
    ''' </summary>
    Public Sub AddComputer(ByVal Address As String, ByVal GroupName As String, ByVal HostName As String, ByVal UserName As String, ByVal EncPassword As String, ByVal Comment As String, ByVal AutoRefresh As Boolean, ByVal Archive As Boolean, ByVal ThumbPath As String, ByVal ArchivePath As String)
        Dim c As New ThumbComputer
        c.Address = NotNull(Address)
        c.Group = NotNull(GroupName)
        c.HostName = NotNull(HostName)
        c.UserName = NotNull(UserName)
        c.Password = NotNull(EncPassword)
        c.Comment = NotNull(Comment)
        c.AutoRefresh = AutoRefresh
        c.Archive = Archive
        c.ThumbPath = NotNull(ThumbPath)
        c.ArchivePath = NotNull(ArchivePath)
        If c.ThumbPath <> "" Then TempFiles = c.ThumbPath
        If c.ArchivePath <> "" Then Archives = c.ArchivePath
        AddTile(c)
        Save()
    End Sub

    ''' <summary>
    ''' Adds the computers saved in tm_&lt;name&gt;.ini.
    ''' </summary>
    Public Sub LoadThumbnails()
        Dim file As String = SettingsFile
        If Not IO.File.Exists(file) Then Exit Sub
        Try
            Dim ini As Dictionary(Of String, Dictionary(Of String, String)) = ReadIni(file)
            If ini.ContainsKey("settings") Then
                Dim st As Dictionary(Of String, String) = ini("settings")
                If st.ContainsKey("tempfiles") Then TempFiles = st("tempfiles")
                If st.ContainsKey("archives") Then Archives = st("archives")
            End If
            Dim i As Integer = 0
            While ini.ContainsKey("computer" & i)
                Dim s As Dictionary(Of String, String) = ini("computer" & i)
                Dim c As New ThumbComputer
                c.Address = Value(s, "address")
                c.Group = Value(s, "group")
                c.HostName = Value(s, "hostname")
                c.UserName = Value(s, "username")
                c.Password = Value(s, "password")
                c.Comment = Value(s, "comment")
                c.AutoRefresh = (LCase(Value(s, "autorefresh")) = "true")
                c.Archive = (LCase(Value(s, "archive")) = "true")
                c.ThumbPath = TempFiles
                c.ArchivePath = Archives
                AddTile(c)
                i += 1
            End While
            RaiseEvent dWrite("Loaded " & i & " thumbnails from " & file)
        Catch ex As Exception
            RaiseEvent dWrite("Error loading thumbnails from " & file & " - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the set and removes the tiles. The file stays; the caller deletes it when the tab is
    ''' not to come back.
    ''' </summary>
    Public Sub Close()
        Save()
        Flow.Controls.Clear()
        For Each c As ThumbComputer In Computers
            Try
                c.Tile.Dispose()
            Catch ex As Exception
            End Try
        Next
        Computers.Clear()
    End Sub

    Private Sub Save()
        Dim file As String = SettingsFile
        Try
            Dim sw As New StreamWriter(file, False)
            sw.WriteLine("[Settings]")
            sw.WriteLine("TempFiles=" & TempFiles)
            sw.WriteLine("Archives=" & Archives)
            sw.WriteLine("Count=" & Computers.Count)
            Dim i As Integer
            For i = 0 To Computers.Count - 1
                Dim c As ThumbComputer = Computers(i)
                sw.WriteLine("[Computer" & i & "]")
                sw.WriteLine("Address=" & c.Address)
                sw.WriteLine("Group=" & c.Group)
                sw.WriteLine("HostName=" & c.HostName)
                sw.WriteLine("UserName=" & c.UserName)
                sw.WriteLine("Password=" & c.Password)
                sw.WriteLine("Comment=" & OneLine(c.Comment))
                sw.WriteLine("AutoRefresh=" & c.AutoRefresh.ToString)
                sw.WriteLine("Archive=" & c.Archive.ToString)
            Next
            sw.Close()
        Catch ex As Exception
            RaiseEvent dWrite("Error saving thumbnails to " & file & " - " & ex.Message)
        End Try
    End Sub

    Private Sub AddTile(ByVal c As ThumbComputer)
        Dim tile As New Panel
        tile.Size = New Size(TileWidth, TileHeight)
        tile.Margin = New Padding(6)
        tile.BorderStyle = BorderStyle.FixedSingle
        tile.BackColor = Color.Black
        tile.Tag = c

        Dim lbl As New Label
        lbl.Dock = DockStyle.Fill
        lbl.ForeColor = Color.White
        lbl.TextAlign = ContentAlignment.MiddleCenter
        Dim caption As String = c.HostName
        If c.Address <> "" And c.Address <> c.HostName Then caption = caption & vbCrLf & c.Address
        If c.Group <> "" Then caption = caption & vbCrLf & "(" & c.Group & ")"
        If ShowCaptions And c.Comment <> "" Then caption = caption & vbCrLf & c.Comment
        lbl.Text = caption
        lbl.Tag = c
        tile.Controls.Add(lbl)

        Dim menu As New ContextMenuStrip
        menu.Items.Add("Connect", Nothing, Sub(s, e) RaiseEvent Connect(c.HostName, c.Group))
        menu.Items.Add("Show in list", Nothing, Sub(s, e) RaiseEvent GotoComputer(c.HostName, c.Group))
        If Not Locked Then
            menu.Items.Add("Remove", Nothing, Sub(s, e) RemoveComputer(c))
            menu.Items.Add("Close tab", Nothing, Sub(s, e) RaiseEvent ShouldClose(TabName))
        End If
        tile.ContextMenuStrip = menu
        lbl.ContextMenuStrip = menu

        AddHandler tile.DoubleClick, AddressOf Tile_DoubleClick
        AddHandler lbl.DoubleClick, AddressOf Tile_DoubleClick

        c.Tile = tile
        Computers.Add(c)
        Flow.Controls.Add(tile)
    End Sub

    Private Sub Tile_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim c As ThumbComputer = TryCast(CType(sender, Control).Tag, ThumbComputer)
        If c IsNot Nothing Then RaiseEvent Connect(c.HostName, c.Group)
    End Sub

    Private Sub RemoveComputer(ByVal c As ThumbComputer)
        Computers.Remove(c)
        Flow.Controls.Remove(c.Tile)
        c.Tile.Dispose()
        Save()
    End Sub

    Private Shared Function NotNull(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s
    End Function

    Private Shared Function OneLine(ByVal s As String) As String
        Return Replace(Replace(s, vbCr, " "), vbLf, " ")
    End Function

    Private Shared Function Value(ByVal s As Dictionary(Of String, String), ByVal key As String) As String
        If s.ContainsKey(key) Then Return s(key)
        Return ""
    End Function

    ''' <summary>
    ''' Sections and keys of an INI file, names in lower case.
    ''' </summary>
    Private Shared Function ReadIni(ByVal file As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim result As New Dictionary(Of String, Dictionary(Of String, String))
        Dim current As Dictionary(Of String, String) = Nothing
        For Each raw As String In IO.File.ReadAllLines(file)
            Dim l As String = raw.Trim()
            If l = "" Or l.StartsWith(";") Then Continue For
            If l.StartsWith("[") And l.EndsWith("]") Then
                Dim name As String = LCase(l.Substring(1, l.Length - 2).Trim())
                If Not result.ContainsKey(name) Then result(name) = New Dictionary(Of String, String)
                current = result(name)
            ElseIf current IsNot Nothing Then
                Dim eq As Integer = l.IndexOf("="c)
                If eq > 0 Then current(LCase(l.Substring(0, eq).Trim())) = l.Substring(eq + 1)
            End If
        Next
        Return result
    End Function
End Class
End Namespace
