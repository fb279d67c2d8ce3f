' Shows the pie chart as a ring: each block given to Data is followed by a gap slice of half its
' value in BackColor, and painting fills an ellipse inset LessR pixels from each edge.
Namespace Lanriren.UI
Partial Public Class CircularBlockProgress
    Inherits PieChart

    Property LessR As Integer = 8
    Property CircularColor As Color = Color.YellowGreen


    Overloads Property Data As Block()
        Set(value As Block())
            Dim res As New List(Of Block)
            For Each B As Block In value
                ' The gap is a clone, so B keeps its value; a block of 20 adds a gap of 10.
                Dim Gap = B.Clone
                Gap.Value /= 2
                Gap.Color = Me.BackColor
                res.AddRange({B, Gap})
            Next


            MyBase.Data = res.ToArray
        End Set
        Get
            Return MyBase.Data
        End Get
    End Property

    Private Sub CircularBlockProgress_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim sb As New SolidBrush(CircularColor)
        e.Graphics.FillEllipse(sb, LessR, LessR, Width - 1 - (2 * LessR), Height - 1 - (2 * LessR))
        sb.Dispose()
    End Sub

End Class
End Namespace
