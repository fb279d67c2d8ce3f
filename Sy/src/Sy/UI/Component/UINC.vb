' Two designer components attach behaviour to controls picked in the designer: MinButton minimizes
' the form that owns its assigned control when that control is clicked, and DragDrop makes an
' assigned text box and picture box accept dropped files. DragDrop wraps the dropped paths in a
' DragDropEventArgs and raises DragDropBegin, where a handler can cancel. If not cancelled, it
' writes the joined paths into the text box, loads the first path into the picture box, and then
' raises DragDropCompleted. Both components use WithEvents fields, so their handlers follow
' whichever control is currently assigned.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Sy.UI.Component
    ''' <summary>
    ''' 窗体最小化按钮组件，把需要点击的控件关联到Button属性上，则自动处理点击事件
    ''' </summary>
    Public Class MinButton
        Inherits System.ComponentModel.Component
#Region " 组件设计器生成的代码 "

        ''' <summary>
        ''' Chains to the parameterless constructor first, then registers with the designer's
        ''' container so the component is disposed along with it; a Nothing container just leaves it
        ''' unregistered.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New(ByVal container As IContainer)
            MyClass.New()

            'Windows.Forms 类撰写设计器支持所必需的
            If (Not container Is Nothing) Then
                container.Add(Me)
            End If

        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()

            '该调用是组件设计器所必需的。
            InitializeComponent()

        End Sub

        '组件重写 Dispose，以清理组件列表。
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    If Not (components Is Nothing) Then
                        components.Dispose()
                    End If
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Windows.Forms 组件设计器所必需的
        Private components As System.ComponentModel.IContainer

        '注意: 以下过程是 Windows.Forms 组件设计器所必需的
        '可以使用 Windows.Forms 组件设计器修改它。  
        '不要使用代码编辑器修改它。
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
        End Sub

#End Region
        ''' <summary>
        ''' 使用多个窗体时，勿重复关联控件，否则可能会有影响
        ''' </summary>
        WithEvents MButton As System.Windows.Forms.Control
        ''' <summary>
        ''' Form found from MButton on first use and kept; it is not cleared when Button is
        ''' reassigned, so the form found first keeps being used.
        ''' </summary>
        Private _Form As System.Windows.Forms.Form
        ''' <summary>
        ''' Setting this stores into a WithEvents field, so the Click handler detaches from the old
        ''' control and attaches to the new one; with Nothing, no click is handled.
        ''' </summary>
        Public Property Button() As System.Windows.Forms.Control
            Get
                Return MButton
            End Get
            Set(ByVal b As System.Windows.Forms.Control)
                MButton = b
            End Set
        End Property

        Private ReadOnly Property Form() As System.Windows.Forms.Form
            Get
                ' Resolved at the first click rather than when Button is set, so the control only
                ' has to be on a form by then; FindForm yields Nothing otherwise.
                If _Form Is Nothing Then
                    _Form = MButton.FindForm
                End If
                Return _Form
            End Get
        End Property

        ''' <summary>
        ''' 最小化当前窗体
        ''' </summary>
        Private Sub MinimizedClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MButton.Click
            Form.WindowState = FormWindowState.Minimized
        End Sub

        ''' <summary>
        ''' 在最大化与正常状态之间切换当前窗体
        ''' </summary>
        Private Sub MaximizedClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Only Normal goes to Maximized; both Maximized and Minimized go back to Normal.
            If Form.WindowState = FormWindowState.Normal Then
                Form.WindowState = FormWindowState.Maximized
            Else
                Form.WindowState = FormWindowState.Normal
            End If
        End Sub
    End Class
End Namespace

Namespace Sy.UI.Component
    ''' <summary>
    ''' 让文本框或图片框支持拖拽文件操作
    ''' </summary>
    <DefaultEvent("DragDropCompleted")> _
    Public Class DragDrop
        Inherits System.ComponentModel.Component
#Region " 组件设计器生成的代码 "

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New(ByVal container As IContainer)
            MyClass.New()

            'Windows.Forms 类撰写设计器支持所必需的
            If (Not container Is Nothing) Then
                container.Add(Me)
            End If

        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()

            '该调用是组件设计器所必需的。
            InitializeComponent()

        End Sub

        '组件重写 Dispose，以清理组件列表。
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    If Not (components Is Nothing) Then
                        components.Dispose()
                    End If
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Windows.Forms 组件设计器所必需的
        Private components As System.ComponentModel.IContainer

        '注意: 以下过程是 Windows.Forms 组件设计器所必需的
        '可以使用 Windows.Forms 组件设计器修改它。  
        '不要使用代码编辑器修改它。
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
        End Sub

#End Region
        ''' <summary>
        ''' These WithEvents fields let FileDragDrop and DragEnter handle both controls; either
        ''' field may be Nothing.
        ''' </summary>
        WithEvents MTextBox As TextBox
        WithEvents MPictureBox As PictureBox
        ''' <summary>
        ''' 准备拖放文件，可以取消拖放
        ''' </summary>
        Public Event DragDropBegin(ByVal sender As Object, ByVal e As DragDropEventArgs)
        ''' <summary>
        ''' 拖放完成
        ''' </summary>
        Public Event DragDropCompleted(ByVal sender As Object, ByVal e As DragDropEventArgs)
        ''' <summary>
        ''' 关联的文本框，使之拖入文件后在文本框内显示路径
        ''' </summary>
        Public Property TextBox() As TextBox
            Get
                Return MTextBox
            End Get
            Set(ByVal value As TextBox)
                ' A control with AllowDrop off never raises DragEnter or DragDrop, so the assigned
                ' control is switched on here; the previous control's AllowDrop is left as it was.
                If Not value Is Nothing Then
                    value.AllowDrop = True
                End If
                MTextBox = value
            End Set
        End Property
        ''' <summary>
        ''' 关联的图片框，使之直接显示拖入的图片
        ''' </summary>
        Public Property PictureBox() As PictureBox
            Get
                Return MPictureBox
            End Get
            Set(ByVal value As PictureBox)
                If Not value Is Nothing Then
                    value.AllowDrop = True
                End If
                MPictureBox = value
            End Set
        End Property

        ''' <summary>
        ''' 处理拖入的文件：文本框显示路径，图片框显示第一个文件
        ''' </summary>
        Private Sub FileDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MTextBox.DragDrop, MPictureBox.DragDrop
            ' The drop carries the file paths as a string array under the FileDrop format;
            ' DragEnter only allows a drop when that format is present.
            Dim s() As String = CType(e.Data.GetData(DataFormats.FileDrop.ToString), String())
            Dim dde As New DragDropEventArgs(s)
            RaiseEvent DragDropBegin(Me, dde)
            ' If a DragDropBegin handler sets Cancel, neither control is changed and
            ' DragDropCompleted is not raised.
            If dde.Cancel Then Exit Sub

            If Not MTextBox Is Nothing Then
                MTextBox.Text = dde.AllData
            End If

            If Not MPictureBox Is Nothing Then
                ' ImageLocation makes the picture box load the image from the first path, so with
                ' several files only the first is shown.
                MPictureBox.ImageLocation = dde.Data
            End If
            RaiseEvent DragDropCompleted(Me, dde)
        End Sub

        ''' <summary>
        ''' 设置拖放的效果
        ''' </summary>
        Private Sub DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MPictureBox.DragEnter, MTextBox.DragEnter
            ' Link is the only effect offered for file drops; any other data gets None and cannot
            ' be dropped.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Link
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub
    End Class
    ''' <summary>
    ''' 拖入文件的事件参数
    ''' </summary>
    Public Class DragDropEventArgs
        Inherits CancelEventArgs
        ''' <summary>
        ''' 是否有多个文件被拖入
        ''' </summary>
        Public ReadOnly Multiple As Boolean
        ''' <summary>
        ''' 拖入的第一个文件路径
        ''' </summary>
        Public ReadOnly Data As String
        ''' <summary>
        ''' 拖入合并后的文件路径，中间用分号连接
        ''' </summary>
        Public ReadOnly AllData As String
        ''' <summary>
        ''' 拖入的所有文件路径
        ''' </summary>
        Public ReadOnly Datas() As String
        ''' <summary>
        ''' datas must hold at least one path, since its first element is read. With a.txt and b.png
        ''' dropped, Data is a.txt, AllData is a.txt;b.png and Multiple is True; with one file, Data
        ''' equals AllData and Multiple is False.
        ''' </summary>
        Public Sub New(ByVal datas() As String)
            Me.Data = datas(0)
            Me.AllData = String.Join(";", datas)
            Me.Multiple = datas.Length > 1
            Me.Datas = datas
        End Sub
    End Class
End Namespace
