Imports System.Runtime.InteropServices

''' <summary>
''' Sends key events to the foreground window through user32's SendInput. Modifier bits are those
''' of KeyStroke: 1 Alt, 2 Ctrl, 4 Shift, 8 Win.
''' </summary>
Public Module Keyboard

    Private Const INPUT_KEYBOARD As Integer = 1
    Private Const KEYEVENTF_KEYUP As Integer = 2
    Private Const KEYEVENTF_UNICODE As Integer = 4

    <StructLayout(LayoutKind.Sequential)>
    Private Structure KEYBDINPUT
        Public wVk As UShort
        Public wScan As UShort
        Public dwFlags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    ''' <summary>
    ''' The two trailing integers pad the structure to the size of Windows' INPUT union, whose
    ''' mouse member is 8 bytes longer than the keyboard one.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure INPUT
        Public type As Integer
        Public ki As KEYBDINPUT
        Public pad1 As Integer
        Public pad2 As Integer
    End Structure

    <DllImport("user32.dll", SetLastError:=True)>
    Private Function SendInput(ByVal nInputs As Integer, ByVal pInputs As INPUT(), ByVal cbSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' Keys that KeyDown pressed and KeyUp has not released yet.
    ''' </summary>
    Private mHeldKeys As New List(Of Integer)

    Private Sub Send(ByVal intVk As Integer, ByVal intScan As Integer, ByVal intFlags As Integer)
        Dim inp(0) As INPUT
        inp(0).type = INPUT_KEYBOARD
        inp(0).ki.wVk = CUShort(intVk)
        inp(0).ki.wScan = CUShort(intScan)
        inp(0).ki.dwFlags = intFlags
        SendInput(1, inp, Marshal.SizeOf(GetType(INPUT)))
    End Sub

    Public Sub KeyDown(ByVal k As Integer)
        Send(k, 0, 0)
        If Not mHeldKeys.Contains(k) Then mHeldKeys.Add(k)
    End Sub

    Public Sub KeyUp(ByVal k As Integer)
        Send(k, 0, KEYEVENTF_KEYUP)
        mHeldKeys.Remove(k)
    End Sub

    Public Sub KeyPress(ByVal k As Integer)
        Send(k, 0, 0)
        Send(k, 0, KEYEVENTF_KEYUP)
    End Sub

    Private Function ModifierKeys(ByVal m As Integer) As List(Of Integer)
        Dim lst As New List(Of Integer)
        If (m And 1) <> 0 Then lst.Add(VirtualKeys.Code.Alt)
        If (m And 2) <> 0 Then lst.Add(VirtualKeys.Code.Control)
        If (m And 4) <> 0 Then lst.Add(VirtualKeys.Code.Shift)
        If (m And 8) <> 0 Then lst.Add(VirtualKeys.Code.LeftWin)
        Return lst
    End Function

    Public Sub ModifiersDown(ByVal m As Integer)
        For Each k As Integer In ModifierKeys(m)
            Send(k, 0, 0)
        Next
    End Sub

    ''' <summary>
    ''' Releases in the reverse order of ModifiersDown.
    ''' </summary>
    Public Sub ModifiersUp(ByVal m As Integer)
        Dim lst As List(Of Integer) = ModifierKeys(m)
        lst.Reverse()
        For Each k As Integer In lst
            Send(k, 0, KEYEVENTF_KEYUP)
        Next
    End Sub

    ''' <summary>
    ''' Releases every modifier key that KeyDown still holds down.
    ''' </summary>
    Public Sub ModifiersUp()
        For Each k As Integer In mHeldKeys.ToArray()
            KeyUp(k)
        Next
    End Sub

    ''' <summary>
    ''' Types a whole word, one Unicode character at a time.
    ''' </summary>
    Public Sub SendText(ByVal t As String)
        For Each c As Char In t
            Send(0, AscW(c), KEYEVENTF_UNICODE)
            Send(0, AscW(c), KEYEVENTF_UNICODE Or KEYEVENTF_KEYUP)
        Next
    End Sub
End Module
