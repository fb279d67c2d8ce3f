' Shows a modal text-input dialog and returns a string. Show creates and disposes the form, while
' _Show fills the title, default text, two button captions and optional per-button actions, then
' blocks in ShowDialog. Button A returns the typed text, and button B or PictureBox2 returns an
' empty string.
Namespace Sy.UI.Form
Public Class Frm_InputBox

    ''' <summary>
    ''' String result read by _Show once the dialog closes; setting it does not close the form, so
    ''' each handler calls Close itself.
    ''' </summary>
    Public DialogResult As String

    Private Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Function _Show(ByVal DefaultValue As String, ByVal btnName As String(), Optional ByVal Title As String = "提示", Optional ByVal Parent As IWin32Window = Nothing, Optional ByVal doEvent As Action() = Nothing) As String
        Label3.Text = Title
        Txt.Text = DefaultValue

        ' btnName needs at least two entries, or indexing throws here.
        Btn_A.Text = btnName(0)
        Btn_B.Text = btnName(1)


        If doEvent IsNot Nothing Then
            ' Each action is stored in its button's Tag; a one-element array leaves button B
            ' without an action.
            If doEvent.Length > 0 Then Btn_A.Tag = doEvent(0)
            If doEvent.Length > 1 Then Btn_B.Tag = doEvent(1)

            End If

        Me.ShowDialog(Parent)
        Return Me.DialogResult
    End Function
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Me.DialogResult = String.Empty
        Me.Close()
    End Sub

    Private Sub But_A_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_A.Click
            With DirectCast(sender, Button)
                ' The stored action runs before the result is set and the form closes.
                If .Tag IsNot Nothing Then Me.Invoke(.Tag)

                Me.DialogResult = Txt.Text
            Me.Close()
            End With
    End Sub

    Private Sub But_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_B.Click
            With DirectCast(sender, Button)
                If .Tag IsNot Nothing Then Me.Invoke(.Tag)

                Me.DialogResult = String.Empty
            Me.Close()
            End With
        End Sub

    Public Shared Function Show(ByVal DefaultValue As String, ByVal btnName As String(), Optional ByVal Title As String = "请输入...", Optional Parent As IWin32Window = Nothing, Optional ByVal doEvent As Action() = Nothing) As String
        Using f As New Frm_InputBox
            Return f._Show(DefaultValue, btnName, Title, Parent, doEvent)
        End Using
    End Function

End Class
End Namespace
