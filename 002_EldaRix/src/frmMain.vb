' Declares the state of a Windows Forms main window as one part of a partial class. That state
' includes its menu items, context menus, tool strip, status bar, tray icon and menu, image lists
' and dialogs, plus private flags, paths and thread handles. Every field here is only declared
' with no initializer, so each starts at its type's default value (Nothing, False or 0) until
' other code of the class assigns it. The Friend WithEvents fields let methods of the class attach
' to control events through Handles clauses.
Imports System
Imports System.Threading
Imports IPAddressControlLib
Imports Ascend
Imports System.Windows.Forms
Imports NCI.Windows.Forms
Imports System.Windows.Forms.ComboBox
Imports ListViewEx
Imports System.Data.OleDb
Imports WRM.PropertyTree
Imports ActiproSoftware.Wizard
Imports System.ComponentModel
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports NCI.Windows.Controls
Imports Ascend.Windows.Forms
Imports DevComponents
Imports DevComponents.DotNetBar
Imports EldaRix.vncscan
Imports System.Management
Imports selrolio.SelectAdContainerDialog
Imports iSelroLio
Imports Microsoft.Win32

''' <summary>
''' Main form is primarily set up for the container to hold all forms and other controls on the window
''' </summary>
''' <remarks></remarks>
Public Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both start as Nothing, so the linked list must be created with New before any node is added
    ''' or read, or the first access throws a NullReferenceException.
    ''' </summary>
    Dim cLog As clsConnectionLogs
    Dim ActiveConnections As LinkedList(Of Module1.LiveConnectionType)

    ''' <summary>
    ''' These Boolean flags have no initializer and so start False, and NavigatorWidth starts at 0,
    ''' until other code of the class sets them.
    ''' </summary>
    Dim StillLoading As Boolean
    Dim NavigatorWidth As Integer
    Dim ShouldRefresh As Boolean

    Dim SelectedClientChanged As Boolean
    Dim EnumeratingDomain As String
    Dim Importer As MasterBrowseList
    Dim AllSetUp As Boolean

    Dim SelectedDomain As String
    Dim done As Boolean
    ''' <summary>
    ''' Both arrays are declared without bounds, so they are Nothing rather than empty until
    ''' assigned, and reading Length or looping over them before that throws.
    ''' </summary>
    Dim computers() As MasterBrowseList.MACHINE
    Dim domains() As String
    Dim CaughtEnding As String
    Dim RebootComputer As String
    Dim tmpPath As String
    Dim CL As String
    Dim m_tnSource As ListViewItem
    ''' <summary>
    ''' These fields only hold Thread references, and no thread exists until one is constructed and
    ''' started. A Thread object can be started only once, so each new run needs a new Thread
    ''' instance.
    ''' </summary>
    Dim NoBackgroundScanThread As Threading.Thread
    Dim SThread1 As Threading.Thread
    Dim MyDataPath As String
    Dim StopBG As Boolean
    Dim IsbgScanning As Boolean
    Dim CurrentSort As String
    Dim DefaultSettingsPath As String
    ''' <summary>
    ''' These two ImageList references are plain Dim fields, separate from the WithEvents image
    ''' lists such as ImageList1, BackupLarge and BackupSmall declared further down, and stay
    ''' Nothing until assigned.
    ''' </summary>
    Dim LargeImageList As ImageList
    Dim SmallImagelist As ImageList
    Dim BetaVersion As String

    ''' <summary>
    ''' Friend makes these controls visible to any code in the same assembly. WithEvents wraps each
    ''' field in a property, so Handles clauses stay bound to whatever object the field currently
    ''' holds. Setting a field to Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents GroupsTree As System.Windows.Forms.TreeView
    Friend WithEvents GroupsImages As System.Windows.Forms.ImageList
    Friend WithEvents NetworkMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Network1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Network2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Help0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients2_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients2_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients2_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients2_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Clients8_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Clients11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Clients13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients1_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients3_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabsMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Tabs1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tabs2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tabs3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tabs4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tools5 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Without WithEvents these cannot be targets of Handles clauses. An EventHandler delegate such
    ''' as hndl is instead wired with AddHandler and removed with RemoveHandler.
    ''' ComponentResourceManager applies stored resources to component properties through
    ''' ApplyResources.
    ''' </summary>
    Dim MyResources As System.ComponentModel.ComponentResourceManager
    Dim hndl As System.EventHandler
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Help1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbPreferences As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A BackgroundWorker runs its DoWork handler on a thread-pool thread, which must not touch
    ''' controls directly. ProgressChanged and RunWorkerCompleted are raised back on the UI thread
    ''' when the worker was started from it. Calling RunWorkerAsync while IsBusy is True throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents StartupThread As System.ComponentModel.BackgroundWorker
    Friend WithEvents Network3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DomainsMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Domain1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBlankClients As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Blank1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Domain2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Domain3 As System.Windows.Forms.ToolStripMenuItem
    Dim FirstRun As Boolean
    Friend WithEvents MainBrowser As SimpleBrowser.SelrolioBrowser
    Friend WithEvents Clients2_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools10_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools10_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clients14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Groups12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComputerAutoRunsEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Groups13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Groups13_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Groups5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Groups1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdMinimizeToTray As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveManagedListStateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Dim NotifiedOfUpdates As Boolean

    ''' <summary>
    ''' Windows Forms designer code conventionally adds timers, image lists and similar components
    ''' to this container, so disposing it disposes them. It is Nothing until created.
    ''' </summary>
    Dim components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a choice, and FileName then
    ''' holds the selected path.
    ''' </summary>
    Friend WithEvents Browsebox As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' StatusBar, StatusBarPanel, ContextMenu and MenuItem are the older Windows Forms menu and
    ''' status types, used here alongside the ToolStrip-based menus above. The two families are
    ''' separate types, so a MenuItem cannot be placed in a ContextMenuStrip or the reverse.
    ''' </summary>
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents sp1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sp4 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handler may update
    ''' controls directly but blocks the window while it runs. It ticks only while Enabled is True.
    ''' </summary>
    Friend WithEvents tmrClock As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A NotifyIcon appears in the notification area only while Visible is True and an Icon is set.
    ''' TrayMenu and the Task1 to Task4 items are older ContextMenu and MenuItem types, not
    ''' ToolStrip ones.
    ''' </summary>
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents TrayMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents Task1 As System.Windows.Forms.MenuItem
    Friend WithEvents TreeClientsImageList As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents Task4 As System.Windows.Forms.MenuItem
    Friend WithEvents Task2 As System.Windows.Forms.MenuItem
    Friend WithEvents Task3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents BackupLarge As System.Windows.Forms.ImageList
    Friend WithEvents BackupSmall As System.Windows.Forms.ImageList
    Dim c As ListViewItemSorterClass

End Class
