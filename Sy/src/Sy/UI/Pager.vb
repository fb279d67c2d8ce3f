' Asks its host for one page of rows at a time. Setting CurrentPage, from the buttons, the jump
' box or the public DoAdpterUI overloads, clamps the page, raises AdapterUI and then calls any
' delegate given to SetAapterUI with the row offset and count. A handler may write the row total
' back into the args, which recomputes PageCount and may repeat the request for the new last page.
' Resizing lays out the seven child controls in a column or a row.
Namespace Sy.UI
<System.ComponentModel.DefaultEvent("AdapterUI")> _
Public Class Pager
    Implements ComponentModel.ISupportInitialize

    ''' <summary>
    ''' While False, between BeginInit and EndInit, UpdatePageCount does nothing, so designer-set
    ''' PerpageCount and TotalCount leave the label and NUD_Page alone; EndInit does not recompute.
    ''' </summary>
    Dim Initialized As Boolean = True
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        Initialized = False
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        Initialized = True
    End Sub
    Enum OrientationMode
        Vertical
        Horizontal
    End Enum
    '布局方向
    Property Orientation As OrientationMode = OrientationMode.Vertical
    Dim _PerpageCount As Integer = 200
    Property PerpageCount As Integer
        Get
            Return _PerpageCount
        End Get
        Set(value As Integer)
            _PerpageCount = value
            UpdatePageCount()
        End Set
    End Property
    Dim _TotalCount As Integer
    <ComponentModel.Browsable(False)>
    Property TotalCount As Integer
        Get
            Return _TotalCount
        End Get
        Set(value As Integer)
            _TotalCount = value
            UpdatePageCount()
        End Set
    End Property
    Private Sub UpdatePageCount()
        If Not Initialized Then Return
        ' Ceiling division: 450 rows at 200 per page gives 2 remainder 50, so 3 pages; 0 rows
        ' still counts as 1 page.
        Dim numPage = _TotalCount \ _PerpageCount
        If numPage = 0 OrElse _TotalCount Mod _PerpageCount <> 0 Then numPage += 1
        Lab_PageCount.Text = String.Format("{0}P", numPage)
        If numPage <> 0 Then NUD_Page.Maximum = numPage
        _PageCount = numPage
    End Sub
    Dim _PageCount As Integer = 1
    ReadOnly Property PageCount As Integer
        Get
            Return _PageCount
        End Get
    End Property
    Private Sub SetBtnEnabled(havePrevious As Boolean, haveNext As Boolean)
        Btn_First.Enabled = havePrevious
        Btn_Previous.Enabled = havePrevious
        Btn_Next.Enabled = haveNext
        Btn_Last.Enabled = haveNext
    End Sub
    Dim _CurrentPage As Integer = 1
    Friend Property CurrentPage As Integer
        Get
            Return _CurrentPage
        End Get
        Set(value As Integer)
            If value < 1 Then
                value = 1
            ElseIf value > PageCount And PageCount <> -1 Then
                value = PageCount
            End If
            ' Page 3 at 200 per page gives offset 400, asking the host for rows 400 to 599.
            Dim startIndex As Integer = (value - 1) * _PerpageCount '起始行索引
            DoAdpterUI(startIndex, _PerpageCount)
            ' A host that reports fewer rows leaves the page past the end: load the last page instead.
            If value > PageCount Then
                ' Re-entering reloads with the PageCount the host just reported; returning skips
                ' showing the out-of-range page.
                CurrentPage = PageCount
                Return
            End If
            NUD_Page.Value = value
            _CurrentPage = value
            ' A single page disables all four navigation buttons; the first page disables First
            ' and Previous; the last disables Next and Last.
            If value = 1 AndAlso (PageCount = 1 OrElse PageCount = -1) Then '禁用两个
                SetBtnEnabled(False, False)
            ElseIf value = 1 Then '禁用第一页和上一页
                SetBtnEnabled(False, True)
            ElseIf value = PageCount Then '禁用最后一页和下一页
                SetBtnEnabled(True, False)
            Else
                SetBtnEnabled(True, True)
            End If
        End Set
    End Property
    Private Sub Pager_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Column layout: six gaps and the fixed 23-pixel NUD_Page come off the height and six rows
        ' share the rest; at height 300, (300 - 36 - 23) \ 6 = 40-pixel buttons.
        If Orientation = OrientationMode.Vertical Then
            Dim H = Me.Height
            Dim Interval As Integer
            If H > 230 Then
                Interval = 6
            ElseIf H > 100 Then
                Interval = 2
            Else
                Interval = 0
            End If
            Dim SpareHeight = Me.Height - Interval * 6 - 23
            Dim BtnHeight = SpareHeight \ 6
            Dim BtnWidth = Me.Width - 2
            Dim CurrY = 1
            Btn_First.SetBounds(1, CurrY, BtnWidth, BtnHeight)
            CurrY += (BtnHeight + Interval)
            Btn_Previous.SetBounds(1, CurrY, BtnWidth, BtnHeight)
            CurrY += (BtnHeight + Interval)
            Lab_PageCount.SetBounds(1, CurrY, BtnWidth, BtnHeight)
            CurrY += (BtnHeight + Interval)
            NUD_Page.SetBounds(1, CurrY, BtnWidth, 23)
            CurrY += (23 + Interval)
            Btn_Jump.SetBounds(1, CurrY, BtnWidth, BtnHeight)
            CurrY += (BtnHeight + Interval)
            Btn_Next.SetBounds(1, CurrY, BtnWidth, BtnHeight)
            CurrY += (BtnHeight + Interval)
            Btn_Last.SetBounds(1, CurrY, BtnWidth, BtnHeight)
        Else '横向
            ' Row layout: above 48 pixels of height the label stacks over NUD_Page, giving 6
            ' columns, else 7; at width 426 with stacking, (426 - 36) \ 6 = 65 pixels each.
            Dim Interval = 6
            Dim HasLabel = Me.Height > 48
            Dim SpareWidth = Me.Width - Interval * 6
            Dim BtnWidth = SpareWidth \ If(HasLabel, 6, 7)
            Dim BtnHeight = Me.Height - 2
            Dim CurrX = 1
            Btn_First.SetBounds(CurrX, 1, BtnWidth, BtnHeight)
            CurrX += (BtnWidth + Interval)
            Btn_Previous.SetBounds(CurrX, 1, BtnWidth, BtnHeight)
            CurrX += (BtnWidth + Interval)
            ' Height left after two 23-pixel rows is split into three gaps: at 61, (61 - 46) \ 3 =
            ' 5.
            Dim RowGap = (Me.Height - 46) \ 3
            Dim CurrY = RowGap
            If HasLabel Then
                Lab_PageCount.SetBounds(CurrX, CurrY, BtnWidth, 23)
                CurrY += (RowGap + 23)
                NUD_Page.SetBounds(CurrX, CurrY, BtnWidth, 23)
            Else
                Lab_PageCount.SetBounds(CurrX, 1, BtnWidth, BtnHeight)
                CurrX += (BtnWidth + Interval)
                NUD_Page.SetBounds(CurrX, (Me.Height - 21) \ 2, BtnWidth, BtnHeight)
            End If

            CurrX += (BtnWidth + Interval)
            Btn_Jump.SetBounds(CurrX, 1, BtnWidth, BtnHeight)
            CurrX += (BtnWidth + Interval)
            Btn_Next.SetBounds(CurrX, 1, BtnWidth, BtnHeight)
            CurrX += (BtnWidth + Interval)
            Btn_Last.SetBounds(CurrX, 1, BtnWidth, BtnHeight)
        End If
    End Sub


    ''' <summary>
    ''' Holds one delegate, replacing any set before; it runs after the AdapterUI event handlers.
    ''' </summary>
    Public Sub SetAapterUI(AdapterUI As AdapterUIEventHandler)
        _AdapterUIEvent = AdapterUI
    End Sub
    Dim _AdapterUIEvent As AdapterUIEventHandler = Nothing
    Public Event AdapterUI(sender As Object, e As AdapterUIEventArgs)
    ''' <summary>
    ''' Event handlers and the stored delegate receive the same args object, so a total written by
    ''' one is visible to those that run after it.
    ''' </summary>
    Private Sub DoAdpterUI(StartingPoint As Integer, Count As Integer)
        Dim arg As New AdapterUIEventArgs(StartingPoint, Count)
        RaiseEvent AdapterUI(Me, arg)
        ' A TotalCount set by a handler, zero included, updates the page count; -1 (none reported)
        ' keeps the old total.
        If Not _AdapterUIEvent Is Nothing Then _AdapterUIEvent(Me, arg)
        If arg.TotalCount >= 0 Then TotalCount = arg.TotalCount
    End Sub

    ''' <summary>
    ''' Goes through CurrentPage so the clamp, reload and button states apply; the parameterless
    ''' overload passes 0, which the clamp turns into page 1.
    ''' </summary>
    Public Sub DoAdpterUI(PageNum As Integer)
        CurrentPage = PageNum
    End Sub
    Public Sub DoAdpterUI()
        DoAdpterUI(0)
    End Sub

    Private Sub Btn_Previous_Click(sender As Object, e As EventArgs) Handles Btn_Previous.Click
        CurrentPage -= 1
    End Sub

    Private Sub Btn_First_Click(sender As Object, e As EventArgs) Handles Btn_First.Click
        CurrentPage = 1
    End Sub

    Private Sub Btn_Jump_Click(sender As Object, e As EventArgs) Handles Btn_Jump.Click
        ' NUD_Page.Value is a Decimal and is converted implicitly to the Integer page number.
        CurrentPage = NUD_Page.Value
    End Sub

    Private Sub Btn_Next_Click(sender As Object, e As EventArgs) Handles Btn_Next.Click
        CurrentPage += 1
    End Sub

    Private Sub Btn_Last_Click(sender As Object, e As EventArgs) Handles Btn_Last.Click
        CurrentPage = PageCount
    End Sub

End Class
''' <summary>
''' Carries the requested row window to the host; TotalCount stays -1 unless a handler writes the
''' total back.
''' </summary>
Public Class AdapterUIEventArgs
    Inherits EventArgs
    Public ReadOnly offset As Integer
    Public ReadOnly Count As Integer
    Public ReadOnly limitSQL As String
    Sub New(startingPoint As Integer, itemCount As Integer)
        offset = startingPoint
        Me.Count = itemCount
        ' Offset 400 and count 200 give " limit 400,200", an offset-then-count LIMIT clause with a
        ' leading space for appending to a query.
        limitSQL = String.Format(" limit {0},{1}", startingPoint, itemCount)
    End Sub
    Public TotalCount As Integer = -1
End Class
Public Delegate Sub AdapterUIEventHandler(sender As Object, e As AdapterUIEventArgs)
End Namespace
