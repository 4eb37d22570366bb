''' <summary>
''' Imports computers from a tab-separated text file into a group picked from a combo box. Load
''' fills the combo from PS.GetGroupsSimpleAL. OK checks that a group is chosen and the file exists,
''' stores the path in MyFile and starts importfrom on a worker thread. The worker reads lines up to
''' the first empty one. It takes column one as the computer name and column two as its address,
''' writes each through gComputer under that group, and ends by closing the form.
''' </summary>
Public Class frmImportTSV
    ''' <summary>
    ''' Handed from cmdOK_Click to the worker thread, which copies it into SourceFile when it
    ''' starts.
    ''' </summary>
    Dim MyFile As String
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' With no group chosen nothing starts and the button stays enabled.
        If cmbGroups.Text = "" Then Exit Sub
        Try
            If IO.File.Exists(txtFileName.Text) Then
                MyFile = txtFileName.Text
                Dim t As New System.Threading.Thread(AddressOf importfrom)
                t.Start()
                ' Disabled once the thread starts so a second click cannot launch a parallel
                ' import; the form closes when the worker finishes.
                cmdOK.Enabled = False
                SB1.Text = "Importing from " & MyFile
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Function GetScanNames() As String()
        Dim GP As String = GetGroupsPath()
        Dim GroupXML As New clsXML.Settings("Groups", GP)
        GroupXML.XMLFileName = GP
        Try
            ' If this call throws, the function falls through and returns Nothing.
            Return CType(PS.GetGroupsSimpleAL().ToArray(GetType(String)), String())
        Catch ex As Exception
        End Try
    End Function
    Private Sub importfrom()

        Dim SourceFile As String = MyFile
        ' Read from the worker thread, which relies on cross-thread checks being turned off in the
        ' Load handler.
        Dim TargetGroup As String = cmbGroups.Text

        If IO.File.Exists(SourceFile) = True Then

            Dim CoolBit As New Selrolio.CoolStuff
            Try
                Dim ReadFile As New System.IO.StreamReader(SourceFile)

                If TargetGroup <> "" Then

                    Dim ThisXML As String = GetClientsPath() & "\" & TargetGroup & ".xml"
                    Dim x2 As New clsXML.Settings("test", ThisXML)
                    Try ''Add lines to the file.

                        Do While ReadFile.BaseStream.CanRead

                            Dim line As String = ReadFile.ReadLine
                            ' Reading stops at the first blank line, or at end of file, where
                            ' ReadLine returns Nothing; in VB, Nothing compares equal to "".
                            If line = "" Then Exit Do

                            Dim tvalues() As String
                            tvalues = Split(line, vbTab)

                            Dim desc As String
                            Dim ip As String = ""

                            Dim resolvedip As String

                            Try
                                desc = tvalues(0)
                            Catch ex As Exception
                            End Try

                            Try
                                ip = tvalues(1)
                            Catch ex As Exception
                            End Try


                            If ip = "" Then
                                Try
                                    SB1.Text = "Resolving " & tvalues(0)
                                    Try
                                        resolvedip = Selrolio.CoolStuff.ResolveToIP(tvalues(0))
                                    Catch ex As Exception
                                        'sometimes DNS server fails to resolve the name, 
                                        'even when exists
                                    End Try
                                    If resolvedip = "" Then resolvedip = "0.0.0.0"
                                    SB1.Text = "Adding " & tvalues(0)
                                    gComputer.IPAddress(tvalues(0), TargetGroup) = resolvedip
                                Catch ex As Exception
                                End Try

                            Else
                                SB1.Text = "Adding " & tvalues(0)
                                gComputer.IPAddress(tvalues(0), TargetGroup) = tvalues(1)
                                ' Only rows that carried an explicit address set UseIP here.
                                gComputer.UseIP(tvalues(0), TargetGroup) = True
                            End If


                        Loop
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                End If


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        ' Closed on the form's own thread, where the main window's Closed handler refills its lists.
        Try
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Text files|*.txt|All files|*.*"
        ofd.ValidateNames = True
        ofd.ShowDialog()
        ' If the dialog is cancelled, FileName stays empty and the text box is cleared.
        Dim selectedSnippingsource As String = ofd.FileName
        txtFileName.Text = selectedSnippingsource
        Exit Sub
    End Sub

    Private Sub frmImportCSV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turned off so the import thread can update SB1.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Dim myScanNames() As String = GetScanNames()
        cmbGroups.Items.Clear()
        Try
            ' If GetScanNames returned Nothing, UBound throws and the combo stays empty.
            For i As Integer = 0 To UBound(myScanNames)
                If myScanNames(i) <> "" Then
                    cmbGroups.Items.Add(myScanNames(i))
                End If

            Next
        Catch ex As Exception
        End Try
        Try
            ' Preselects the first group. With an empty list Items(0) throws and is ignored, so
            ' Text stays "" and OK does nothing.
            cmbGroups.SelectedItem = cmbGroups.Items(0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
