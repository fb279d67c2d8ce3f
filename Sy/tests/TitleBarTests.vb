Imports System.ComponentModel
Imports Sy.UI

Public Class TitleBarTests
    ''' <summary>
    ''' One instance of each title bar type, so most tests run every check over all four.
    ''' </summary>
    Private Shared Function Bars() As BaseTitleBar()
        Return {New Sy.UI.UserControl.TitleBar(), New Sy.UI.UserControl.SmallTitleBar(), New Sy.UI.UserControl.PrirezoTitleBar(), New Lanriren.UI.UserControl.IconTitleBar()}
    End Function

    ''' <summary>
    ''' Shows a 500 by 300 form titled App holding the bar, where MaxBox and MinBox set the form
    ''' boxes that decide which buttons the bars show.
    ''' </summary>
    Private Shared Function HostBar(Bar As BaseTitleBar, Optional MaxBox As Boolean = True, Optional MinBox As Boolean = True) As System.Windows.Forms.Form
        Dim f As New System.Windows.Forms.Form With {.Text = "App", .Width = 500, .Height = 300, .MaximizeBox = MaxBox, .MinimizeBox = MinBox}
        f.Controls.Add(Bar)
        f.Show()
        Pump()
        Return f
    End Function

    <Fact>
    Public Sub Title_ShowsParentTextAndDescription_AndFollowsTheParent()
        For Each Bar As Object In Bars()
            Bar.Description = "Beta"
            Dim f = HostBar(Bar)
            ' TitleBar and SmallTitleBar join title and description with a dash, and the other two
            ' with a vertical bar.
            Dim Sep = If(TypeOf Bar Is Sy.UI.UserControl.TitleBar OrElse TypeOf Bar Is Sy.UI.UserControl.SmallTitleBar, "-", "|")
            Dim Title = Field(Of Label)(Bar, "Lab_Title")
            Assert.Equal(DockStyle.Top, Bar.Dock)
            ' The bar docks to the top and builds its title from the parent form's Text and its
            ' own Description.
            Assert.Equal("App" & Sep & "Beta", Title.Text)
            f.Text = "Next"
            Bar.Description = ""
            ' Changing the form's Text updates the title, and an empty Description drops the
            ' separator.
            Assert.Equal("Next", Title.Text)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub AdapterUI_LaysButtonsFromTheRightAndShowsOnlyTheFormsBoxes()
        For Each Bar In Bars()
            ' With MaxBox False the maximize picture is hidden, close sits at the right edge, and
            ' minimize ends 4 pixels to the left of close.
            Dim f = HostBar(Bar, MaxBox:=False)
            Dim Close = Field(Of System.Windows.Forms.Control)(Bar, "Pic_Close")
            Assert.Equal(Bar.Width, Close.Right)
            ' SmallTitleBar is checked only for its close picture.
            If TypeOf Bar IsNot Sy.UI.UserControl.SmallTitleBar Then
                Dim Min = Field(Of System.Windows.Forms.Control)(Bar, "Pic_Min")
                Assert.False(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Max").Visible)
                Assert.Equal(Close.Left - 4, Min.Right)
            End If
            ' After the form is widened, the bar lays itself out again so that close stays at the
            ' right edge.
            f.Width = 700
            Pump()
            Assert.Equal(Bar.Width, Close.Right)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub MinMaxAndDoubleClick_ChangeTheWindowUnlessCancelled()
        Dim Bar As New Sy.UI.UserControl.TitleBar()
        Dim f = HostBar(Bar)
        Dim Events As New List(Of String)
        ' While CancelNext is True, the ClickMin handler cancels the minimize and the form stays
        ' Normal.
        Dim CancelNext = True
        AddHandler Bar.ClickMin, Sub(s, e)
                                     e.Cancel = CancelNext
                                     Events.Add("min")
                                 End Sub
        AddHandler Bar.ClickMax, Sub(s, e) Events.Add("max")
        AddHandler Bar.ClickMaxed, Sub(s, e) Events.Add("maxed")
        AddHandler Bar.DblClick, Sub(s, e) Events.Add("dbl")
        AddHandler Bar.DblClicked, Sub(s, e) Events.Add("dbled")
        Click(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Min"))
        Pump()
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        ' Max raises ClickMax before maximizing and ClickMaxed after.
        Click(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Max"))
        Pump()
        ' The window manager maximizes the window; Mono reads its WindowState back as Normal.
        Assert.True(f.Width >= Screen.PrimaryScreen.WorkingArea.Width)
        ' A title double-click while MaximizeBox is False raises nothing, and with it True it
        ' raises DblClick and DblClicked, so the list gains only one pair.
        f.MaximizeBox = False
        Fire(Field(Of Label)(Bar, "Lab_Title"), "OnDoubleClick", EventArgs.Empty)
        f.MaximizeBox = True
        Fire(Field(Of Label)(Bar, "Lab_Title"), "OnDoubleClick", EventArgs.Empty)
        CancelNext = False
        Click(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Min"))
        Pump()
        ' Once it is not cancelled, the minimize goes through.
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        ' The first min entry shows that ClickMin is raised even when its handler cancels.
        Assert.Equal({"min", "max", "maxed", "dbl", "dbled", "min"}, Events)
        f.Close()
    End Sub

    <Fact>
    Public Sub Close_RaisesClickClose_CancelKeepsTheForm_AnOwnedFormCloses()
        ' Each form gets an owner, so a close that is not cancelled only hides the form instead of
        ' ending the process.
        For Each Bar In Bars()
            Dim Owner As New System.Windows.Forms.Form()
            Dim f = HostBar(Bar)
            f.Owner = Owner
            Dim Cancel = True
            ' ClickClose is raised first, and setting its Cancel keeps the form visible.
            AddHandler Bar.ClickClose, Sub(s, e) e.Cancel = Cancel
            Click(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Close"))
            Assert.True(f.Visible)
            Cancel = False
            Click(Field(Of System.Windows.Forms.Control)(Bar, "Pic_Close"))
            Assert.False(f.Visible)
            Owner.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Close_WithoutOwnerEndsTheProcessWithCodeZero()
        ' Run starts the titlebar-close case in a child process and returns that process's exit
        ' code.
        Assert.Equal(0, ChildProcess.Run("titlebar-close"))
    End Sub

    <Fact>
    Public Sub Buttons_SwapPicturesOnEnterPressAndLeave()
        Dim Bar As New Sy.UI.UserControl.PrirezoTitleBar()
        Dim f = HostBar(Bar)
        ' Ctl_Close carries separate images for hover, press and leave.
        Dim Pic = Bar.Ctl_Close
        Dim Seen As New List(Of Image)
        For Each Name In {"OnMouseEnter", "OnMouseDown", "OnMouseLeave"}
            ' MouseDown needs MouseEventArgs, while enter and leave take plain EventArgs.
            Fire(Pic, Name, If(Name = "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0), EventArgs.Empty))
            Seen.Add(CType(Pic, PictureBox).Image)
        Next
        ' The shown image follows the events: the hover image, then the pressed image, then the
        ' leave image.
        Assert.Equal({Pic.Image_MouseEnter, Pic.Image_MouseDown, Pic.Image_Leave}, Seen)
        ' Without a leave picture, leaving shows the picture set before the hover again.
        Dim Plain As New Lanriren.UI.Control.PictureBox With {.Image = New Bitmap(4, 4), .Image_MouseEnter = New Bitmap(4, 4)}
        ' Original is kept so that a leave without Image_Leave can be checked by identity.
        Dim Original = Plain.Image
        Fire(Plain, "OnMouseEnter", EventArgs.Empty)
        Fire(Plain, "OnMouseLeave", EventArgs.Empty)
        Assert.Same(Original, CType(Plain, PictureBox).Image)
        f.Close()
    End Sub

    <Fact>
    Public Sub IconTitleBar_ShowsTheFormIconAndSetThemeColoursIt()
        Dim Bar As New Lanriren.UI.UserControl.IconTitleBar()
        ' The form's 32 by 32 icon gives the bar's logo an image.
        Dim f As New System.Windows.Forms.Form With {.Icon = New Icon(SystemIcons.Application, 32, 32)}
        f.Controls.Add(Bar)
        f.Show()
        Pump()
        Assert.NotNull(Bar.Ctl_Logo.Image)
        ' SetTheme colours both the bar and its title label, and leaves minimize showing its leave
        ' image.
        Bar.SetTheme(Color.Teal)
        Assert.Equal({Color.Teal, Color.Teal}, {Bar.BackColor, Bar.Ctl_Lab_Title.BackColor})
        Assert.Same(Bar.Ctl_Min.Image_Leave, CType(Bar.Ctl_Min, PictureBox).Image)
        f.Close()
    End Sub

    <Fact>
    Public Sub PrirezoTitleBar_RaisesDragStartAndDragOverAroundADrag()
        Dim Bar As New Sy.UI.UserControl.PrirezoTitleBar()
        Dim f = HostBar(Bar)
        Dim Events As New List(Of String)
        AddHandler Bar.Drag_Start, Sub(s, e) Events.Add("start")
        AddHandler Bar.Drag_Over, Sub(s, e) Events.Add("over")
        ' Drag's handlers are called directly, and a left-button move of 20 pixels after the press
        ' raises Drag_Start and then Drag_Over.
        Bar.Drag.MouseDown(Bar, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Bar.Drag.MouseMove(Bar, New MouseEventArgs(MouseButtons.Left, 0, 30, 10, 0))
        Assert.Equal({"start", "over"}, Events)
        f.Close()
    End Sub

    <Fact>
    Public Sub LinkPanel_OnePanelOfAGroupIsOpenAtATime()
        ' Three panels, each linked to a picture box, share the LinkPanelTag g and so form one
        ' group.
        Dim Panels = Enumerable.Range(0, 3).Select(Function(i) New Panel()).ToArray()
        Dim Pics = Panels.Select(Function(p) New Lanriren.UI.Control.PictureBox With {.LinkPanel = p, .LinkPanelTag = "g"}).ToArray()
        Dim f = Host(Pics.Cast(Of System.Windows.Forms.Control).Concat(Panels).ToArray())
        ' Clicking a picture shows its panel and hides the other panels in the group.
        Click(Pics(1))
        Assert.Equal({False, True, False}, Panels.Select(Function(p) p.Visible))
        Click(Pics(2))
        Assert.Equal({False, False, True}, Panels.Select(Function(p) p.Visible))
        ' Hiding the open panel through LinkPanelVisible is expected to make the first panel of
        ' the group visible.
        Pics(2).LinkPanelVisible = False
        Assert.Equal({True, False, False}, Panels.Select(Function(p) p.Visible))
        f.Close()
    End Sub

    <Fact>
    Public Sub StateBar_SetsAndColoursItsLabelsAndRaisesClicks()
        ' The properties are set before hosting, and they reach the left and right labels.
        Dim Bar As New Sy.UI.UserControl.StateBar With {.TextLeft = "left", .TextRight = "right", .BackColorLeft = Color.Red, .ForeColorRight = Color.Blue}
        Dim f = Host(Bar)
        Dim L = Field(Of Label)(Bar, "Lab_Left"), R = Field(Of Label)(Bar, "Lab_Right")
        Assert.Equal({"left", "right"}, {L.Text, R.Text})
        Assert.Equal({Color.Red, Color.Blue}, {L.BackColor, R.ForeColor})
        ' UserInfo writes into the left label, replacing its text.
        Bar.UserInfo = "user"
        Assert.Equal("user", L.Text)
        Dim Clicks As New List(Of Object)
        AddHandler Bar.ClickLeft, Sub(s, e) Clicks.Add(s)
        AddHandler Bar.ClickRight, Sub(s, e) Clicks.Add(s)
        Click(L)
        Click(R)
        ' ClickLeft and ClickRight pass the clicked label as the sender.
        Assert.Equal(New Object() {L, R}, Clicks)
        f.Close()
    End Sub
End Class
