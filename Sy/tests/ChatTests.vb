Imports Sy.UI

Public Class ChatTests
    ''' <summary>
    ''' Builds a solid-colour bitmap, so each bubble carries its own Image object that the viewer
    ''' can be matched against.
    ''' </summary>
    Private Shared Function Picture(W As Integer, H As Integer, C As Color) As Bitmap
        Dim B As New Bitmap(W, H)
        Using g = Graphics.FromImage(B)
            g.Clear(C)
        End Using
        Return B
    End Function

    <Fact>
    Public Sub ClickingABubblePictureOpensTheViewerAtItsSize_ThenASecondPicture()
        Dim Left As New Msgbox_left(), Right As New Msgbox_right()
        Left.Pic.Image = Picture(300, 200, Color.Red)
        Right.Pic.Image = Picture(2000, 1500, Color.Blue)
        Dim f = Host(Left, Right)
        Dim Seen As New List(Of Size), OnScreen As New List(Of Boolean), Desktop = Screen.PrimaryScreen.Bounds
        For Each Bubble As Object In {Left, Right}
            ' The callback is registered before the click because the viewer opens modal. Clicking
            ' its PictureBox1 inside the callback closes it, so the loop can reach the next
            ' bubble.
            WhenShown(Of Frm_ImageView)(Sub(v)
                                            ' Assert.Same requires the viewer's private Myimg to
                                            ' show the bubble's own Image object, not a copy.
                                            Assert.Same(Bubble.Pic.Image, Field(Of PictureBox)(v, "Myimg").Image)
                                            Assert.True(v.Modal)
                                            Seen.Add(v.Size)
                                            Dim Close = Field(Of System.Windows.Forms.Control)(v, "PictureBox1")
                                            ' Both the window bounds and the centre of PictureBox1
                                            ' must lie on the desktop, so the close control stays
                                            ' reachable when the size is capped.
                                            OnScreen.Add(Desktop.Contains(v.Bounds) AndAlso Desktop.Contains(Close.PointToScreen(New Point(Close.Width \ 2, Close.Height \ 2))))
                                            Click(Close)
                                        End Sub)
            Click(Bubble.Pic)
        Next
        ' A picture larger than the screen opens capped at the screen's size, on the screen.
        Assert.Equal({New Size(300, 200), Desktop.Size}, Seen)
        Assert.Equal({True, True}, OnScreen)
        Assert.False(Frm_ImageView.Instance.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Bubbles_ShowWhatIsSet_SetWidthOnlyWhileVisible_CopyContent()
        For Each Bubble As Object In {New Msgbox_left(), New Msgbox_right()}
            Bubble.Content.Text = "hello"
            Bubble.Sendtime.Text = "12:00"
            Dim f = Host(Bubble)
            Assert.Equal("hello", Bubble.Content.Text)
            Bubble.SetWidth(200)
            ' A text width of 200 plus the 87 pixels reserved beside it gives the minimum width of
            ' 287.
            Assert.Equal({200, 287}, {Bubble.Content.Width, Bubble.MinimumSize.Width})
            Bubble.Visible = False
            Bubble.SetWidth(300)
            ' SetWidth is ignored while the bubble is hidden, so the width stays 200.
            Assert.Equal(200, Bubble.Content.Width)
            Dim Menu As ContextMenuStrip = Bubble.Content.ContextMenuStrip
            ' Single fails unless the copy item added on Load exists exactly once.
            Menu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "复制").PerformClick()
            Assert.Equal("hello", Clipboard.GetText())
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub LeftBubble_TranslatesAndBack_MenuOnlyWhileContentShows()
        Dim Left As New Msgbox_left()
        Left.Content.Text = "你好"
        Dim f = Host(Left)
        ' Translate is shared by all left bubbles, so the test sets it back to Nothing before it
        ' finishes.
        Msgbox_left.Translate = Function(s) "hello:" & s
        Left.翻译ToolStripMenuItem.PerformClick()
        Assert.Equal("hello:你好", Left.Content.Text)
        Dim Opening As New ComponentModel.CancelEventArgs()
        ' The same args object is reused for both openings, so when Cancel later turns True, it
        ' comes from the handler and not from a fresh object.
        Fire(Left.ContextMenuStrip1, "OnOpening", Opening)
        Assert.Equal({"False", "取消翻译"}, {Opening.Cancel.ToString(), Left.翻译ToolStripMenuItem.Text})
        Left.翻译ToolStripMenuItem.PerformClick()
        Assert.Equal("你好", Left.Content.Text)
        Left.Content.Visible = False
        Fire(Left.ContextMenuStrip1, "OnOpening", Opening)
        Assert.True(Opening.Cancel)
        Msgbox_left.Translate = Nothing
        f.Close()
    End Sub

    <Fact>
    Public Sub MsgboxContent_GivesEveryBubbleTheWidthAndScrollsToTheNewest()
        Dim Chat As New MsgboxContent With {.Size = New Size(500, 300)}
        Dim f = Host(Chat)
        For i = 1 To 8
            ' Odd i adds a left bubble and even i adds a right one.
            Dim B As Object = If(i Mod 2 = 0, New Msgbox_right(), New Msgbox_left())
            B.Content.Text = "message " & i
            Chat.Mypanel.Controls.Add(B)
            Pump()
            ' The newest bubble's text is in view after every add.
            Dim Y As Integer = Chat.Mypanel.PointToClient(B.Content.PointToScreen(Point.Empty)).Y
            Dim H As Integer = B.Content.Height
            ' Y must leave room for the whole text height inside the panel's client area.
            Assert.InRange(Y, 0, Chat.Mypanel.ClientSize.Height - H)
        Next
        ' Bubble text width follows the panel: a width of 500 gives 392 and 600 gives 492, which
        ' is 108 less each time.
        Assert.All(Chat.Mypanel.Controls.Cast(Of Object), Sub(b) Assert.Equal(392, b.Content.Width))
        Assert.True(Chat.Mypanel.VerticalScroll.Value > 0)
        Chat.Width = 600
        Pump()
        Assert.All(Chat.Mypanel.Controls.Cast(Of Object), Sub(b) Assert.Equal(492, b.Content.Width))
        f.Close()
    End Sub

    <Fact>
    Public Sub Expression_OutlinesTheCellUnderTheMouseAndClickGivesItsText()
        Dim Picker As New Sy.UI.Control.Expression()
        Dim f = Host(Picker)
        Dim Got As New List(Of String)
        ' Picker.Click is the control's own event, and its args carry Msg, the text of the clicked
        ' cell.
        AddHandler Picker.Click, Sub(s, e) Got.Add(e.Msg)
        Picker.Mode = Sy.UI.Control.Expression.Enum_Mode.FaceBook
        Picker.OneWidth = 10
        ' In FaceBook mode the grid is 12 by 8 cells in 478 by 320 pixels, about 39.8 by 40 per
        ' cell, whatever value OneWidth was given.
        Assert.Equal({12, 8, 478, 320}, {Picker.XCount, Picker.YCount, Picker.Width, Picker.Height})
        ' 130 / 39.8 is about 3.3, so the mouse sits in column 3 of the top row, and the click
        ' records that cell's text.
        Move(Picker, 130, 10)
        Click(Picker)
        Assert.False(Picker.Visible)
        Picker.Visible = True
        Move(Picker, 438, 5000)
        Dim Shown = CType(CType(Picker, PictureBox).Image, Bitmap)
        ' Y = 5000 lies far below the control, yet the outline is expected on the last row:
        ' CInt(11 * 39.8) + 1 = 439 and 7 * 40 = 280 mark the top-left of column 11, row 7.
        Assert.Equal(Color.Black.ToArgb(), Shown.GetPixel(CInt(11 * 39.8) + 1, 7 * 40).ToArgb())
        Picker.Mode = Sy.UI.Control.Expression.Enum_Mode.WeChat
        Assert.Equal({15, 7}, {Picker.XCount, Picker.YCount})
        Move(Picker, 1, 1)
        Click(Picker)
        Picker.Mode = Sy.UI.Control.Expression.Enum_Mode.None
        Click(Picker)
        Assert.Equal({"😂", "[微笑]", ""}, Got)
        f.Close()
    End Sub

    <Fact>
    Public Sub Expression_GridLineDrawsTheGridAndLayoutIsSettableOnlyInModeNone()
        Dim Picker As New Sy.UI.Control.Expression With {.OneWidth = 30, .OneHeight = 30, .IntervalWidth = 0, .IntervalHeight = 0}
        Picker.Data = {{"a", "b"}, {"c", "d"}}
        Picker.Image = New Bitmap(60, 60)
        Picker.GridLine = True
        Dim Shown = CType(CType(Picker, PictureBox).Image, Bitmap)
        ' With 30-pixel cells and no interval, x = 30 is the line between the two columns, sampled
        ' halfway down the first row.
        Assert.Equal(Color.Yellow.ToArgb(), Shown.GetPixel(30, 15).ToArgb())
        Assert.Equal(30, Picker.OneWidth)
        Picker.Mode = Sy.UI.Control.Expression.Enum_Mode.WeChat
        Picker.OneWidth = 5
        ' Outside mode None the width that was set is ignored, and the mode's own 26.6 reads back.
        Assert.Equal(26.6F, Picker.OneWidth)
    End Sub

    Private Shared Sub Move(Ctl As System.Windows.Forms.Control, X As Integer, Y As Integer)
        Fire(Ctl, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, X, Y, 0))
    End Sub
End Class
