Namespace Sy.UI
    ''' <summary>
    ''' 聊天气泡的基类
    ''' </summary>
    Public Class MsgBox_Base
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' 在标签的右键菜单中加入“复制”，把标签的文本复制到剪贴板；标签没有菜单时新建一个
        ''' </summary>
        Protected Sub AddCopyEvent(Label As Label)
            ' An existing menu is reused, so its items stay and the copy item is added after them.
            If Label.ContextMenuStrip Is Nothing Then Label.ContextMenuStrip = New ContextMenuStrip()
            ' The lambda reads Label.Text when it is clicked, so it copies the current text.
            Label.ContextMenuStrip.Items.Add("复制", Nothing, Sub() Clipboard.SetText(Label.Text))
        End Sub
    End Class
End Namespace
