' A drop-down picker that shows an emoji or sticker sheet image, outlines the grid cell under the
' mouse and reports that cell's string when clicked. Setting Mode loads a preset string table,
' cell geometry and sheet image; setting Image, Data or GridLine runs DrawLine, which builds the
' base picture (the sheet, optionally with a grid) in __Image. Each mouse move maps the cursor to
' a column and row through CurX and CurY, and any change repaints through Draw, which paints
' __Image plus a highlight rectangle. A click raises Click with _Data(row, column) and then hides
' the control, as does losing focus.
Namespace Sy.UI.Control
    Partial Public Class Expression
        Inherits System.Windows.Forms.PictureBox

        ''' <summary>
        ''' AutoSize makes the control's size follow whatever bitmap is shown, so Draw's Width and
        ''' Height match the sheet once VisibleChanged has sized it.
        ''' </summary>
        Sub New()
            SizeMode = PictureBoxSizeMode.AutoSize
            Anchor = AnchorStyles.Left Or AnchorStyles.Bottom
        End Sub

        Private _Mode As Enum_Mode = Enum_Mode.None

        Enum Enum_Mode
            WeChat
            FaceBook
            None
        End Enum
        ''' <summary>
        ''' Indexed (row, column): dimension 0 is rows, dimension 1 is columns, matching YCount and
        ''' XCount.
        ''' </summary>
        Private _Data(,) As String
        ''' <summary>
        ''' The sheet as last composited by DrawLine, with grid lines when GridLine is set,
        ''' otherwise the same object as _Image; Draw paints over a copy of it.
        ''' </summary>
        Private __Image As Image
        ''' <summary>
        ''' The raw sheet as assigned through the shadowing Image property; MyBase.Image holds what
        ''' is actually on screen.
        ''' </summary>
        Private _Image As Image
        Public Overloads Property Mode() As Enum_Mode
            Get
                Return _Mode
            End Get
            Set(ByVal value As Enum_Mode)
                Select Case value
                    Case Enum_Mode.FaceBook
                        ' FaceBook rows hold 12 entries each; the cell geometry below must match
                        ' the sheet image's layout.
                        _Data = {
                            {"😀", "😬", "😁", "😂", "😃", "😄", "😥", "😢", "😪", "😓", "😭", "😵"},
                            {"😅", "😆", "😇", "😉", "😊", "🙂", "😲", "😷", "😴", "💤", "💩", "😈"},
                            {"☺", "😋", "😌", "😍", "😘", "😗", "👿", "👹", "👺", "💀", "👻", "👽"},
                            {"😙", "😚", "😜", "😝", "😛", "😎", "😺", "😸", "😹", "😻", "😼", "😽"},
                            {"😏", "😶", "😐", "😑", "😒", "😳", "🙀", "😿", "😾", "🙌", "👏", "👋"},
                            {"😞", "😟", "😠", "😡", "😔", "😕", "👍", "👎", "👊", "✊", "✌", "👌"},
                            {"😣", "😖", "😫", "😩", "😤", "😮", "✋", "👐", "💪", "🙏", "☝", "👆"},
                            {"😱", "😨", "😰", "😯", "😦", "😧", "👇", "👈", "👉", "💅", "👄", "👅"}
                        }
                        ' The private fields are written directly because the public geometry
                        ' setters accept values only while Mode is None, and _Mode still holds the
                        ' previous mode here.
                        _OneHeight = 40
                        _OneWidth = 39.8
                        _IntervalHeight = 0
                        _IntervalWidth = 0
                        _MarginLeft = 0
                        _MarginTop = 0
                        ' Assigned last so that DrawLine sees the new table and geometry when it
                        ' composites.
                        Me.Image = My.Resources.face
                    Case Enum_Mode.WeChat
                        _Data = {
                            {"[微笑]", "[撇嘴]", "[色]", "[发呆]", "[得意]", "[流泪]", "[害羞]", "[闭嘴]", "[睡]", "[大哭]", "[尴尬]", "[发怒]", "[调皮]", "[呲牙]", "[惊讶]"},
                            {"[难过]", "[酷]", "[冷汗]", "[抓狂]", "[吐]", "[偷笑]", "[愉快]", "[白眼]", "[傲慢]", "[饥饿]", "[困]", "[惊恐]", "[流汗]", "[憨笑]", "[悠闲]"},
                            {"[奋斗]", "[咒骂]", "[疑问]", "[嘘]", "[晕]", "[疯了]", "[衰]", "[骷髅]", "[敲打]", "[再见]", "[擦汗]", "[抠鼻]", "[鼓掌]", "[糗大了]", "[坏笑]"},
                            {"[左哼哼]", "[右哼哼]", "[哈欠]", "[鄙视]", "[委屈]", "[快哭了]", "[阴险]", "[亲亲]", "[吓]", "[可怜]", "[菜刀]", "[西瓜]", "[啤酒]", "[篮球]", "[乒乓]"},
                            {"[咖啡]", "[饭]", "[猪头]", "[玫瑰]", "[凋谢]", "[嘴唇]", "[爱心]", "[心碎]", "[蛋糕]", "[闪电]", "[炸弹]", "[刀]", "[足球]", "[瓢虫]", "[便便]"},
                            {"[月亮]", "[太阳]", "[礼物]", "[拥抱]", "[强]", "[弱]", "[胜利]", "[握手]", "[勾引]", "[抱拳]", "[拳头]", "[差劲]", "[爱你]", "[NO]", "[OK]"},
                            {"[爱情]", "[飞吻]", "[跳跳]", "[发抖]", "[怄火]", "[转圈]", "[磕头]", "[回头]", "[跳绳]", "[投降]", "[激动]", "[乱舞]", "[献吻]", "[左太极]", "[右太极]"}
                        }
                        _OneHeight = 27
                        _OneWidth = 26.6
                        _IntervalHeight = 0
                        _IntervalWidth = 0
                        _MarginLeft = 0
                        _MarginTop = 0
                        Me.Image = My.Resources.wc
                    ' DrawLine exits on a null table, so the previously composited image is left
                    ' on screen.
                    Case Enum_Mode.None
                        Me.Data = Nothing
                End Select
                ' Stored only after the presets, so from now on the geometry setters ignore writes
                ' unless the mode is None.
                _Mode = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning runs DrawLine; with a null table, clicks report an empty string and mouse
        ''' moves are ignored.
        ''' </summary>
        Public Overloads Property Data() As String(,)
            Get
                Return _Data
            End Get
            Set(ByVal value As String(,))
                _Data = value
                DrawLine()
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base Image: the value kept here is the raw sheet, and the displayed bitmap
        ''' is produced by DrawLine.
        ''' </summary>
        Public Overloads Property Image() As Image
            Get
                Return _Image
            End Get
            Set(ByVal value As Image)
                _Image = value
                DrawLine()
            End Set
        End Property
        Private m_BorderColor As Color = Color.Black
        Private borderPen As New Pen(m_BorderColor)
        Public Overloads Property BorderColor() As Color
            Get
                Return m_BorderColor
            End Get
            Set(ByVal value As Color)
                m_BorderColor = value
                ' Refresh runs before the pen is swapped, and Draw is what uses borderPen, so the
                ' new color appears on the next cell change.
                Refresh()
                borderPen.Dispose()
                borderPen = New Pen(m_BorderColor)
            End Set
        End Property

        Private m_GridColor As Color = Color.Yellow
        Private Gridpen As New Pen(m_GridColor)
        ''' <summary>
        ''' Does not redraw; the grid takes the new color at the next DrawLine, which runs when
        ''' Image, Data or GridLine is set.
        ''' </summary>
        Public Property GridColor() As Color
            Get
                Return m_GridColor
            End Get
            Set(ByVal value As Color)
                m_GridColor = value
                Gridpen.Dispose()
                Gridpen = New Pen(m_GridColor)
            End Set
        End Property

        ''' <summary>
        ''' Carries the clicked cell's string and its column (curX) and row (curY).
        ''' </summary>
        Public Class ExpressionEventArgs
            Inherits ComponentModel.CancelEventArgs
            Public Sub New(ByVal Msg$, ByVal X%, ByVal Y%)
                Me._Msg = Msg
                Me.curX = X
                Me.curY = Y
            End Sub
            Public curX As Integer
            Public curY As Integer
            Public ReadOnly Property Msg() As String
                Get
                    Return Me._Msg
                End Get
            End Property
            Private _Msg As String
        End Class

        Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As ExpressionEventArgs)

        Private Sub Me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
            Dim iText$ = ""
            If Data IsNot Nothing Then
                ' Row first, then column. In FaceBook mode, column 2 and row 1 yield the third
                ' entry of the second row.
                iText = _Data(_CurY, _CurX)
            End If
            RaiseEvent Click(sender, New ExpressionEventArgs(iText, _CurX, _CurY))
            ' Hidden after every click, including when the table is null and the reported string
            ' is empty.
            Visible = False
        End Sub
        Public Event Click As ClickEventHandler

        Private Sub Me_Move(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
            If Data Is Nothing Then Exit Sub
            ' Cells are fractional (39.8 wide in FaceBook mode), so the division keeps the fraction:
            ' x = 438 lies in column 11. CurX then clamps the result into range.
            CurX = Int((e.X - MarginLeft) / (OneWidth + IntervalWidth))
            CurY = Int((e.Y - MarginTop) / (OneHeight + IntervalHeight))
        End Sub

        Private Sub Me_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus
            Visible = False
        End Sub
        ''' <summary>
        ''' The geometry setters change values only in None mode; the preset modes write the fields
        ''' directly.
        ''' </summary>
        Private _OneWidth As Single = 50
        Public Property OneWidth() As Single
            Get
                Return _OneWidth
            End Get
            Set(ByVal value As Single)
                If _Mode = Enum_Mode.None Then
                    _OneWidth = value
                End If
            End Set
        End Property
        Private _OneHeight As Single = 50
        Public Property OneHeight() As Single
            Get
                Return _OneHeight
            End Get
            Set(ByVal value As Single)
                If _Mode = Enum_Mode.None Then
                    _OneHeight = value
                End If
            End Set
        End Property
        Private _IntervalWidth As Integer = 20
        Public Property IntervalWidth() As Integer
            Get
                Return _IntervalWidth
            End Get
            Set(ByVal value As Integer)
                If _Mode = Enum_Mode.None Then
                    _IntervalWidth = value
                End If
            End Set
        End Property
        Private _IntervalHeight As Integer = 20
        Public Property IntervalHeight() As Integer
            Get
                Return _IntervalHeight
            End Get
            Set(ByVal value As Integer)
                If _Mode = Enum_Mode.None Then
                    _IntervalHeight = value
                End If
            End Set
        End Property
        Private _MarginTop As Integer = 0
        Public Property MarginTop() As Integer
            Get
                Return _MarginTop
            End Get
            Set(ByVal value As Integer)
                If _Mode = Enum_Mode.None Then
                    _MarginTop = value
                End If
            End Set
        End Property
        Private _MarginLeft As Integer = 0
        Public Property MarginLeft() As Integer
            Get
                Return _MarginLeft
            End Get
            Set(ByVal value As Integer)
                If _Mode = Enum_Mode.None Then
                    _MarginLeft = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Calls GetLength on Data, so reading this with a null table throws a
        ''' NullReferenceException.
        ''' </summary>
        Public ReadOnly Property XCount() As Integer
            Get
                Return Data.GetLength(1)
            End Get
        End Property
        Public ReadOnly Property YCount() As Integer
            Get
                Return Data.GetLength(0)
            End Get
        End Property

        Private _CurX As Integer = 0
        Private WriteOnly Property CurX() As Integer
            Set(ByVal value As Integer)
                ' Clamps into 0 to XCount - 1. A cursor past the last FaceBook column (x = 500
                ' gives 12) becomes 11, and a cursor left of MarginLeft floors to -1 and becomes
                ' 0.
                If value > Data.GetLength(1) - 1 Then
                    value = Data.GetLength(1) - 1
                End If
                If value < 0 Then
                    value = 0
                End If

                ' Repaints only on an actual change of cell, so moving within one cell does not
                ' rebuild the bitmap.
                If Not value.Equals(_CurX) Then
                    _CurX = value
                    Draw()
                End If
            End Set
        End Property
        Private _CurY As Integer = 0
        Private WriteOnly Property CurY() As Integer
            Set(ByVal value As Integer)
                If value > Data.GetLength(0) - 1 Then
                    value = Data.GetLength(0) - 1
                End If
                If value < 0 Then
                    value = 0
                End If
                If Not value.Equals(_CurY) Then
                    _CurY = value
                    Draw()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Builds a fresh bitmap the size of the control, which VisibleChanged sets to the sheet
        ''' size. It relies on __Image already having been produced by DrawLine.
        ''' </summary>
        Private Sub Draw()
            Dim img As New Bitmap(Width, Height)
            Dim g As Graphics = Graphics.FromImage(img)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.CompositingMode = Drawing2D.CompositingMode.SourceOver
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.Clear(Color.White)
            g.DrawImage(__Image, 0, 0)

            ' The cell origin is margin plus index times pitch. For FaceBook cell column 2, row 3,
            ' that gives x = 2 × 39.8 = 79.6 and y = 3 × 40 = 120, with a 39.8 × 40 outline.
            g.DrawRectangle(borderPen, MarginLeft + _CurX * (OneWidth + IntervalWidth), MarginTop + _CurY * (OneHeight + IntervalHeight), OneWidth, OneHeight)
            g.Dispose()
            ' The bitmap that the last Draw made is shown no more; __Image stays for the next one.
            Dim Shown = MyBase.Image
            MyBase.Image = img
            If Shown IsNot __Image Then Shown?.Dispose()
        End Sub

        Private _GridLine As Boolean

        ''' <summary>
        ''' Toggling rebuilds __Image at once, but the highlight comes back only when Draw next runs
        ''' on a cell change.
        ''' </summary>
        Public Property GridLine() As Boolean
            Get
                Return _GridLine
            End Get
            Set(ByVal value As Boolean)
                _GridLine = value
                DrawLine()
            End Set
        End Property
        ''' <summary>
        ''' With no sheet image nothing changes, and with no table it exits before touching either
        ''' image.
        ''' </summary>
        Private Sub DrawLine()
            If Data Is Nothing Then Exit Sub
            If _Image IsNot Nothing Then
                If _GridLine Then
                    Dim img As New Bitmap(_Image.Width, _Image.Height)
                    Dim g As Graphics = Graphics.FromImage(img)
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    g.CompositingMode = Drawing2D.CompositingMode.SourceOver
                    g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                    g.Clear(Color.White)
                    g.DrawImage(_Image, 0, 0)

                    ' Bottom edge of the last row: the interval after the final row is subtracted.
                    ' For FaceBook that is 8 × 40 = 320.
                    Dim YY As Integer = MarginTop + YCount * (OneHeight + IntervalHeight) - IntervalHeight

                    Dim XX As Integer
                    ' Inclusive loop: XCount + 1 vertical lines bound XCount columns, so 13 lines
                    ' for FaceBook's 12.
                    For i = 0 To XCount
                        Dim X As Single = MarginLeft + i * (OneWidth + IntervalWidth)
                        g.DrawLine(Gridpen, X, MarginTop, X, YY)
                    Next

                    ' Right edge of the last column, stored as an Integer. For FaceBook, 12 × 39.8
                    ' = 477.6 becomes 478, and for WeChat, 15 × 26.6 = 399.
                    XX = MarginLeft + XCount * (OneWidth + IntervalWidth) - IntervalWidth
                    For i = 0 To YCount
                        Dim Y As Single = MarginTop + i * (OneHeight + IntervalHeight)
                        g.DrawLine(Gridpen, MarginLeft, Y, XX, Y)
                    Next
                    g.Dispose()

                    ' Becomes the base that later Draw calls copy, so grid lines persist under the
                    ' highlight.
                    __Image = img
                Else
                    __Image = _Image
                End If
                MyBase.Image = __Image
            End If
        End Sub

        ''' <summary>
        ''' Each time the control is shown, it is resized to the raw sheet so that Draw's bitmap
        ''' covers the whole grid.
        ''' </summary>
        Public Sub MyBase_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
            If Visible AndAlso _Image IsNot Nothing Then
                Width = _Image.Width
                Height = _Image.Height
            End If
        End Sub
    End Class
End Namespace
