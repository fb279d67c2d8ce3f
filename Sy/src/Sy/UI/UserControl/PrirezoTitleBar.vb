' A title bar docked to the top of its form that shows the form's text joined with a description,
' lays out close, maximize and minimize picture boxes from the right edge, and relays button
' clicks and drag notifications. On Load it copies the parent's Text into _SoftName and subscribes
' to the parent's TextChanged. The label is then rebuilt by UpdateTitle whenever the parent text
' or Description changes. Clicks go to Pic_Min_Click, Pic_Max_Click and Pic_Close_Click_Base.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Sy.UI.Control
Imports Sy.UI.Component

Namespace Sy.UI.UserControl
<DefaultEvent("ClickClose")>
Public Class PrirezoTitleBar
    Inherits Sy.UI.BaseTitleBar
    ''' <summary>
    ''' Shown until Load, then replaced by the parent's Text, and again on each parent TextChanged.
    ''' </summary>
    Private _SoftName As String = "SoftName"
    Private _Description As String = "Desc"
#Region "初始化标题栏"
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        Me.Dock = DockStyle.Top
    End Sub
#End Region
#Region "公开属性"
#Region "隐藏控件"
    <Browsable(False), Category("Text")>
    Public ReadOnly Property SoftName As String
        Get
            Return _SoftName
        End Get
    End Property
    <Browsable(True), Category("Text")>
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
            ' Rebuilds the label at once, so a Description set before Load shows beside the
            ' placeholder soft name.
            UpdateTitle()
        End Set
    End Property
#End Region
#Region "标题栏控件"
    <Browsable(True), Category("Control")>
    Public ReadOnly Property Ctl_Close As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Close
        End Get
    End Property
    <Browsable(True), Category("Control")>
    Public ReadOnly Property Ctl_Min As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Min
        End Get
    End Property
    <Browsable(True), Category("Control")>
    Public ReadOnly Property Ctl_Max As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Max
        End Get
    End Property
    <Browsable(True), Category("Control")>
    Public ReadOnly Property Ctl_Lab_Title As System.Windows.Forms.Label
        Get
            Return Lab_Title
        End Get
    End Property
#End Region
#Region "Form的Logo"
    Public ReadOnly Property Logo As System.Drawing.Icon
        Get
            ' Nothing until the control is placed on a form.
            If Me.ParentForm Is Nothing Then Return Nothing
            Return Me.ParentForm.Icon
        End Get
    End Property
#End Region
#End Region
#Region "私有函数"
#Region "更新标题显示"
    Private Sub UpdateTitle()
        ' With _SoftName "Editor", an empty Description gives "Editor", and Description "v2" gives
        ' "Editor|v2".
        If _Description.Length = 0 Then
            Lab_Title.Text = _SoftName
        Else
            Lab_Title.Text = String.Format("{0}|{1}", _SoftName, _Description)
        End If
    End Sub
#End Region
#Region "标题栏按钮控制"
    Private Sub Pic_Min_Click2(sender As Object, e As EventArgs) Handles Pic_Min.Click
        Pic_Min_Click(sender, e)
    End Sub
    Private Sub Pic_Max_Click2(sender As Object, e As EventArgs) Handles Pic_Max.Click
        Pic_Max_Click(sender, e)
    End Sub
    Private Sub Pic_Close_Click2(sender As Object, e As EventArgs) Handles Pic_Close.Click
        ' The close click is wrapped as a user-initiated, not-cancelled closing request, so the
        ' handler receives a closing reason.
        Pic_Close_Click_Base(sender, New FormClosingEventArgs(CloseReason.UserClosing, False))
    End Sub
#End Region
#End Region
#Region "标题栏设置"
#Region "标题栏布局"
    ''' <summary>
    ''' Places buttons right to left with a 4-pixel gap, and a hidden button takes no space. For
    ''' example, with Width 300 and 30-pixel buttons, close sits at 270, maximize at 236 and
    ''' minimize at 202. FindForm must return a form.
    ''' </summary>
    Public Overrides Sub AdapterUI()
        Dim width As Integer = Me.Width
        Dim space As Integer = 4
        width = width - Pic_Close.Width
        Pic_Close.Left = width
        width = width - space
        Dim frm As System.Windows.Forms.Form = Me.FindForm
        Pic_Max.Visible = frm.MaximizeBox
        If frm.MaximizeBox = True Then
            Pic_Max.Visible = True
            width = width - Pic_Max.Width
            Pic_Max.Left = width
            width = width - space
        End If
        Pic_Min.Visible = frm.MinimizeBox
        If frm.MinimizeBox = True Then
            width = width - Pic_Min.Width
            Pic_Min.Left = width
        End If
    End Sub
#End Region
#Region "标题栏事件"
    Private Sub Title_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.Parent IsNot Nothing Then
            ' Keeps the label in step with later changes to the parent's Text, while the copy
            ' below covers the text already set.
            AddHandler Me.Parent.TextChanged, Sub(Frm As Object, Parent_e As EventArgs)
                                                  Dim ctl As System.Windows.Forms.Control = CType(Frm, System.Windows.Forms.Control)
                                                  _SoftName = ctl.Text
                                                  UpdateTitle()
                                              End Sub
            _SoftName = Me.Parent.Text
            UpdateTitle()
        End If
    End Sub

    Private Sub Lab_Title_DoubleClick(sender As Object, e As EventArgs) Handles Lab_Title.DoubleClick
        Me_DoubleClick(sender, e)
    End Sub

#End Region
#End Region
#Region "标题栏事件-拖动窗体"
    Public Event Drag_Start As EventHandler
    Public Event Drag_Over As EventHandler
    ''' <summary>
    ''' Before and After from all three drag components are funnelled into Drag_Start and Drag_Over,
    ''' with the CancelEventArgs passed through as e.
    ''' </summary>
    Private Sub Drag_Title_Start(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Drag_Title.Before, Drag_Label.Before, Drag.Before
        RaiseEvent Drag_Start(sender, e)
    End Sub
    Private Sub Drag_Title_Over(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Drag_Title.After, Drag_Label.After, Drag.After
        RaiseEvent Drag_Over(sender, e)
    End Sub
#End Region
End Class
End Namespace
