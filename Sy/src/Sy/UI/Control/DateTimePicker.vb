' Date-time picker that by default shows year-month-day with a 24-hour time to the second.
Namespace Sy.UI.Control
    Public Class DateTimePicker
        Inherits System.Windows.Forms.DateTimePicker
        Public Sub New()
            Me.CustomFormat = "yyyy-MM-dd HH:mm:ss"
            Me.Format = DateTimePickerFormat.Custom
        End Sub
    End Class
End Namespace
