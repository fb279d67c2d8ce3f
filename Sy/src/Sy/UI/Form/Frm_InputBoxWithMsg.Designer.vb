Namespace Sy.UI.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_InputBoxWithMsg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InputBoxWithMsg))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_A = New System.Windows.Forms.Button()
        Me.Btn_B = New System.Windows.Forms.Button()
        Me.PictureBox2 = New Lanriren.UI.Control.PictureBox()
        Me.FormDrag1 = New Sy.UI.Component.FormDrag(Me.components)
        Me.FormDrag2 = New Sy.UI.Component.FormDrag(Me.components)
        Me.FormDrag3 = New Sy.UI.Component.FormDrag(Me.components)
        Me.Txt = New Sy.UI.Control.TextBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(4, 30)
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
        'Btn_A
        '
        Me.Btn_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.Btn_A.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_A.FlatAppearance.BorderSize = 0
        Me.Btn_A.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_A.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Btn_A.ForeColor = System.Drawing.Color.White
        Me.Btn_A.Location = New System.Drawing.Point(25, 125)
        Me.Btn_A.Name = "Btn_A"
        Me.Btn_A.Size = New System.Drawing.Size(121, 35)
        Me.Btn_A.TabIndex = 5
        Me.Btn_A.Text = "立即购买"
        Me.Btn_A.UseVisualStyleBackColor = False
        '
        'Btn_B
        '
        Me.Btn_B.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.Btn_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_B.FlatAppearance.BorderSize = 0
        Me.Btn_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_B.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Btn_B.ForeColor = System.Drawing.Color.White
        Me.Btn_B.Location = New System.Drawing.Point(197, 125)
        Me.Btn_B.Name = "Btn_B"
        Me.Btn_B.Size = New System.Drawing.Size(121, 35)
        Me.Btn_B.TabIndex = 6
        Me.Btn_B.Text = "立即购买"
        Me.Btn_B.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = Global.My.Resources.Resources.Msg_Close_Normal
        Me.PictureBox2.Image_Leave = Global.My.Resources.Resources.Msg_Close_Normal
        Me.PictureBox2.Image_MouseDown = Nothing
        Me.PictureBox2.Image_MouseEnter = Global.My.Resources.Resources.Msg_Close_Enter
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
        'Txt
        '
        Me.Txt.BorderColor = System.Drawing.Color.RoyalBlue
        Me.Txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt.Location = New System.Drawing.Point(25, 96)
        Me.Txt.Name = "Txt"
        Me.Txt.Size = New System.Drawing.Size(293, 23)
        Me.Txt.TabIndex = 7
        Me.Txt.WaterMark = " I n p u t"
        '
        'Frm_InputBoxWithMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.BlueViolet
        Me.ClientSize = New System.Drawing.Size(340, 178)
        Me.Controls.Add(Me.Txt)
        Me.Controls.Add(Me.Btn_B)
        Me.Controls.Add(Me.Btn_A)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Frm_InputBoxWithMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "提示"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_A As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As Lanriren.UI.Control.PictureBox
    Friend WithEvents FormDrag1 As Sy.UI.Component.FormDrag
    Friend WithEvents FormDrag2 As Sy.UI.Component.FormDrag
    Friend WithEvents FormDrag3 As Sy.UI.Component.FormDrag
    Friend WithEvents Btn_B As System.Windows.Forms.Button
    Friend WithEvents Txt As Sy.UI.Control.TextBox
End Class
End Namespace
