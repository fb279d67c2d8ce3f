' Lets the user move a form by dragging a control on it. The Control setter moves the MouseDown
' and MouseMove handlers from the old control to the new one. MouseDown records where the button
' was pressed. MouseMove then hands the containing form to the system drag-move command once the
' left button has moved more than one pixel. Before, Drag and After wrap each move and share one
' CancelEventArgs, so a Before handler can cancel the move. InvokeDrag starts the same move
' without any mouse event.
Namespace Sy.UI.Component
Public Class FormDrag
    Inherits System.ComponentModel.Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows 窗体设计器所必需的
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        '该调用是组件设计器所必需的。
        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        components = New System.ComponentModel.Container
    End Sub

    Private Declare Function DefWindowProc Lib "user32.dll" Alias "DefWindowProcA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    Private Declare Function ReleaseCapture Lib "user32.dll" Alias "ReleaseCapture" () As Long
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const SC_DRAGMOVE As Integer = &HF012
    ''' <summary>
    ''' Holds the press point in the control's client coordinates. Later MouseMove positions from
    ''' the same control are measured against it.
    ''' </summary>
    Private m_ptDragStart As Point = New Point(0, 0)
    Private WithEvents _Control As System.Windows.Forms.Control
    Public Property Control As System.Windows.Forms.Control
        Set(ByVal value As System.Windows.Forms.Control)
            If Me._Control IsNot Nothing Then
                RemoveHandler Me._Control.MouseMove, AddressOf MouseMove
                RemoveHandler Me._Control.MouseDown, AddressOf MouseDown
            End If
            If value IsNot Nothing Then
                AddHandler value.MouseDown, AddressOf MouseDown
                AddHandler value.MouseMove, AddressOf MouseMove
            End If
            Me._Control = value
        End Set
        Get
            Return Me._Control
        End Get
    End Property
    Public Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        m_ptDragStart = e.Location
    End Sub
    Public Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Before fires on every left-button move, even when the move is too small to drag.
        ' Cancelling it skips both the drag and After.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return
        Dim ce As New System.ComponentModel.CancelEventArgs
        RaiseEvent Before(sender, ce)
        If ce.Cancel = True Then Return
        Dim pt As Point = Me._Control.FindForm.Location
        Dim x As Integer = e.X - m_ptDragStart.X
        Dim y As Integer = e.Y - m_ptDragStart.Y
        ' A move of more than one pixel on either axis starts a drag. A press at (10,10) followed
        ' by a move to (12,10) gives x = 2 and drags, while a move to (11,11) gives 1 and 1 and
        ' does not. After still fires when no drag happens.
        If Math.Abs(x) > 1 OrElse Math.Abs(y) > 1 Then OnDrag(sender, ce)
        RaiseEvent After(sender, ce)
    End Sub
    Public Event Before As EventHandler
    Public Event Drag As EventHandler
    Public Event After As EventHandler
    Public Sub InvokeDrag()
        OnDrag(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Drag is raised before the move starts. InvokeDrag passes Nothing, so its handlers receive no
    ''' CancelEventArgs. Mouse capture is released first, and then the default window procedure is
    ''' sent the drag-move system command for the form that contains Control.
    ''' </summary>
    Private Sub OnDrag(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Drag(sender, CType(e, System.ComponentModel.CancelEventArgs))
        Dim Handle As IntPtr = Me._Control.FindForm.Handle
        ReleaseCapture()
        DefWindowProc(Handle, WM_SYSCOMMAND, SC_DRAGMOVE, IntPtr.Zero)
    End Sub
End Class
End Namespace
