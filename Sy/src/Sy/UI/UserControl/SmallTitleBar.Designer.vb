Namespace Sy.UI.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SmallTitleBar
    Inherits BaseTitleBar

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Lab_Title = New System.Windows.Forms.Label
        Me.Pic_Close = New Lanriren.UI.Control.PictureBox
        Me.FormDrag1 = New Sy.UI.Component.FormDrag(Me.components)
        Me.FormDrag2 = New Sy.UI.Component.FormDrag(Me.components)
        Me.FormDrag3 = New Sy.UI.Component.FormDrag(Me.components)
        CType(Me.Pic_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Lab_Title.ForeColor = System.Drawing.Color.White
        Me.Lab_Title.Location = New System.Drawing.Point(8, 9)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lab_Title.Size = New System.Drawing.Size(97, 17)
        Me.Lab_Title.TabIndex = 6
        Me.Lab_Title.Text = "SoftName|Desc"
        '
        'Pic_Close
        '
        Me.Pic_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_Close.Image = My.Resources.Res_SmallTitleBar.SmallTitleBar_Close_Nomal
        Me.Pic_Close.Image_Leave = My.Resources.Res_SmallTitleBar.SmallTitleBar_Close_Nomal
        Me.Pic_Close.Image_MouseDown = My.Resources.Res_SmallTitleBar.SmallTitleBar_Close_Down
        Me.Pic_Close.Image_MouseEnter = My.Resources.Res_SmallTitleBar.SmallTitleBar_Close_Enter
        Me.Pic_Close.LinkPanel = Nothing
        Me.Pic_Close.LinkPanelTag = ""
        Me.Pic_Close.LinkPanelVisible = False
        Me.Pic_Close.Location = New System.Drawing.Point(181, 0)
        Me.Pic_Close.Mode = Lanriren.UI.Control.PictureBox.Enum_Mode.None
        Me.Pic_Close.Name = "Pic_Close"
        Me.Pic_Close.Size = New System.Drawing.Size(29, 35)
        Me.Pic_Close.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Close.TabIndex = 8
        Me.Pic_Close.TabStop = False
        '
        'FormDrag1
        '
        Me.FormDrag1.Control = Me.Lab_Title
        '
        'FormDrag2
        '
        Me.FormDrag2.Control = Nothing
        '
        'FormDrag3
        '
        Me.FormDrag3.Control = Me
        '
        'SmallTitleBar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Res_SmallTitleBar.SmallTitleBar_Bg
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.Pic_Close)
        Me.Controls.Add(Me.Lab_Title)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MaximumSize = New System.Drawing.Size(0, 35)
        Me.MinimumSize = New System.Drawing.Size(200, 35)
        Me.Name = "SmallTitleBar"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(210, 35)
        CType(Me.Pic_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lab_Title As System.Windows.Forms.Label
    ''' <summary>
    ''' FormDrag1 drags by the title label and FormDrag3 by the bar itself. FormDrag2 has no control
    ''' attached.
    ''' </summary>
    Friend WithEvents FormDrag1 As Sy.UI.Component.FormDrag
    Friend WithEvents FormDrag2 As Sy.UI.Component.FormDrag
    Friend WithEvents FormDrag3 As Sy.UI.Component.FormDrag
    ''' <summary>
    ''' The close button is Private; outside code reaches it only through the read-only Ctl_Close.
    ''' </summary>
    Private WithEvents Pic_Close As Lanriren.UI.Control.PictureBox

End Class
End Namespace
