''' <summary>
''' Empty class with no members or state.
''' </summary>
Public Class clsNetworks

End Class
