Namespace Sy.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MsgboxContent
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
        Me.Mypanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuspendLayout()
        '
        'Mypanel
        '
        Me.Mypanel.AutoScroll = True
        Me.Mypanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Mypanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Mypanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.Mypanel.Location = New System.Drawing.Point(0, 0)
        Me.Mypanel.Margin = New System.Windows.Forms.Padding(0)
        Me.Mypanel.Name = "Mypanel"
        Me.Mypanel.Size = New System.Drawing.Size(470, 352)
        Me.Mypanel.TabIndex = 15
        Me.Mypanel.WrapContents = False
        '
        'MsgboxContent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Mypanel)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "MsgboxContent"
        Me.Size = New System.Drawing.Size(470, 352)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Mypanel As System.Windows.Forms.FlowLayoutPanel

End Class
End Namespace
