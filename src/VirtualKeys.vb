''' <summary>
''' Windows virtual-key codes under the names the program uses. The values are those ScanCodeList
''' shows in its Code column.
''' </summary>
Public Class VirtualKeys

    ''' <summary>
    ''' Values follow the Windows virtual-key table, with gaps where a code has no name here. For
    ''' example, 108 lies between Add (107) and Subtract (109) and has no member, so GetName shows
    ''' it as "108".
    ''' </summary>
    Public Enum Code
        Back = 8
        Tab = 9
        Enter = 13
        ''' <summary>
        ''' Shift, Control and Alt are the codes that do not tell left from right, unlike ShiftLeft
        ''' to AltRight (160 to 165). Keyboard.ModifierKeys sends these three but LeftWin for Win,
        ''' since no side-neutral Win code is listed.
        ''' </summary>
        Shift = 16
        Control = 17
        Alt = 18
        Pause = 19
        CapsLock = 20
        Escape = 27
        Space = 32
        Page_Up = 33
        Page_Down = 34
        ''' <summary>
        ''' End and Decimal are VB keywords, hence the brackets; the member names are still End and
        ''' Decimal, and GetName returns those.
        ''' </summary>
        [End] = 35
        Home = 36
        Left = 37
        Up = 38
        Right = 39
        Down = 40
        PrintScreen = 44
        Insert = 45
        Delete = 46
        ''' <summary>
        ''' Digit and letter keys use the codes of their upper-case characters: Key0 to Key9 are 48
        ''' to 57 ('0' to '9'), and A to Z are 65 to 90 ('A' to 'Z').
        ''' </summary>
        Key0 = 48
        Key1 = 49
        Key2 = 50
        Key3 = 51
        Key4 = 52
        Key5 = 53
        Key6 = 54
        Key7 = 55
        Key8 = 56
        Key9 = 57
        A = 65
        B = 66
        C = 67
        D = 68
        E = 69
        F = 70
        G = 71
        H = 72
        I = 73
        J = 74
        K = 75
        L = 76
        M = 77
        N = 78
        O = 79
        P = 80
        Q = 81
        R = 82
        S = 83
        T = 84
        U = 85
        V = 86
        W = 87
        X = 88
        Y = 89
        Z = 90
        LeftWin = 91
        RightWin = 92
        Application = 93
        Numpad0 = 96
        Numpad1 = 97
        Numpad2 = 98
        Numpad3 = 99
        Numpad4 = 100
        Numpad5 = 101
        Numpad6 = 102
        Numpad7 = 103
        Numpad8 = 104
        Numpad9 = 105
        Multiply = 106
        Add = 107
        Subtract = 109
        [Decimal] = 110
        Divide = 111
        F1 = 112
        F2 = 113
        F3 = 114
        F4 = 115
        F5 = 116
        F6 = 117
        F7 = 118
        F8 = 119
        F9 = 120
        F10 = 121
        F11 = 122
        F12 = 123
        F13 = 124
        F14 = 125
        F15 = 126
        F16 = 127
        F17 = 128
        F18 = 129
        F19 = 130
        F20 = 131
        F21 = 132
        F22 = 133
        F23 = 134
        F24 = 135
        NumLock = 144
        ScrollLock = 145
        ShiftLeft = 160
        ShiftRight = 161
        ControlLeft = 162
        ControlRight = 163
        AltLeft = 164
        AltRight = 165
        BrowserBack = 166
        BrowserForward = 167
        BrowserRefresh = 168
        BrowserStop = 169
        BrowserSearch = 170
        BrowserFavorites = 171
        BrowserHome = 172
        VolumeMute = 173
        VolumeDown = 174
        VolumeUp = 175
        MediaNextTrack = 176
        MediaPreviousTrack = 177
        MediaStop = 178
        MediaPlayPause = 179
        LaunchMail = 180
        SelectMedia = 181
        LaunchApplication1 = 182
        LaunchApplication2 = 183
        SemiColon = 186
        Equal = 187
        Comma = 188
        Minus = 189
        FullStop = 190
        Slash = 191
        GraveAccent = 192
        LeftBracket = 219
        Backslash = 220
        RightBracket = 221
        Apostrophe = 222
        Oem102 = 226
    End Enum

    ''' <summary>
    ''' The name of a code, or the number itself when the code has no name here.
    ''' </summary>
    Public Shared Function GetName(ByVal intCode As Integer) As String
        ' IsDefined accepts the Integer because it matches the enum's underlying type. Every value
        ' here has a single name, so GetName(65) gives "A", while GetName(108) falls through to
        ' "108".
        If [Enum].IsDefined(GetType(Code), intCode) Then Return [Enum].GetName(GetType(Code), intCode)
        Return CStr(intCode)
    End Function
End Class
