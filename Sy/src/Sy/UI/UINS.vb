' Provides two bases: a component whose run-mode flag starts False until SetRunMode is called, and
' a user control that handles title-bar actions for its parent form (minimize, maximize toggling,
' closing, and double-click toggling). Each action first raises a cancellable event and only then
' changes the form. The maximize and double-click actions raise a second event afterwards.
' Subclasses redraw by overriding AdapterUI, which runs on Load and on every resize after that.
Imports System.ComponentModel

Namespace Sy.UI
    ''' <summary>
    ''' UI组件基类，通过IsRunMode标记是否处于运行模式
    ''' </summary>
    Public Class ComponentBase
        Inherits System.ComponentModel.Component
        Public IsRunMode As Boolean
        Public Sub SetRunMode()
            IsRunMode = True
        End Sub
        Public Sub New()
            IsRunMode = False
        End Sub
    End Class
    ''' <summary>
    ''' 标题栏基类，处理标题栏双击以及最小化、最大化、关闭按钮的点击。
    ''' </summary>
    Public Class BaseTitleBar
        Inherits System.Windows.Forms.UserControl
        Public Event ClickClose As FormClosingEventHandler
        Public Event ClickMin As EventHandler
        '切换最大化或正常状态之后
        Public Event ClickMaxed As EventHandler
        '切换最大化或正常状态之前
        Public Event ClickMax As EventHandler
        Public Event DblClick As EventHandler
        ''' <summary>
        ''' 双击之后
        ''' </summary>
        Public Event DblClicked As EventHandler
        ''' <summary>
        ''' Re-entry guard for closing: while it is False, ClickClose is not raised and Close is not
        ''' called again.
        ''' </summary>
        Private NeverCallClosed As Boolean = True
        Private LoadOver As Boolean = False
        Friend Sub Pic_Min_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ce As New System.ComponentModel.CancelEventArgs()
            ' ClickMin is typed as EventHandler, but e is a CancelEventArgs, so a handler can cast
            ' e and set Cancel to leave the form unchanged.
            RaiseEvent ClickMin(sender, ce)
            If ce.Cancel Then Exit Sub
            Try
                Me.ParentForm.WindowState = FormWindowState.Minimized
            Catch oException As Exception
            End Try
        End Sub
        Friend Sub Pic_Max_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ce As New System.ComponentModel.CancelEventArgs()
            RaiseEvent ClickMax(sender, ce)
            If ce.Cancel Then Exit Sub
            Try
                If Me.ParentForm.WindowState = FormWindowState.Maximized Then
                    Me.ParentForm.WindowState = FormWindowState.Normal
                Else
                    Me.ParentForm.WindowState = FormWindowState.Maximized
                End If
            Catch oException As Exception
            End Try
            ' ClickMaxed receives the same args as ClickMax, after the state has been toggled.
            RaiseEvent ClickMaxed(sender, ce)
        End Sub
        Friend Sub Pic_Close_Click_Base(ByVal sender As Object, ByVal e As FormClosingEventArgs)
            If NeverCallClosed Then
                RaiseEvent ClickClose(sender, e)
            End If
            If e.Cancel Then Exit Sub
            Dim Main As System.Windows.Forms.Form = Me.ParentForm
            '结束所有程序
            If Me.ParentForm.Owner Is Nothing Then
                ' A form with no owner is treated as the main window, and the whole process ends
                ' here at once without closing other forms normally.
                Environment.Exit(0)
            Else
                ' Closes forced by the task manager or Windows shutdown proceed without Close
                ' being called again.
                If e.CloseReason = CloseReason.TaskManagerClosing OrElse e.CloseReason = CloseReason.WindowsShutDown Then Exit Sub
                If NeverCallClosed Then
                    ' Cleared around Close so that if closing the form leads back into this
                    ' method, it neither raises ClickClose again nor calls Close a second time.
                    NeverCallClosed = False
                    Me.ParentForm.Close()
                    NeverCallClosed = True
                End If
            End If
        End Sub
        Protected Friend Sub Me_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
            Dim frm As System.Windows.Forms.Form = Me.FindForm
            ' When the form has no maximize box, double-click does nothing and raises no events.
            If Not frm.MaximizeBox Then Exit Sub
            Dim ce As New System.ComponentModel.CancelEventArgs()
            RaiseEvent DblClick(sender, ce)
            If ce.Cancel Then Exit Sub
            If frm.WindowState = FormWindowState.Maximized Then
                frm.WindowState = FormWindowState.Normal
            Else
                frm.WindowState = FormWindowState.Maximized
            End If
            RaiseEvent DblClicked(sender, ce)
        End Sub
        Private Sub BaseTitleBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            AdapterUI()
            ' LoadOver is set only after the first AdapterUI call, so Resize events that arrive
            ' before Load do not run it.
            LoadOver = True
        End Sub
        Public Overridable Sub AdapterUI()

        End Sub
        Private Sub BaseTitleBar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
            '重绘标题栏
            If LoadOver Then AdapterUI()
        End Sub
    End Class
End Namespace
