''' <summary>
''' Delegates of the events that frmComputerProperties raises.
''' </summary>
Public Delegate Sub RefreshListsEventHandler(ByVal Icons As Boolean)
Public Delegate Sub DataErrorEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
