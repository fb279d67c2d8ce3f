Imports Lanriren.UI

Public Class ChartTests
    <Fact>
    Public Sub PieChart_GivesEachBlockItsShareOfTheCircle()
        ' Blocks of 1 and 3 give red a quarter of the disc and blue three quarters, so the
        ' blue-to-red pixel ratio should be near 3.
        Dim Pie As New PieChart With {.Size = New Size(201, 201), .Data = {New PieChart.Block(1, Color.Red), New PieChart.Block(3, Color.Blue)}}
        Dim f = Host(Pie)
        Dim Shot = Capture(Pie)
        Dim Red = CountNear(Shot, Color.Red), Blue = CountNear(Shot, Color.Blue)
        Assert.InRange(Blue / Red, 2.8, 3.2)
        ' (150,130) lies to the right of and slightly below the centre (100,100), and the first
        ' block's sector is expected to cover it.
        Assert.Equal(Color.Red.ToArgb(), Shot.GetPixel(150, 130).ToArgb())
        Pie.Data = {New PieChart.Block(0.4, Color.Red), New PieChart.Block(0.4, Color.Blue)}
        Pie.Refresh()
        Shot = Capture(Pie)
        Assert.InRange(CountNear(Shot, Color.Blue) / CountNear(Shot, Color.Red), 0.9, 1.1)
        ' With Data set to Nothing, the call only has to return without throwing; nothing is
        ' asserted.
        Pie.Data = Nothing
        Pie.DrawPieChart(Graphics.FromImage(Shot), 0, 0, 200, 200)
        f.Close()
    End Sub

    <Fact>
    Public Sub CircularBlockProgress_PaintsGapsOfHalfABlockAndTheInnerCircle()
        Dim C As New CircularBlockProgress With {.Size = New Size(201, 201), .BackColor = Color.White, .CircularColor = Color.Lime, .LessR = 40}
        C.Data = {New PieChart.Block(15, Color.Red), New PieChart.Block(15, Color.Blue)}
        Dim f = Host(C)
        ' Each block is followed by an entry of half its value, so Data reads back 15, 7.5, 15,
        ' 7.5. Of the 45 in total, each 15 spans 120 degrees and each 7.5 spans 60.
        Assert.Equal({15.0, 7.5, 15.0, 7.5}, C.Data.Select(Function(b) b.Value))
        Dim Shot = Capture(C)
        Assert.Equal(Color.Lime.ToArgb(), Shot.GetPixel(100, 100).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), Shot.GetPixel(190, 110).ToArgb())
        Assert.Equal(Color.White.ToArgb(), Shot.GetPixel(30, 150).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), Shot.GetPixel(15, 90).ToArgb())
        f.Close()
    End Sub

    <Fact>
    Public Sub ProgressBar_FillsItsValueAsAShare()
        Dim P As New Sy.UI.ProgressBar With {.Size = New Size(202, 20)}
        Dim f = Host(P)
        Dim Filled = Function()
                         Dim Shot = Capture(P)
                         Return Enumerable.Range(0, 202).Count(Function(x) Shot.GetPixel(x, 10).ToArgb() = Color.FromArgb(0, 102, 204).ToArgb())
                     End Function
        P.Value = 80
        ' The expected counts read 80 as 80 percent and 0.5 as one half, both of a 200-pixel run
        ' inside the 202-pixel bar.
        Assert.Equal(160, Filled())
        P.Value = 0.5
        Assert.Equal(100, Filled())
        f.Close()
    End Sub

    <Fact>
    Public Sub DateTimePicker_ShowsDateAndTime()
        Dim D As New Sy.UI.Control.DateTimePicker With {.Value = New Date(2024, 3, 5, 14, 7, 9)}
        Dim f = Host(D)
        ' The zero padding and the hour 14 show the expected yyyy-MM-dd HH:mm:ss pattern with a
        ' 24-hour clock.
        Assert.Equal("2024-03-05 14:07:09", D.Text)
        f.Close()
    End Sub
End Class
