' Turns the drop-shadow bit on or off in the class style of a chosen form's window class, using
' the user32 class-long calls. The DROPSHADOW setter stores the flag and passes it to the default
' WindowLong indexer. That indexer reads the style, changes one bit and writes the style back.
' Assigning Control hooks the form's Load event, which applies the stored flag again. Setting
' DROPSHADOW before Control only records the value, because the indexer does nothing while Control
' is Nothing.
Namespace Sy.UI.Component

Public Class FormClass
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

    'http://www.device-software.com/insidevc/insidevc-windowclass.html
    Public Declare Function SetClassLong Lib "user32" Alias "SetClassLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Public Declare Function GetClassLong Lib "user32" Alias "GetClassLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer

    Const GCL_STYLE = -26
    Const CS_DROPSHADOW = &H20000
    Private _Control As System.Windows.Forms.Form
    ''' <summary>
    ''' DROPSHADOW may be set before the form is assigned. The Load handler replays the stored flag
    ''' so that the real class style matches the property.
    ''' </summary>
    Public Property Control() As System.Windows.Forms.Form
        Get
            Return _Control
        End Get
        Set(ByVal v As System.Windows.Forms.Form)
            _Control = v
            If _Control IsNot Nothing Then
                AddHandler _Control.Load, Sub()
                                              DROPSHADOW = _DROPSHADOW
                                          End Sub
            End If
        End Set
    End Property
    Private _DROPSHADOW As Boolean
    Public Property DROPSHADOW() As Boolean
        Get
            Return _DROPSHADOW
        End Get
        Set(ByVal v As Boolean)
            _DROPSHADOW = v
            Me(GCL_STYLE, CS_DROPSHADOW) = v
        End Set
    End Property
    ''' <summary>
    ''' This is the default property, so Me(index, mask) reaches it. The getter is True when any bit
    ''' of the mask is set. The setter reads the class long, ORs the mask in for True or ANDs it out
    ''' for False, and writes the result back. For example, &amp;H8 with mask &amp;H20000 becomes
    ''' &amp;H20008 for True and stays &amp;H8 for False. With no form the getter returns False and
    ''' the setter does nothing.
    ''' </summary>
    Default Friend Property WindowLong(ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Boolean
        Get
            If _Control Is Nothing Then Return False
            Dim dl As Integer = GetClassLong(_Control.Handle, nIndex)
            Return (dl And dwNewLong) <> 0
        End Get
        Set(ByVal v As Boolean)
            If _Control Is Nothing Then Return
            Dim dl As Integer = GetClassLong(_Control.Handle, nIndex)
            Select Case v
                Case True : dl = dl Or dwNewLong
                Case False : dl = dl And (Not dwNewLong)
            End Select
            SetClassLong(_Control.Handle, nIndex, dl)
        End Set
    End Property
End Class
End Namespace
