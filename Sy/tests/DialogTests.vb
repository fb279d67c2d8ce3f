Imports Sy.UI.Form

''' <summary>
''' Each test arms WhenShown before calling the blocking Show, because Show returns only after the
''' timer's action has clicked a button or the close picture on the visible dialog.
''' </summary>
Public Class DialogTests
    <Fact>
    Public Sub OneButton_ButtonRunsActionAndReturnsA_CloseReturnsWithoutA()
        ' Ran stays False unless the dialog invokes the action passed as Show's last argument.
        Dim Ran = False
        WhenShown(Of MsgBox_OneButton)(Sub(f)
                                           ' Show takes info, button text and title in that order,
                                           ' while the form puts them in Label1, But_All and
                                           ' Label3, so this check pins that mapping.
                                           Assert.Equal({"info", "title", "OK"}, {Field(Of Label)(f, "Label1").Text, Field(Of Label)(f, "Label3").Text, Field(Of Button)(f, "But_All").Text})
                                           Field(Of Button)(f, "But_All").PerformClick()
                                       End Sub)
        Assert.Equal(Sy.UI.Form.DialogResult.A, MsgBox_OneButton.Show("info", "OK", "title", Nothing, Sub() Ran = True))
        Assert.True(Ran)
        ' Clicking PictureBox2 closes the dialog without pressing the button, and the test only
        ' requires a result other than A, not a particular one.
        WhenShown(Of MsgBox_OneButton)(Sub(f) Click(Field(Of System.Windows.Forms.Control)(f, "PictureBox2")))
        Assert.NotEqual(Sy.UI.Form.DialogResult.A, MsgBox_OneButton.Show("info", "OK"))
    End Sub

    <Fact>
    Public Sub DblButton_AAndBRunTheirActions_CloseReturnsCancel()
        Dim Ran As New List(Of String)
        Dim Acts As Action() = {Sub() Ran.Add("a"), Sub() Ran.Add("b")}
        ' Btn_A and Btn_B return A and B and each runs its own entry of Acts, while the close
        ' picture returns Cancel.
        WhenShown(Of MsgBox_DblButton)(Sub(f) Field(Of Button)(f, "Btn_A").PerformClick())
        Assert.Equal(Sy.UI.Form.DialogResult.A, MsgBox_DblButton.Show("i", {"a", "b"}, "t", Nothing, Acts))
        WhenShown(Of MsgBox_DblButton)(Sub(f) Field(Of Button)(f, "Btn_B").PerformClick())
        Assert.Equal(Sy.UI.Form.DialogResult.B, MsgBox_DblButton.Show("i", {"a", "b"}, "t", Nothing, Acts))
        WhenShown(Of MsgBox_DblButton)(Sub(f) Click(Field(Of System.Windows.Forms.Control)(f, "PictureBox2")))
        Assert.Equal(Sy.UI.Form.DialogResult.Cancel, MsgBox_DblButton.Show("i", {"a", "b"}, "t", Nothing, Acts))
        ' Three shows ran only two actions, so the Cancel path adds nothing to Ran.
        Assert.Equal({"a", "b"}, Ran)
    End Sub

    <Fact>
    Public Sub InputBox_AReturnsTypedText_BAndCloseReturnEmpty()
        ' The first argument of Show seeds the text box, and Btn_A returns whatever the box holds
        ' at click time, here the replaced text.
        WhenShown(Of Frm_InputBox)(Sub(f)
                                       Dim Txt = Field(Of Sy.UI.Control.TextBox)(f, "Txt")
                                       Assert.Equal("start", Txt.Text)
                                       Txt.Text = "typed"
                                       Field(Of Button)(f, "Btn_A").PerformClick()
                                   End Sub)
        Assert.Equal("typed", Frm_InputBox.Show("start", {"a", "b"}))
        ' Btn_B and the close picture both return the empty string, not the seeded start text.
        WhenShown(Of Frm_InputBox)(Sub(f) Field(Of Button)(f, "Btn_B").PerformClick())
        Assert.Equal("", Frm_InputBox.Show("start", {"a", "b"}))
        WhenShown(Of Frm_InputBox)(Sub(f) Click(Field(Of System.Windows.Forms.Control)(f, "PictureBox2")))
        Assert.Equal("", Frm_InputBox.Show("start", {"a", "b"}))
    End Sub

    <Fact>
    Public Sub InputBoxWithMsg_ShowsInfoAndNeverReturnsTheWaterMark()
        WhenShown(Of Frm_InputBoxWithMsg)(Sub(f)
                                              Assert.Equal("info", Field(Of Label)(f, "Label1").Text)
                                              Dim Txt = Field(Of Sy.UI.Control.TextBox)(f, "Txt")
                                              ' The watermark is only a hint drawn in the box, so
                                              ' pressing A with an empty box returns empty and
                                              ' never the watermark.
                                              Assert.Equal(" I n p u t", Txt.WaterMark)
                                              Field(Of Button)(f, "Btn_A").PerformClick()
                                          End Sub)
        Assert.Equal("", Frm_InputBoxWithMsg.Show("info", "", {"a", "b"}))
        WhenShown(Of Frm_InputBoxWithMsg)(Sub(f) Field(Of Button)(f, "Btn_B").PerformClick())
        ' B returns empty even when the second argument seeds the box with x.
        Assert.Equal("", Frm_InputBoxWithMsg.Show("info", "x", {"a", "b"}))
    End Sub

    <Fact>
    Public Sub TextBox_DrawsWaterMarkWhileEmptyAndBorderInBorderColor()
        ' The red border and the grey watermark are found later by reading this control's pixels
        ' back from the screen.
        Dim Txt As New Sy.UI.Control.TextBox With {.BorderStyle = BorderStyle.FixedSingle, .BorderColor = Color.Red, .WaterMark = "WWWWWW", .Width = 120, .Height = 30, .Multiline = True}
        Dim f = Host(Txt)
        Dim Shot = Capture(Txt)
        ' The pixel at x 0 on the middle row lies on the left border line, so it must be exactly
        ' red.
        Assert.Equal(Color.Red.ToArgb(), Shot.GetPixel(0, Shot.Height \ 2).ToArgb())
        ' Hint counts pixels within a distance of 30 of grey, and more than 20 of them means the
        ' watermark text was drawn.
        Dim Hint = CountNear(Shot, Color.Gray)
        Assert.True(Hint > 20)
        Txt.Text = "a"
        Pump()
        ' Once text is typed, the grey count must fall below a quarter of Hint, so the watermark
        ' is gone while a few other near-grey pixels are still allowed.
        Assert.True(CountNear(Capture(Txt), Color.Gray) < Hint \ 4)
        f.Close()
    End Sub
End Class
