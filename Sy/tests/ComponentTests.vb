Imports Sy.UI.Component

Public Class ComponentTests
    <Fact>
    Public Sub FormDrag_MovesTheFormThroughUser32AfterMoreThanOnePixel()
        Dim Lab As New Label()
        Dim f = Host(Lab)
        Dim Drag As New FormDrag With {.Control = Lab}
        Dim Events As New List(Of String)
        Dim CancelBefore = False
        AddHandler Drag.Before, Sub(s, e)
                                    Events.Add("before")
                                    e.Cancel = CancelBefore
                                End Sub
        AddHandler Drag.Drag, Sub(s, e) Events.Add("drag")
        AddHandler Drag.After, Sub(s, e) Events.Add("after")
        Dim Released = StubCaptureReleases()
        Fire(Lab, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Fire(Lab, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 11, 11, 0))
        ' Moving from (10,10) to (11,11) is one pixel on each axis, so Before and After fire but
        ' Drag does not.
        Assert.Equal({"before", "after"}, Events)
        Fire(Lab, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 12, 10, 0))
        ' (12,10) is two pixels from the press point in X, so this move drags.
        Assert.Equal({"before", "after", "before", "drag", "after"}, Events)
        Dim Hwnd, WParam As IntPtr
        Assert.Equal(&H112, StubLastDefWindowProc(Hwnd, WParam))
        ' The message goes to the hosting form's handle, not to the label that was pressed.
        Assert.Equal({f.Handle, New IntPtr(&HF012)}, {Hwnd, WParam})
        ' Each completed drag releases mouse capture once.
        Assert.Equal(Released + 1, StubCaptureReleases())
        CancelBefore = True
        Fire(Lab, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 40, 0))
        ' With Before cancelled, even a 30-pixel move neither drags nor releases capture.
        Assert.Equal(Released + 1, StubCaptureReleases())
        Drag.InvokeDrag()
        ' InvokeDrag still releases capture while Before would cancel mouse moves.
        Assert.Equal(Released + 2, StubCaptureReleases())
        f.Close()
    End Sub

    <Fact>
    Public Sub FormStyleEx_AndFormClass_SetAndClearTheirBitsAndRewriteThemOnLoad()
        Dim f As New System.Windows.Forms.Form()
        Dim Style As New FormStyleEx With {.Control = f, .Border = True, .SizeBox = True, .StaticEdge = True}
        Dim Cls As New FormClass With {.Control = f, .DROPSHADOW = True}
        Dim H = f.Handle.ToInt32()
        Assert.Equal(&H840000, GetWindowLongW(H, -16))
        Assert.Equal(&H20000, GetWindowLongW(H, -20))
        Assert.Equal(&H20000, GetClassLongA(H, -26))
        Style.SizeBox = False
        Style.WindowEdge = True
        Cls.DROPSHADOW = False
        ' Clearing SizeBox removes &H40000 and leaves &H800000. WindowEdge adds &H100 to the
        ' extended &H20000, and clearing DROPSHADOW leaves the class value at 0.
        Assert.Equal({&H800000, &H20100, 0}, {GetWindowLongW(H, -16), GetWindowLongW(H, -20), GetClassLongA(H, -26)})
        f.Show()
        Pump()
        ' Showing the form raises Load, and afterwards both style values must still hold what was
        ' last set.
        Assert.Equal({&H800000, &H20100}, {GetWindowLongW(H, -16), GetWindowLongW(H, -20)})
        f.Close()
    End Sub

    <Fact>
    Public Sub CloseButton_ClosesAnOwnedFormAndEndsTheProcessOtherwise()
        Dim Btn As New Button()
        Dim Owner As New System.Windows.Forms.Form()
        Dim f = Host(Btn)
        f.Owner = Owner
        Dim Cb As New CloseButton With {.Control = Btn}
        Btn.PerformClick()
        Assert.False(f.Visible)
        ' The cases that end the process run in child processes, each expected to exit with code
        ' 0, so this test's own process keeps running.
        Assert.Equal(0, ChildProcess.Run("closebutton-auto"))
        Assert.Equal(0, ChildProcess.Run("closebutton-appexit"))
        Dim Btn2 As New Button()
        Dim g = Host(Btn2)
        ' FormClose mode hides the form even though it has no owner.
        Dim Cb2 As New CloseButton With {.Control = Btn2, .Mode = CloseButton.Modes.FormClose}
        Btn2.PerformClick()
        Assert.False(g.Visible)
        ' Owner is never shown, so it is disposed directly.
        Owner.Dispose()
    End Sub

    <Fact>
    Public Sub MinButton_MinimizesTheFormOfItsButton()
        Dim Btn As New Button()
        Dim f = Host(Btn)
        ' This component takes its control through Button rather than Control.
        Dim Mb As New MinButton With {.Button = Btn}
        Btn.PerformClick()
        Pump()
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        f.Close()
    End Sub

    <Fact>
    Public Sub DragDrop_ShowsDroppedFilesUnlessCancelled_AndTakesFileDropsOnly()
        Dim Txt As New System.Windows.Forms.TextBox(), Pic As New PictureBox()
        Dim f = Host(Txt, Pic)
        Dim Dd As New DragDrop With {.TextBox = Txt, .PictureBox = Pic}
        Dim Cancel = True, Done = 0
        AddHandler Dd.DragDropBegin, Sub(s, e) e.Cancel = Cancel
        AddHandler Dd.DragDropCompleted, Sub(s, e) Done += 1
        Dim Files As New DataObject(DataFormats.FileDrop, New String() {"/tmp/a.png", "/tmp/b.txt"})
        Fire(Txt, "OnDragDrop", New DragEventArgs(Files, 0, 0, 0, DragDropEffects.All, DragDropEffects.None))
        ' Cancelling DragDropBegin leaves the text empty, loads no picture and raises no
        ' DragDropCompleted.
        Assert.Equal({"", Nothing, "0"}, {Txt.Text, Pic.ImageLocation, Done.ToString()})
        Cancel = False
        Fire(Pic, "OnDragDrop", New DragEventArgs(Files, 0, 0, 0, DragDropEffects.All, DragDropEffects.None))
        ' This time the files are dropped on the picture. The paths are joined with ';' into the
        ' text box, and the first path becomes ImageLocation.
        Assert.Equal({"/tmp/a.png;/tmp/b.txt", "/tmp/a.png", "1"}, {Txt.Text, Pic.ImageLocation, Done.ToString()})
        Dim Enter As New DragEventArgs(Files, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Fire(Txt, "OnDragEnter", Enter)
        Dim TextEnter As New DragEventArgs(New DataObject(DataFormats.Text, "x"), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy)
        Fire(Txt, "OnDragEnter", TextEnter)
        ' A file drop is offered Link, while plain text gets None even though Copy was allowed.
        Assert.Equal({DragDropEffects.Link, DragDropEffects.None}, {Enter.Effect, TextEnter.Effect})
        f.Close()
    End Sub

    <Fact>
    Public Sub RegisterFilletForm_RoundsTheCorners()
        Dim f As New System.Windows.Forms.Form With {.FormBorderStyle = FormBorderStyle.None, .ClientSize = New Size(300, 200)}
        ' After the (-1,-1) offset the shape spans -1 to 299 by -1 to 199, with 39-pixel corner
        ' ellipses, so r acts as a diameter.
        Sy.UI.Form.RegisterFilletForm(f, 40)
        ' (1,1) and (297,197) fall outside the top-left and bottom-right arcs, while the centre
        ' and the middle of the top edge stay inside.
        Assert.Equal({False, False, True, True}, {f.Region.IsVisible(1, 1), f.Region.IsVisible(297, 197), f.Region.IsVisible(150, 100), f.Region.IsVisible(150, 1)})
    End Sub

    <Fact>
    Public Sub ListViewLockColumnsWidth_HoldsTheColumnsUntilUnassigned()
        Dim Lv As New ListView With {.View = View.Details}
        Lv.Columns.Add("a", 80)
        Dim Lock As New ListViewLockColumnsWidth With {.ListView = Lv}
        Dim E As New ColumnWidthChangingEventArgs(0, 200)
        Fire(Lv, "OnColumnWidthChanging", E)
        ' The lock cancels the change and sets NewWidth back to the column's current width of 80.
        Assert.Equal({"True", "80"}, {E.Cancel.ToString(), E.NewWidth.ToString()})
        Lock.ListView = Nothing
        E = New ColumnWidthChangingEventArgs(0, 200)
        Fire(Lv, "OnColumnWidthChanging", E)
        ' With ListView set to Nothing, the handler is detached and the change goes through.
        Assert.False(E.Cancel)
    End Sub
End Class
