Imports Sy.UI.Common
Imports Sy.UI.Control

Public Class ListTests
    ''' <summary>
    ''' Builds a Details view with a name column 100 wide and a value column 150 wide, adding one
    ''' item per row: a row's first string is the item text and the rest become subitems, so a row
    ''' may be shorter than the column count.
    ''' </summary>
    Private Shared Function Filled(Lv As ListView, ParamArray Rows As String()()) As ListView
        Lv.View = View.Details
        Lv.Size = New Size(300, 200)
        Lv.Columns.Add("name", 100)
        Lv.Columns.Add("value", 150)
        For Each R In Rows
            Lv.Items.Add(New ListViewItem(R))
        Next
        Return Lv
    End Function

    <Fact>
    Public Sub ListViewEx_PaintsNumericCellsOfTheProgressColumnAsBars()
        ' Column 1 is the progress column, and the values 50, 0.5, 1 and none cover a percent, a
        ' fraction, a small whole number and a non-numeric cell.
        Dim Lv = CType(Filled(New ListViewEx With {.ProgressColumnIndex = 1, .ProgressBackColor = Color.Lime}, {"a", "50"}, {"b", "0.5"}, {"c", "1"}, {"d", "none"}), ListViewEx)
        Dim f = Host(Lv)
        Dim Shot = Capture(Lv)
        ' Bar counts lime pixels along one row, three pixels below the top of the value cell,
        ' across the cell's width.
        Dim Bar = Function(i As Integer)
                      Dim r = Lv.Items(i).SubItems(1).Bounds
                      Return Enumerable.Range(r.Left, r.Width).Count(Function(x) Shot.GetPixel(x, r.Top + 3).ToArgb() = Color.Lime.ToArgb())
                  End Function
        ' The cell is 150 wide, so 50 percent is about 75 pixels, and the range 70 to 75 leaves
        ' room for cell padding; the test expects 0.5 to draw the same bar as 50.
        Assert.InRange(Bar(0), 70, 75)
        Assert.Equal(Bar(0), Bar(1))
        ' A value of 1 is expected to draw about one percent, 1.5 of 150 pixels, hence the range 0
        ' to 2.
        Assert.InRange(Bar(2), 0, 2)
        ' A non-numeric cell draws no bar at all.
        Assert.Equal(0, Bar(3))
        Assert.InRange(CountNear(Shot, Color.Lime), 100, Integer.MaxValue)
        ' Setting the index to -1 is expected to turn owner drawing off, after which no lime
        ' appears on screen.
        Lv.ProgressColumnIndex = -1
        Assert.False(CType(Lv, ListView).OwnerDraw)
        Assert.Equal(0, CountNear(Capture(Lv), Color.Lime))
        f.Close()
    End Sub

    <Fact>
    Public Sub ListViewEx_SendsGroupStateAndFooterThroughUser32()
        Dim Lv As New ListViewEx()
        Dim G1 As New ListViewGroup("one"), G2 As New ListViewGroup("two")
        Lv.Groups.AddRange({G1, G2})
        Dim f = Host(Lv)
        Lv.SetGroupFooter(G2, "footer")
        ' Id reads the group's internal ID through reflection when the runtime has that property,
        ' and otherwise falls back to the group's index in Groups; the messages below address
        ' groups by that number.
        Dim Id = Function(g As ListViewGroup) CInt(If(GetType(ListViewGroup).GetProperty("ID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(g), Lv.Groups.IndexOf(g)))
        ' Collapsible and collapsed, then back to normal.
        For Each State In {9, 0}
            Lv.SetGroupState(State)
            For Each g In {G1, G2}
                ' The state read back from the native control must equal what SetGroupState set,
                ' for every group, not only the first.
                Assert.Equal(State, SendMessageW(Lv.Handle, &H105C, Id(g), &HFF).ToInt32())
            Next
        Next
        ' The footer is read back into a 64 byte unmanaged buffer, which holds the 32 UTF-16
        ' characters that cchFooter declares.
        Dim Info As New ListViewEx.NativeMethods.LVGROUP With {.mask = ListViewEx.NativeMethods.LVGROUPMask.Footer, .cchFooter = 32}
        Info.pszFooter = Runtime.InteropServices.Marshal.AllocHGlobal(64)
        SendMessageW(Lv.Handle, &H1095, Id(G2), Info)
        Assert.Equal("footer", Runtime.InteropServices.Marshal.PtrToStringUni(Info.pszFooter))
        ' The buffer was allocated by the test, so the test frees it.
        Runtime.InteropServices.Marshal.FreeHGlobal(Info.pszFooter)
        f.Close()
    End Sub

    <Fact>
    Public Sub Executers_RunOnSelectedCheckedOrAllItems()
        ' Three checkable items, with Seen recording the text of every item the executers visit,
        ' in visit order.
        Dim Lv = Filled(New ListView With {.CheckBoxes = True}, {"a", "1"}, {"b", "2"}, {"c", "3"})
        Dim f = Host(Lv)
        Dim Seen As New List(Of String)
        Dim Act As Action(Of ListViewItem) = Sub(i) Seen.Add(i.Text)
        ' With nothing selected, the selected-item executer returns False and runs nothing.
        Assert.False(ListViewHelper.SelectedItemExecuter(Lv, Act))
        Lv.Items(1).Selected = True
        Assert.True(ListViewHelper.SelectedItemExecuter(Lv, Act))
        ' With a count argument of 2 and only one item selected, it returns False and adds nothing
        ' to Seen, as the final list shows.
        Assert.False(ListViewHelper.SelectedItemExecuter(Lv, Act, 2))
        Assert.False(ListViewHelper.CheckItemExecuter(Lv, Act))
        Lv.Items(0).Checked = True
        Lv.Items(2).Checked = True
        Assert.True(ListViewHelper.CheckItemExecuter(Lv, Act))
        ' AllItemExecuter visits every item in list order, regardless of selection or checks.
        Assert.True(ListViewHelper.AllItemExecuter(Lv, Act))
        Assert.Equal({"b", "a", "c", "a", "b", "c"}, Seen)
        ' A negative count is rejected with ArgumentOutOfRangeException.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() ListViewHelper.Executer(Lv.Items, Act, -1))
        f.Close()
    End Sub

    <Fact>
    Public Sub ColumnClick_SortsAscendingThenDescendingOnTheSameColumn()
        ' Both columns start out of order, so every sort has to move items.
        Dim Lv = Filled(New ListView(), {"b", "2"}, {"c", "1"}, {"a", "3"})
        Dim f = Host(Lv)
        AddHandler Lv.ColumnClick, AddressOf ListViewHelper.ListView_ColumnClick
        Dim Texts = Function(Col As Integer) Lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(Col).Text).ToArray()
        ' Fire calls the protected OnColumnClick, so the attached helper handler runs as it would
        ' on a header click: the first click on a column sorts ascending, a second click on the
        ' same column sorts descending, and a new column starts ascending again.
        Fire(Lv, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"1", "2", "3"}, Texts(1))
        Fire(Lv, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"3", "2", "1"}, Texts(1))
        Fire(Lv, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"a", "b", "c"}, Texts(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub ColumnClick_SortsARowWithFewerCellsAsEmptyText()
        ' Row zed has only its item text and no value or city cell, and the city column is added
        ' after Filled.
        Dim Lv = Filled(New ListView(), {"pen", "3", "Oslo"}, {"zed"}, {"box", "7", "Alta"})
        Lv.Columns.Add("city", 100)
        Dim f = Host(Lv)
        AddHandler Lv.ColumnClick, AddressOf ListViewHelper.ListView_ColumnClick
        Dim Names = Function() Lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
        Fire(Lv, "OnColumnClick", New ColumnClickEventArgs(2))
        ' Ascending on city puts zed before Alta and Oslo, so its missing cell compares as empty
        ' text, and the second click reverses the order so zed comes last.
        Assert.Equal({"zed", "box", "pen"}, Names())
        Fire(Lv, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"pen", "box", "zed"}, Names())
        f.Close()
    End Sub

    <Fact>
    Public Sub ListViewAdapter_EnablesButtonsBySelectionChecksAndItems()
        Dim Lv = Filled(New ListView With {.CheckBoxes = True}, {"a", "1"}, {"b", "2"})
        Dim Edit As New Button(), Del As New Button(), All As New Button(), Check As New CheckBox()
        Dim f = Host(Lv, Edit, Del, All, Check)
        ' Adapte is called once the list and controls are wired, and again after the items are
        ' cleared so the enabled states are refreshed.
        Dim Ad As New Sy.UI.Component.ListViewAdapter With {.ListView = Lv, .Button_Edit = Edit, .Button_Delete = Del, .Button_DeleteAll = All, .AllCheckBox = Check}
        Ad.Adapte()
        ' With two items and no selection, edit and delete are off, while delete-all is on because
        ' items exist.
        Assert.Equal({False, False, True}, {Edit.Enabled, Del.Enabled, All.Enabled})
        Lv.Items(0).Selected = True
        ' Pump lets the selection events reach the adapter before the button states are read.
        Pump()
        Assert.True(Edit.Enabled)
        ' With one item selected, SelectedItems is that item itself and SelectedItemsTag is its
        ' Tag.
        Assert.Same(Lv.Items(0), Ad.SelectedItems)
        Lv.Items(0).Tag = "tag"
        Assert.Equal("tag", Ad.SelectedItemsTag)
        Lv.Items(1).Selected = True
        Pump()
        ' Selecting a second item turns edit off, so edit needs exactly one selected item.
        Assert.False(Edit.Enabled)
        ' Checking the all checkbox checks every item and enables delete, and unchecking it
        ' disables delete again.
        Check.Checked = True
        Assert.True(Lv.Items.Cast(Of ListViewItem).All(Function(i) i.Checked))
        Assert.True(Del.Enabled)
        Check.Checked = False
        Assert.False(Del.Enabled)
        Lv.Items.Clear()
        Ad.Adapte()
        Assert.False(All.Enabled)
        ' With no items, AllItemExecuter returns False.
        Assert.False(Ad.AllItemExecuter(Sub(i) Return))
        f.Close()
    End Sub

    ''' <summary>
    ''' The test finds Name as the untitled member that is not item text, so Code's attribute is the
    ''' item-text one.
    ''' </summary>
    Private Class Row
        <UIAdapter("Amount", 80)> Public Amount As Integer = 5
        <UIAdapter()> Public Property Name As String
        <UIAdapter(True, True)> Public Code As String = "c1"
    End Class

    <Fact>
    Public Sub UIAdapterAttribute_TitlesTextsAndOrder()
        ' Attributes are collected from Row's members and bound to them with SetMemberInfo before
        ' any title or text is read.
        Dim Attrs = GetType(Row).GetMembers().Where(Function(m) m.GetCustomAttributes(GetType(UIAdapterAttribute), False).Any()).Select(
            Function(m)
                Dim a = CType(m.GetCustomAttributes(GetType(UIAdapterAttribute), False)(0), UIAdapterAttribute)
                a.SetMemberInfo(m)
                Return a
            End Function).ToList()
        Attrs.Single(Function(a) a.Title = "Amount").Sort = 2
        Attrs.Single(Function(a) a.Title Is Nothing AndAlso Not a.IsItemText).Sort = 1
        ' Sort puts Code ahead of Name (Sort 1) and Amount (Sort 2), and an untitled member's
        ' GetTile falls back to its member name.
        Attrs.Sort()
        Assert.Equal({"Code", "Name", "Amount"}, Attrs.Select(Function(a) a.GetTile()))
        Dim R As New Row()
        ' GetText gives a member's value as a string, and Nothing for the unset Name property
        ' rather than an empty string.
        Assert.Equal({"c1", Nothing, "5"}, Attrs.Select(Function(a) a.GetText(R)))
        ' SetGetTextMethod replaces how the text is read, so with Object.ToString the text is
        ' whatever R.ToString() returns.
        Attrs(1).SetGetTextMethod(GetType(Object).GetMethod("ToString"))
        Assert.Equal(R.ToString(), Attrs(1).GetText(R))
        ' The I18N function is shared state applied to titles, so it is reset to Nothing to give
        ' later tests plain titles.
        UIAdapterAttribute.SetI18NFunc(Function(s) "t:" & s)
        Assert.Equal("t:Amount", Attrs(2).GetTile())
        UIAdapterAttribute.SetI18NFunc(Nothing)
    End Sub
End Class
