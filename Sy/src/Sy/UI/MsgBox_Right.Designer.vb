Namespace Sy.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Msgbox_right
    Inherits MsgBox_Base

    'Control 重写 Dispose，以清理组件列表。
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
        Me.Sendtime = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Logo = New System.Windows.Forms.PictureBox()
        Me.Content = New System.Windows.Forms.Label()
        Me.Pic = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Sendtime
        '
        Me.Sendtime.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Sendtime.AutoSize = True
        Me.Sendtime.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Sendtime.Location = New System.Drawing.Point(205, 5)
        Me.Sendtime.Margin = New System.Windows.Forms.Padding(0)
        Me.Sendtime.Name = "Sendtime"
        Me.Sendtime.Size = New System.Drawing.Size(46, 17)
        Me.Sendtime.TabIndex = 4
        Me.Sendtime.Text = "Label1"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = Global.My.Resources.Resources.san21
        Me.PictureBox2.Location = New System.Drawing.Point(374, 34)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(12, 14)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'Logo
        '
        Me.Logo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Logo.Location = New System.Drawing.Point(400, 29)
        Me.Logo.Margin = New System.Windows.Forms.Padding(0)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.Size(40, 40)
        Me.Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Logo.TabIndex = 5
        Me.Logo.TabStop = False
        '
        'Content
        '
        Me.Content.AutoSize = True
        Me.Content.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Content.ForeColor = System.Drawing.Color.White
        Me.Content.Location = New System.Drawing.Point(13, 33)
        Me.Content.MaximumSize = New System.Drawing.Size(363, 0)
        Me.Content.MinimumSize = New System.Drawing.Size(363, 20)
        Me.Content.Name = "Content"
        Me.Content.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Content.Size = New System.Drawing.Size(363, 20)
        Me.Content.TabIndex = 9
        Me.Content.Text = "Label1"
        '
        'Pic
        '
        Me.Pic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic.BackColor = System.Drawing.Color.White
        Me.Pic.Location = New System.Drawing.Point(174, 29)
        Me.Pic.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic.MaximumSize = New System.Drawing.Size(200, 200)
        Me.Pic.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Pic.Name = "Pic"
        Me.Pic.Size = New System.Drawing.Size(200, 200)
        Me.Pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic.TabIndex = 10
        Me.Pic.TabStop = False
        '
        'Msgbox_right
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.Pic)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Content)
        Me.Controls.Add(Me.Logo)
        Me.Controls.Add(Me.Sendtime)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MaximumSize = New System.Drawing.Size(450, 0)
        Me.MinimumSize = New System.Drawing.Size(450, 0)
        Me.Name = "Msgbox_right"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(450, 239)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Sendtime As System.Windows.Forms.Label
    Public WithEvents Logo As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents Content As System.Windows.Forms.Label
    Public WithEvents Pic As System.Windows.Forms.PictureBox
End Class
End Namespace
