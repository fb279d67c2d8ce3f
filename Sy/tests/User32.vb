Imports System.Runtime.InteropServices

''' <summary>Reads back what the library wrote through user32 (the stand-in in stubs/).</summary>
Public Module User32
    ''' <summary>
    ''' Reads a 32-bit value stored at the given index for a window, so a test can check what the
    ''' library set on it.
    ''' </summary>
    <DllImport("user32")> Public Function GetWindowLongW(hwnd As Integer, index As Integer) As Integer
    End Function
    <DllImport("user32")> Public Function GetClassLongA(hwnd As Integer, index As Integer) As Integer
    End Function
    ''' <summary>
    ''' SendMessageW with plain Integer wParam and lParam, returning the message result as IntPtr.
    ''' </summary>
    <DllImport("user32")> Public Function SendMessageW(hwnd As IntPtr, msg As Integer, wParam As Integer, lParam As Integer) As IntPtr
    End Function
    ''' <summary>
    ''' Same SendMessageW entry point, overloaded so a test can pass an LVGROUP as lParam.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessageW")> Public Function SendMessageW(hwnd As IntPtr, msg As Integer, wParam As Integer, lParam As Sy.UI.Control.ListViewEx.NativeMethods.LVGROUP) As IntPtr
    End Function
    ''' <summary>
    ''' Both arguments are ByRef, so the call hands back two values through them besides its Integer
    ''' result.
    ''' </summary>
    <DllImport("user32")> Public Function StubLastDefWindowProc(ByRef hwnd As IntPtr, ByRef wParam As IntPtr) As Integer
    End Function
    <DllImport("user32")> Public Function StubCaptureReleases() As Integer
    End Function
End Module
