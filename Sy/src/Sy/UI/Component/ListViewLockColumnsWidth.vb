' Stops the user from resizing the columns of an attached ListView by cancelling every column
' width change.
Namespace Sy.UI.Component
Public Class ListViewLockColumnsWidth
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

    Private WithEvents _ListView As ListView
    Public Property ListView() As ListView
        Get
            Return _ListView
        End Get
        Set(ByVal value As ListView)
            ' The handler moves from the previous ListView to the new one, so only the current
            ' ListView stays locked.
            If Me._ListView IsNot Nothing Then
                RemoveHandler Me._ListView.ColumnWidthChanging, AddressOf Me.ListView_ColumnWidthChanging
            End If
            If value IsNot Nothing Then
                AddHandler value.ColumnWidthChanging, AddressOf Me.ListView_ColumnWidthChanging
            End If

            Me._ListView = value
        End Set
    End Property
    ''' <summary>
    ''' Pins the width to the column's current value and cancels the change. Dragging column 0 from
    ''' 100 to 150 pixels sets NewWidth back to 100. sender must be the ListView that raised the
    ''' event, because it is read as one.
    ''' </summary>
    Private Sub ListView_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs)
        Dim ListView As ListView = sender
        e.NewWidth = ListView.Columns(e.ColumnIndex).Width
        e.Cancel = True
    End Sub
End Class
End Namespace
