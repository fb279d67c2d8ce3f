' Shows a scrolling list of data items through a fixed pool of sub-controls rather than one
' control per item. Init builds the pool, one row more than the panel height holds, and chooses
' how an item is pushed into a control. AddData and every scroll change call Adapte, which
' recomputes the scroll range, finds the first visible item from the scroll value and rebinds and
' moves pool controls. Init must run before AddData or scrolling, since Adapte divides by
' SubHeight and indexes ArrayControl.
Namespace Lanriren.UI
Public Class ControlPanel
    '====================================================================================
#Region "变量"
    ''' <summary>
    ''' Row height taken from the first pooled control; every item is laid out at this height.
    ''' </summary>
    Private SubHeight As Integer = 0
    Private AdapteHandle As AdapteHandle = Nothing
    Private GetSubControl As Func(Of System.Windows.Forms.Control)
    Private Property Data As New List(Of Object)
    Private ArrayControl As System.Windows.Forms.Control()
    ''' <summary>
    ''' LastIndex is the first visible item at the previous scroll pass; CurItor is the pool slot
    ''' that shows the first visible item.
    ''' </summary>
    Private LastIndex As Integer
    Private CurItor As Integer = 0 '当前递增
    ''' <summary>
    ''' Pool controls shown by the last reset layout; when it equals the current figure Adapte takes
    ''' the scrolling path.
    ''' </summary>
    Private VisibleCount As Integer = 0 '当前可见数
#End Region
    '====================================================================================
#Region "内部方法"
    '设置数据
    Private Sub SetData(C As System.Windows.Forms.Control, CurData As Object)
        ' Tag records the item a control shows, so Adapte can skip rebinding it.
        Me.AdapteHandle(C, CurData)
        C.Tag = CurData
    End Sub
    '自动适应
    Private Sub Adapte()
        '最大宽度 最大高度
        Dim DataCount As Integer = Me.Data.Count()
        ' With 10 items of height 30 in a 100-high panel, TotalHeight is 300 and VirtualHeight
        ' 200.
        Dim TotalHeight As Integer = Me.SubHeight * DataCount
        Dim VirtualHeight As Integer = System.Math.Max(TotalHeight - Me.Height, 0)
        '设置滚动最大值
        Dim CurTop As Integer
        If VirtualHeight > 0 Then
            ' A page is the panel's height, so the thumb stops at Maximum - LargeChange + 1 = VirtualHeight.
            Me.VScrollBar.LargeChange = Me.Height
            Me.VScrollBar.Maximum = TotalHeight - 1
            CurTop = Me.VScrollBar.Value
            Me.VScrollBar.Enabled = True
        Else
            CurTop = 0
            Me.VScrollBar.Enabled = False
        End If
        Me.SuspendLayout()
        '当前索引/上次滚动距离
        Dim CurIndex As Integer = CurTop \ Me.SubHeight
        Debug.Print($"DataCount:{DataCount} TotalHeight:{TotalHeight} VirtualHeight:{VirtualHeight} CurTop:{CurTop} CurIndex:{CurIndex}")
        Dim DataVisibleCount As Integer = System.Math.Min(DataCount, Me.ArrayControl.Length) '数据可见数
        If Me.VisibleCount = DataVisibleCount Then
            '可用控件片段递增后赋值 更新数据和Top
            ' The ring turns by the rows scrolled, so CurItor is the control of item CurIndex.
            Me.CurItor = ((Me.CurItor + CurIndex - Me.LastIndex) Mod Me.ArrayControl.Length + Me.ArrayControl.Length) Mod Me.ArrayControl.Length
            ' The double Mod keeps the slot non-negative: with 4 controls, CurItor 0, LastIndex 2
            ' and CurIndex 0 give (-2 Mod 4 + 4) Mod 4 = 2. The loop steps CurItor Length times,
            ' so it ends on that same slot.
            For Idx As Integer = 0 To Me.ArrayControl.Length - 1
                '0 1 2 : 0  1  2
                '1 2 0 : 3 -1 -1
                '2 0 1 : -2 3 -1
                Dim CurControl As System.Windows.Forms.Control = Me.ArrayControl(Me.CurItor)
                ' The control after the last item lies below the panel, since the bar stops there.
                If CurIndex + Idx < DataCount Then
                    Dim CurData As Object = Me.Data.Item(CurIndex + Idx) '获取数据 并赋值 修改位置
                    ' Rows that stay on screen while scrolling already hold an equal item and are
                    ' not rebound.
                    If CurControl.Tag.Equals(CurData) = False Then
                        'False防止重复赋值
                        Me.SetData(CurControl, CurData)
                    End If
                End If
                ' Mod binds tighter than minus, so every row moves up by the part-row offset.
                CurControl.Top = Idx * Me.SubHeight - CurTop Mod Me.SubHeight
                Me.CurItor += 1
                Me.CurItor = Me.CurItor Mod Me.ArrayControl.Length
            Next
            ' Kept so the next call turns the ring by the rows scrolled.
            Me.LastIndex = CurIndex
        Else
            '赋值数据设置显示隐藏
            Dim LastTop As Integer = 0
            '数据 : 控件段
            '2 : 0 1
            '3 : 0 1 2
            '2 : 3 1 2
            For Idx As Integer = 0 To Me.ArrayControl.Length - 1
                Dim CurControl As System.Windows.Forms.Control = Me.ArrayControl(Idx)
                If Idx < DataVisibleCount Then
                    Dim CurData As Object = Me.Data.Item(Idx)
                    If CurData.Equals(CurControl.Tag) = False Then
                        Me.SetData(CurControl, CurData)
                    End If
                    CurControl.Top = LastTop
                    LastTop += Me.SubHeight
                    CurControl.Visible = True
                Else
                    CurControl.Visible = False
                End If
            Next
            Me.VisibleCount = DataVisibleCount
        End If
        Me.ResumeLayout()
    End Sub
#End Region
    '====================================================================================
#Region "外部方法"
    Public Function GetSubControls(Optional Count As Integer = 1) As System.Windows.Forms.Control()
        Dim ControlList As New List(Of System.Windows.Forms.Control)
        ' A Count of 0 yields an empty array.
        For I As Integer = 1 To Count
            ControlList.Add(Me.GetSubControl.Invoke)
        Next
        Return ControlList.ToArray
    End Function
    '初始化
    Public Sub Init(GetSubControl As Func(Of System.Windows.Forms.Control), Optional DealDataAdapte As AdapteHandle = Nothing)
        ' Each control gets the inner panel's width and stays hidden until Adapte binds and shows
        ' it.
        Me.GetSubControl = Function()
                               Dim Control As System.Windows.Forms.Control = GetSubControl.Invoke
                               Control.Width = Me.Panel.Width
                               Control.Visible = False
                               Return Control
                           End Function
        If DealDataAdapte Is Nothing Then
            Me.AdapteHandle = Sub(Control, Data)
                                  ' Without an adapter the sub-control must implement
                                  ' INF_DataAdapte for this cast to succeed.
                                  Dim DataAdapte As INF_DataAdapte = DirectCast(Control, INF_DataAdapte)
                                  DataAdapte.AdapteData(Data)
                              End Sub
        Else
            Me.AdapteHandle = DealDataAdapte
        End If
        Dim ControlList As New List(Of System.Windows.Forms.Control)
        '先添加一个高度
        Dim FirstControl As System.Windows.Forms.Control = Me.GetSubControls()(0)
        Me.SubHeight = FirstControl.Height
        Me.VScrollBar.SmallChange = Me.SubHeight
        Me.Panel.Controls.Add(FirstControl)
        ControlList.Add(FirstControl)
        '添加面板自身高度组件
        Dim CurHeight As Integer = Me.Height \ Me.SubHeight + 1
        Dim RangeControl As System.Windows.Forms.Control() = Me.GetSubControls(CurHeight - 1)
        Me.Panel.Controls.AddRange(RangeControl)
        ControlList.AddRange(RangeControl)
        Me.ArrayControl = ControlList.ToArray
    End Sub
    Public Sub Init(SubControlType As Type, Optional DealDataAdapte As AdapteHandle = Nothing)
        Me.Init(Function()
                    ' Builds each control through the type's parameterless constructor.
                    Return DirectCast(SubControlType.GetConstructor(Type.EmptyTypes).Invoke(Nothing), System.Windows.Forms.Control)
                End Function, DealDataAdapte)
    End Sub
    '添加数据
    Public Sub AddData(ByVal Data As Object)
        Me.Data.Add(Data)
        ' Every addition reruns Adapte, so adding many items lays out the pool once per item.
        Me.Adapte()
    End Sub
#End Region
    '====================================================================================
    Private Sub VScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles VScrollBar.ValueChanged
        Me.Adapte()
    End Sub
End Class
End Namespace
