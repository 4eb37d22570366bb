''' <summary>
''' Asks for one comment for the selected computers. The caller reads Comment after OK and stores
''' it for each computer.
''' </summary>
Public Class frmComment

    Public Sub New(ByVal HostNames As ArrayList)
        InitializeComponent()
        For Each h As Object In HostNames
            Try
                If TypeOf h Is String Then
                    lstComputers.Items.Add(h)
                Else
                    lstComputers.Items.Add(h.HostName)
                End If
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        Next
        lblCount.Text = "Comment for " & HostNames.Count & " computer(s):"
    End Sub

    Public ReadOnly Property Comment() As String
        Get
            Return txtComment.Text
        End Get
    End Property
End Class
