' Declares a handler delegate whose CancelEventArgs argument lets the handler cancel the raised
' action.
Namespace Sy.UI
Public Delegate Sub EventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
End Namespace
