' Keeps a panel of bubble controls scrolled to its newest entry and sized to this control: each
' added child, and every child on each resize or repaint, gets this control's width minus 108
' pixels.
Namespace Sy.UI
Public Class MsgboxContent
    ''' <summary>
    ''' Scrolls to the last page so the newest item stays in view.
    ''' </summary>
    Private Sub Mypanel_ControlAdded(sender As Object, e As ControlEventArgs) Handles Mypanel.ControlAdded
        Mypanel.VerticalScroll.Value = Mypanel.VerticalScroll.Maximum - Mypanel.VerticalScroll.LargeChange + 1
    End Sub

    Private Sub Mypanel_SetChildWidths(sender As Object, e As EventArgs) Handles Mypanel.SizeChanged, Mypanel.Paint
        Mypanel.PerformLayout()
        ' Every child must implement INF_Width or this cast throws.
        For Each item As INF_Width In Mypanel.Controls
            item.SetWidth(Me.Width - 108)
        Next
        Mypanel.ResumeLayout()
    End Sub

    Private Sub Mypanel_ControlAdded_SetWidth(sender As Object, e As ControlEventArgs) Handles Mypanel.ControlAdded
        Dim Bubble As INF_Width = e.Control
        Bubble.SetWidth(Me.Width - 108)

    End Sub
End Class
End Namespace
