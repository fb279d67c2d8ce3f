' Dialog outcomes where paired names share one value, so Default equals None, A equals Yes and B
' equals No.
Namespace Sy.UI.Form
    Public Enum DialogResult
        [Default] = 0
        None = 0
        Cancel = 2
        A = 6
        Yes = 6
        B = 7
        No = 7
    End Enum


End Namespace
