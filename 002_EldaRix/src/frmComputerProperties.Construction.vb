Imports System.Net.Sockets
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Partial Public Class frmComputerProperties
    Inherits System.Windows.Forms.Form
#Region " Constructors "

    ''' <summary>
    ''' Passing no computer means a new entry, so the dialog starts from default client settings.
    ''' </summary>
    Public Sub New()
        'Form Fix 
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        ' The controls must exist before FillScripts runs, so it is called only after this call.
        Me.InitializeComponent()

        NewComputer = True
        mComputer = New VNCScanSettings.ClientSettings
        FillScripts()
    End Sub

#End Region
#Region " Events "
    Public Event RefreshLists As RefreshListsEventHandler
#End Region

    Private LargeImageList As New ImageList()
    ''' <summary>
    ''' This starts False, so a dialog that is closed without being changed has nothing to refresh.
    ''' </summary>
    Private ShouldRefresh As Boolean = False

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when disposing is True. On the finalizer path they may
        ' already have been collected.
        If disposing Then
            ' components is only created when the designer adds non-control components, so it can
            ' be Nothing here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is still disposed, whichever path was taken.
        MyBase.Dispose(disposing)
    End Sub

End Class
