' A title bar docked to the top of its parent that shows the parent's text, optionally followed by
' a description, with a close picture at the right edge. On load it takes the parent's current
' text and subscribes to the parent's TextChanged, so the title stays in sync. Both that handler
' and the Description setter rebuild the label through UpdateTitle. The close click and label
' double-click are forwarded to base-class handlers.
Imports System.Runtime

Namespace Sy.UI.UserControl
<System.ComponentModel.DefaultEvent("ClickClose")>
Public Partial Class SmallTitleBar
    Inherits BaseTitleBar

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Dock = DockStyle.Top
    End Sub


    Dim _SoftName As String = "SoftName"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("Text")>
    ReadOnly Property SoftName As String
        Get
            Return _SoftName
        End Get
    End Property
    ''' <summary>
    ''' Description must not be Nothing, because UpdateTitle reads its Length.
    ''' </summary>
    Dim _Description As String = "Desc"
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Text")>
    Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
            UpdateTitle()
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Control")>
    ReadOnly Property Ctl_Close As Lanriren.UI.Control.PictureBox
        Get

            Return Pic_Close
        End Get
    End Property
    Private Sub UpdateTitle()

        ' An empty description shows only the name; otherwise "App" and "Edit" give "App-Edit".
        If _Description.Length = 0 Then
            Lab_Title.Text = _SoftName
        Else
            Lab_Title.Text = String.Format("{0}-{1}", _SoftName, _Description)
        End If
    End Sub
    Public Overrides Sub AdapterUI()
        ' The close picture is right-aligned: with a width of 200 and a 20-pixel picture, Left
        ' becomes 180.
        Dim w As Integer = Me.Width
        w -= Pic_Close.Width
        Pic_Close.Left = w

    End Sub

    Private Sub Title_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without a parent at load time, no handler is attached and the name keeps its default.
        If Me.Parent IsNot Nothing Then
            AddHandler Me.Parent.TextChanged,
            Sub(Frm As Object, Parent_e As System.EventArgs)
                ' The sender is cast to Control, so the handler assumes the parent raised the
                ' event.
                Dim Ctl As System.Windows.Forms.Control = CType(Frm, System.Windows.Forms.Control)
                _SoftName = Ctl.Text
                UpdateTitle()
            End Sub
            _SoftName = Me.Parent.Text
            UpdateTitle()
        End If
    End Sub

    Private Sub Pic_Close_Click2(sender As Object, e As EventArgs) Handles Pic_Close.Click
        ' The click's own arguments are replaced with a user-closing FormClosingEventArgs whose
        ' Cancel is False.
        Pic_Close_Click_Base(sender, New FormClosingEventArgs(CloseReason.UserClosing, False))
    End Sub

    Private Sub TitleBar_DoubleClick(sender As Object, e As EventArgs) Handles Lab_Title.DoubleClick
        Me_DoubleClick(sender, e)
    End Sub
End Class
End Namespace
