Imports System.Drawing.Drawing2D
Namespace Sy.UI.Form
Public Module Mod_FilletForm

    ''' <summary>
    ''' 圆角窗体注册函数 
    ''' </summary>
	''' <param name="frm">窗体</param>
	''' <param name="r">圆角参数 </param>
    Public Sub RegisterFilletForm(ByVal frm As System.Windows.Forms.Form, Optional ByVal r As Integer = 25)
        ' Uses the client size at call time, so call again after the window is resized.
        Using g = GetRoundedRectPath(frm.ClientRectangle, r)
            frm.Region = New Region(g)
        End Using
    End Sub
    ''' <summary>
    ''' 获取圆角Path
    ''' </summary>
    ''' <param name="Rectangle">区域参数 </param>
    ''' <param name="r">圆角参数 </param>
    Private Function GetRoundedRectPath(ByVal Rectangle As Rectangle, ByVal r As Integer) As GraphicsPath
        ' With a 300-pixel-wide client and r = 25, Right becomes 299 and the right arcs start at X
        ' = 274.
        Rectangle.Offset(-1, -1)
        Dim arcRectangleWidthOrHeight As New Rectangle(Rectangle.Location, New Size(r - 1, r - 1))
        Dim path As New GraphicsPath()

        '    Top left Arc
        path.AddArc(arcRectangleWidthOrHeight, 180, 90)

        '   Top right Arc
        arcRectangleWidthOrHeight.X = Rectangle.Right - r
        path.AddArc(arcRectangleWidthOrHeight, 270, 90)

        '  Bottom right Arc
        arcRectangleWidthOrHeight.Y = Rectangle.Bottom - r
        path.AddArc(arcRectangleWidthOrHeight, 0, 90)

        '    Bottom left Arc
        arcRectangleWidthOrHeight.X = Rectangle.Left
        path.AddArc(arcRectangleWidthOrHeight, 90, 90)

        ' Draws the left edge back to the top-left arc.
        path.CloseFigure()
        Return path
    End Function
End Module
End Namespace
