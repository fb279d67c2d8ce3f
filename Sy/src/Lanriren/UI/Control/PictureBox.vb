' Extends the WinForms picture box so it swaps among a leave, hover and pressed picture as the
' mouse moves, and ties each instance to an optional panel that a click shows. Instances of the
' same type under one parent that share a LinkPanelTag and have a panel form a group: showing one
' panel hides the others and resets their pictures to Image_Leave. The Image override records
' pictures set through it in _Image, while the mouse handlers write MyBase.Image directly, so
' _Image keeps the resting picture during hover. Mode System switches off the click and mouse
' swapping.
Namespace Lanriren.UI.Control
''' <summary>
''' 图片控件
''' 默认模式：
''' 1.连接面板的属性赋值了 、且点击后连接面板显示、其他控件设置的属性失效 当连接面板隐藏后、其他设置的属性开始生效
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class PictureBox
    Inherits System.Windows.Forms.PictureBox
    Implements System.ComponentModel.ISupportInitialize

    Public Sub New()
        ' Starts initialized so LinkPanelVisible works on instances made in code without
        ' BeginInit; the empty tag lets the sibling loops call Equals on it.
        Me.Initialized = True
        Me.Mode = Enum_Mode.None
        Me.LinkPanelTag = ""
    End Sub
    '====================================================================================
    Private Initialized As Boolean
    '初始化
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        ' Until EndInit the LinkPanelVisible setter does nothing, so designer assignments made
        ' during initialization show or hide no panels.
        Me.Initialized = False
    End Sub
    '结束初始化
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        Me.Initialized = True
    End Sub
    '====================================================================================
    Public Enum Enum_Mode
        None = 0
        System = 1
    End Enum
    Public Property Mode As Enum_Mode
    Public Property LinkPanelVisible As Boolean
        '连接面板是否可见
        Get
            If Me.LinkPanel Is Nothing Then Return False
            Return Me.LinkPanel.Visible
        End Get
        Set(value As Boolean)
            If Me.LinkPanel Is Nothing Then Exit Property
            If Me.Initialized = False Then Exit Property
            ' The own panel changes whatever the Mode is; Mode only gates the sibling pass below.
            Me.LinkPanel.Visible = value
            If value Then
                Me.SetCheck()
            Else
                Me.Image = Me.Image_Leave
            End If
            If Mode <> Enum_Mode.None Then Exit Property
            If Me.Parent Is Nothing Then Exit Property
            For Each Controls As System.Windows.Forms.Control In Me.Parent.Controls
                ' Comparing exact types keeps the DirectCast below from failing; subclasses are
                ' skipped.
                If Me.GetType.Equals(Controls.GetType) = False Then Continue For
                Dim Ctrl As PictureBox = DirectCast(Controls, PictureBox)
                If Me.Equals(Controls) = True Then Continue For
                If Ctrl.LinkPanelExist = False Then Continue For
                If Me.LinkPanelTag.Equals(Ctrl.LinkPanelTag) = False Then Continue For
                '父层的言据板控件会影响子层的言据板展示效果
                If value Then
                    Ctrl.LinkPanel.Visible = Not value
                    Ctrl.Image = Ctrl.Image_Leave
                Else
                    Ctrl.LinkPanel.Visible = Not value
                    Ctrl.SetCheck()
                    ' Flipping value hands the selection to only the first matching sibling: for
                    ' siblings B then C, hiding A's panel shows B's panel with its selected
                    ' picture, then C's panel is hidden and C gets its leave picture.
                    value = True
                End If
            Next
        End Set
    End Property
    '连接面板
    Public ReadOnly Property LinkPanelExist As Boolean
        Get
            Return Mod_Object.IsNotNull(Me.LinkPanel)
        End Get
    End Property
    Public Property LinkPanel As Panel
    Public Property LinkPanelTag As String
    '====================================================================================
    Private Sub SyPictureBox_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Opens this panel and closes every other same-type sibling's panel that shares the tag,
        ' so after a click only this one of the group is open.
        If Me.Mode <> Enum_Mode.None Then Exit Sub
        '点击后赋予连接面板对象、且显示连接面板
        If Me.LinkPanelExist Then
            Me.LinkPanel.Visible = True
            For Each Controls As System.Windows.Forms.Control In Me.Parent.Controls
                If Me.GetType.Equals(Controls.GetType) = False Then Continue For
                Dim Ctrl As PictureBox = DirectCast(Controls, PictureBox)
                If Ctrl.LinkPanelExist = False Then Continue For
                If Me.Equals(Controls) Then Continue For
                If Me.LinkPanelTag.Equals(Ctrl.LinkPanelTag) = False Then Continue For
                Ctrl.LinkPanel.Visible = False
                Ctrl.Image = Ctrl.Image_Leave
            Next
        End If
    End Sub
    '设置选中图片
    Private Sub SetCheck()
        ' Falls back to the hover picture when no pressed picture is set; going through Me.Image
        ' also records it in _Image.
        If Me.Image_MouseDown Is Nothing Then
            Me.Image = Me.Image_MouseEnter
        Else
            Me.Image = Me.Image_MouseDown
        End If
    End Sub
    Public Overloads Property Image As Image
        Get
            Return MyBase.Image
        End Get
        Set(value As Image)
            MyBase.Image = value
            Me._Image = value
        End Set
    End Property
    Private _Image As Image
    ''' <summary>
    ''' Picture a mouse release restores, saved by MouseEnter and MouseLeave.
    ''' </summary>
    Private _UpImage As Image
    Public Property Image_Leave As Image
    Public Property Image_MouseDown As Image
    Public Property Image_MouseEnter As Image
    Private Sub SyPictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Me.CheckModeExecute(
            Sub()
                If Me.Mode <> Enum_Mode.None Then Exit Sub
                If Me.Image_MouseDown Is Nothing Then Exit Sub
                MyBase.Image = Me.Image_MouseDown
            End Sub
        )
    End Sub
    Private Sub SyPictureBox_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        Me.CheckModeExecute(
            Sub()
                ' While the panel is open the selected picture stays; otherwise a release after
                ' pressing during hover shows the hover picture again.
                If Me.LinkPanelVisible Then Exit Sub
                If Me.Image_MouseEnter Is Nothing Then Exit Sub
                MyBase.Image = Me._UpImage
            End Sub
        )
    End Sub
    Private Sub SyPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        Me.CheckModeExecute(
            Sub()
                If Me.LinkPanelVisible Then Exit Sub
                If Me.Image_MouseEnter Is Nothing Then Exit Sub
                MyBase.Image = Me.Image_MouseEnter
                Me._UpImage = Me.Image_MouseEnter
            End Sub
        )
    End Sub
    Private Sub SyPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Me.CheckModeExecute(
            Sub()
                If Me.LinkPanelVisible Then Exit Sub
                If Me.Image_Leave Is Nothing Then
                    If Me._Image Is Nothing Then Exit Sub
                    ' Me.Image reads the hover picture now; _Image is the one set before it.
                    MyBase.Image = Me._Image
                    Me._UpImage = Me._Image
                Else
                    MyBase.Image = Me.Image_Leave
                    ' Me.Image now reads the leave picture just set, so a later release keeps the
                    ' leave picture.
                    Me._UpImage = Me.Image
                End If
            End Sub
        )
    End Sub
    ''' <summary>
    ''' Every mouse handler passes through here, so in System mode none of them change the picture.
    ''' </summary>
    Private Sub CheckModeExecute(act As Action)
        If Me.Mode <> Enum_Mode.None Then Exit Sub
        act.Invoke
    End Sub
End Class
End Namespace
