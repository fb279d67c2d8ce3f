' Title bar docked to the top of its container, showing the container's text, optionally followed
' by "|" and a description, with the form's icon and minimize, maximize and close images. Load
' copies the parent's Text and keeps following TextChanged, and every text change goes through
' UpdateTitle. Clicks on the images and double-clicks on the label or logo are passed to
' BaseTitleBar's handlers. AdapterUI lines the buttons up from the right edge according to the
' form's MaximizeBox and MinimizeBox, and SetTheme sets the button images and background colour.
Namespace Lanriren.UI.UserControl
''' <summary>
''' 图标标题栏
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.DefaultEvent("ClickClose")> _
Public Class IconTitleBar
    Inherits BaseTitleBar

    ''' <summary>
    ''' Placeholders shown until Load replaces _SoftName with the parent's Text.
    ''' </summary>
    Private _SoftName As String = "SoftName"
    Private _Description As String = "Desc"

    Public Sub New()
        InitializeComponent()
        Me.Dock = System.Windows.Forms.DockStyle.Top
    End Sub

    ''' <summary>
    ''' Hidden from the designer and has no setter; its value follows only the parent's Text.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Text")> _
    Public ReadOnly Property SoftName As String
        Get
            Return _SoftName
        End Get
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Text")> _
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
            UpdateTitle()
        End Set
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Control")> _
    Public ReadOnly Property Ctl_Close As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Close
        End Get
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Control")> _
    Public ReadOnly Property Ctl_Lab_Title As System.Windows.Forms.Label
        Get
            Return Lab_Title
        End Get
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Control")> _
    Public ReadOnly Property Ctl_Min As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Min
        End Get
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Control")> _
    Public ReadOnly Property Ctl_Max As Lanriren.UI.Control.PictureBox
        Get
            Return Pic_Max
        End Get
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Control")> _
    Public ReadOnly Property Ctl_Logo As System.Windows.Forms.PictureBox
        Get
            Return Pic_Logo
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the control sits on a form, in which case Load leaves Pic_Logo's image as it
    ''' is.
    ''' </summary>
    Public ReadOnly Property Logo As System.Drawing.Icon
        Get
            If Me.ParentForm Is Nothing Then
                Return Nothing
            Else
                Return Me.ParentForm.Icon
            End If
        End Get
    End Property

    Private Sub UpdateTitle()
        ' SoftName "Editor" with Description "Main" gives "Editor|Main"; an empty Description
        ' gives just "Editor".
        If _Description.Length = 0 Then
            Lab_Title.Text = _SoftName
        Else
            Lab_Title.Text = String.Format("{0}|{1}", _SoftName, _Description)
        End If
    End Sub

    ''' <summary>
    ''' The button images and the tiled background are the same for any colour; only the BackColor
    ''' of the bar and of the title label takes the argument.
    ''' </summary>
    Public Sub SetTheme(ByVal Color As System.Drawing.Color)
        Pic_Min.Image_Leave = My.Resources.Res_PrirezoTitleBar.Min_Normal
        Pic_Min.Image_MouseDown = My.Resources.Res_PrirezoTitleBar.Min_Down
        Pic_Min.Image_MouseEnter = My.Resources.Res_PrirezoTitleBar.Min_Enter
        Pic_Min.Image = Pic_Min.Image_Leave
        Pic_Max.Image_Leave = My.Resources.Res_PrirezoTitleBar.Max_Normal
        Pic_Max.Image_MouseDown = My.Resources.Res_PrirezoTitleBar.Max_Down
        Pic_Max.Image_MouseEnter = My.Resources.Res_PrirezoTitleBar.Max_Enter
        Pic_Max.Image = Pic_Max.Image_Leave
        Pic_Close.Image_Leave = My.Resources.Res_PrirezoTitleBar.Close_Normal
        Pic_Close.Image_MouseDown = My.Resources.Res_PrirezoTitleBar.Close_Down
        Pic_Close.Image_MouseEnter = My.Resources.Res_PrirezoTitleBar.Close_Enter
        Pic_Close.Image = Pic_Close.Image_Leave
        Me.BackgroundImage = My.Resources.Res_PrirezoTitleBar.bg
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Tile
        Me.BackColor = Color
        Lab_Title.BackColor = Color
    End Sub

    Private Sub Pic_Min_Click2(sender As Object, e As EventArgs) Handles Pic_Min.Click
        Pic_Min_Click(sender, e)
    End Sub

    Private Sub Pic_Max_Click2(sender As Object, e As EventArgs) Handles Pic_Max.Click
        Pic_Max_Click(sender, e)
    End Sub

    Private Sub Pic_Close_Click2(sender As Object, e As EventArgs) Handles Pic_Close.Click
        ' Close builds its own FormClosingEventArgs, with UserClosing as reason and Cancel
        ' starting False, to fit the base handler's signature.
        Pic_Close_Click_Base(sender, New System.Windows.Forms.FormClosingEventArgs(System.Windows.Forms.CloseReason.UserClosing, False))
    End Sub

    Private Sub Title_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ico As System.Drawing.Icon = Logo
        If ico IsNot Nothing Then Pic_Logo.Image = ico.ToBitmap()
        If Me.Parent IsNot Nothing Then
            ' Keeps the title in step when the parent's Text changes later.
            AddHandler Me.Parent.TextChanged, Sub(Frm As Object, Parent_e As EventArgs)
                                                  Dim ctl As System.Windows.Forms.Control = CType(Frm, System.Windows.Forms.Control)
                                                  _SoftName = ctl.Text
                                                  UpdateTitle()
                                              End Sub
            ' TextChanged fires only on later changes, so the current Text is copied once here.
            _SoftName = Me.Parent.Text
            UpdateTitle()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the label or the logo is passed to the bar's own Me_DoubleClick handler.
    ''' </summary>
    Private Sub Lab_Title_DoubleClick(sender As Object, e As EventArgs) Handles Lab_Title.DoubleClick, Pic_Logo.DoubleClick
        Me_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Places buttons right to left with 4 pixels between them: with Width 300 and 30-pixel
    ''' buttons, Close goes to 270, Max to 236 and Min to 202; a hidden Max leaves its slot to Min.
    ''' Without a form, only Close moves.
    ''' </summary>
    Public Overrides Sub AdapterUI()
        Dim x As Integer = Me.Width
        Dim spacing As Integer = 4
        x = x - Pic_Close.Width
        Pic_Close.Left = x
        x = x - spacing
        Dim frm As System.Windows.Forms.Form = Me.FindForm()
        If frm IsNot Nothing Then
            Pic_Max.Visible = frm.MaximizeBox
            If frm.MaximizeBox Then
                Pic_Max.Visible = True
                x = x - Pic_Max.Width
                Pic_Max.Left = x
                x = x - spacing
            End If
            Pic_Min.Visible = frm.MinimizeBox
            If frm.MinimizeBox Then
                x = x - Pic_Min.Width
                Pic_Min.Left = x
            End If
        End If
    End Sub
End Class
End Namespace
