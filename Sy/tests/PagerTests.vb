Imports Sy.UI

Public Class PagerTests
    <Fact>
    Public Sub Pager_PagesThroughTheRowsAndEnablesTheWayButtons()
        ' With 200 rows per page, the handler's TotalCount of 450 gives 3 pages, since 450 / 200
        ' rounds up to 3.
        Dim P As New Pager With {.Size = New Size(80, 300), .PerpageCount = 200}
        Dim f = Host(P)
        Dim Calls As New List(Of String)
        ' The AdapterUI event runs before the handler set with SetAapterUI, as the recorded order
        ' shows.
        AddHandler P.AdapterUI, Sub(s, e) Calls.Add("event")
        P.SetAapterUI(Sub(s, e)
                          ' On the first call TotalCount is still unknown, so page 3 is clamped
                          ' and offset 0 is used; after 450 rows are reported, the second call
                          ' gets offset (3 - 1) * 200 = 400.
                          Calls.Add(e.offset & "," & e.Count & e.limitSQL)
                          e.TotalCount = 450
                      End Sub)
        P.DoAdpterUI(3)
        Assert.Equal({"event", "0,200 limit 0,200"}, Calls)
        P.DoAdpterUI(3)
        Assert.Equal("400,200 limit 400,200", Calls(3))
        Assert.Equal(3, P.PageCount)
        Dim B = Function(n As String) Field(Of Button)(P, n).Enabled
        ' On the last page, First and Previous are enabled and Next and Last are disabled.
        Assert.Equal({True, True, False, False}, {B("Btn_First"), B("Btn_Previous"), B("Btn_Next"), B("Btn_Last")})
        ' The label shows the page count followed by P.
        Assert.Equal("3P", Field(Of Label)(P, "Lab_PageCount").Text)
        Field(Of Button)(P, "Btn_Previous").PerformClick()
        Assert.Equal({True, True, True, True}, {B("Btn_First"), B("Btn_Previous"), B("Btn_Next"), B("Btn_Last")})
        Field(Of Button)(P, "Btn_First").PerformClick()
        Assert.Equal({False, False, True, True}, {B("Btn_First"), B("Btn_Previous"), B("Btn_Next"), B("Btn_Last")})
        Field(Of Button)(P, "Btn_Last").PerformClick()
        Field(Of NumericUpDown)(P, "NUD_Page").Value = 2
        Field(Of Button)(P, "Btn_Jump").PerformClick()
        Field(Of Button)(P, "Btn_Next").PerformClick()
        P.DoAdpterUI(99)
        ' Skip(2) drops the two DoAdpterUI(3) loads; then Previous loads 200, First 0, Last 400,
        ' the jump to page 2 loads 200, Next 400, and DoAdpterUI(99) is clamped to the last page
        ' at offset 400.
        Assert.Equal({"200,200", "0,200", "400,200", "200,200", "400,200", "400,200"}, Calls.Where(Function(c) c <> "event").Skip(2).Select(Function(c) c.Split(" "c)(0)))
        f.Close()
    End Sub

    <Fact>
    Public Sub Pager_EndsOnTheLastPageThatExistsWhenTheHostReportsFewerRows()
        Dim P As New Pager With {.Size = New Size(80, 300), .PerpageCount = 200}
        Dim f = Host(P)
        ' Rows is the row total the handler reports, changed by the test between loads, and Shown
        ' records the 1-based row range of the last load.
        Dim Rows = 450, Shown As String = ""
        P.SetAapterUI(Sub(s, e)
                          Shown = (e.offset + 1) & ".." & Math.Min(e.offset + e.Count, Rows)
                          e.TotalCount = Rows
                      End Sub)
        P.DoAdpterUI()
        P.DoAdpterUI(2)
        Rows = 350
        ' Next from page 2 asks for page 3, but the handler now reports 350 rows, which is 2
        ' pages, so the pager stays on page 2 and shows rows 201 to 350.
        Field(Of Button)(P, "Btn_Next").PerformClick()
        Dim B = Function(n As String) Field(Of Button)(P, n).Enabled
        Assert.Equal({"201..350", "2", "2P"}, {Shown, Field(Of NumericUpDown)(P, "NUD_Page").Value.ToString(), Field(Of Label)(P, "Lab_PageCount").Text})
        Assert.Equal({True, True, False, False}, {B("Btn_First"), B("Btn_Previous"), B("Btn_Next"), B("Btn_Last")})
        Rows = 0
        ' With zero rows the pager still reports one page, stands on page 1 and disables all four
        ' buttons.
        P.DoAdpterUI()
        Assert.Equal({"1", "1P"}, {Field(Of NumericUpDown)(P, "NUD_Page").Value.ToString(), Field(Of Label)(P, "Lab_PageCount").Text})
        Assert.Equal({False, False, False, False}, {B("Btn_First"), B("Btn_Previous"), B("Btn_Next"), B("Btn_Last")})
        f.Close()
    End Sub

    <Fact>
    Public Sub Pager_CountsPagesRoundingUp_LeavesThemBetweenBeginAndEndInit()
        ' Without a host, PageCount follows from TotalCount and PerpageCount alone: 0 rows still
        ' give one page and 400 rows give exactly 2.
        Dim P As New Pager With {.PerpageCount = 200}
        P.TotalCount = 0
        Assert.Equal(1, P.PageCount)
        P.TotalCount = 400
        Assert.Equal(2, P.PageCount)
        ' Between BeginInit and EndInit, setting TotalCount leaves PageCount unchanged; after
        ' EndInit, 1001 / 200 = 5.005 rounds up to 6.
        P.BeginInit()
        P.TotalCount = 1000
        Assert.Equal(2, P.PageCount)
        P.EndInit()
        P.TotalCount = 1001
        Assert.Equal(6, P.PageCount)
    End Sub

    <Fact>
    Public Sub Pager_LaysOutItsButtonsForBothOrientations()
        Dim P As New Pager With {.Size = New Size(80, 300)}
        Dim f = Host(P)
        ' Changing the height runs the vertical layout, which stacks Last below First in the same
        ' column.
        P.Height = 301
        Dim First = Field(Of Button)(P, "Btn_First"), Last = Field(Of Button)(P, "Btn_Last")
        Assert.True(Last.Top > First.Bottom AndAlso Last.Left = First.Left)
        P.Orientation = Pager.OrientationMode.Horizontal
        ' In horizontal mode the buttons sit in one row, and at width 578 each button is 77 wide.
        P.Size = New Size(578, 40)
        Assert.True(Last.Left > First.Right AndAlso Last.Top = First.Top)
        Assert.Equal(77, First.Width)
        f.Close()
    End Sub

    ''' <summary>A shown ControlPanel 480 high holding items 0 to 19 as labels 30 high.</summary>
    Private Shared Function TwentyItems() As Lanriren.UI.ControlPanel
        ' The first delegate creates a control for a slot and the second fills it with an item; 20
        ' items of 30 give 600 of content in a 480 view, so the bar can scroll 120.
        Dim Panel As New Lanriren.UI.ControlPanel With {.Size = New Size(300, 480)}
        Host(Panel)
        Panel.Init(Function() New Label With {.Height = 30}, Sub(c, d) c.Text = CStr(d))
        For i = 0 To 19
            Panel.AddData(i)
        Next
        Return Panel
    End Function

    <Fact>
    Public Sub ControlPanel_ShowsConsecutiveItemsFromTheBarValue()
        Dim Panel = TwentyItems()
        Dim f = Panel.FindForm()
        Dim Bar = Field(Of VScrollBar)(Panel, "VScrollBar")
        For Each V In {90, 0, 120, 45, 30}
            Bar.Value = V
            ' Only labels that are visible and overlap the 480 high view count as shown.
            Dim Shown = Field(Of System.Windows.Forms.Control)(Panel, "Panel").Controls.Cast(Of Label).Where(Function(l) l.Visible AndAlso l.Bottom > 0 AndAlso l.Top < 480).OrderBy(Function(l) l.Top).ToList()
            ' For bar value V, the first item is V \ 30 and each label is shifted up by V Mod 30;
            ' for example, V 45 shows item 1 at top -15 and then item 2 at 15.
            Dim First = V \ 30
            Assert.Equal(Enumerable.Range(First, Shown.Count).Select(Function(n) n.ToString()), Shown.Select(Function(l) l.Text))
            Assert.Equal(Enumerable.Range(0, Shown.Count).Select(Function(k) k * 30 - V Mod 30), Shown.Select(Function(l) l.Top))
            ' The shown labels always reach the bottom edge, so no gap is left below the last one.
            Assert.True(Shown.Last().Bottom >= 480)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub ControlPanel_ArrowMovesOneItem_ThumbAtTheEndShowsTheLastItemWhole()
        Dim Panel = TwentyItems()
        Dim f = Panel.FindForm()
        Dim Bar = Field(Of VScrollBar)(Panel, "VScrollBar")
        ' Drag raises mouse down, move and up on the scroll bar through its On methods.
        Dim Drag = Sub(FromY As Integer, ToY As Integer)
                       Fire(Bar, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, FromY, 0))
                       Fire(Bar, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 5, ToY, 0))
                       Fire(Bar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, ToY, 0))
                   End Sub
        ' A press near the bottom without moving hits the lower arrow, which scrolls by one item
        ' height of 30.
        Drag(Bar.Height - 5, Bar.Height - 5)
        Assert.Equal(30, Bar.Value)
        ' Mono's own thumb rectangle: the thumb is dragged past the end of its track.
        Drag(Field(Of Rectangle)(Bar, "ThumbPos").Top + 2, Bar.Height * 2)
        Dim Last = Field(Of System.Windows.Forms.Control)(Panel, "Panel").Controls.Cast(Of Label).Single(Function(l) l.Text = "19")
        ' Dragging the thumb past its track ends at the maximum value 120, where item 19's bottom
        ' lies exactly on the view's 480 edge.
        Assert.Equal({120, 480}, {Bar.Value, Last.Bottom})
        f.Close()
    End Sub

    <Fact>
    Public Sub ControlPanel_FillsItsControlsThroughINF_DataAdapte()
        Dim Panel As New Lanriren.UI.ControlPanel With {.Size = New Size(300, 90)}
        Dim f = Host(Panel)
        ' Init with a type creates controls of that type, and the test expects each one to receive
        ' its data through AdapteData, which here brackets the string.
        Panel.Init(GetType(Cell))
        Panel.AddData("x")
        Panel.AddData("y")
        Dim Cells = Field(Of System.Windows.Forms.Control)(Panel, "Panel").Controls.Cast(Of Cell).Where(Function(c) c.Visible)
        Assert.Equal({"[x]", "[y]"}, Cells.OrderBy(Function(c) c.Top).Select(Function(c) c.Text))
        f.Close()
    End Sub

    ''' <summary>
    ''' Cell is 30 high, so the 90 high panel has room for both items.
    ''' </summary>
    Public Class Cell
        Inherits Label
        Implements Sy.UI.INF_DataAdapte
        Public Sub New()
            Height = 30
        End Sub
        Public Sub AdapteData(Data As Object) Implements Sy.UI.INF_DataAdapte.AdapteData
            Text = "[" & CStr(Data) & "]"
        End Sub
    End Class
End Class
