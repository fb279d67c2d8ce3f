Namespace Sy.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Msgbox_left
    Inherits MsgBox_Base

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
        Me.Sendtime = New System.Windows.Forms.Label()
        Me.Pic = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Logo = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.翻译ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Content = New System.Windows.Forms.Label()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Sendtime
        '
        Me.Sendtime.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Sendtime.AutoSize = True
        Me.Sendtime.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Sendtime.Location = New System.Drawing.Point(205, 8)
        Me.Sendtime.Margin = New System.Windows.Forms.Padding(0)
        Me.Sendtime.Name = "Sendtime"
        Me.Sendtime.Size = New System.Drawing.Size(46, 17)
        Me.Sendtime.TabIndex = 3
        Me.Sendtime.Text = "Label1"
        '
        'Pic
        '
        Me.Pic.BackColor = System.Drawing.Color.White
        Me.Pic.Location = New System.Drawing.Point(72, 29)
        Me.Pic.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic.MaximumSize = New System.Drawing.Size(200, 200)
        Me.Pic.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Pic.Name = "Pic"
        Me.Pic.Size = New System.Drawing.Size(200, 200)
        Me.Pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic.TabIndex = 4
        Me.Pic.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.san
        Me.PictureBox2.Location = New System.Drawing.Point(63, 34)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(12, 14)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Logo
        '
        Me.Logo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Logo.Location = New System.Drawing.Point(9, 29)
        Me.Logo.Margin = New System.Windows.Forms.Padding(0)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.Size(40, 40)
        Me.Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Logo.TabIndex = 0
        Me.Logo.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.翻译ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        '翻译ToolStripMenuItem
        '
        Me.翻译ToolStripMenuItem.Name = "翻译ToolStripMenuItem"
        Me.翻译ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.翻译ToolStripMenuItem.Text = "翻译"
        '
        'Content
        '
        Me.Content.AutoSize = True
        Me.Content.BackColor = System.Drawing.Color.White
        Me.Content.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Content.Location = New System.Drawing.Point(74, 33)
        Me.Content.MaximumSize = New System.Drawing.Size(363, 0)
        Me.Content.MinimumSize = New System.Drawing.Size(363, 20)
        Me.Content.Name = "Content"
        Me.Content.Size = New System.Drawing.Size(363, 20)
        Me.Content.TabIndex = 5
        Me.Content.Text = "Label1"
        '
        'Msgbox_left
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Pic)
        Me.Controls.Add(Me.Sendtime)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Logo)
        Me.Controls.Add(Me.Content)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MinimumSize = New System.Drawing.Size(450, 0)
        Me.Name = "Msgbox_left"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(450, 239)
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' These fields are Public, so code outside the class can read and change each child control.
    ''' </summary>
    Public WithEvents Logo As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents Sendtime As System.Windows.Forms.Label
    Public WithEvents Pic As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Content starts 363 wide with an unbounded height, so long text wraps downward.
    ''' </summary>
    Public WithEvents Content As System.Windows.Forms.Label
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The item's text switches between 翻译 and 取消翻译 at runtime; the designer value is only the
    ''' first one.
    ''' </summary>
    Public WithEvents 翻译ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListViewEx1 As Sy.UI.Control.ListViewEx
End Class
End Namespace
