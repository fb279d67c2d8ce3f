''' <summary>
''' 带进度条的自定义ProgressBar控件。利用进度条上位置的变化显示控件值的变化。
''' 2009-02-21
''' </summary>
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Namespace Sy.UI
Public Class ProgressBar
    Inherits System.Windows.Forms.UserControl

    Public Property Value() As Single
        Get
            Return mValue
        End Get
        Set(ByVal Value As Single)
            ' The raw value is stored, but drawing uses Percent. Percent is clamped to 0–100, and
            ' anything above 1 is then read as a percentage: 80 becomes 0.8, 0.5 stays 0.5, and
            ' 1.5 becomes 0.015.
            mValue = Value
            Percent = Value
            Percent = Math.Max(Percent, 0.0F)
            Percent = Math.Min(Percent, 100.0F)
            If Percent > 1.0F Then Percent /= 100
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' These defaults agree, since 80 maps to 0.8.
    ''' </summary>
    Private mValue As Single = 80
    Private Percent As Single = 0.8F
    Private Sub ProgressBar_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim rec As Rectangle = e.ClipRectangle
        Dim g As Graphics = e.Graphics
        ' The clip is reset to the whole control, so even a partial repaint redraws the full bar.
        g.SetClip(New Rectangle(0, 0, Width, Height))
        Dim outline As New Rectangle(0, 0, Width - 1, Height - 1)
        g.FillRectangle(Brushes.White, outline)
        g.DrawRectangle(Pens.Black, outline)
        ' The fill covers the interior inside the one-pixel border, so a width of 102 at 0.8 gives
        ' 80 pixels.
        Dim filledWidth As Integer = CInt((Width - 2) * Percent)
        Dim filled As New Rectangle(1, 1, filledWidth, Height - 2)
        Using solidBrush As New SolidBrush(Color.FromArgb(0, 102, 204))
            g.FillRectangle(solidBrush, filled)
        End Using
    End Sub
End Class
End Namespace
