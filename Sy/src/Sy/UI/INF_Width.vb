' Interface through which a caller pushes a width value into an implementing object.
Imports System.Windows.Forms
Namespace Sy.UI
Public Interface INF_Width

    Sub SetWidth(value As Integer)
End Interface
End Namespace
