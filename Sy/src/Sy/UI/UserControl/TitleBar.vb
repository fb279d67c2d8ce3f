' A title bar, docked to the top and built on BaseTitleBar, shows the parent's text, joined to a
' description when one is set. It lays out the close, maximize and minimize buttons from right to
' left. On load the software name is copied from the parent and then kept in step through the
' parent's TextChanged event. Both that path and the Description setter go through UpdateTitle to
' rebuild the label. Clicks on the buttons and double-clicks on the title are passed on to
' Pic_Min_Click, Pic_Max_Click, Pic_Close_Click_Base and Me_DoubleClick.
Imports System.ComponentModel

Namespace Sy.UI.UserControl
''' <summary>
''' 窗体标题栏
''' </summary>
<DefaultEvent("ClickClose")>
Partial Public Class TitleBar
    Inherits BaseTitleBar

    ''' <summary>
    ''' This placeholder holds until load, when the parent's text replaces it. SoftName has no
    ''' setter, so only the parent's text changes it after that.
    ''' </summary>
    Private _SoftName As String = "SoftName"
    ''' <summary>
    ''' With a non-empty default, the title reads as name-description. If Description is set to an
    ''' empty string, the name is shown alone.
    ''' </summary>
    Private _Description As String = "Desc"

    Public Sub New()
        InitializeComponent()
        ''初始属性
        Me.Dock = DockStyle.Top
    End Sub

    ''' <summary>
    ''' 软件名称
    ''' </summary>
    ''' <returns></returns>
    <Browsable(False)>
    <Category("Text")>
    Public ReadOnly Property SoftName As String
        Get
            Return _SoftName
        End Get
    End Property
    ''' <summary>
    ''' 软件描述
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True)>
    <Category("Text")>
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
            UpdateTitle()
        End Set
    End Property
    ''' <summary>
    ''' 关闭按钮
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True)>
    <Category("Control")>
    Public ReadOnly Property Ctl_Close As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Close
        End Get
    End Property
    ''' <summary>
    ''' 最小化按钮
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True)>
    <Category("Control")>
    Public ReadOnly Property Ctl_Min As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Min
        End Get
    End Property

    ''' <summary>
    ''' 更新标题信息
    ''' </summary>
    Private Sub UpdateTitle()
        ''是否有描述信息
        If _Description.Length = 0 Then
            Me.Lab_Title.Text = _SoftName
        Else
            ' For the name "Editor" and the description "Draft", the label reads "Editor-Draft",
            ' with no spaces around the hyphen.
            Me.Lab_Title.Text = String.Format("{0}-{1}", _SoftName, _Description)
        End If
    End Sub

    ''' <summary>
    ''' 重载适应控件
    ''' </summary>
    Public Overrides Sub AdapterUI()
        ' Layout starts at the right edge and moves left. Each visible button takes its own width,
        ' then a 4-pixel margin. For a width of 300 with 24-pixel buttons: close sits at 276,
        ' maximize at 248 and minimize at 220.
        Dim Start_Left As Integer = Me.Width
        Dim Margin = 4
        ''关闭按钮
        Start_Left -= Pic_Close.Width
        Pic_Close.Left = Start_Left
        Start_Left -= Margin
        ''最大化按钮
        Dim frm As System.Windows.Forms.Form
        ' The host form's MaximizeBox and MinimizeBox flags decide whether each button is shown
        ' and whether it takes up space in the row.
        frm = Me.FindForm
        Pic_Max.Visible = frm.MaximizeBox
        If frm.MaximizeBox = True Then
            Pic_Max.Visible = True
            Start_Left -= Pic_Max.Width
            Pic_Max.Left = Start_Left
            ' The gap left of maximize; with maximize hidden, minimize sits at 215.
            Start_Left -= Margin
        End If
        ''最小化按钮
        Pic_Min.Visible = frm.MinimizeBox
        ' No margin is subtracted after minimize, because nothing is placed to its left.
        If frm.MinimizeBox = True Then
            Start_Left -= Pic_Min.Width
            Pic_Min.Left = Start_Left
        End If

    End Sub

#Region "事件"

    Private Sub Title_Load(sender As Object, e As EventArgs) Handles Me.Load
        ''如果存在父控件
        If Me.Parent IsNot Nothing Then
            ' This handler updates the title each time the parent's caption changes later. The
            ' sender is cast to Control so its Text can be read.
            AddHandler Me.Parent.TextChanged, Sub(Frm, Parent_e)
                                                  Dim Parent_Form As System.Windows.Forms.Control = Frm
                                                  _SoftName = Parent_Form.Text
                                                  UpdateTitle()
                                              End Sub
            ' The handler runs only on later changes, so the parent's current text is copied here
            ' once to show the right title straight away.
            _SoftName = Me.Parent.Text
            UpdateTitle()
        End If
    End Sub

    Private Sub Pic_Min_Click2(sender As Object, e As EventArgs) Handles Pic_Min.Click
        Pic_Min_Click(sender, e)
    End Sub

    Private Sub Pic_Max_Click2(sender As Object, e As EventArgs) Handles Pic_Max.Click
        Pic_Max_Click(sender, e)
    End Sub

    Private Sub Pic_Close_Click2(sender As Object, e As EventArgs) Handles Pic_Close.Click
        ' A close click passes a new FormClosingEventArgs marked UserClosing and not cancelled,
        ' instead of the click's own arguments.
        Pic_Close_Click_Base(sender, New FormClosingEventArgs(CloseReason.UserClosing, False))
    End Sub

    Private Sub TitleBar_DoubleClick(sender As Object, e As EventArgs) Handles Lab_Title.DoubleClick
        ' A double-click on the title label is handled the same way as a double-click on the bar
        ' itself.
        Me_DoubleClick(sender, e)
    End Sub

#End Region

End Class
End Namespace
