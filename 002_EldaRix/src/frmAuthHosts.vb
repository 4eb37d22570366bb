''' <summary>
''' Entry of one authorized-host mask for a deployment profile: "+" allows, "-" refuses and "?"
''' asks the logged-on user, followed by a full address or a subnet prefix such as 192.168.1.
''' The mask is handed back through emask, which stays empty until the user confirms.
''' </summary>
Public Class frmAuthHosts

    Public emask As String = ""

    ''' <summary>
    ''' The entry being edited; Cancel hands it back unchanged.
    ''' </summary>
    Dim OriginalHost As String = ""

    Public Sub New()
        InitializeComponent()
        ' A new entry has no previous value to fall back on, so only OK ends the dialog.
        cmdCancel.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the dialog from an existing entry such as "+192.168.1." and shows it.
    ''' </summary>
    Public Sub EditHost(ByVal Host As String)
        Dim Address As String
        OriginalHost = Host
        Try
            Address = Host
            Select Case Strings.Left(Host, 1)
                Case "+"
                    radAllow.Checked = True
                    Address = Mid(Host, 2)
                Case "-"
                    radDeny.Checked = True
                    Address = Mid(Host, 2)
                Case "?"
                    radQuery.Checked = True
                    Address = Mid(Host, 2)
            End Select
            ' SetIP takes exactly four parts, so a subnet prefix is padded with empty parts.
            Dim Parts() As String = Split(Address, ".")
            Dim Padded(3) As String
            For i As Integer = 0 To 3
                If i <= UBound(Parts) Then
                    Padded(i) = Parts(i)
                Else
                    Padded(i) = ""
                End If
            Next
            IPMask.SetIP(Join(Padded, "."))
        Catch ex As Exception
            DW("Error reading the authorized host " & Host & ": " & ex.ToString)
        End Try
        If OriginalHost <> "" Then cmdCancel.Visible = True
        Me.Show()
    End Sub

    ''' <summary>
    ''' Builds the mask from the filled parts, up to the first empty one: 10.1.2.3 for a full
    ''' address, 10.1. for a subnet.
    ''' </summary>
    Private Function BuildMask() As String
        Dim Octets() As String = {Trim(IPMask.IP1), Trim(IPMask.IP2), Trim(IPMask.IP3), Trim(IPMask.IP4)}
        Dim Mask As String = ""
        Dim i As Integer
        For i = 0 To 3
            If Octets(i) = "" Then Exit For
            Mask = Mask & Octets(i)
            If i < 3 Then Mask = Mask & "."
        Next
        If Mask = "" Then Return ""
        If radDeny.Checked Then
            Return "-" & Mask
        ElseIf radQuery.Checked Then
            Return "?" & Mask
        Else
            Return "+" & Mask
        End If
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Mask As String = BuildMask()
        If Mask = "" Then
            MsgBox("Please enter at least the first part of the address.", MsgBoxStyle.Exclamation, "Authorized Host")
            Exit Sub
        End If
        Me.Hide()
        emask = Mask
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
        emask = OriginalHost
    End Sub
End Class
