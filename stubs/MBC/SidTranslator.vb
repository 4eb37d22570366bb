' Stand-in for the MBC SID translator (MBC.Security.SidTranslator): turns a SID string into the account name
' where this machine can resolve it, else returns the SID unchanged.
Imports System.Security.Principal

Namespace MBC.Security
    Public Class SidTranslator
        Public Shared Function GetName(ByVal sid As String) As String
            Try
                Return New SecurityIdentifier(sid).Translate(GetType(NTAccount)).Value
            Catch ex As Exception
                Return sid
            End Try
        End Function
    End Class
End Namespace
