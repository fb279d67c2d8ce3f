' Draws blocks as pie slices whose sweep is each Value's share of the sum of all values, laid out
' in array order from 0 degrees. Data replaces the whole array, and the setter and DrawPieChart
' take the same lock, so a paint never sees the array swapped mid-draw. The Paint handler draws
' over the whole client area.
Namespace Lanriren.UI
Public Class PieChart
    Inherits System.Windows.Forms.UserControl

    Public Class Block
        Public Sub New(value As Double, color As Color)
            Me.Value = value
            Me.Color = color
        End Sub
        Public Value As Double
        Public Color As Color

        ''' <summary>
        ''' 创建当前值的副本
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Block
            Return Me.MemberwiseClone
        End Function
    End Class

    Private _Data As Block() = New Block() {New Block(10.0, Color.Red), New Block(30.0, Color.CadetBlue), New Block(30.0, Color.Yellow)}
    ''' <summary>
    ''' Guards _Data: one object for the setter and the paint, whichever array _Data holds.
    ''' </summary>
    Private ReadOnly DataLock As New Object
    ''' <summary>
    ''' Nothing is kept as an empty array, which draws nothing.
    ''' </summary>
    Property Data As Block()
        Set(value As Block())
            SyncLock DataLock
                _Data = If(value, New Block() {})
            End SyncLock
        End Set
        Get
            ' Read without the lock; the caller gets the very array that is drawn, so changing its
            ' blocks changes the next paint.
            Return _Data
        End Get
    End Property

    Sub DrawPieChart(ByVal surface As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        surface.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        SyncLock DataLock
            Dim total_val As Double = 0
            Dim total_of_segments As Double = 0
            For Each item_i In _Data
                total_val += item_i.Value
            Next

            For Each data_i In _Data
                Using SliceBrush As New SolidBrush(data_i.Color)
                    ' With the defaults 10, 30, 30 (sum 70), slices start at 0, 51.4 and 205.7
                    ' degrees and sweep 51.4, 154.3 and 154.3. An empty array leaves the sum at 0
                    ' and draws nothing.
                    surface.FillPie(SliceBrush, x, y, w, h, CSng(total_of_segments * 360 / total_val), CSng(data_i.Value * 360 / total_val))
                End Using
                total_of_segments += data_i.Value
            Next

        End SyncLock
    End Sub

    Private Sub PieChart_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        DrawPieChart(e.Graphics, 0, 0, Width - 1, Height - 1)
    End Sub
End Class
End Namespace
