' Stand-in for the DevComponents IP address editor (DevComponents.Editors.IpAddressInput): a text box whose
' Value is the dotted address typed into it.
Imports System.ComponentModel

Namespace DevComponents.Editors
    Public Class ElementStyle
        Public Property [Class] As String
        Public Property CornerType As DevComponents.DotNetBar.eCornerType
    End Class

    Public Class InputButtonSettings
        Public Property Shortcut As DevComponents.DotNetBar.eShortcut
        Public Property Visible As Boolean
    End Class

    Public Class IpAddressInput
        Inherits System.Windows.Forms.TextBox
        Implements ISupportInitialize

        Public Property AutoOverwrite As Boolean
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonFreeText As New InputButtonSettings
        Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle

        ''' <summary>The dotted IP address shown in the box.</summary>
        Public Property Value As String
            Get
                Return Text.Trim()
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
