Imports System.Runtime.InteropServices

''' <summary>
''' The window calls of user32 that frmMain makes.
''' </summary>
Public Class NativeMethods

    ''' <summary>
    ''' Four 32-bit integers in the order of the Win32 RECT, so the layout matches what user32 reads
    ''' and writes. Right and Bottom are edge coordinates, not a width and a height.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    <DllImport("user32.dll")>
    Public Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Shared Function GetForegroundWindow() As IntPtr
    End Function

    ''' <summary>
    ''' Unlike RECT, MoveWindow takes a width and a height, so a RECT's edges must become Right -
    ''' Left and Bottom - Top before they are passed here.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Shared Function MoveWindow(ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Shared Function ReleaseCapture() As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
End Class
