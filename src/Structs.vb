' Defines small value types for key settings: CellData for a grid position, MySize for a size in
' cells, and KeyStroke for a scan code with modifier flags. KeyStroke reads its stored
' "modifiers|scancode" text form in its constructors and turns itself into readable text in
' ToString.
Imports System.Drawing.Design
Imports System.Windows.Forms

Public Structure CellData
    Public Column%
    Public Row%
    Public Span%
    Public InTable As Boolean

    ''' <summary>
    ''' Span 1 and InTable True come only through this constructor; a default CellData has zeros and
    ''' False.
    ''' </summary>
    Sub New(c As Integer, r As Integer)
        Column = c
        Row = r
        Span = 1
        InTable = True
    End Sub
    Public Overrides Function ToString() As String
        Return $"{Column}, {Row}"
    End Function
End Structure
Public Structure MySize
    Public Width%
    Public Height%
    Sub New(w As Integer, h As Integer)
        Width = w
        Height = h
    End Sub
    Public Overrides Function ToString() As String
        Return $"{Width}, {Height}"
    End Function
End Structure
Public Structure KeyStroke
    Public ScanCode As Integer
    Public Modifiers As Integer

    ''' <summary>
    ''' "6|65" gives Modifiers 6 and ScanCode 65 and ignores m, while "65" takes m as Modifiers.
    ''' CInt throws for non-numeric text.
    ''' </summary>
    Sub New(v$, m%)
        Dim lIndex = v.IndexOf("|"c)
        If lIndex < 0 Then
            Modifiers = m
            ScanCode = CInt(v)
        Else
            Modifiers = CInt(v.Substring(0, lIndex))
            ScanCode = CInt(v.Substring(lIndex + 1))
        End If
    End Sub
    Sub New(v$)
        Dim lIndex = v.IndexOf("|"c)
        If lIndex < 0 Then
            Modifiers = 0
            ScanCode = CInt(v)
        Else
            Modifiers = CInt(v.Substring(0, lIndex))
            ScanCode = CInt(v.Substring(lIndex + 1))
        End If
    End Sub
    Public Function ToStoredString() As String
        Return $"{Modifiers}|{ScanCode}"
    End Function
    Public Overrides Function ToString$()
        Dim lstr$ = String.Empty
        ' Bits 1, 2, 4 and 8 add Alt, Ctrl, Shift and Win in that order. With ScanCode 0 the
        ' trailing plus is cut, so Modifiers 6 gives "Ctrl+Shift".
        If (Modifiers And 1) <> 0 Then
            lstr &= "Alt+"
        End If
        If (Modifiers And 2) <> 0 Then
            lstr &= "Ctrl+"
        End If
        If (Modifiers And 4) <> 0 Then
            lstr &= "Shift+"
        End If
        If (Modifiers And 8) <> 0 Then
            lstr &= "Win+"
        End If
        If lstr = String.Empty Then
            lstr = VirtualKeys.GetName(ScanCode)
        Else
            If ScanCode = 0 Then
                lstr = lstr.Substring(0, lstr.LastIndexOf("+"c))
            Else
                lstr &= VirtualKeys.GetName(ScanCode)
            End If
        End If
        Return lstr
    End Function
End Structure
