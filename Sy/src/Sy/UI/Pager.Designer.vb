Namespace Sy.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pager
    Inherits System.Windows.Forms.UserControl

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
        Me.Btn_Previous = New System.Windows.Forms.Button()
        Me.Btn_First = New System.Windows.Forms.Button()
        Me.Btn_Last = New System.Windows.Forms.Button()
        Me.Btn_Next = New System.Windows.Forms.Button()
        Me.NUD_Page = New System.Windows.Forms.NumericUpDown()
        Me.Btn_Jump = New System.Windows.Forms.Button()
        Me.Lab_PageCount = New System.Windows.Forms.Label()
        CType(Me.NUD_Page, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Previous
        '
        Me.Btn_Previous.BackColor = System.Drawing.Color.White
        Me.Btn_Previous.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Btn_Previous.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Previous.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Btn_Previous.Location = New System.Drawing.Point(84, 1)
        Me.Btn_Previous.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn_Previous.Name = "Btn_Previous"
        Me.Btn_Previous.Size = New System.Drawing.Size(77, 42)
        Me.Btn_Previous.TabIndex = 61
        Me.Btn_Previous.Text = "上一页"
        Me.Btn_Previous.UseVisualStyleBackColor = False
        '
        'Btn_First
        '
        Me.Btn_First.BackColor = System.Drawing.Color.White
        Me.Btn_First.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Btn_First.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_First.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Btn_First.Location = New System.Drawing.Point(1, 1)
        Me.Btn_First.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn_First.Name = "Btn_First"
        Me.Btn_First.Size = New System.Drawing.Size(77, 42)
        Me.Btn_First.TabIndex = 60
        Me.Btn_First.Text = "首页"
        Me.Btn_First.UseVisualStyleBackColor = False
        '
        'Btn_Last
        '
        Me.Btn_Last.BackColor = System.Drawing.Color.White
        Me.Btn_Last.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Btn_Last.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Last.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Btn_Last.Location = New System.Drawing.Point(494, 1)
        Me.Btn_Last.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn_Last.Name = "Btn_Last"
        Me.Btn_Last.Size = New System.Drawing.Size(77, 42)
        Me.Btn_Last.TabIndex = 63
        Me.Btn_Last.Text = "尾页"
        Me.Btn_Last.UseVisualStyleBackColor = False
        '
        'Btn_Next
        '
        Me.Btn_Next.BackColor = System.Drawing.Color.White
        Me.Btn_Next.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Btn_Next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Next.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Btn_Next.Location = New System.Drawing.Point(411, 1)
        Me.Btn_Next.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn_Next.Name = "Btn_Next"
        Me.Btn_Next.Size = New System.Drawing.Size(77, 42)
        Me.Btn_Next.TabIndex = 62
        Me.Btn_Next.Text = "下一页"
        Me.Btn_Next.UseVisualStyleBackColor = False
        '
        'NUD_Page
        '
        Me.NUD_Page.Location = New System.Drawing.Point(245, 12)
        Me.NUD_Page.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUD_Page.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_Page.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_Page.Name = "NUD_Page"
        Me.NUD_Page.Size = New System.Drawing.Size(77, 23)
        Me.NUD_Page.TabIndex = 64
        Me.NUD_Page.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_Page.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Btn_Jump
        '
        Me.Btn_Jump.BackColor = System.Drawing.Color.White
        Me.Btn_Jump.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Btn_Jump.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Jump.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Btn_Jump.Location = New System.Drawing.Point(328, 1)
        Me.Btn_Jump.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn_Jump.Name = "Btn_Jump"
        Me.Btn_Jump.Size = New System.Drawing.Size(77, 42)
        Me.Btn_Jump.TabIndex = 65
        Me.Btn_Jump.Text = "跳转"
        Me.Btn_Jump.UseVisualStyleBackColor = False
        '
        'Lab_PageCount
        '
        Me.Lab_PageCount.ForeColor = System.Drawing.Color.Green
        Me.Lab_PageCount.Location = New System.Drawing.Point(167, 7)
        Me.Lab_PageCount.Name = "Lab_PageCount"
        Me.Lab_PageCount.Size = New System.Drawing.Size(72, 31)
        Me.Lab_PageCount.TabIndex = 67
        Me.Lab_PageCount.Text = "9999"
        Me.Lab_PageCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Lab_PageCount)
        Me.Controls.Add(Me.Btn_Jump)
        Me.Controls.Add(Me.NUD_Page)
        Me.Controls.Add(Me.Btn_Last)
        Me.Controls.Add(Me.Btn_Next)
        Me.Controls.Add(Me.Btn_Previous)
        Me.Controls.Add(Me.Btn_First)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "Pager"
        Me.Size = New System.Drawing.Size(578, 44)
        CType(Me.NUD_Page, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Previous As System.Windows.Forms.Button
    Friend WithEvents Btn_First As System.Windows.Forms.Button
    Friend WithEvents Btn_Last As System.Windows.Forms.Button
    Friend WithEvents Btn_Next As System.Windows.Forms.Button
    Friend WithEvents NUD_Page As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_Jump As System.Windows.Forms.Button
    Friend WithEvents Lab_PageCount As System.Windows.Forms.Label
End Class
End Namespace
