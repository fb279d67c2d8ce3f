' A left-aligned message bubble whose text the user can switch between its original and a
' translated form from a context menu. Clicking the picture opens it in the shared image viewer.
' Translation goes through the shared Translate delegate: the original text is kept in Temp, and
' the isTranslated flag alternates on each menu click.
Imports System.ComponentModel

Namespace Sy.UI
Partial Public Class Msgbox_left
    Inherits MsgBox_Base
    Implements INF_Width

#Region "对ContextMenuStrip1的处理"
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The menu is suppressed entirely while Content is hidden.
        e.Cancel = Not Content.Visible
        If Not e.Cancel Then
            翻译ToolStripMenuItem.Text = IIf(isTranslated, "取消翻译", "翻译")
        End If
    End Sub
#End Region
#Region "放大图片"
    Private Sub Pic_Click(sender As Object, e As EventArgs) Handles Pic.Click
        Frm_ImageView.Instance.Show(Me, Pic.Image)
    End Sub
#End Region

#Region "翻译模块"
    ''' <summary>
    ''' 翻译委托
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Translate As Func(Of String, String)
    Dim isTranslated As Boolean = False
    Private Sub 翻译ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 翻译ToolStripMenuItem.Click
        If isTranslated Then
            Content.Text = Temp
        Else
            ' The original is saved before translating so the next click can restore it exactly.
            Temp = Content.Text
            If Translate Is Nothing Then
                MsgBox("Translate Mode Is Nothing")
            Else
                Content.Text = Translate(Temp)
            End If
        End If
        ' The flag flips even when no translator is set, so the following click just restores the
        ' unchanged saved text.
        isTranslated = Not isTranslated
    End Sub
#End Region

    Dim Temp As String
    Sub SetWidth(value As Integer) Implements INF_Width.SetWidth
        ' Calls made while the bubble is hidden are ignored.
        If Me.Visible Then
            Content.MaximumSize = New Size(value, 0)
            Content.MinimumSize = New Size(value, 0)
            Content.Width = value
            ' The minimum width is the content width plus 87 pixels, so a value of 300 gives 387.
            Me.MinimumSize = New Size(Content.Width + 87, 0)
        End If
    End Sub

    Private Sub Msgbox_left_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddCopyEvent(Content)
    End Sub
End Class
End Namespace
