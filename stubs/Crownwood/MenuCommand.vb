' Stand-in for the Crownwood Magic menu command (Crownwood.Magic.Menus.MenuCommand): a menu entry component
' whose Text comes from the form's resources.
Imports System.ComponentModel

Namespace Crownwood.Magic.Menus
    Public Class MenuCommand
        Inherits Component
        Public Property Text As String
    End Class
End Namespace
