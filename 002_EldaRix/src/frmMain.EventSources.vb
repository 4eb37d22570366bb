' Holds every child form, timer, background worker and scanner object that frmMain listens to,
' each declared WithEvents so handler methods in other parts of the partial class can bind to it
' with Handles clauses. Each field starts as Nothing and raises no events until an instance is
' assigned. Assigning a new instance unhooks the handlers from the old one and hooks them to the
' new one, so reopening a dialog through the same field never leaves handlers attached to a
' discarded form.
#Region "Option Statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports Statements"
Imports System.Threading
Imports System.Net.Sockets


Imports System.DirectoryServices.ActiveDirectory
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.Runtime.CompilerServices
Imports System.Xml.XPath
Imports Ascend
Imports Ascend.Windows.Forms.Bases
Imports Ascend.Windows.Forms
Imports Ascend.ExtensionMethods
Imports clsDLFake
Imports System.Web
Imports System.ServiceProcess
Imports DevComponents.DotNetBar
Imports NCI.Windows.Controls
Imports System.Security.Permissions

Imports System.Timers
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Class Variables"
    Private WithEvents ConnectStatusOld As frmConnectStatusOld
    Private WithEvents ConnectStatus As frmConnectStatus
    Private WithEvents TermTab As RDPNew.SelrolioRDP
    Private WithEvents EnumAD As clsActiveDirectory

    ''' <summary>
    ''' Dialog fields keep the most recently shown instance, so only that instance's events reach
    ''' frmMain's handlers.
    ''' </summary>
    Private WithEvents ScanningStatus As frmScanning
    Private WithEvents GroupPropertiesForm As frmGroupProperties
    Private WithEvents ComputerPropertiesForm As frmComputerProperties
    Private WithEvents mf As frmDeployVNC


    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless its SynchronizingObject is
    ''' set, so handlers that touch controls must marshal back to the UI thread.
    ''' </summary>
    Private WithEvents tmScan As System.Timers.Timer
    Private WithEvents ConnectTimer As System.Timers.Timer


    Private WithEvents MyfrmService As frmRemoteStart
    Private WithEvents MyMassService As frmMassRestart
    Private WithEvents MyfrmServiceStart As frmServiceStart
    Private WithEvents ImportFromVNC As frmImportWizard

    Private WithEvents ScriptEditForm As frmEditScripts


    Private WithEvents tmReg As System.Timers.Timer


    Private WithEvents tPage As PureComponents.EntrySet.Controls.TabPage


    ''' <summary>
    ''' The scanner fields follow the same WithEvents rule as the forms.
    ''' </summary>
    Private WithEvents clsQuickScan As EldaRix.vncscan.clsVNCScanner

#End Region


#Region "Search Results"


    Private WithEvents ImportAD As frmImportAD


    Private WithEvents SearchResultsForm As frmSearchResults

#End Region

#Region "Imports"

    Private WithEvents ImportCSV As frmImportCSV

    Private WithEvents ImportTab As frmImportTSV

    ''' <summary>
    ''' A BackgroundWorker runs DoWork off the UI thread; ProgressChanged and RunWorkerCompleted
    ''' return to the UI thread when RunWorkerAsync is called from it.
    ''' </summary>
    Private WithEvents DomainFiller As System.ComponentModel.BackgroundWorker

    Private WithEvents DomainEnum As System.ComponentModel.BackgroundWorker


#End Region


    Private WithEvents CleanTempTimer As System.Timers.Timer

    Private WithEvents CustomCommandsEditor As frmAddCommand

    Private WithEvents StatusForm As PleaseWait


    Private WithEvents StartThread As System.Threading.Thread


    Private WithEvents RenameComputer As frmRenameComputer
    Private WithEvents MassComments As frmComment

    Private WithEvents ScriptEditor As frmRemoteScript


    Private WithEvents MyProperties As frmOptions

    Private WithEvents bgScanner As EldaRix.vncscan.clsNoBackgroundScanner

    Private WithEvents Pinger As frmPing


    Private WithEvents RebootForm As frmRebootWizard

    Private WithEvents fWait As frmPleaseWait_Deploy

    Private WithEvents StartWizard As frmWizard

    Private WithEvents ImportXML As frmImportFromGroupsXML

    ''' <summary>
    ''' These timers follow the same thread-pool rule for Elapsed.
    ''' </summary>
    Private WithEvents RefreshTimer As System.Timers.Timer

    Private WithEvents DNSTimer As System.Timers.Timer

    Private WithEvents BackupTimer As System.Timers.Timer

    Private WithEvents UpdateChecker As System.Timers.Timer

#Region "Windows Form Designer generated code "

#End Region

End Class
