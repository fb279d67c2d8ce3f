''' <summary>
''' Smoke tests that build every control and dialog and check that each one comes up. One test hosts
''' all controls together and requires a window handle on every child of the hosting form. The other
''' shows each dialog in turn, pumps messages and requires an icon, then checks the shared viewer
''' instance as well.
''' </summary>
Public Class BuildTests
    <Fact>
    Public Sub EveryControlShowsWithItsResources()
        Dim f = Host(New Sy.UI.UserControl.TitleBar(), New Sy.UI.UserControl.SmallTitleBar(), New Sy.UI.UserControl.PrirezoTitleBar(),
                     New Lanriren.UI.UserControl.IconTitleBar(), New Sy.UI.UserControl.StateBar(), New Sy.UI.Msgbox_left(), New Sy.UI.Msgbox_right(),
                     New Sy.UI.MsgboxContent(), New Sy.UI.Pager(), New Sy.UI.ProgressBar(), New Sy.UI.Control.ListViewEx(),
                     New Sy.UI.Control.Expression(), New Sy.UI.Control.TextBox(), New Sy.UI.Control.DateTimePicker(),
                     New Lanriren.UI.ControlPanel(), New Lanriren.UI.PieChart(), New Lanriren.UI.CircularBlockProgress())
        Assert.True(f.Controls.Cast(Of System.Windows.Forms.Control).All(Function(c) c.IsHandleCreated))
        f.Close()
    End Sub

    <Fact>
    Public Sub EveryDialogShows()
        For Each T In {GetType(Sy.UI.Form.MsgBox_OneButton), GetType(Sy.UI.Form.MsgBox_DblButton), GetType(Sy.UI.Form.Frm_InputBox), GetType(Sy.UI.Form.Frm_InputBoxWithMsg)}
            ' Passing True lets CreateInstance use a non-public parameterless constructor.
            Dim f = CType(Activator.CreateInstance(T, True), System.Windows.Forms.Form)
            f.Show()
            Pump()
            Assert.NotNull(f.Icon)
            f.Close()
        Next
        Assert.NotNull(Sy.UI.Frm_ImageView.Instance.Icon)
    End Sub
End Class
