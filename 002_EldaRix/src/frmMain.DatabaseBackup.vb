' Makes one dated copy per day of data\vncscan.mdb under settingsroot, skipping it when the
' database is missing or today's copy already exists.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu Handling"


    Private Sub BackupDatabase()
        ' Month and day are not zero-padded, so backup names do not sort in date order.
        Dim Backup As String = settingsroot & "\data\vncscan." & Now.Year.ToString & "." & Now.Month.ToString & "." & Now.Day.ToString & ".mdb"
        If IO.File.Exists(settingsroot & "\data\vncscan.mdb") AndAlso IO.File.Exists(Backup) = False Then
            Try
                ' Any exception from the copy is swallowed, so a failed backup raises nothing to
                ' the caller.
                System.IO.File.Copy(settingsroot & "\data\vncscan.mdb", Backup, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region


End Class
