Imports System.Threading
Imports EldaRix

''' <summary>
''' Starts the program once, as its start does (the splash, the data root, the main form's default instance
''' with its trial dialog), on a UI thread of its own, and answers the dialogs the program opens: the trial
''' dialog with "Continue the trial", message boxes with the answer a test queued, else their first button.
''' Tests run program code on that thread through Ui.
''' </summary>
Public Module Harness
    Private ReadOnly StartLock As New Object
    Private Main As frmMain
    Private Watcher As System.Windows.Forms.Timer

    ''' <summary>Texts of the message boxes shown so far.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Button captions to press for the next message boxes, in order.</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>Called on the UI thread for each other modal form that opens; True when it was handled.</summary>
    Public Property FormHandler As Func(Of Form, Boolean)

    Public ReadOnly Property MainForm As frmMain
        Get
            Start()
            Return Main
        End Get
    End Property

    Public Sub Start()
        SyncLock StartLock
            If Main IsNot Nothing Then Exit Sub
            Dim ready As New ManualResetEventSlim
            Dim failure As Exception = Nothing
            Dim t As New Thread(Sub()
                                    Try
                                        ' An exception in an event handler is recorded, as the program's own
                                        ' error dialog would show it, and the run goes on.
                                        AddHandler Application.ThreadException, Sub(s, e) Messages.Add("Unhandled: " & e.Exception.ToString())
                                        Watcher = New System.Windows.Forms.Timer With {.Interval = 100}
                                        AddHandler Watcher.Tick, AddressOf AnswerDialogs
                                        Watcher.Start()
                                        EldaRix.My.MyProject.Forms.PleaseWait.Start()
                                        frmMain.InitDataRoot()
                                        Main = EldaRix.My.MyProject.Forms.frmMain
                                        AddHandler Main.Shown, Sub() ready.Set()
                                        Application.Run(Main)
                                    Catch ex As Exception
                                        failure = ex
                                        ready.Set()
                                    End Try
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ' The window is closed and its thread ended before the process exits, so that no control is
            ' painted or finalized while the runtime shuts down.
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                                Try
                                                                    Main.Invoke(Sub()
                                                                                    Watcher.Stop()
                                                                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                                                        f.Dispose()
                                                                                    Next
                                                                                    Application.ExitThread()
                                                                                End Sub)
                                                                    t.Join(10000)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub
            If Not ready.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The main window did not open")
            If failure IsNot Nothing Then Throw New Exception("The program did not start", failure)
        End SyncLock
    End Sub

    Public Sub Ui(ByVal action As Action)
        MainForm.Invoke(action)
    End Sub

    ''' <summary>Starts action on the UI thread without waiting (for paths that open a modal dialog).</summary>
    Public Sub UiPost(ByVal action As Action)
        MainForm.BeginInvoke(action)
    End Sub

    Public Function Ui(Of T)(ByVal func As Func(Of T)) As T
        Return CType(MainForm.Invoke(func), T)
    End Function

    ''' <summary>Lets the UI thread handle what is pending (timers, posted events).</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 200)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Ui(Sub() Application.DoEvents())
            Thread.Sleep(20)
        Loop While Date.Now < until
    End Sub

    ''' <summary>Waits until condition (checked on the UI thread) holds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until Ui(condition)
            If Date.Now > until Then Throw New TimeoutException("Condition not met in " & seconds & " s")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The open forms of a type (on the UI thread).</summary>
    Public Function OpenForms(Of T As Form)() As List(Of T)
        Return Ui(Function() Application.OpenForms.OfType(Of T)().ToList())
    End Function

    ''' <summary>A name of its own for a test's group or computer.</summary>
    Public Function Unique(ByVal prefix As String) As String
        Return prefix & "-" & Guid.NewGuid().ToString("N").Substring(0, 6)
    End Function

    ''' <summary>Shows the group's list as a click in the tree does and selects the named computers.</summary>
    Public Sub ShowAndSelect(ByVal group As String, ByVal ParamArray names() As String)
        Ui(Sub()
               MainForm.RightTab.SelectedIndex = 0
               MainForm.FillScanNames()
               MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = group)
           End Sub)
        WaitFor(Function() SelectedGroup = group AndAlso MainForm.lstClients.Items.Cast(Of ListViewItem)().Count(Function(i) names.Contains(i.Text)) = names.Length)
        Ui(Sub()
               For Each i As ListViewItem In MainForm.lstClients.Items
                   i.Selected = names.Contains(i.Text)
               Next
           End Sub)
    End Sub

    ''' <summary>Answers the program's file dialog with path, as typing the name and pressing Save/Open does.</summary>
    Public Function FileDialogAnswer(ByVal path As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim dlg As FileDialog = DialogOf(f)
                   If dlg Is Nothing Then Return False
                   CType(DialogField(dlg, "fileNameComboBox"), ComboBox).Text = path
                   CType(DialogField(dlg, "openSaveButton"), Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Answers the program's file dialog with Cancel.</summary>
    Public Function FileDialogCancel() As Func(Of Form, Boolean)
        Return Function(f)
                   Dim dlg As FileDialog = DialogOf(f)
                   If dlg Is Nothing Then Return False
                   CType(DialogField(dlg, "cancelButton"), Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>The file dialog whose window f is (Mono keeps it in the form's owner field), or Nothing.</summary>
    Private Function DialogOf(ByVal f As Form) As FileDialog
        Dim owner = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If owner Is Nothing Then Return Nothing
        Return TryCast(owner.GetValue(f), FileDialog)
    End Function

    Private Function DialogField(ByVal dlg As FileDialog, ByVal name As String) As Object
        Return GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg)
    End Function

    ''' <summary>The programs the stand-ins recorded in commands.log after the first skip ones: name and arguments.</summary>
    Public Function CommandLog(Optional ByVal skip As Integer = 0) As String()
        Dim f As String = IO.Path.Combine(Environment.GetEnvironmentVariable("ELDARIX_STUBS_STATE"), "commands.log")
        If Not IO.File.Exists(f) Then Return New String() {}
        Return IO.File.ReadAllLines(f).Skip(skip).Select(Function(l) l.Substring(l.IndexOf(" "c) + 1)).ToArray()
    End Function

    ''' <summary>Runs trigger on the UI thread and returns the first new commands.log line matching pattern.</summary>
    Public Function Logged(ByVal pattern As String, ByVal trigger As Action) As String
        Dim before As Integer = CommandLog().Length
        Ui(trigger)
        Dim line As String = Nothing
        WaitFor(Function()
                    line = CommandLog(before).FirstOrDefault(Function(l) Text.RegularExpressions.Regex.IsMatch(l, pattern))
                    Return line IsNot Nothing
                End Function)
        Return line
    End Function

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is frmPleaseRegister Then
                Dim reg As frmPleaseRegister = CType(f, frmPleaseRegister)
                If Not reg.Visible Then Continue For
                reg.R_Continue.Checked = True
                reg.cmdOK.PerformClick()
            ElseIf f.GetType().FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                ' A message box of another thread is answered on that thread, once.
                If Not f.InvokeRequired Then
                    AnswerMessage(f)
                ElseIf f.IsHandleCreated AndAlso Not Answering.Contains(f) Then
                    Answering.Add(f)
                    Dim box As Form = f
                    f.BeginInvoke(New Action(Sub() AnswerMessage(box)))
                End If
            ElseIf f.Modal AndAlso FormHandler IsNot Nothing Then
                FormHandler.Invoke(f)
            End If
        Next
    End Sub

    Private ReadOnly Answering As New HashSet(Of Form)

    Private Sub AnswerMessage(ByVal f As Form)
        Dim buttons = f.Controls.OfType(Of Button)().ToList()
        SyncLock Messages
            Messages.Add(f.Text & ": " & MessageText(f))
        End SyncLock
        Dim answer As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
        Dim b As Button = If(buttons.FirstOrDefault(Function(x) x.Text = answer), buttons.FirstOrDefault())
        If b IsNot Nothing Then b.PerformClick() Else f.Close()
    End Sub

    ''' <summary>The text of a message box form (Mono draws it; it is kept in a private field).</summary>
    Private Function MessageText(ByVal f As Form) As String
        For Each fld In f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If fld.FieldType Is GetType(String) AndAlso fld.Name.ToLower().Contains("text") Then Return CStr(fld.GetValue(f))
        Next
        Return ""
    End Function
End Module
