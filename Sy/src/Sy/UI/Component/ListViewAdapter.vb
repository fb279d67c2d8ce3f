' Keeps a set of optional buttons enabled or disabled to match the state of one ListView.
' Assigning ListView or AllCheckBox rebinds the WithEvents fields, so the Handles methods follow
' the new controls. Selection changes update the single-selection buttons, check changes update
' the checked-item buttons, and the all-box checks or unchecks every item. The item-count buttons
' change only in Adapte, which should run after items are added or removed and also refreshes the
' other two groups. The executer functions pass the ListView and an action on to ListViewHelper.
Imports System.ComponentModel
Namespace Sy.UI.Component

Public Class ListViewAdapter
    Inherits System.ComponentModel.Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows 窗体设计器所必需的
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        '该调用是组件设计器所必需的。
        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#Region "可操作的控件"
    ''' <summary>
    ''' Buttons are grouped by the rule that enables them, and any left unset are skipped.
    ''' Button_DeleteAll is enabled by Adapte from the item count, not from checked items.
    ''' Button_Add is never changed by this class.
    ''' </summary>
    <Description("勾选一个以上的时候可用")>
    Public Property Button_Delete As System.Windows.Forms.Control
    <Description("勾选一个以上的时候可用")>
    Public Property Button_CheckSome_A As System.Windows.Forms.Control
    <Description("勾选一个以上的时候可用")>
    Public Property Button_CheckSome_B As System.Windows.Forms.Control
    <Description("勾选一个以上的时候可用")>
    Public Property Button_CheckSome_C As System.Windows.Forms.Control
    <Description("勾选一个以上的时候可用")>
    Public Property Button_DeleteAll As System.Windows.Forms.Control
    <Description("item数量大于0个的时候可用")>
    Public Property Button_HaveItem_A As System.Windows.Forms.Control
    <Description("item数量大于0个的时候可用")>
    Public Property Button_HaveItem_B As System.Windows.Forms.Control
    <Description("item数量大于0个的时候可用")>
    Public Property Button_HaveItem_C As System.Windows.Forms.Control
    <Description("任何时候都亮起")>
    Public Property Button_Add As System.Windows.Forms.Control
    <Description("仅有一个选中的时候可用")>
    Public Property Button_Edit As System.Windows.Forms.Control
    <Description("仅有一个选中的时候可用")>
    Public Property Button_SelectOne_A As System.Windows.Forms.Control
    <Description("仅有一个选中的时候可用")>
    Public Property Button_SelectOne_B As System.Windows.Forms.Control
    <Description("仅有一个选中的时候可用")>
    Public Property Button_SelectOne_C As System.Windows.Forms.Control
#End Region
#Region "ListView 自身控制"
    Private WithEvents MListView As ListView
#Region " 属性 "
    <Description("仅有一个选中的时候可用")>
    Public Property ListView() As ListView
        Get
            Return Me.MListView
        End Get
        Set(ByVal value As ListView)
            Me.MListView = value
        End Set
    End Property

    ''' <summary>
    ''' Returns only the first selected item, or Nothing when none is selected. ListView must be
    ''' assigned before this is read.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As ListViewItem
        Get
            If Me.MListView.SelectedItems.Count <> 0 Then
                Return Me.MListView.SelectedItems(0)
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property SelectedItemsTag() As Object
        Get
            Dim LvItem As ListViewItem = SelectedItems
            If LvItem Is Nothing Then Return Nothing
            Return LvItem.Tag
        End Get
    End Property

#End Region

#Region " 事件 "
    ''' <summary>
    ''' Skips controls for which IsNotNull returns False, so any button property can be left unset.
    ''' </summary>
    Private Sub SetAttr(ByVal Control As System.Windows.Forms.Control, ByVal Enabled As Boolean)
        If IsNotNull(Control) = False Then Exit Sub
        Control.Enabled = Enabled
    End Sub
    Private Sub SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MListView.SelectedIndexChanged
        ' Exactly one selected item enables this group. Zero selected items, or two or more,
        ' disable it.
        Dim Enable As Boolean = Me.ListView.SelectedItems.Count = 1
        SetAttr(Me.Button_Edit, Enable)
        SetAttr(Me.Button_SelectOne_A, Enable)
        SetAttr(Me.Button_SelectOne_B, Enable)
        SetAttr(Me.Button_SelectOne_C, Enable)
    End Sub

    Private Sub ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles MListView.ItemChecked
        ' One or more checked items enable this group, regardless of the selection.
        Dim Enable As Boolean = Me.ListView.CheckedItems.Count > 0
        SetAttr(Me.Button_Delete, Enable)
        SetAttr(Me.Button_CheckSome_A, Enable)
        SetAttr(Me.Button_CheckSome_B, Enable)
        SetAttr(Me.Button_CheckSome_C, Enable)
    End Sub
#End Region
#Region " 方法 "
    ''' <summary>
    ''' Passing Nothing for sender and e works here because both handlers read only the ListView's
    ''' counts.
    ''' </summary>
    Public Sub Adapte()
        SelectedIndexChanged(Nothing, Nothing)
        ItemChecked(Nothing, Nothing)
        Dim Enable As Boolean = Me.ListView.Items.Count > 0
        SetAttr(Me.Button_DeleteAll, Enable)
        SetAttr(Me.Button_HaveItem_A, Enable)
        SetAttr(Me.Button_HaveItem_B, Enable)
        SetAttr(Me.Button_HaveItem_C, Enable)
    End Sub
#End Region
#End Region
#Region "checkbox设置"
    Private WithEvents MAllCheckBox As CheckBox
    <Description("全选全不选按钮")>
    Public Property AllCheckBox() As CheckBox
        Get
            Return Me.MAllCheckBox
        End Get
        Set(value As CheckBox)
            Me.MAllCheckBox = value
        End Set
    End Property
    ''' <summary>
    ''' Setting each item's Checked can raise ItemChecked, which keeps the checked-item buttons in
    ''' step. Layout is suspended around the loop.
    ''' </summary>
    Private Sub CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MAllCheckBox.CheckedChanged
        Dim AllBox As CheckBox = DirectCast(sender, CheckBox)
        Dim IsChecked As Boolean = AllBox.Checked

        Me.ListView.SuspendLayout()
        For i As Integer = 0 To Me.ListView.Items.Count - 1
            Me.ListView.Items(i).Checked = IsChecked
        Next
        Me.ListView.ResumeLayout()
    End Sub
#End Region
#Region "执行处理"
    ''' <summary>
    ''' SelectedCount defaults to 1. The count, the ListView and the action all go to
    ''' ListViewHelper, which supplies the result.
    ''' </summary>
    Public Function SelectedItemExecuter(act As Action(Of ListViewItem), Optional SelectedCount As Integer = 1) As Boolean
        Return Sy.UI.Common.ListViewHelper.SelectedItemExecuter(Me.ListView, act, SelectedCount)
    End Function
    Public Function CheckItemExecuter(act As Action(Of ListViewItem)) As Boolean
        Return UI.Common.ListViewHelper.CheckItemExecuter(Me.ListView, act)
    End Function
    ''' <summary>
    ''' 处理所有的项目
    ''' </summary>
    ''' <param name="act"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AllItemExecuter(act As Action(Of ListViewItem)) As Boolean
        Return Sy.UI.Common.ListViewHelper.AllItemExecuter(Me.ListView, act)
    End Function
#End Region
End Class
End Namespace
