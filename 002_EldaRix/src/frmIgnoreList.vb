Public Class frmIgnoreList
    Private MyGroup As String
    Public Sub New(ByVal GroupName As String)
        MyGroup = GroupName
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private WithEvents AddForm As frmAddIgnores
    Private Sub lstIPs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub frmIgnoreList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    Private Sub FillList()
        Try
            lstIPs.Items.Clear()
            Dim MySettings As New clsXML.Settings("Ignore", Application.StartupPath & "\ignorelist.xml")

            Dim ret(,) As String
            ret = MySettings.GetSettingAll(MyGroup)
            Try
                ' If GetSettingAll returns Nothing, GetUpperBound throws and the list stays empty.
                For i As Integer = 0 To ret.GetUpperBound(0)
                    Try
                        If ret(i, 0) <> "" Then
                            lstIPs.Items.Add(ret(i, 0))
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        Catch q As Exception

        End Try

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuAddSingleAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub AddIgnores_Close(ByVal Begin As String, ByVal Ending As String) Handles AddForm.GotRange

        ' A start of "..." saves nothing and also skips the reload.
        If Begin = "..." Then Exit Sub
        If Ending = Begin Or Ending = "..." Then
            Dim MySettings As New clsXML.Settings("Ignore", Application.StartupPath & "\ignorelist.xml")
            ' Key and value are both the address, so the text shown in the list is the key that
            ' DeleteKey removes.
            MySettings.SaveSettingStr(MyGroup, Begin, Begin)
        Else

            Try
                Dim myRange As New vncscan.RangeCounter(Begin, Ending)
                ' An invalid range is dropped silently, and any error is swallowed; the list still
                ' reloads.
                If myRange.isValidRange(Begin, Ending) Then
                    Dim MySettings As New clsXML.Settings("Ignore", Application.StartupPath & "\ignorelist.xml")
                    Dim myRangeg As System.Collections.ArrayList = myRange.GetIPs
                    For i As Integer = 0 To myRangeg.Count - 1
                        MySettings.SaveSettingStr(MyGroup, CType(myRangeg(i), String), CType(myRangeg(i), String))

                    Next i

                End If

            Catch ex As Exception

            End Try
        End If

        FillList()


    End Sub
    Public Sub AddComputers(ByVal computers() As String)
        Try


            Dim MySettings As New clsXML.Settings("Ignore", Application.StartupPath & "\ignorelist.xml")

            ' An empty array has UBound -1, so the loop never runs.
            For i As Integer = 0 To UBound(computers)
                MySettings.SaveSettingStr(MyGroup, computers(i), computers(i))
            Next i

        Catch ex As Exception

        End Try
        FillList()
    End Sub

    Private Sub DeleteThisComputerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteThisComputerToolStripMenuItem.Click
        Try
            Dim MySettings As New clsXML.Settings("Ignore", Application.StartupPath & "\ignorelist.xml")
            ' All selected entries are deleted before one reload, so the selection stays intact
            ' while looping.
            For i As Integer = 0 To lstIPs.SelectedItems.Count - 1
                MySettings.DeleteKey(MyGroup, lstIPs.SelectedItems(i).Text)
            Next i

        Catch ex As Exception

        End Try
        FillList()
    End Sub

    Private Sub mnuAddComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddComputer.Click
        ' Assigning a new dialog to the WithEvents field unhooks the previous one, so only the
        ' latest open dialog's GotRange is handled.
        AddForm = New frmAddIgnores()
        AddForm.Show()
    End Sub

End Class
