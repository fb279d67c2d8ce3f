' A status bar, docked to the bottom, shows two labels: one on the left and one on the right. Each
' text and colour property saves its value in a backing field and copies it onto the matching
' label, so the label shows the last value set. A click on either label is raised again as this
' control's own ClickLeft or ClickRight event. On load, the right label is placed near the right
' edge.
Imports System.ComponentModel

Namespace Sy.UI.UserControl
''' <summary>
''' 状态栏
''' </summary>
<DefaultEvent("ClickRight")>
<DefaultProperty("UserInfo")>
Public Class StateBar
    ''' <summary>
    ''' TextLeft and UserInfo both read and write this one field, so setting either one changes what
    ''' the other returns and what the left label shows.
    ''' </summary>
    Private _TextLeft As String = "Userinfo"
    Private _TextRight As String = "示例公司旗下产品 - www.vendor.example"
    ''' <summary>
    ''' The four colour fields start as the default empty Color. A label takes on a colour only when
    ''' its property is set.
    ''' </summary>
    Private _BackColorLeft As Color
    Private _BackColorRight As Color
    Private _ForeColorLeft As Color
    Private _ForeColorRight As Color

    Public Sub New()
        InitializeComponent()
        ' Docking is set in the constructor, so a new instance lies along the bottom edge of its
        ' parent and spans its width unless this is changed later.
        Me.Dock = DockStyle.Bottom
    End Sub

    Public Event ClickLeft As EventHandler
    Public Event ClickRight As EventHandler

    ''' <summary>
    ''' 左侧文本
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True)>
    <Category("Text")>
    Public Property TextLeft() As String
        Get
            Return _TextLeft
        End Get
        Set(ByVal value As String)
            _TextLeft = value
            Lab_Left.Text = _TextLeft
        End Set
    End Property
    ''' <summary>
    ''' 左侧文本(与TextLeft作用相同)
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True)>
    <Category("Text")>
    Public Property UserInfo() As String
        Get
            Return _TextLeft
        End Get
        Set(ByVal value As String)
            _TextLeft = value
            Lab_Left.Text = _TextLeft
        End Set
    End Property
    ''' <summary>
    ''' 右侧文本
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True)>
    <Category("Text")>
    Public Property TextRight() As String
        Get
            Return _TextRight
        End Get
        Set(ByVal value As String)
            _TextRight = value
            Lab_Right.Text = _TextRight
        End Set
    End Property
    ''' <summary>
    ''' 左侧颜色
    ''' </summary>
    ''' <returns></returns>
    Public Property BackColorLeft As Color
        Get
            Return _BackColorLeft
        End Get
        Set(ByVal value As Color)
            _BackColorLeft = value
            Lab_Left.BackColor = _BackColorLeft
        End Set
    End Property
    ''' <summary>
    ''' 右侧背景颜色
    ''' </summary>
    ''' <returns></returns>
    Public Property BackColorRight As Color
        Get
            Return _BackColorRight
        End Get
        Set(ByVal value As Color)
            _BackColorRight = value
            Lab_Right.BackColor = _BackColorRight
        End Set
    End Property
    ''' <summary>
    ''' 左侧前景颜色(文本)
    ''' </summary>
    ''' <returns></returns>
    Public Property ForeColorLeft As Color
        Get
            Return _ForeColorLeft
        End Get
        Set(ByVal value As Color)
            _ForeColorLeft = value
            Lab_Left.ForeColor = _ForeColorLeft
        End Set
    End Property
    ''' <summary>
    ''' 右侧前景颜色(文本)
    ''' </summary>
    ''' <returns></returns>
    Public Property ForeColorRight As Color
        Get
            Return _ForeColorRight
        End Get
        Set(ByVal value As Color)
            _ForeColorRight = value
            Lab_Right.ForeColor = _ForeColorRight
        End Set
    End Property

#Region "事件"

    Private Sub Lab_Left_Click(sender As Object, e As EventArgs) Handles Lab_Left.Click
        Dim arg As New CancelEventArgs
        ' Subscribers get the clicked label as sender, not this control, together with a new
        ' CancelEventArgs for each click.
        RaiseEvent ClickLeft(sender, arg)
    End Sub


    Private Sub Lab_Right_Click(sender As Object, e As EventArgs) Handles Lab_Right.Click
        Dim arg As New CancelEventArgs
        RaiseEvent ClickRight(sender, arg)
    End Sub

    Private Sub StateBar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This right-aligns the label with a 5-pixel gap. For a control 400 wide and a label 120
        ' wide, Left becomes 400 - 5 - 120 = 275. The position is computed only here, from the
        ' width at load time.
        Lab_Right.Left = Width - 5 - Lab_Right.Width
    End Sub

#End Region

End Class
End Namespace
