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

    ''' <summary>Lets the X server and the window manager answer what the test asked of them.</summary>
    Public Sub Pump()
        For i = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(15)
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

    ''' <summary>A designer's WithEvents member (a property) or a plain field.</summary>
    Public Function Field(Of T)(Owner As Object, Name As String) As T
        Dim Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        Dim P = Owner.GetType().GetProperty(Name, Flags)
        If P IsNot Nothing Then Return CType(P.GetValue(Owner), T)
        Return CType(Owner.GetType().GetField(Name, Flags).GetValue(Owner), T)
    End Function

    Public Sub Click(Ctl As System.Windows.Forms.Control)
        Fire(Ctl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises an event of a control the way its input would, through its On... method.</summary>
    Public Sub Fire(Ctl As Object, Method As String, Args As EventArgs)
        Ctl.GetType().GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl, {Args})
    End Sub
End Module

Public Module ScreenShot
    ''' <summary>What the control shows on the X display, read back from the screen.</summary>
    Public Function Capture(Ctl As System.Windows.Forms.Control) As Bitmap
        Pump()
        Dim Origin = Ctl.PointToScreen(Point.Empty)
        Dim Shot As New Bitmap(Ctl.ClientSize.Width, Ctl.ClientSize.Height)
        Using g = Graphics.FromImage(Shot)
            g.CopyFromScreen(Origin, Point.Empty, Shot.Size)
        End Using
        Return Shot
    End Function

    Public Function CountNear(Shot As Bitmap, C As Color) As Integer
        Dim N = 0
        For x = 0 To Shot.Width - 1
            For y = 0 To Shot.Height - 1
                Dim P = Shot.GetPixel(x, y)
                If Math.Abs(CInt(P.R) - C.R) + Math.Abs(CInt(P.G) - C.G) + Math.Abs(CInt(P.B) - C.B) < 30 Then N += 1
            Next
        Next
        Return N
    End Function
End Module
