Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
''' <summary>
''' Takes a picture of a computer's screen through its VNC server: connects to the computer's VNC
''' port, logs on with the stored VNC password (RFB security type None or VNC authentication),
''' asks for one full raw framebuffer update, shows the picture and saves it as PNG under the data
''' folder (SettingsRoot\data\snapshots).
''' </summary>
Public Class frmSnapShot

    Dim MyHost As String
    Dim MyGroup As String
    Dim MyImage As Bitmap
    Dim Busy As Boolean = False

    Private Const ConnectTimeout As Integer = 10000
    Private Const ReadTimeout As Integer = 20000

    Private Delegate Sub ShowImageDelegate(ByVal Image As Bitmap, ByVal Status As String)
    Private Delegate Sub ShowStatusDelegate(ByVal Status As String, ByVal Done As Boolean)

    ''' <summary>
    ''' Host is the address to connect to (host name or IP, as the computer list gives it).
    ''' </summary>
    Public Sub New(ByVal Host As String, ByVal Group As String)
        InitializeComponent()
        MyHost = Host
        MyGroup = Group
        Me.Text = "Screen Snapshot - " & Host
    End Sub

    Private Sub frmSnapShot_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        StartCapture()
    End Sub

    Private Sub StartCapture()
        If Busy Then Exit Sub
        Busy = True
        cmdRefresh.Enabled = False
        lblStatus.Text = "Connecting to " & MyHost & "..."
        Dim t As New Thread(AddressOf CaptureThread)
        t.IsBackground = True
        t.Name = "Snapshot " & MyHost
        t.Start()
    End Sub

#Region "Settings of the computer"
    ''' <summary>
    ''' The stored name of the computer; an IP address is looked up in the group.
    ''' </summary>
    Private Function HostName() As String
        Dim Name As String = MyHost
        Try
            Dim ip As System.Net.IPAddress = Nothing
            If System.Net.IPAddress.TryParse(MyHost, ip) Then
                Dim n As String = GroupSettings.GetHostNameFromIP(MyHost, MyGroup)
                If n <> "" Then Name = n
            End If
        Catch ex As Exception

        End Try
        Return Name
    End Function

    ''' <summary>
    ''' The computer's VNC port, else the group's, else 5900.
    ''' </summary>
    Private Function VNCPort(ByVal Name As String) As Integer
        Dim Port As String = ""
        Try
            Port = gComputer.PortNum(Name, MyGroup)
        Catch ex As Exception

        End Try
        Try
            If Val(Port) = 0 Then Port = GroupSettings.PortNum(MyGroup)
        Catch ex As Exception

        End Try
        If Val(Port) <= 0 Or Val(Port) > 65535 Then Port = "5900"
        Return CInt(Val(Port))
    End Function

    ''' <summary>
    ''' The stored VNC password: the computer's, else the group's, else the program's.
    ''' </summary>
    Private Function VNCPassword(ByVal Name As String) As String
        Dim Pass As String = ""
        Try
            If gComputer.Password(Name, MyGroup) <> "" Then Pass = Decrypt(gComputer.Password(Name, MyGroup), "vncscan")
        Catch ex As Exception

        End Try
        Try
            If Pass = "" And GroupSettings.Password(MyGroup) <> "" Then Pass = Decrypt(GroupSettings.Password(MyGroup), "")
        Catch ex As Exception

        End Try
        Try
            If Pass = "" And PS.Password <> "" Then Pass = Decrypt(PS.Password, "vncscan")
        Catch ex As Exception

        End Try
        If Pass Is Nothing Then Pass = ""
        Return Pass
    End Function
#End Region

#Region "RFB"
    Private Sub ReadExact(ByVal s As Stream, ByVal Buffer() As Byte, ByVal Offset As Integer, ByVal Count As Integer)
        Dim n As Integer
        Do While Count > 0
            n = s.Read(Buffer, Offset, Count)
            If n <= 0 Then Throw New IOException("The VNC server closed the connection.")
            Offset = Offset + n
            Count = Count - n
        Loop
    End Sub

    Private Function ReadBytes(ByVal s As Stream, ByVal Count As Integer) As Byte()
        Dim b(Count - 1) As Byte
        If Count > 0 Then ReadExact(s, b, 0, Count)
        Return b
    End Function

    Private Function ReadU8(ByVal s As Stream) As Integer
        Return ReadBytes(s, 1)(0)
    End Function

    Private Function ReadU16(ByVal s As Stream) As Integer
        Dim b() As Byte = ReadBytes(s, 2)
        Return (CInt(b(0)) << 8) Or b(1)
    End Function

    Private Function ReadU32(ByVal s As Stream) As Long
        Dim b() As Byte = ReadBytes(s, 4)
        Return (CLng(b(0)) << 24) Or (CLng(b(1)) << 16) Or (CLng(b(2)) << 8) Or b(3)
    End Function

    Private Function ReadS32(ByVal s As Stream) As Integer
        Dim b() As Byte = ReadBytes(s, 4)
        Return (CInt(b(0)) << 24) Or (CInt(b(1)) << 16) Or (CInt(b(2)) << 8) Or b(3)
    End Function

    ''' <summary>
    ''' A length-prefixed text, as the server sends failure reasons and the desktop name.
    ''' </summary>
    Private Function ReadString(ByVal s As Stream) As String
        Dim TextLength As Long = ReadU32(s)
        If TextLength > 65536 Then Throw New IOException("The VNC server sent an invalid text length.")
        Return System.Text.Encoding.UTF8.GetString(ReadBytes(s, CInt(TextLength)))
    End Function

    Private Sub Skip(ByVal s As Stream, ByVal Count As Long)
        Dim b(4095) As Byte
        Do While Count > 0
            Dim n As Integer = CInt(Math.Min(Count, b.Length))
            ReadExact(s, b, 0, n)
            Count = Count - n
        Loop
    End Sub

    ''' <summary>
    ''' VNC authentication: the 16-byte challenge is DES-encrypted with the password (first 8
    ''' characters, zero-padded) as key, each key byte bit-mirrored.
    ''' </summary>
    Private Function VNCAuthResponse(ByVal Challenge() As Byte, ByVal Password As String) As Byte()
        Dim Key(7) As Byte
        Dim pw() As Byte = System.Text.Encoding.ASCII.GetBytes(Password)
        Dim i, j As Integer
        For i = 0 To 7
            Dim c As Integer = 0
            If i < pw.Length Then c = pw(i)
            Dim r As Integer = 0
            For j = 0 To 7
                If (c And (1 << j)) <> 0 Then r = r Or (1 << (7 - j))
            Next
            Key(i) = CByte(r)
        Next
        Dim Cipher As DES = DES.Create()
        Cipher.Mode = CipherMode.ECB
        Cipher.Padding = PaddingMode.None
        Cipher.Key = Key
        Dim Response(15) As Byte
        Using enc As ICryptoTransform = Cipher.CreateEncryptor()
            enc.TransformBlock(Challenge, 0, 16, Response, 0)
        End Using
        Return Response
    End Function

    ''' <summary>
    ''' Connects, logs on and reads one full-screen raw update. Errors are thrown with a message
    ''' for the user.
    ''' </summary>
    Private Function GrabScreen(ByVal Address As String, ByVal Port As Integer, ByVal Password As String) As Bitmap
        Dim Client As New TcpClient
        Try
            Dim ar As IAsyncResult = Client.BeginConnect(Address, Port, Nothing, Nothing)
            If Not ar.AsyncWaitHandle.WaitOne(ConnectTimeout, False) Then
                Throw New IOException("No answer from " & Address & " on port " & Port & ".")
            End If
            Client.EndConnect(ar)
            Client.ReceiveTimeout = ReadTimeout
            Client.SendTimeout = ReadTimeout
            Dim s As NetworkStream = Client.GetStream

            'Protocol version
            Dim Version As String = System.Text.Encoding.ASCII.GetString(ReadBytes(s, 12))
            If Not Version.StartsWith("RFB ") Then Throw New IOException("Port " & Port & " on " & Address & " is not a VNC server.")
            Dim Minor As Integer = CInt(Val(Mid(Version, 9, 3)))
            Dim Major As Integer = CInt(Val(Mid(Version, 5, 3)))
            If Major > 3 Or Minor >= 8 Then
                Minor = 8
            ElseIf Minor = 7 Then
                Minor = 7
            Else
                Minor = 3
            End If
            DW("Snapshot: " & Address & ":" & Port & " speaks " & Version.Trim() & ", using 3." & Minor)
            Dim Reply() As Byte = System.Text.Encoding.ASCII.GetBytes("RFB 003.00" & Minor & vbLf)
            s.Write(Reply, 0, Reply.Length)

            'Security
            Dim SecType As Integer
            If Minor = 3 Then
                SecType = CInt(ReadU32(s))
                If SecType = 0 Then Throw New IOException("The VNC server refused the connection: " & ReadString(s))
                If SecType <> 1 And SecType <> 2 Then Throw New IOException("The VNC server asks for security type " & SecType & ", which is not supported here.")
            Else
                Dim Count As Integer = ReadU8(s)
                If Count = 0 Then Throw New IOException("The VNC server refused the connection: " & ReadString(s))
                Dim Types() As Byte = ReadBytes(s, Count)
                If Array.IndexOf(Types, CByte(1)) >= 0 Then
                    SecType = 1
                ElseIf Array.IndexOf(Types, CByte(2)) >= 0 Then
                    SecType = 2
                Else
                    Dim Offered As String = ""
                    Dim t As Byte
                    For Each t In Types
                        Offered = Offered & " " & t
                    Next
                    Throw New IOException("The VNC server offers only security types" & Offered & "; None (1) and VNC authentication (2) are supported here.")
                End If
                s.WriteByte(CByte(SecType))
            End If

            If SecType = 2 Then
                If Password = "" Then Throw New IOException("The VNC server asks for a password, and none is stored for this computer, its group or the program.")
                Dim Challenge() As Byte = ReadBytes(s, 16)
                Dim Response() As Byte = VNCAuthResponse(Challenge, Password)
                s.Write(Response, 0, 16)
            End If
            ' Version 3.8 always reports the result; older versions only after VNC authentication.
            If SecType = 2 Or Minor = 8 Then
                Dim Result As Long = ReadU32(s)
                If Result <> 0 Then
                    Dim Reason As String = ""
                    If Minor = 8 Then
                        Try
                            Reason = ": " & ReadString(s)
                        Catch ex As Exception

                        End Try
                    End If
                    Throw New IOException("VNC authentication failed" & Reason)
                End If
            End If

            'ClientInit (shared, so other viewers stay connected) and ServerInit
            s.WriteByte(1)
            Dim Width As Integer = ReadU16(s)
            Dim Height As Integer = ReadU16(s)
            ReadBytes(s, 16)
            Dim DesktopName As String = ReadString(s)
            DW("Snapshot: desktop """ & DesktopName & """ " & Width & "x" & Height)
            If Width = 0 Or Height = 0 Then Throw New IOException("The VNC server reports an empty screen.")

            'SetPixelFormat: 32 bits per pixel, depth 24, little-endian true colour, red at bit 16,
            'green at 8, blue at 0, which is the byte order of a 32bpp RGB bitmap.
            Dim Msg() As Byte = {0, 0, 0, 0, 32, 24, 0, 1, 0, 255, 0, 255, 0, 255, 16, 8, 0, 0, 0, 0}
            s.Write(Msg, 0, Msg.Length)
            'SetEncodings: Raw only
            Msg = New Byte() {2, 0, 0, 1, 0, 0, 0, 0}
            s.Write(Msg, 0, Msg.Length)
            'FramebufferUpdateRequest for the whole screen, not incremental
            Msg = New Byte() {3, 0, 0, 0, 0, 0, CByte(Width >> 8), CByte(Width And 255), CByte(Height >> 8), CByte(Height And 255)}
            s.Write(Msg, 0, Msg.Length)
            s.Flush()

            Dim Pixels(Width * Height * 4 - 1) As Byte
            Dim Received As Boolean = False
            Do Until Received
                Dim MsgType As Integer = ReadU8(s)
                Select Case MsgType
                    Case 0 'FramebufferUpdate
                        ReadU8(s)
                        Dim Rects As Integer = ReadU16(s)
                        Dim r As Integer
                        For r = 1 To Rects
                            Dim x As Integer = ReadU16(s)
                            Dim y As Integer = ReadU16(s)
                            Dim w As Integer = ReadU16(s)
                            Dim h As Integer = ReadU16(s)
                            Dim RectEncoding As Integer = ReadS32(s)
                            If RectEncoding <> 0 Then Throw New IOException("The VNC server sent encoding " & RectEncoding & " although only raw pixels were asked for.")
                            Dim Row(w * 4 - 1) As Byte
                            Dim yy As Integer
                            For yy = 0 To h - 1
                                If w > 0 Then ReadExact(s, Row, 0, Row.Length)
                                If y + yy < Height And x < Width Then
                                    Dim CopyWidth As Integer = Math.Min(w, Width - x)
                                    System.Buffer.BlockCopy(Row, 0, Pixels, ((y + yy) * Width + x) * 4, CopyWidth * 4)
                                End If
                            Next
                        Next
                        Received = True
                    Case 1 'SetColourMapEntries
                        ReadU8(s)
                        ReadU16(s)
                        Dim Colours As Integer = ReadU16(s)
                        Skip(s, Colours * 6)
                    Case 2 'Bell
                    Case 3 'ServerCutText
                        ReadBytes(s, 3)
                        Skip(s, ReadU32(s))
                    Case Else
                        Throw New IOException("The VNC server sent an unknown message (" & MsgType & ").")
                End Select
            Loop

            Dim bmp As New Bitmap(Width, Height, PixelFormat.Format32bppRgb)
            Dim Data As BitmapData = bmp.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppRgb)
            Try
                Dim yy As Integer
                For yy = 0 To Height - 1
                    System.Runtime.InteropServices.Marshal.Copy(Pixels, yy * Width * 4, New IntPtr(Data.Scan0.ToInt64 + CLng(yy) * Data.Stride), Width * 4)
                Next
            Finally
                bmp.UnlockBits(Data)
            End Try
            Return bmp
        Finally
            Try
                Client.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function
#End Region

    Private Function SnapshotFolder() As String
        Return SettingsRoot & "\data\snapshots"
    End Function

    Private Sub CaptureThread()
        Dim Name As String = HostName()
        Dim Port As Integer = VNCPort(Name)
        Dim bmp As Bitmap
        Try
            ShowStatus("Connecting to " & MyHost & ":" & Port & "...", False)
            bmp = GrabScreen(MyHost, Port, VNCPassword(Name))
        Catch ex As Exception
            DW("Snapshot of " & MyHost & ":" & Port & " failed: " & ex.ToString)
            ShowStatus("Snapshot of " & MyHost & ":" & Port & " failed: " & ex.Message, True)
            Exit Sub
        End Try

        Dim Status As String
        Try
            Dim Folder As String = SnapshotFolder()
            If Not Directory.Exists(Folder) Then Directory.CreateDirectory(Folder)
            Dim SafeName As String = MyHost
            Dim c As Char
            For Each c In Path.GetInvalidFileNameChars
                SafeName = Replace(SafeName, c, "_")
            Next
            Dim FileName As String = Folder & "\" & SafeName & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".png"
            ' Saved through a stream so the path is resolved like the program's other files.
            Using fs As New FileStream(FileName, FileMode.Create, FileAccess.Write)
                bmp.Save(fs, ImageFormat.Png)
            End Using
            DW("Snapshot of " & MyHost & " saved to " & FileName)
            Status = MyHost & " (" & bmp.Width & "x" & bmp.Height & ") saved to " & FileName
        Catch ex As Exception
            DW("Saving the snapshot of " & MyHost & " failed: " & ex.ToString)
            Status = MyHost & " (" & bmp.Width & "x" & bmp.Height & "), not saved: " & ex.Message
        End Try
        ShowImage(bmp, Status)
    End Sub

    Private Sub ShowStatus(ByVal Status As String, ByVal Done As Boolean)
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New ShowStatusDelegate(AddressOf ShowStatus), Status, Done)
            Catch ex As Exception

            End Try
            Exit Sub
        End If
        lblStatus.Text = Status
        If Done Then
            Busy = False
            cmdRefresh.Enabled = True
        End If
    End Sub

    Private Sub ShowImage(ByVal Image As Bitmap, ByVal Status As String)
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New ShowImageDelegate(AddressOf ShowImage), Image, Status)
            Catch ex As Exception

            End Try
            Exit Sub
        End If
        Dim Old As Bitmap = MyImage
        MyImage = Image
        picSnapShot.Image = MyImage
        If Old IsNot Nothing Then Old.Dispose()
        lblStatus.Text = Status
        Busy = False
        cmdRefresh.Enabled = True
        ' The window grows to the picture, within the screen.
        Try
            Dim Area As Rectangle = Screen.FromControl(Me).WorkingArea
            Dim w As Integer = Math.Min(Image.Width + (Me.Width - Panel1.ClientSize.Width) + 4, Area.Width)
            Dim h As Integer = Math.Min(Image.Height + (Me.Height - Panel1.ClientSize.Height) + 4, Area.Height)
            If w > Me.Width Or h > Me.Height Then
                Me.Size = New Size(Math.Max(w, Me.Width), Math.Max(h, Me.Height))
                If Me.Right > Area.Right Then Me.Left = Math.Max(Area.Left, Area.Right - Me.Width)
                If Me.Bottom > Area.Bottom Then Me.Top = Math.Max(Area.Top, Area.Bottom - Me.Height)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        StartCapture()
    End Sub

    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click
        If MyImage Is Nothing Then Exit Sub
        Dim sf As New SaveFileDialog
        sf.DefaultExt = ".png"
        sf.Filter = "PNG Images|*.png"
        sf.FileName = MyHost & ".png"
        If sf.ShowDialog() = DialogResult.OK Then
            Try
                Using fs As New FileStream(sf.FileName, FileMode.Create, FileAccess.Write)
                    MyImage.Save(fs, ImageFormat.Png)
                End Using
                lblStatus.Text = "Saved to " & sf.FileName
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmSnapShot_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        picSnapShot.Image = Nothing
        If MyImage IsNot Nothing Then MyImage.Dispose()
        MyImage = Nothing
    End Sub
End Class
