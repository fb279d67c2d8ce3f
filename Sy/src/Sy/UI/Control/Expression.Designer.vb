Namespace Sy.UI.Control
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class Expression
        Inherits System.Windows.Forms.PictureBox

    End Class
End Namespace
