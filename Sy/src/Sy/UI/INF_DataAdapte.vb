' Declares a callback taking a control and a data object, plus an interface for objects that
' accept data.
Imports System.Windows.Forms
Namespace Sy.UI
Public Delegate Sub AdapteHandle(ByVal Control As System.Windows.Forms.Control, ByVal Data As Object)
Public Interface INF_DataAdapte

    Sub AdapteData(Data As Object)
End Interface
End Namespace
