''' <summary>
''' Form whose only behaviour is building its designer-defined controls on construction.
''' </summary>
Public Class frmNewVersion

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Class variables"

#End Region

#Region "Form and Context variables"

#End Region

#Region "Private helper functions"

#End Region

#Region "Events"

#End Region

End Class
