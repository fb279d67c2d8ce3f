' A two-button modal prompt: the shared Show builds a new instance, fills in the message, title
' and captions, optionally attaches one action per button, and blocks in ShowDialog. A button
' click runs its attached action, then stores A or B in the public DialogResult field and closes;
' the close picture stores Cancel instead.
Namespace Sy.UI.Form
''' <summary>
''' 双按钮提示框
''' </summary>
Public Class MsgBox_DblButton
    Public DialogResult As DialogResult
    Private Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' 显示出按钮信息框
    ''' </summary>
    ''' <param name="info">显示信息</param>
    ''' <param name="btnName">显示按钮信息【2个值】</param>
    ''' <param name="Title">信息框主题，可不填写</param>
    ''' <param name="Parent">父窗体</param>
    Private Function _Show(info As String, btnName() As String, Optional Title As String = "提示", Optional ByVal Parent As IWin32Window = Nothing, Optional doEvent() As System.Action = Nothing) As DialogResult
        Label1.Text = info
        Label3.Text = Title
        ' btnName needs at least two entries, or indexing throws; extra entries are ignored.
        Btn_A.Text = btnName(0)
        Btn_B.Text = btnName(1)
        If doEvent IsNot Nothing Then
            ' Actions ride in each button's Tag; a one-element doEvent leaves Btn_B with no
            ' action.
            If doEvent.Length > 0 Then Btn_A.Tag = doEvent(0)
            If doEvent.Length > 1 Then Btn_B.Tag = doEvent(1)
        End If
        Me.ShowDialog(Parent)
        Return Me.DialogResult
    End Function

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.DialogResult = Form.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub But_A_Click(sender As Object, e As EventArgs) Handles Btn_A.Click
        Dim btn = CType(sender, Button)
        ' The action runs through the form's Invoke before the result is set, so the dialog stays
        ' open until it returns.
        If btn.Tag IsNot Nothing Then Invoke(CType(btn.Tag, System.Delegate))
        Me.DialogResult = Form.DialogResult.A
        Me.Close()
    End Sub

    Private Sub But_B_Click(sender As Object, e As EventArgs) Handles Btn_B.Click
        Dim btn = CType(sender, Button)
        If btn.Tag IsNot Nothing Then Invoke(CType(btn.Tag, System.Delegate))
        Me.DialogResult = Form.DialogResult.B
        Me.Close()
    End Sub

    ''' <summary>
    ''' 显示出按钮信息框
    ''' </summary>
    ''' <param name="info">显示信息</param>
    ''' <param name="btnName">显示按钮信息【2个值】</param>
    ''' <param name="Title">信息框主题，可不填写</param>
    ''' <param name="Parent">父窗体</param>
    Public Overloads Shared Function Show(info As String, btnName() As String, Optional Title As String = "提示", Optional ByVal Parent As IWin32Window = Nothing, Optional doEvent() As System.Action = Nothing) As DialogResult
        ' Using disposes the form only after _Show has read back the result.
        Using f = New MsgBox_DblButton
            Return f._Show(info, btnName, Title, Parent, doEvent)
        End Using
    End Function

End Class
End Namespace
