' Fixes its content to a given width, shows its picture in a shared viewer when clicked, and adds
' copy support to the content on load.
Imports Sy.UI
Namespace Sy.UI
Public Class Msgbox_right
    Implements INF_Width
    Public Sub SetWidth(value As Integer) Implements INF_Width.SetWidth
        ' Calls made while hidden do nothing, and the width is not stored.
        If Visible Then
            Content.MaximumSize = New Size(value, 0)
            Content.MinimumSize = New Size(value, 0)
            Content.Width = value
            ' The minimum width stays 87 beyond the content, so a width of 300 gives 387.
            Me.MinimumSize = New Size(Content.Width + 87, 0)
        End If
    End Sub
    Private Sub Pic_Click(sender As Object, e As EventArgs) Handles Pic.Click
        Frm_ImageView.Instance.Show(Me, Pic.Image)
    End Sub

    Private Sub Msgbox_right_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddCopyEvent(Content)
    End Sub
End Class
End Namespace
