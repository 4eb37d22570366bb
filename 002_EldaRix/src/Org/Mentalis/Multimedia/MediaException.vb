Imports System

Namespace Org.Mentalis.Multimedia
    Public Class MediaException
        Inherits Exception

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

        Public Sub New()
            MyBase.New("An error occured while accessing the media file.")
        End Sub

        Public Overrides Function ToString() As String
            ' Output is the type name, message and stack trace; the trace stays empty until the
            ' exception is thrown.
            Return "MediaException: " & Message & " " & StackTrace
        End Function
    End Class
End Namespace
