Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' This class is used to translate a virtual key code to its unicode character(s).
''' </summary>
Public Class KeyCodeTranslator
#Region "DLL Function Imports"

	<DllImport("user32.dll", EntryPoint:="ToUnicodeEx", ExactSpelling:=True, CharSet:=CharSet.Unicode)>
	Private Shared Function ToUnicodeEx(ByVal wVirtKey As UInteger, ByVal wScanCode As UInteger, ByVal lpKeyState As Byte(), ByVal pwszBuff As StringBuilder, ByVal cchBuff As Integer, ByVal wFlags As UInteger, ByVal dwhkl As IntPtr) As Integer

	End Function

	<DllImport("user32.dll", EntryPoint:="GetKeyboardLayout", ExactSpelling:=True)>
	Private Shared Function GetKeyboardLayout(ByVal threadId As UInteger) As IntPtr
		' No implementation necessary
	End Function

	<DllImport("user32.dll", EntryPoint:="GetKeyboardState", ExactSpelling:=True)>
	Public Shared Function GetKeyboardState(ByVal keyStates As Byte()) As Boolean
		' No implementation necessary
	End Function

	<DllImport("user32.dll", EntryPoint:="GetWindowThreadProcessId", ExactSpelling:=True)>
	Private Shared Function GetWindowThreadProcessId(ByVal hWindow As IntPtr, <Out> ByRef processId As UInteger) As UInteger
		' No implementation necessary
	End Function

	<DllImport("user32.dll", EntryPoint:="GetForegroundWindow", SetLastError:=True)>
	Private Shared Function GetForegroundWindow() As IntPtr
		' No implementation necessary
	End Function

#End Region

	''' <summary>
	''' Gets the ID of the current keyboard layout.
	''' </summary>
	''' <returns>The ID of the current keyboard layout.</returns>
	Public Shared Function GetCurrentLayoutID() As IntPtr
		Dim processId As UInteger
		' Uses the layout of the thread that owns the foreground window rather than this program's
		' own thread, so keys follow the layout of the application being typed into. The process
		' ID output is not used.
		Return GetKeyboardLayout(GetWindowThreadProcessId(GetForegroundWindow(), processId))
	End Function

	''' <summary>
	''' Gets the Unicode character(s) belonging to the given virtual key code.
	''' </summary>
	''' <param name="intKeyCode">The virtual key code whose Unicode value has to be retrieved.</param>
	''' <returns>The text corresponding to the given key.</returns>
	Public Shared Function GetKeyText(ByVal intKeyCode As Integer) As String
		Return GetKeyText(intKeyCode, False, False)
	End Function

	''' <summary>
	''' Gets the Unicode character(s) belonging to the given virtual key code.
	''' </summary>
	''' <param name="intKeyCode">The virtual key code whose Unicode value has to be retrieved.</param>
	''' <param name="blnShiftState">If the SHIFT key is pressed or not.</param>
	''' <param name="blnCapsLockState">If the CAPS LOCK key is pressed or not.</param>
	''' <returns>The text correspinding to the given combination of key, SHIFF and CAPS LOCK state.</returns>
	Public Shared Function GetKeyText(ByVal intKeyCode As Integer, ByVal blnShiftState As Boolean, ByVal blnCapsLockState As Boolean) As String
		Dim ptrLayoutId As IntPtr = GetCurrentLayoutID()
		Dim strKey As String = String.Empty
		' One byte per virtual key (0 to 255). All zeros means no modifier is down and no toggle
		' is on.
		Dim bytKeyState(255) As Byte

		' The high bit 0x80 marks a key as pressed.
		If blnShiftState = True Then bytKeyState(VirtualKeys.Code.Shift) = &H80
		' The low bit 1 marks a toggle key as on.
		If blnCapsLockState = True Then bytKeyState(VirtualKeys.Code.CapsLock) = 1

		Dim stbKey As New System.Text.StringBuilder(8)
		Dim intResult As Integer = KeyCodeTranslator.ToUnicodeEx(intKeyCode, intKeyCode, bytKeyState, stbKey, stbKey.Capacity, 0, ptrLayoutId)

		' Zero means the key has no character in this layout, and a negative result (dead key) has
		' none to show yet: both leave the empty string.
		If intResult = 0 Then
			strKey = String.Empty
		ElseIf intResult >= 1 Then
			strKey = stbKey.ToString()
		End If

		Return strKey
	End Function
End Class
