''' <summary>
''' Searches all groups for computers whose names contain a given text, ignoring case. FindNow reads
''' the group table from PS.GetGroups, takes column 0 of each row as the group name, asks
''' GroupSettings.GetComputerNames for that group's computers and adds a ComputerInfo with GroupName
''' and HostName for each name containing ComputerName; IPAddress is not filled. Errors within one
''' group are swallowed so the search continues, while an exception from PS.GetGroups itself reaches
''' the caller. Searching lab matches both LAB-PC2 and Collab1.
''' </summary>
Public Class clsComputerSearcher
    Public Structure ComputerInfo
        Public HostName As String
        Public GroupName As String
        Public IPAddress As String
    End Structure
    Dim ComputerName As String
    Public Sub New(ByVal _ComputerName As String)
        ComputerName = _ComputerName
    End Sub
    Public Function FindNow() As ArrayList
        Dim ci() As ComputerInfo
        ReDim ci(1000)
        Dim Group(,) As String
        Dim i As Integer
        Dim l As New ArrayList
        Group = PS.GetGroups
        Try
            If Group.GetLength(0) > 0 Then
                For i = 0 To UBound(Group)
                    Try
                        Dim list As New ArrayList
                        list = GroupSettings.GetComputerNames(Group(i, 0))
                        Dim j As Integer
                        Try
                            For j = 0 To list.Count - 1

                                If InStr(LCase(list(j)), LCase(ComputerName)) > 0 Then
                                    Dim ComputerInfo_Renamed As ComputerInfo
                                    ComputerInfo_Renamed.GroupName = Group(i, 0)
                                    ComputerInfo_Renamed.HostName = list(j)
                                    l.Add(ComputerInfo_Renamed)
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
        Return l
    End Function

End Class
