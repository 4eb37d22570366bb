''' <summary>
''' Lists every host whose last recorded user contains the given name, ignoring case. It walks each
''' group from PS.GetGroups, fetches that group's computer names, and collects a UserInfo (group
''' plus host) for each match.
''' </summary>
Public Class clsUserSearcher

    Private UserName As String
    Public Sub New(ByVal _UserName As String)
        UserName = _UserName
    End Sub


    Public Structure UserInfo
        Public HostName As String
        Public GroupName As String
    End Structure

    Public Function FindNow() As ArrayList
        Dim tmpReturn As New ArrayList
        Dim Groups(,) As String
        Dim i As Integer
        Dim tmpList As ArrayList
        Dim j As Integer
        Dim tmpSearchUser As String
        Dim tmpUser As UserInfo
        Groups = PS.GetGroups
        Try
            ' A Nothing group array throws here; the outer Catch then returns an empty list.
            If Not Groups.GetLength(0) = 0 Then
                For i = 0 To UBound(Groups)
                    Try
                        tmpList = New ArrayList
                        ' Column 0 of each group row is its name. An error here skips only that
                        ' group.
                        tmpList = GroupSettings.GetComputerNames(Groups(i, 0))
                        Try
                            For j = 0 To tmpList.Count - 1
                                tmpSearchUser = gComputer.LastUser(tmpList(j), Groups(i, 0))
                                Dim t As Integer = InStr(LCase(tmpSearchUser), LCase(Me.UserName))
                                ' This is a substring test. For example, "smith" matches
                                ' "DOMAIN\JSmith" because InStr gives 9.
                                If InStr(LCase(gComputer.LastUser(tmpList(j), Groups(i, 0))), LCase(Me.UserName)) > 0 Then
                                    tmpUser.GroupName = Groups(i, 0)
                                    tmpUser.HostName = tmpList(j)
                                    ' Adding boxes a copy of the structure, so reusing tmpUser
                                    ' doesn't overwrite earlier matches.
                                    tmpReturn.Add(tmpUser)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                Next
            End If
        Catch ex As Exception

        End Try


        Return tmpReturn
    End Function

End Class
