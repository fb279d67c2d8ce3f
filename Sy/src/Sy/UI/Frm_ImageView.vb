Namespace Sy.UI
Public Class Frm_ImageView
    Private image As Image
    Private OwnerForm As IWin32Window
#Region "单例模式"
    Private Shared _Instance As Frm_ImageView = New Frm_ImageView
    Public Shared ReadOnly Property Instance As Frm_ImageView
        Get
            Return _Instance
        End Get
    End Property

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

#End Region

    Private Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Stores the picture and owner, then shows the viewer modally at the picture's size.
    ''' </summary>
    Public Overloads Sub Show(ByVal Owner As IWin32Window, ByVal image As Image)
        Me.image = image
        Me.OwnerForm = Owner
        ShowAtImageSize()
    End Sub
    Private Sub ShowAtImageSize()
        Myimg.Image = Me.image
        ' Mono sizes an auto-size picture box only when its parent lays out.
        Panel1.PerformLayout()
        ' Caps the form at the primary screen's size.
        Me.MaximumSize = New Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
        ' Myimg auto-sizes to the picture, so the form takes the picture's natural size within the
        ' cap. Mono does not apply MaximumSize itself, so the form would centre at the uncapped size.
        Me.Width = Math.Min(Myimg.Width, Me.MaximumSize.Width)
        Me.Height = Math.Min(Myimg.Height, Me.MaximumSize.Height)
        ShowDialog(Me.OwnerForm)
    End Sub
End Class
End Namespace
