' Lets the user choose a groups XML file and imports it into the database on a background thread
' through clsGroupSettings.Groups_XML2MDB. Browsing or typing a path enables Import only when the
' file exists. The import thread raises progress events, and each handler re-posts itself to the
' UI thread before updating the list and label. FinishedConverting closes the form, and Cancel
' aborts the thread.
Imports System.IO
Imports System.Threading
Imports System.Xml
Public Class frmImportFromGroupsXML
    'This is the interface to load a groups.xml file into the VNCScan DB.
    Dim GroupsXML As String
    ''' <summary>
    ''' WithEvents wires the Handles methods below to whichever instance this field holds, so
    ''' setting it to Nothing detaches them.
    ''' </summary>
    Dim WithEvents MyGroupSettings As VNCScanSettings.clsGroupSettings
    Dim th As Thread
    Dim IsDomain As Boolean = False
    Private Delegate Sub StringHandler(ByVal text As String)
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        FindFile.InitialDirectory = PS.SettingsRoot & "\data"
        FindFile.ShowDialog()
        GroupsXML = FindFile.FileName
        ' Setting the box raises TextChanged, which decides whether Import is enabled.
        txtFilePath.Text = GroupsXML


    End Sub

    Private Sub txtFilePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilePath.TextChanged

        If File.Exists(txtFilePath.Text) Then
            cmdImport.Enabled = True
        Else
            cmdImport.Enabled = False
        End If

    End Sub

    Private Sub MyGroupSettings_ConvertingComputer(ByVal output As String) Handles MyGroupSettings.ConvertingComputer
        If Me.InvokeRequired Then
            ' BeginInvoke queues this same handler on the UI thread without blocking the import
            ' thread; on that second call InvokeRequired is False, so it falls through.
            Me.BeginInvoke(New StringHandler(AddressOf MyGroupSettings_ConvertingComputer), output)
            Return
        End If
        lstOutput.Items.Add(output)
        ' Scrolls the newest line into view.
        If lstOutput.Items.Count > 1 Then
            lstOutput.Items(lstOutput.Items.Count - 1).EnsureVisible()
        End If

    End Sub

    Private Sub MyGroupSettings_ConvertingGroup(ByVal GroupName As String) Handles MyGroupSettings.ConvertingGroup
        If Me.InvokeRequired Then
            Me.BeginInvoke(New StringHandler(AddressOf MyGroupSettings_ConvertingGroup), GroupName)
            Return
        End If
        lblProcessing.Visible = True
        lblProcessing.Text = "Processing " & GroupName
    End Sub

    Private Sub MyGroupSettings_FinishedConverting() Handles MyGroupSettings.FinishedConverting
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf MyGroupSettings_FinishedConverting))
            Return
        End If
        lblProcessing.Visible = False
        cmdImport.Enabled = True
        ' Closing runs FormClosed.
        Me.Close()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        cmdImport.Enabled = False
        ' Re-read from the box, because the path may have been typed rather than browsed.
        GroupsXML = txtFilePath.Text
        th = New Thread(AddressOf Import)
        th.Start()

    End Sub
    Private Sub Import()
        MyGroupSettings.Groups_XML2MDB(GroupsXML)
    End Sub

    Private Sub frmImportFromGroupsXML_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Later events of a running import no longer reach this closed window.
        MyGroupSettings = Nothing
        Try
            Me.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmImportFromGroupsXML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Events from the import thread are passed to the UI thread by their handlers before
        ' they touch these controls.
        MyGroupSettings = New VNCScanSettings.clsGroupSettings
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' If Import was never clicked, th is Nothing, and the exception is swallowed before
            ' closing.
            th.Abort()
        Catch ex As Exception

        End Try

        Me.Close()
    End Sub
End Class
