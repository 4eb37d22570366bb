' Finds which computer a typed MAC address belongs to and shows its IP and name. The click handler
' normalises the input and calls GetIPFromMAC, which walks every group from PS.GetGroups and each
' computer in it. For each computer it compares the stored MAC, or a MAC fetched from the stored
' IP when none is stored. The first match is returned as "IP (name)"; an empty result or an
' exception shows an "Unable to resolve" message.
Imports NCI.Windows.Controls
Public Class frmResolveMac
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim strResult As String = ""
        Dim strMAC As String = ""
        strMAC = txtSearch.Text
        ' Colons become dashes, so input such as 00:1A:2B:3C:4D:5E is compared as
        ' 00-1A-2B-3C-4D-5E.
        strMAC = Replace(strMAC, ":", "-")
        Try
            ' An exception leaves strResult empty, so it ends in the same message as a failed
            ' search.
            strResult = GetIPFromMAC(strMAC)
        Catch ex As Exception

        End Try
        If Not strResult = "" Then
            txtResult.Text = strResult
        Else
            txtResult.Text = "Unable to resolve " & strMAC
        End If
    End Sub
    Private Function IsValidIP(ByVal tester As String) As Boolean
        Try
            ' Any exception while parsing or building the address returns False, so a blank or
            ' malformed stored IP never reaches GetMac.
            Dim thisIP As New System.Net.IPAddress(System.Net.IPAddress.Parse(tester).Address)
        Catch ex As Exception
            Dim strEx As String
            strEx = ex.ToString
            Return False
        End Try
        Return True
    End Function
    Private Function GetIPFromMAC(ByVal MAC As String) As String
        Dim strGroup As String = ""
        Dim strComputer As String = ""
        Dim grp(,) As String
        grp = PS.GetGroups
        Dim i, xCount, ub As Integer
        Dim AL As New ArrayList
        Dim AL2 As New ArrayList
        Dim strCompMAC As String = ""
        Dim strCompIP As String = ""
        ' Column 0 of each row of grp holds the group name, and blank names are skipped.
        If grp.GetLength(0) > 0 Then
            For i = 0 To UBound(grp)
                strGroup = grp(i, 0)
                If Not strGroup = "" Then
                    AL = New ArrayList
                    AL = GroupSettings.GetComputerNames_AL(strGroup)
                    xCount = 0
                    If AL.Count > 0 Then
                        For xCount = 0 To AL.Count - 1
                            strCompMAC = ""
                            strCompMAC = gComputer.Mac(AL.Item(xCount), strGroup)
                            ' An empty or all-zero stored MAC counts as unknown, so the live MAC
                            ' for the computer's stored IP is compared instead.
                            If strCompMAC = "" Or strCompMAC = "00-00-00-00-00-00" Then
                                'skip and check by ping
                                strCompIP = gComputer.IPAddress(AL.Item(xCount), strGroup)

                                If IsValidIP(strCompIP) = True Then
                                    strCompMAC = clsNetwork.clsStuff.GetMac(strCompIP)
                                    If strCompMAC = MAC Then
                                        'got it.. return 
                                        Return strCompIP & " (" & AL.Item(xCount) & ")"
                                    End If
                                End If
                            Else
                                'its in our database
                                If strCompMAC = MAC Then
                                    Return gComputer.IPAddress(AL.Item(xCount), strGroup) & " (" & AL.Item(xCount) & ")"
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If
        ' No computer in any group matched.
        Return ""
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
