Namespace Sy.UI.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrirezoTitleBar
    Inherits Sy.UI.BaseTitleBar

    'UserControl 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrirezoTitleBar))
        Me.Lab_Title = New System.Windows.Forms.Label()
        Me.Pic_Max = New Lanriren.UI.Control.PictureBox()
        Me.Pic_Min = New Lanriren.UI.Control.PictureBox()
        Me.Pic_Close = New Lanriren.UI.Control.PictureBox()
        Me.Drag_Title = New Sy.UI.Component.FormDrag(Me.components)
        Me.Drag_Label = New Sy.UI.Component.FormDrag(Me.components)
        Me.Drag = New Sy.UI.Component.FormDrag(Me.components)
        CType(Me.Pic_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.Lab_Title.Font = New System.Drawing.Font("幼圆", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Lab_Title.ForeColor = System.Drawing.Color.DarkGray
        Me.Lab_Title.Location = New System.Drawing.Point(18, 17)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lab_Title.Size = New System.Drawing.Size(138, 17)
        Me.Lab_Title.TabIndex = 6
        Me.Lab_Title.Text = "SoftName|Desc"
        '
        'Pic_Max
        '
        Me.Pic_Max.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_Max.Image = Global.My.Resources.Resources.Max_Normal
        Me.Pic_Max.Image_Leave = Global.My.Resources.Resources.Max_Normal
        Me.Pic_Max.Image_MouseDown = Global.My.Resources.Resources.Max_Down
        Me.Pic_Max.Image_MouseEnter = Global.My.Resources.Resources.Max_Enter
        Me.Pic_Max.LinkPanel = Nothing
        Me.Pic_Max.LinkPanelTag = ""
        Me.Pic_Max.LinkPanelVisible = False
        Me.Pic_Max.Location = New System.Drawing.Point(244, 0)
        Me.Pic_Max.Mode = Lanriren.UI.Control.PictureBox.Enum_Mode.None
        Me.Pic_Max.Name = "Pic_Max"
        Me.Pic_Max.Size = New System.Drawing.Size(20, 23)
        Me.Pic_Max.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Max.TabIndex = 10
        Me.Pic_Max.TabStop = False
        Me.Pic_Max.Visible = False
        '
        'Pic_Min
        '
        Me.Pic_Min.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_Min.Image = CType(resources.GetObject("Pic_Min.Image"), System.Drawing.Image)
        Me.Pic_Min.Image_Leave = CType(resources.GetObject("Pic_Min.Image_Leave"), System.Drawing.Image)
        Me.Pic_Min.Image_MouseDown = CType(resources.GetObject("Pic_Min.Image_MouseDown"), System.Drawing.Image)
        Me.Pic_Min.Image_MouseEnter = CType(resources.GetObject("Pic_Min.Image_MouseEnter"), System.Drawing.Image)
        Me.Pic_Min.LinkPanel = Nothing
        Me.Pic_Min.LinkPanelTag = ""
        Me.Pic_Min.LinkPanelVisible = False
        Me.Pic_Min.Location = New System.Drawing.Point(221, 0)
        Me.Pic_Min.Mode = Lanriren.UI.Control.PictureBox.Enum_Mode.None
        Me.Pic_Min.Name = "Pic_Min"
        Me.Pic_Min.Size = New System.Drawing.Size(20, 23)
        Me.Pic_Min.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Min.TabIndex = 9
        Me.Pic_Min.TabStop = False
        '
        'Pic_Close
        '
        Me.Pic_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_Close.Image = CType(resources.GetObject("Pic_Close.Image"), System.Drawing.Image)
        Me.Pic_Close.Image_Leave = CType(resources.GetObject("Pic_Close.Image_Leave"), System.Drawing.Image)
        Me.Pic_Close.Image_MouseDown = CType(resources.GetObject("Pic_Close.Image_MouseDown"), System.Drawing.Image)
        Me.Pic_Close.Image_MouseEnter = CType(resources.GetObject("Pic_Close.Image_MouseEnter"), System.Drawing.Image)
        Me.Pic_Close.LinkPanel = Nothing
        Me.Pic_Close.LinkPanelTag = ""
        Me.Pic_Close.LinkPanelVisible = False
        Me.Pic_Close.Location = New System.Drawing.Point(267, 0)
        Me.Pic_Close.Mode = Lanriren.UI.Control.PictureBox.Enum_Mode.None
        Me.Pic_Close.Name = "Pic_Close"
        Me.Pic_Close.Size = New System.Drawing.Size(25, 23)
        Me.Pic_Close.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Close.TabIndex = 8
        Me.Pic_Close.TabStop = False
        '
        'Drag_Title
        '
        Me.Drag_Title.Control = Me.Lab_Title
        '
        'Drag_Label
        '
        Me.Drag_Label.Control = Nothing
        '
        'Drag
        '
        Me.Drag.Control = Me
        '
        'PrirezoTitleBar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.Pic_Max)
        Me.Controls.Add(Me.Pic_Min)
        Me.Controls.Add(Me.Pic_Close)
        Me.Controls.Add(Me.Lab_Title)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MaximumSize = New System.Drawing.Size(0, 50)
        Me.MinimumSize = New System.Drawing.Size(200, 50)
        Me.Name = "PrirezoTitleBar"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(421, 50)
        CType(Me.Pic_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lab_Title As System.Windows.Forms.Label

    Public WithEvents Drag_Title As Sy.UI.Component.FormDrag
    Public WithEvents Drag_Label As Sy.UI.Component.FormDrag
    Public WithEvents Drag As Sy.UI.Component.FormDrag
    Private WithEvents Pic_Close As Lanriren.UI.Control.PictureBox
    Private WithEvents Pic_Min As Lanriren.UI.Control.PictureBox
    Private WithEvents Pic_Max As Lanriren.UI.Control.PictureBox

End Class
End Namespace
