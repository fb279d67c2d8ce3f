Namespace Sy.UI.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StateBar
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
        Me.Lab_Right = New System.Windows.Forms.Label()
        Me.Lab_Left = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Lab_Right
        '
        Me.Lab_Right.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_Right.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Right.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab_Right.ForeColor = System.Drawing.Color.DimGray
        Me.Lab_Right.Location = New System.Drawing.Point(195, 4)
        Me.Lab_Right.Name = "Lab_Right"
        Me.Lab_Right.Size = New System.Drawing.Size(220, 17)
        Me.Lab_Right.TabIndex = 6
        Me.Lab_Right.Text = "示例公司旗下产品 - www.vendor.example"
        Me.Lab_Right.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab_Left
        '
        Me.Lab_Left.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lab_Left.AutoSize = True
        Me.Lab_Left.ForeColor = System.Drawing.Color.Gray
        Me.Lab_Left.Location = New System.Drawing.Point(4, 3)
        Me.Lab_Left.Name = "Lab_Left"
        Me.Lab_Left.Size = New System.Drawing.Size(58, 17)
        Me.Lab_Left.TabIndex = 5
        Me.Lab_Left.Text = "UserInfo"
        Me.Lab_Left.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateBar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Lab_Right)
        Me.Controls.Add(Me.Lab_Left)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximumSize = New System.Drawing.Size(0, 24)
        Me.MinimumSize = New System.Drawing.Size(200, 24)
        Me.Name = "StateBar"
        Me.Size = New System.Drawing.Size(418, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lab_Left As System.Windows.Forms.Label
    Friend WithEvents Lab_Right As System.Windows.Forms.Label

End Class
End Namespace
