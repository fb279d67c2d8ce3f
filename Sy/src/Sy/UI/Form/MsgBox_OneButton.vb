' Shows a modal one-button message box that may run a caller's action on click and returns Result,
' which only the button sets.
Namespace Sy.UI.Form
Public Class MsgBox_OneButton
    Private Sub New()
        InitializeComponent()
    End Sub
    Private doEvent As Action
    Private Result As DialogResult
    Private Function _Show(info As String, btnName As String, Optional Title As String = "提示", Optional Parent As IWin32Window = Nothing, Optional doEvent As Action = Nothing) As DialogResult
        Me.Label1.Text = info
        Me.Label3.Text = Title
        Me.But_All.Text = btnName
        Me.doEvent = doEvent
        Me.ShowDialog(Parent)
        Return Result
    End Function

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.Close()
    End Sub

    Private Sub But_All_Click(sender As Object, e As EventArgs) Handles But_All.Click
        If doEvent IsNot Nothing Then
            Me.Invoke(doEvent)
        End If
        Me.Close()
        ' Close ends the modal loop only after this handler returns, so Result is still set before
        ' _Show reads it.
        Result = Sy.UI.Form.DialogResult.A
    End Sub

    ''' <summary>
    ''' The private constructor makes this the only entry point, and each call creates and disposes
    ''' its own form.
    ''' </summary>
    Public Shared Function Show(info As String, btnName As String, Optional Title As String = "提示", Optional Parent As IWin32Window = Nothing, Optional doEvent As Action = Nothing) As DialogResult
        Using f As New MsgBox_OneButton
            Return f._Show(info, btnName, Title, Parent, doEvent)
        End Using
    End Function
End Class
End Namespace
