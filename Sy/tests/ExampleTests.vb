''' <summary>
''' Shows the example program's main window and checks that its pager splits the product table into
''' five pages, with rows 1 to 10 on the first page and rows 41 to 45 on the last.
''' </summary>
Public Class ExampleTests
    <Fact>
    Public Sub Example_PagesTheProductTableThroughAbsSQL()
        Dim f = Example.Program.MainWindow()
        f.Show()
        Pump()
        Dim List = f.Controls.OfType(Of Sy.UI.Control.ListViewEx).Single()
        Dim Pager = f.Controls.OfType(Of Sy.UI.Pager).Single()
        Assert.Equal(5, Pager.PageCount)
        Assert.Equal({"1", "10"}, {List.Items(0).Text, List.Items(9).Text})
        Field(Of Button)(Pager, "Btn_Last").PerformClick()
        Assert.Equal({"41", "45"}, {List.Items(0).Text, List.Items(List.Items.Count - 1).Text})
        f.Close()
    End Sub
End Class
