Imports System.ComponentModel
Namespace Sy.UI.Component
Public Class CloseButton
    Inherits System.ComponentModel.Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        MyClass.New()
        ' Joining the container lets the host's components list dispose this component.
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        Me.InitializeComponent()
    End Sub

    'Component overrides dispose to clean up the component list.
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

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

    Public Enum Modes
        [Auto]
        [FormClose]
        [AppExit]
    End Enum
    Private WithEvents MControl As System.Windows.Forms.Control
    Public Property Control As System.Windows.Forms.Control
        Set(value As System.Windows.Forms.Control)
            MControl = value
        End Set
        Get
            Return MControl
        End Get
    End Property
    ''' <summary>
    ''' Filled from Control.FindForm on first use and never refreshed, so later moving Control to
    ''' another form has no effect.
    ''' </summary>
    Dim _Form As System.Windows.Forms.Form
    Private ReadOnly Property Form As System.Windows.Forms.Form
        Get
            If _Form Is Nothing Then
                _Form = Me.Control.FindForm
            End If
            Return _Form
        End Get
    End Property
    Property Mode As Modes = Modes.Auto
    Private Sub Click(sender As Object, e As EventArgs) Handles MControl.Click
        Select Case Mode
            Case CloseButton.Modes.Auto
                ' Owned forms are closed. A form without an owner ends the whole process with exit
                ' code 0. Control must be on a form when clicked.
                If Form.Owner IsNot Nothing Then
                    Form.Close()
                Else
                    Environment.Exit(0)
                End If
            Case CloseButton.Modes.FormClose
                Form.Close()
            Case CloseButton.Modes.AppExit
                Environment.Exit(0)
            Case Else
                ' Reached only by a Mode value cast from an integer outside the enum.
                Throw New ArgumentException(NameOf(Mode) & " = " & Mode.ToString())
        End Select
    End Sub
End Class
End Namespace
