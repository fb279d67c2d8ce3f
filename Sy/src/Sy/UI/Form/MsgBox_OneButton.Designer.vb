Namespace Sy.UI.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MsgBox_OneButton
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MsgBox_OneButton))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.But_All = New System.Windows.Forms.Button()
        Me.PictureBox2 = New Lanriren.UI.Control.PictureBox()
        Me.FormDrag1 = New Sy.UI.Component.FormDrag(Me.components)
        Me.FormDrag2 = New Sy.UI.Component.FormDrag(Me.components)
        Me.FormDrag3 = New Sy.UI.Component.FormDrag(Me.components)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(4, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(332, 28)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "提示"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4)
        Me.Label1.MinimumSize = New System.Drawing.Size(332, 170)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(50, 60, 43, 89)
        Me.Label1.Size = New System.Drawing.Size(332, 170)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "您需要购买该软件授权才可运行!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'But_All
        '
        Me.But_All.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.But_All.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.But_All.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_All.FlatAppearance.BorderSize = 0
        Me.But_All.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.But_All.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.But_All.ForeColor = System.Drawing.Color.White
        Me.But_All.Location = New System.Drawing.Point(98, 124)
        Me.But_All.Name = "But_All"
        Me.But_All.Size = New System.Drawing.Size(152, 35)
        Me.But_All.TabIndex = 5
        Me.But_All.Text = "立即购买"
        Me.But_All.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.Resources.Msg_Close_Normal
        Me.PictureBox2.Image_Leave = My.Resources.Resources.Msg_Close_Normal
        Me.PictureBox2.Image_MouseDown = Nothing
        Me.PictureBox2.Image_MouseEnter = My.Resources.Resources.Msg_Close_Enter
        Me.PictureBox2.LinkPanel = Nothing
        Me.PictureBox2.LinkPanelTag = ""
        Me.PictureBox2.LinkPanelVisible = False
        Me.PictureBox2.Location = New System.Drawing.Point(316, 4)
        Me.PictureBox2.Mode = Lanriren.UI.Control.PictureBox.Enum_Mode.None
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'FormDrag1
        '
        Me.FormDrag1.Control = Me
        '
        'FormDrag2
        '
        Me.FormDrag2.Control = Me.Label1
        '
        'FormDrag3
        '
        Me.FormDrag3.Control = Me.Label3
        '
        'MsgBox_OneButton
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.BlueViolet
        Me.ClientSize = New System.Drawing.Size(340, 178)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.But_All)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(340, 178)
        Me.Name = "MsgBox_OneButton"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "提示"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents But_All As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As Lanriren.UI.Control.PictureBox
    Friend WithEvents FormDrag1 As Sy.UI.Component.FormDrag
    Friend WithEvents FormDrag2 As Sy.UI.Component.FormDrag
    Friend WithEvents FormDrag3 As Sy.UI.Component.FormDrag
End Class
End Namespace
