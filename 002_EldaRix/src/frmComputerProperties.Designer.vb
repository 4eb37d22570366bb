Imports System.ComponentModel.Container
Imports System
Imports system.Xml
Imports System.Xml.XPath
Imports System.Management
Imports System.Security
Imports Microsoft.Win32
Imports ActiproSoftware
Imports ActiproSoftware.ProductRegistration
Imports ActiproSoftware.Products
Imports ActiproSoftware.Products.Docking
Partial Class frmComputerProperties
	Inherits System.Windows.Forms.Form


    Friend WithEvents imgConnectLogs As System.Windows.Forms.ImageList
    Friend WithEvents tbMaintenanceLogs As System.Windows.Forms.TabPage

	Friend WithEvents cmbLaunchAction As System.Windows.Forms.ComboBox

	Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents lblTSDetected As System.Windows.Forms.Label
	Friend WithEvents lstEnableStatus As System.Windows.Forms.ListBox
	Friend WithEvents cmdEnableTS As System.Windows.Forms.Button
	Friend WithEvents cmbencryption As System.Windows.Forms.ComboBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents txtIconNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtViewerPath As System.Windows.Forms.TextBox
	Friend WithEvents tbInventory As System.Windows.Forms.TabPage
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtPurchaseDate As System.Windows.Forms.TextBox
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents txtEmail As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
	Friend WithEvents txtFullName As System.Windows.Forms.TextBox
	Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents cmbUserName As System.Windows.Forms.ComboBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
	Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents chkConsole As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseIP As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrintList As System.Windows.Forms.Button
    Friend WithEvents cmdPrintConnectionLogs As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteEntry As System.Windows.Forms.Button
End Class
