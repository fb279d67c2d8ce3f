''' <summary>
''' Test helpers: a host form shown on the X display, and a timer that acts once a modal dialog runs.
''' </summary>
Public Module Ui
    Public Function Host(ParamArray Controls() As System.Windows.Forms.Control) As System.Windows.Forms.Form
        Dim f As New System.Windows.Forms.Form With {.Width = 640, .Height = 480, .Text = "Host"}
        f.Controls.AddRange(Controls)
        f.Show()
        Pump()
        Return f
    End Function

    Public Sub Pump()
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Runs act on the open dialog of type T once it is shown.</summary>
    Public Sub WhenShown(Of T As System.Windows.Forms.Form)(act As Action(Of T))
        Dim Tm As New Timer With {.Interval = 50}
        AddHandler Tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Return
                                Tm.Stop()
                                Tm.Dispose()
                                act(f)
                            End Sub
        Tm.Start()
    End Sub

    Public Function Field(Of T)(Owner As Object, Name As String) As T
        Return CType(Owner.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(Owner), T)
    End Function

    Public Sub Click(Ctl As System.Windows.Forms.Control)
        Ctl.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl, {EventArgs.Empty})
    End Sub
End Module
