' Declares the state and controls of a Windows Forms dialog class; it holds fields only and no
' methods. There is a public computer name, private strings and counters, a settings object, and
' two native functions bound from vp.dll. There is also a DataError event, two child forms watched
' through WithEvents, and the controls for the network, VNC, terminal, Windows, background-scan
' and log tab pages. Any method of the class can read and write these fields as shared state, and
' handlers can attach to the WithEvents fields through Handles clauses.
#Region "Imports"
Imports System.Windows.Forms
Imports System.ServiceProcess
Imports System.Management
Imports MSTSCLib
Imports MagicLibrary.MagicFunctions
Imports System.Drawing
Imports CubicOrange.Windows.Forms.ActiveDirectory
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
#End Region
Partial Public Class frmComputerProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ComputerName is Public, so a caller can set or read it on the form instance directly; it is
    ''' Nothing until assigned.
    ''' </summary>
    Public ComputerName As String
    ''' <summary>
    ''' Both private strings start as Nothing, so any code that reads them before assigning must
    ''' allow for that.
    ''' </summary>
    Private m_MyDataPath As String
    Private m_CurrScanName As String


    ''' <summary>
    ''' NewComputer defaults to False until code sets it.
    ''' </summary>
    Private NewComputer As Boolean
    ''' <summary>
    ''' mComputer starts as Nothing; members cannot be read from it until a ClientSettings instance
    ''' is assigned.
    ''' </summary>
    Private mComputer As VNCScanSettings.ClientSettings
    ''' <summary>
    ''' Declare binds to the export of this name in vp.dll only when it is first called, so a
    ''' missing DLL or entry point throws DllNotFoundException or EntryPointNotFoundException at
    ''' call time. Without Ansi, Unicode or Auto, strings and chars are marshalled as ANSI.
    ''' </summary>
    Private Declare Function vncEncryptPasswd Lib "vp.dll" (ByVal encryptedPasswd() As Byte, ByVal _passwd() As Char) As [String]
    ''' <summary>
    ''' This takes a single Char by value, not an array, and returns a String marshalled back from
    ''' native code.
    ''' </summary>
    Private Declare Function vncDecryptPasswd Lib "vp.dll" (ByVal encryptedPasswd As [Char]) As [String]

    ''' <summary>
    ''' Raising the event with RaiseEvent does nothing when no handler is subscribed.
    ''' </summary>
    Public Event DataError As DataErrorEventHandler

    ''' <summary>
    ''' WithEvents lets methods declared with Handles NewEntry.SomeEvent receive that form's events.
    ''' Assigning a new instance moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents NewEntry As frmNewEntry
    ''' <summary>
    ''' These Integer fields start at 0 until assigned.
    ''' </summary>
    Private LastClicked As Integer
    ''' <summary>
    ''' As with NewEntry, handlers follow whatever frmUserProperties instance is assigned here.
    ''' </summary>
    Private WithEvents UserInfo As frmUserProperties
    Private CurrLabelIndex As Integer
    Private IconCount As Integer
    Private MyCompany As String
    Private Myuser As String

    Private StartIP As String

    ''' <summary>
    ''' _Icons defaults to False.
    ''' </summary>
    Private _Icons As Boolean
    ''' <summary>
    ''' IContainer can hold components such as image lists so they can be disposed of together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents cmdDNS As System.Windows.Forms.Button
    Friend WithEvents cmdResolveMac As System.Windows.Forms.Button
    Friend WithEvents cmdBrowseForViewer As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons that share a parent container are mutually exclusive, so checking one clears
    ''' the others in that container.
    ''' </summary>
    Friend WithEvents chkCommandLine As System.Windows.Forms.RadioButton
    Friend WithEvents chkDefaultSwitches As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Despite its prefix, chkResolveFromIP is a Button, so it raises Click rather than
    ''' CheckedChanged and has no checked state.
    ''' </summary>
    Friend WithEvents chkResolveFromIP As System.Windows.Forms.Button
    ''' <summary>
    ''' Like the pair above, these two RadioButtons exclude each other only when they share the same
    ''' parent container.
    ''' </summary>
    Friend WithEvents chkOverrideAction As System.Windows.Forms.RadioButton
    Friend WithEvents chkDefaultAction As System.Windows.Forms.RadioButton
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbScale As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtmsLoginPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtmsLoginName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The login-mode RadioButtons follow the same rule: one checked per parent container.
    ''' </summary>
    Friend WithEvents chkUseStandardLogin As System.Windows.Forms.RadioButton
    Friend WithEvents chkuseWindowsLogin As System.Windows.Forms.RadioButton
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' The port is held in a TextBox, so any numeric use needs parsing and must handle empty or
    ''' non-numeric text.
    ''' </summary>
    Friend WithEvents txtRDPPort As System.Windows.Forms.TextBox
    Friend WithEvents tpBackgroundScanning As System.Windows.Forms.TabPage
    Friend WithEvents chkNoBackgroundScans As System.Windows.Forms.CheckBox
    Friend WithEvents grpBgScans As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbScripts As System.Windows.Forms.ComboBox
    Friend WithEvents chkOnlineScript As System.Windows.Forms.CheckBox
    Friend WithEvents chkConnectOnUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlineEmail As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOfflineEmail As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkPing As System.Windows.Forms.CheckBox
    Friend WithEvents chkRDP As System.Windows.Forms.CheckBox
    Friend WithEvents chkVNC As System.Windows.Forms.CheckBox
    Friend WithEvents chkInheritbgScans As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCommands As System.Windows.Forms.ComboBox
    Friend WithEvents chkRunCommand As System.Windows.Forms.CheckBox
    Friend WithEvents chkNLA As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbDSM As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' IP1 is an IpAddressInput editor rather than a TextBox, so its value is read through that
    ''' control's own properties.
    ''' </summary>
    Friend WithEvents IP1 As DevComponents.Editors.IpAddressInput
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' TabControlEX1 is declared as the standard TabControl type.
    ''' </summary>
    Friend WithEvents TabControlEX1 As System.Windows.Forms.TabControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtMAC As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCommandLine As System.Windows.Forms.TextBox
    Friend WithEvents lblResolution As System.Windows.Forms.Label
    ''' <summary>
    ''' A TrackBar's Value always stays within its Minimum and Maximum, so code mapping it to a
    ''' resolution can rely on that range.
    ''' </summary>
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents MonitorPic As System.Windows.Forms.PictureBox
    Friend WithEvents chkFullScreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompression As System.Windows.Forms.CheckBox
    Friend WithEvents chkCacheBitmaps As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRDPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtRDPLogin As System.Windows.Forms.TextBox
    Friend WithEvents chkOverrideTS As System.Windows.Forms.CheckBox
    Friend WithEvents grpRDP As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWinPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtWinUserName As System.Windows.Forms.TextBox
    Friend WithEvents tbNetwork As System.Windows.Forms.TabPage
    Friend WithEvents tbVNC As System.Windows.Forms.TabPage
    Friend WithEvents tbTerminal As System.Windows.Forms.TabPage
    Friend WithEvents tbWindows As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPortNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents tbLog As System.Windows.Forms.TabPage
    ''' <summary>
    ''' lstLog shows its rows in columns only when its View property is Details; ColumnHeader1 to
    ''' ColumnHeader4 declared below supply those columns.
    ''' </summary>
    Friend WithEvents lstLog As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdNewEntry As System.Windows.Forms.Button
    ''' <summary>
    ''' lstMaintLogs pairs with ColumnHeader5 to ColumnHeader7, and imgMaintLogs can supply its item
    ''' icons by index or key.
    ''' </summary>
    Friend WithEvents lstMaintLogs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgMaintLogs As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The order of field declarations has no effect on layout; placement depends on each control's
    ''' parent, position and z-order.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
End Class
