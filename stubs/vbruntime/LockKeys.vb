' Stand-in for My.Computer.Keyboard.CapsLock and NumLock, which Mono's Visual Basic runtime answers
' with a fixed False. As on Windows, they read the toggle bit of user32's GetKeyState, here from the
' user32 stand-in (stubs/user32), whose SendInput flips it. The rest of My.Computer.Keyboard stays
' Mono's.
Imports System.Runtime.InteropServices

Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly mKeyboard As New LockKeysKeyboard

        Public Shadows ReadOnly Property Keyboard As LockKeysKeyboard
            Get
                Return mKeyboard
            End Get
        End Property
    End Class

    Friend Class LockKeysKeyboard
        Inherits Microsoft.VisualBasic.Devices.Keyboard

        <DllImport("user32.dll")>
        Private Shared Function GetKeyState(ByVal vk As Integer) As Short
        End Function

        Public Shadows ReadOnly Property CapsLock As Boolean
            Get
                Return (GetKeyState(VirtualKeys.Code.CapsLock) And 1) <> 0
            End Get
        End Property

        Public Shadows ReadOnly Property NumLock As Boolean
            Get
                Return (GetKeyState(VirtualKeys.Code.NumLock) And 1) <> 0
            End Get
        End Property
    End Class
End Namespace
