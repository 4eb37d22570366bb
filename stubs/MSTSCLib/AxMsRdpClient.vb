' Stand-in for the Remote Desktop ActiveX control (AxMSTSCLib/MSTSCLib, the interop of mstscax.dll).
' Mono cannot host ActiveX, so this is a plain control with the members and events the panels use:
' Connect opens a TCP connection to Server:RDPPort and raises OnConnecting, then OnConnected, or
' OnDisconnected with a reason when nothing answers; Disconnect closes it and raises OnDisconnected.
Imports System.ComponentModel
Imports System.Net.Sockets

Namespace MSTSCLib
    ''' <summary>The settings object the control exposes under every AdvancedSettingsN name.</summary>
    Public Class AdvancedSettings
        Public Property ClearTextPassword As String
        Public Property EnableAutoReconnect As Boolean
        Public Property EnableWindowsKey As Integer
        Public Property MaxReconnectAttempts As Integer
        Public Property RDPPort As Integer = 3389
        Public Property RedirectDrives As Boolean
        Public Property RedirectPorts As Boolean
        Public Property RedirectPrinters As Boolean
        Public Property SmartSizing As Boolean
        Public Property ConnectToServerConsole As Boolean
        Public Property ConnectToAdministerServer As Boolean
        Public Property allowBackgroundInput As Integer
        Public Property AuthenticationLevel As UInteger
        Public Property EnableCredSspSupport As Boolean
        Public Property DisplayConnectionBar As Boolean
    End Class
End Namespace

Namespace AxMSTSCLib
    Public Class IMsTscAxEvents_OnDisconnectedEvent
        Public discReason As Integer
        Public Sub New(ByVal discReason As Integer)
            Me.discReason = discReason
        End Sub
    End Class

    Public Delegate Sub IMsTscAxEvents_OnDisconnectedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)

    Public Class AxMsRdpClient6NotSafeForScripting
        Inherits Control
        Implements ISupportInitialize

        ' Disconnect reasons of the real control: 1 local disconnect, 516 socket connect failed.
        Public Const LocalDisconnect As Integer = 1
        Public Const ConnectFailed As Integer = 516

        Private ReadOnly mSettings As New MSTSCLib.AdvancedSettings
        Private mSocket As TcpClient

        Public Event OnConnecting As EventHandler
        Public Event OnConnected As EventHandler
        Public Event OnDisconnected As IMsTscAxEvents_OnDisconnectedEventHandler
        Public Event OnEnterFullScreenMode As EventHandler
        Public Event OnRequestLeaveFullScreen As EventHandler

        Public Property OcxState As AxHost.State
        Public Property Server As String = ""
        Public Property UserName As String = ""
        Public Property DesktopWidth As Integer
        Public Property DesktopHeight As Integer
        Public Property ConnectTimeout As Integer = 5000

        Private mFullScreen As Boolean
        Public Property FullScreen As Boolean
            Get
                Return mFullScreen
            End Get
            Set(ByVal value As Boolean)
                mFullScreen = value
                If value Then RaiseEvent OnEnterFullScreenMode(Me, EventArgs.Empty) Else RaiseEvent OnRequestLeaveFullScreen(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property Connected As Short
            Get
                Return If(mSocket IsNot Nothing AndAlso mSocket.Connected, 1S, 0S)
            End Get
        End Property

        Public ReadOnly Property AdvancedSettings As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property
        Public ReadOnly Property AdvancedSettings2 As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property
        Public ReadOnly Property AdvancedSettings3 As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property
        Public ReadOnly Property AdvancedSettings4 As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property
        Public ReadOnly Property AdvancedSettings5 As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property
        Public ReadOnly Property AdvancedSettings6 As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property
        Public ReadOnly Property AdvancedSettings7 As MSTSCLib.AdvancedSettings
            Get
                Return mSettings
            End Get
        End Property

        Public Sub Connect()
            RaiseEvent OnConnecting(Me, EventArgs.Empty)
            Dim client As New TcpClient
            Try
                If Not client.ConnectAsync(Server, mSettings.RDPPort).Wait(ConnectTimeout) Then Throw New SocketException(10060)
            Catch ex As Exception
                client.Close()
                RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(ConnectFailed))
                Exit Sub
            End Try
            mSocket = client
            Text = "Connected to " & Server & ":" & mSettings.RDPPort
            Invalidate()
            RaiseEvent OnConnected(Me, EventArgs.Empty)
        End Sub

        Public Sub Disconnect()
            If mSocket Is Nothing Then Exit Sub
            mSocket.Close()
            mSocket = Nothing
            Text = ""
            Invalidate()
            RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(LocalDisconnect))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The older control version; the same stand-in.</summary>
    Public Class AxMsRdpClient3
        Inherits AxMsRdpClient6NotSafeForScripting
    End Class
End Namespace
