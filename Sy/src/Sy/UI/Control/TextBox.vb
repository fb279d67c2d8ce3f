Namespace Sy.UI.Control
    ''' <summary>
    ''' 文本框：FixedSingle边框以BorderColor绘制，内容为空时以灰色显示WaterMark提示文字（Text保持为空）
    ''' </summary>
    Public Class TextBox
        Inherits System.Windows.Forms.TextBox
        Private Const WM_PAINT As Integer = &HF
        Private _BorderColor As Color = Color.Black
        Private _WaterMark As String = ""
        Public Property BorderColor As Color
            Get
                Return _BorderColor
            End Get
            Set(value As Color)
                _BorderColor = value
                Me.Invalidate()
            End Set
        End Property
        Public Property WaterMark As String
            Get
                Return _WaterMark
            End Get
            Set(value As String)
                _WaterMark = value
                Me.Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 系统画完文本框之后，再画边框和提示文字
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            ' The base paint runs first so the watermark and border are drawn on top of what the
            ' system drew; drawing before it would be painted over.
            MyBase.WndProc(m)
            If m.Msg <> WM_PAINT Then Return
            ' A Graphics taken from the window handle draws after the system's own paint pass, and
            ' Using disposes it on every WM_PAINT.
            Using g As Graphics = Graphics.FromHwnd(Me.Handle)
                ' TextLength is checked on each paint, so the watermark disappears as soon as one
                ' character is typed.
                If Me.TextLength = 0 AndAlso Not String.IsNullOrEmpty(_WaterMark) Then
                    TextRenderer.DrawText(g, _WaterMark, Me.Font, Me.ClientRectangle, Color.Gray, TextFormatFlags.Left Or TextFormatFlags.Top)
                End If
                If Me.BorderStyle = BorderStyle.FixedSingle Then
                    Using p As New Pen(_BorderColor)
                        ' Subtracting one from width and height keeps the 1-pixel outline inside
                        ' the client area: a 100x20 client gets corners at (0,0) and (99,19).
                        g.DrawRectangle(p, 0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
                    End Using
                End If
            End Using
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Me.Invalidate()
        End Sub
    End Class
End Namespace
