Imports System.Windows.Forms
Imports System.IO
Imports System.Timers
Imports System.ServiceProcess
Imports System.Security
Imports System.Security.Cryptography
Public Class frmDownloadpsexec

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaving the first page starts DownloadFile on its own thread so the form stays responsive.
    ''' Finish and Back on the second page stay disabled until DownloadFinished turns them back on.
    ''' </summary>
    Private Sub WizardPage1_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles WizardPage1.NextButtonClick
        Dim thread As New Threading.Thread(AddressOf DownloadFile)
        thread.Start()
        WizardPage2.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.False
        WizardPage2.BackButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.False

    End Sub
    ''' <summary>
    ''' The downloader may call this from the worker thread, so it re-invokes itself on the UI
    ''' thread with the same byte counts before it touches the list.
    ''' </summary>
    Private Sub DownloadProgress(ByVal bytesRead As Integer, ByVal totalBytes As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New RJH.Utils.WebDownload.DownloadProgressHandler(AddressOf DownloadProgress), New Object() {bytesRead, totalBytes})
            Return
        End If
        ' This line rewrites the fifth list entry in place. If the list starts empty, DownloadFile
        ' fills indexes 0 to 3 with the notice lines and "Downloading file...", and then adds
        ' "Downloading: " at index 4. That entry then becomes, for example, "Downloading: 2048
        ' bytes...".
        lststatus.Items.Item(4) = "Downloading: " & bytesRead & " bytes..."
    End Sub

    Private Delegate Sub StatusDelegate(ByVal text As String)

    ''' <summary>
    ''' Each line is passed to the list's UI thread through StatusDelegate, so the download thread
    ''' can post status messages in order.
    ''' </summary>
    Private Sub AddStatus(ByVal text As String)
        If lststatus.InvokeRequired Then
            lststatus.Invoke(New StatusDelegate(AddressOf AddStatus), New Object() {text})
            Return
        End If
        lststatus.Items.Add(text)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and turns the second page's Finish, Cancel and Back buttons back on.
    ''' DownloadFile calls it from its Finally block, so the buttons return whether the download
    ''' succeeds or fails.
    ''' </summary>
    Private Sub DownloadFinished()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf DownloadFinished))
            Return
        End If
        WizardPage2.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.Default
        WizardPage2.CancelButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.True
        WizardPage2.BackButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.True
    End Sub

    Private Sub DownloadCompleted(ByVal dataDownloaded As Byte())

    End Sub
    Private Sub DownloadFile()
        Try
            AddStatus("Notice: this process will not complete if you are")
            AddStatus("behind a proxy server.  If so, please download")
            AddStatus("it from http://www.northwind.example/vncscan")
            AddStatus("Downloading file...")

            'Setup the downloader
            Dim myWebDownload As RJH.Utils.WebDownload.WebDownload
            myWebDownload = New RJH.Utils.WebDownload.WebDownload()

            'Create handlers for when the events are raised
            Dim progressHandler As RJH.Utils.WebDownload.DownloadProgressHandler = New RJH.Utils.WebDownload.DownloadProgressHandler(AddressOf DownloadProgress)
            Dim completeHandler As RJH.Utils.WebDownload.DownloadCompleteHandler = New RJH.Utils.WebDownload.DownloadCompleteHandler(AddressOf DownloadCompleted)

            AddStatus("Downloading: ")
            Dim bytFile As Byte()
            ' Download returns the whole file as one byte array and reports progress to
            ' DownloadProgress while it runs.
            bytFile = myWebDownload.Download("https://www.northwind.example/psexec.exe", progressHandler)

            ' FileMode.Create replaces any psexec.exe already in the startup folder.
            Dim fsSave As New FileStream(Application.StartupPath & "\psexec.exe", FileMode.Create)
            fsSave.Write(bytFile, 0, bytFile.Length)
            fsSave.Close()
            AddStatus("Download completed!")

            Try
                ' The target folder is PushPath with "vnc7.cmd" removed, and "utils\psexec.exe" is
                ' added to it. A failed copy is only written to the list, so "Finished!" still
                ' follows.
                Dim PsexecPath As String = Replace(PS.PushPath, "vnc7.cmd", "")
                AddStatus("Placing files...")
                ' Passing True lets the copy overwrite a psexec.exe that is already in the target
                ' folder.
                File.Copy(Application.StartupPath & "\psexec.exe", PsexecPath & "utils\psexec.exe", True)
            Catch ex As Exception
                AddStatus(ex.Message)
            End Try

            AddStatus("Finished!")
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            DownloadFinished()
        End Try


    End Sub
    Private Sub UnzipFile()
        Dim FilePath As String = Application.StartupPath & "\psexec.zip"
        Dim Shellstr As String
        Shellstr = """" & Application.StartupPath & "\unzip.exe" & """" & "  " & """" & FilePath & """"
        Try
            lststatus.Items.Add("Deleting " & Application.StartupPath & "\psexec.exe")
            File.Delete(Application.StartupPath & "\psexec.exe")
        Catch ex As Exception
        End Try

        Dim PsexecPath As String = Replace(PS.PushPath, "vnc7.cmd", "")
        Try
            lststatus.Items.Add("Deleting " & PsexecPath & "utils\psexec.exe")
            File.Delete(PsexecPath & "utils\psexec.exe")
        Catch ex As Exception
        End Try

        Try
            File.Delete(Application.StartupPath & "\readme.txt")
        Catch ex As Exception
        End Try
        lststatus.Items.Add("Unzipping psexec.zip...")
        Shell(Shellstr, AppWinStyle.Hide, True)

        Try
            lststatus.Items.Add("Placing files...")
            File.Copy(Application.StartupPath & "\psexec.exe", PsexecPath & "utils\psexec.exe")
        Catch ex As Exception
            lststatus.Items.Add(ex.Message)
        End Try
        lststatus.Items.Add("Finished!")
        WizardPage2.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.Default
        WizardPage2.CancelButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.True
    End Sub

    Private Sub WizardPage2_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardPage2.FinishButtonClick
        Me.Close()
    End Sub

    Private Sub frmDownloadpsexec_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With this check off, code on other threads can change the controls directly without the
        ' runtime raising an exception. The wizard's help button is also disabled here.
        Control.CheckForIllegalCrossThreadCalls = False
        Wizard1.HelpButtonEnabled = False
    End Sub
End Class
