' Shows a modal dialog with a message, a text box filled with a default value and two buttons, and
' returns a string. Show creates and disposes the form; _Show fills the controls, stores optional
' actions in the button Tags, then blocks on ShowDialog until a click handler sets DialogResult
' and closes the form.
Namespace Sy.UI.Form
''' <summary>
''' 显示带提示的输入框
''' </summary>
Partial Public Class Frm_InputBoxWithMsg
    ''' <summary>
    ''' A string that hides the form's own DialogResult; it is Nothing until a handler sets it.
    ''' </summary>
    Public DialogResult As String
    Private Sub New()
        InitializeComponent()
    End Sub
    Private Function _Show(ByVal info As String, ByVal DefaultValue As String, ByVal btnName As String(), Optional ByVal Title As String = "提示", Optional ByVal Parent As IWin32Window = Nothing, Optional ByVal doEvent As Action() = Nothing) As String
        Label1.Text = info
        Label3.Text = Title
        Txt.Text = DefaultValue
        ' btnName needs at least two entries or indexing throws.
        Btn_A.Text = btnName(0)
        Btn_B.Text = btnName(1)
        ' Only the first two actions are used; a button without one just closes.
        If doEvent IsNot Nothing Then
            If doEvent.Length > 0 Then
                Btn_A.Tag = doEvent(0)
            End If
            If doEvent.Length > 1 Then
                Btn_B.Tag = doEvent(1)
            End If
        End If
        ShowDialog(Parent)
        Return DialogResult
    End Function
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Closing through this picture returns an empty string.
        DialogResult = String.Empty
        Me.Close()
    End Sub
    Private Sub But_A_Click(sender As Object, e As EventArgs) Handles Btn_A.Click
        Dim btn = CType(sender, Button)
        ' The action runs before Txt is read, so it can change the returned text.
        If btn.Tag IsNot Nothing Then Me.Invoke(CType(btn.Tag, [Delegate]))
        DialogResult = Txt.Text
        Me.Close()
    End Sub
    Private Sub But_B_Click(sender As Object, e As EventArgs) Handles Btn_B.Click
        Dim btn = CType(sender, Button)
        If btn.Tag IsNot Nothing Then Me.Invoke(CType(btn.Tag, [Delegate]))
        DialogResult = String.Empty
        Me.Close()
    End Sub
    ''' <summary>
    ''' 显示消息窗口
    ''' </summary>
    ''' <param name="info">消息内容</param>
    ''' <param name="btnName">按钮名称集合 最多2个 第一个为此消息框的DialogResult值</param>
    ''' <param name="doEvent">点击按钮要执行的事件</param>
    Public Shared Function Show(ByVal info As String, ByVal DefaultValue As String, ByVal btnName As String(), Optional ByVal Title As String = "请输入...", Optional ByVal Parent As IWin32Window = Nothing, Optional ByVal doEvent As Action() = Nothing) As String
        Using msg As New Frm_InputBoxWithMsg
            Return msg._Show(info, DefaultValue, btnName, Title, Parent, doEvent)
        End Using
    End Function

End Class
End Namespace
