' Turns border, sizing-frame and edge bits on or off in a form's window style and extended window
' style, using GetWindowLongW and SetWindowLongW. Each Boolean property stores its value in a
' backing member and pushes it through the default WindowLong indexer, which reads the style, sets
' or clears one mask and writes it back. Assigning Control hooks the form's Load event to replay
' all five stored values. Values set before Control is assigned are ignored by the indexer at that
' time, but this replay still applies them.
Imports System.Runtime.InteropServices
Namespace Sy.UI.Component

Public Class FormStyleEx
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

    <DllImport("user32", EntryPoint:="SetWindowLongW", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function SetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    End Function
    <DllImport("user32", EntryPoint:="GetWindowLongW", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function GetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    End Function
    ''' <summary>
    ''' GWL_STYLE selects the ordinary window style, which Border and SizeBox change. GWL_EX_STYLE
    ''' selects the extended style, which the three edge properties change.
    ''' </summary>
    Const GWL_STYLE = -16
    Const GWL_EX_STYLE = -20
    Const WS_BORDER = &H800000&
    Const WS_SIZEBOX = &H40000&

    Const WS_EX_CLIENTEDGE = &H200&
    Const WS_EX_WINDOWEDGE = &H100&
    Const WS_EX_STATICEDGE = &H20000&
    Private _Control As System.Windows.Forms.Form
    Public Property Control() As System.Windows.Forms.Form
        Get
            Return _Control
        End Get
        Set(ByVal v As System.Windows.Forms.Form)
            _Control = v
            If _Control IsNot Nothing Then
                ' Every property is written here, not only those set to True, so a False value
                ' clears its bit. A form that starts with a sizing frame loses it on Load unless
                ' SizeBox is True.
                AddHandler _Control.Load, Sub()
                                              Border = _Border
                                              SizeBox = _SizeBox
                                              ClientEdge = _ClientEdge
                                              WindowEdge = _WindowEdge
                                              StaticEdge = _StaticEdge
                                          End Sub
            End If
        End Set
    End Property

    Private _Border As Boolean

    Public Property Border() As Boolean
        Set(ByVal value As Boolean)
            _Border = value
            Me(GWL_STYLE, WS_BORDER) = value
        End Set
        Get
            Return _Border
        End Get
    End Property
    Private _SizeBox As Boolean
    Public Property SizeBox() As Boolean
        Get
            Return _SizeBox
        End Get
        Set(ByVal v As Boolean)
            _SizeBox = v
            Me(GWL_STYLE, WS_SIZEBOX) = v
        End Set
    End Property
 
     
    Private _ClientEdge As Boolean
    Public Property ClientEdge() As Boolean
        Get
            Return _ClientEdge
        End Get
        Set(ByVal v As Boolean)
            _ClientEdge = v
            Me(GWL_EX_STYLE, WS_EX_CLIENTEDGE) = v
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other backing members this one is an auto-property, but it is read and written in
    ''' the same way.
    ''' </summary>
    Private Property _WindowEdge As Boolean
    Public Property WindowEdge() As Boolean
        Get
            Return _WindowEdge
        End Get
        Set(ByVal v As Boolean)
            _WindowEdge = v
            Me(GWL_EX_STYLE, WS_EX_WINDOWEDGE) = v
        End Set
    End Property
    Private _StaticEdge As Boolean
    Public Property StaticEdge() As Boolean
        Get
            Return _StaticEdge
        End Get
        Set(ByVal v As Boolean)
            _StaticEdge = v
            Me(GWL_EX_STYLE, WS_EX_STATICEDGE) = v
        End Set
    End Property
    ''' <summary>
    ''' This is the default property, reached as Me(index, mask). The getter is True when any bit of
    ''' the mask is set in the style. The setter reads, modifies and writes the style. For example,
    ''' with extended style &amp;H300 and mask &amp;H200, False gives &amp;H300 And Not &amp;H200 =
    ''' &amp;H100, and True leaves &amp;H300. With no form the getter returns False and the setter
    ''' does nothing, so only the stored field changes.
    ''' </summary>
    Default Friend Property WindowLong(ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Boolean
        Get
            If _Control Is Nothing Then Return False
            Dim dl As Integer = GetWindowLong(_Control.Handle, nIndex)
            Return (dl And dwNewLong) <> 0
        End Get
        Set(ByVal v As Boolean)
            If _Control Is Nothing Then Return
            Dim dl As Integer = GetWindowLong(_Control.Handle, nIndex)
            Select Case v
                Case True : dl = dl Or dwNewLong
                Case False : dl = dl And (Not dwNewLong)
            End Select
            SetWindowLong(_Control.Handle, nIndex, dl)
        End Set
    End Property
End Class
End Namespace
