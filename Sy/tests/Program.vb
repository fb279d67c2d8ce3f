''' <summary>
''' Jobs that end the process run here, in a child process of the test host: the child's exit code
''' is 0 when the library ended it, 3 when it ran on.
''' </summary>
Public Module ChildProcess
    Public Function Main(Args As String()) As Integer
        Dim f As New System.Windows.Forms.Form()
        Dim Btn As New Button()
        f.Controls.Add(Btn)
        Select Case Args(0)
            Case "titlebar-close"
                Dim Bar As New Sy.UI.UserControl.TitleBar()
                f.Controls.Add(Bar)
                f.Show()
                Click(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Close"))
            Case "closebutton-auto", "closebutton-appexit"
                Dim Cb As New Sy.UI.Component.CloseButton With {.Control = Btn}
                If Args(0).EndsWith("appexit") Then
                    Cb.Mode = Sy.UI.Component.CloseButton.Modes.AppExit
                    f.Owner = New System.Windows.Forms.Form()
                End If
                f.Show()
                Btn.PerformClick()
        End Select
        Return 3
    End Function

    Public Function Run(Scenario As String) As Integer
        Dim Exe = GetType(ChildProcess).Assembly.Location
        Using P = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ " & Scenario) With {.UseShellExecute = False})
            P.WaitForExit(60000)
            Return P.ExitCode
        End Using
    End Function
End Module
