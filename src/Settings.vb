' Persists window geometry, a hotkey bar item list and a flat set of string-valued options in one
' INI file, through an IniFile instance created and loaded by the constructor. Form methods derive
' their key names from the form's name minus its first three characters, stored in the section
' given to the constructor. The hotkey bar lives in its own section named after the application
' title. Read pulls every option into public string fields with defaults, and Save writes fields
' back and then persists the file, so changes to the fields are lost unless Save is called.
Option Explicit On
Option Strict On

Public Class Settings

    Property RemoteVersionLink As String = "https://updates.example/vkb/vkb_version.txt"
    Property RegistryStartupValueName As String = "TSVirtualKeyboard"

    Property SNG As String = "SNG_PLACEHOLDER"

    Const mstrLocation As String = "WindowLocation"
    Const mstrRectangle As String = "WindowRectangle"
    Const mstrWindowState As String = "WindowState"

    ''' <summary>
    ''' Holds the parsed INI contents in memory; WriteKey calls only change this copy until
    ''' cIni.Save runs inside Save.
    ''' </summary>
    Dim cIni As IniFile
    Dim mstrFile As String
    Dim mstrSection As String

    ''' <summary>
    ''' Appended to gstrApplicationTitle to form the hotkey bar section name, so the leading space
    ''' separates the two words.
    ''' </summary>
    Const mstrToolbar As String = " Hotkey Bar"

    Const _TitleBarVisible As String = "TitleBarVisible"
    Const _HotkeyBarVisible As String = "HotkeyBarVisible"
    Const _Opacity As String = "Opacity"
    Const _NumericKeyPadVisible As String = "NumericKeyPadVisible"
    Const _MoreControlsVisible As String = "MoreControlsVisible"
    Const _StartWithWindows As String = "StartWithWindows"
    Const _PlaySound As String = "PlaySound"
    Const _ClickMode As String = "ClickMode"
    Const _HoverDuration As String = "HoverDuration"
    Const _KeyboardPanelWidth As String = "KeyboardPanelWidth"
    Const _HotkeyBarPanelHeight As String = "HotkeyBarPanelHeight"
    Const _AutoCompleteSide As String = "AutoCompleteSide"
    Const _AutoCompleteOrientation As String = "AutoCompleteOrientation"
    Const _AutoCompleteVisible  As String = "AutoCompleteVisible"
    Const _AutoCompleteMainListVisible As String = "AutoCompleteMainListVisible"
    Const _AutoCompleteHistoryListVisible As String = "AutoCompleteHistoryListVisible"
    Const _KeyboardLayoutWatchrSpeed As String = "KeyboardLayoutWatchrSpeed"
    Const _WindowHandleCaptureSpeed As String = "WindowHandleCaptureSpeed"
    Const _MoveCursor As String = "MoveCursor"
    Const _KeyboardFile As String = "KeyboardFile"
    Const _EditorKeyboardPanelWidth As String = "EditorKeyboardPanelWidth"
    Const _HotkeyBarFile As String = "HotkeyBarFile"
    Const _ActiveBorder As String = "ActiveBorder"


    ''' <summary>
    ''' Option values are kept as raw strings exactly as stored, such as "1"/"0" flags or "773" for
    ''' a width; callers convert them.
    ''' </summary>
    Public Opacity As String
    Public HotkeyBarVisible As String
    Public NumericKeyPadVisible As String
    Public MoreControlsVisible As String
    Public TitleBarVisible As String
    Public StartWithWindows As String
    Public PlaySound As String
    Public ClickMode As String
    Public HoverDuration As String
    Public KeyboardPanelWidth As String
    Public HotkeyBarPanelHeight As String
    Public AutoCompleteSide As String
    Public AutoCompleteOrientation As String
    Public AutoCompleteVisible As String
    Public AutoCompleteMainListVisible As String
    Public AutoCompleteHistoryListVisible As String
    Public KeyboardLayoutWatchrSpeed As String
    Public WindowHandleCaptureSpeed As String
    Public MoveCursor As String
    Public KeyboardFile As String
    Public EditorKeyboardPanelWidth As String

    Public HotkeyBarFile As String
    Public ActiveBorder As String

    Public SN As String

    Public Sub New(strFile As String, strSection As String)
        mstrFile = strFile
        mstrSection = strSection
        ' The file is loaded immediately, so every Read* method works on its contents as of
        ' construction.
        cIni = New IniFile(mstrFile)
        cIni.Read(mstrFile)
    End Sub


    Public Sub ReadFormLocation(frm As Form)
        ' The stored value is "left|top"; the form's current position is the default, so a missing
        ' key leaves the form where it is. For a form named "frmMain" the key is
        ' "MainWindowLocation".
        Dim p As String() = cIni.ReadKey(mstrSection, frm.Name.Substring(3) + mstrLocation, CStr(frm.Left) + "|" + CStr(frm.Top)).Split("|"c)
        Dim x As Integer = CInt(p(0))
        Dim y As Integer = CInt(p(1))

        ' Negative coordinates are clamped to zero so the form cannot be restored off the left or
        ' top edge.
        If x < 0 Then
            x = 0
        End If

        If y < 0 Then
            y = 0
        End If

        frm.Left = x
        frm.Top = y
    End Sub

    Public Sub SaveFormLocation(frm As Form)
        cIni.WriteKey(mstrSection, frm.Name.Substring(3) + mstrLocation, CStr(frm.Left) + "|" + CStr(frm.Top))
    End Sub

    Public Sub ReadFormRectangle(frm As Form)
        ReadFormRectangle(frm, "0|0|600|400")
    End Sub
    Public Sub ReadFormRectangle(frm As Form, strDefault As String)
        ' ":" serves as a sentinel for a missing key, because a valid stored rectangle is always
        ' "|"-separated.
        Dim s As String = cIni.ReadKey(mstrSection, frm.Name.Substring(3) + mstrRectangle, ":")
        If s = ":" Then
            s = strDefault
        End If

        ' The value must have four numeric parts, "left|top|width|height"; fewer parts or
        ' non-numeric text throws here.
        Dim p As String() = s.Split("|"c)
        Dim x As Integer = CInt(p(0))
        Dim y As Integer = CInt(p(1))

        If x < 0 Then
            x = 0
        End If

        If y < 0 Then
            y = 0
        End If

        frm.Left = x
        frm.Top = y
        frm.Width = CInt(p(2))
        frm.Height = CInt(p(3))
    End Sub
    Public Sub SaveFormRectangle(frm As Form)
        ' Bounds are saved only in the normal, visible state, so minimized or maximized sizes
        ' never replace the restored rectangle.
        If frm.WindowState = FormWindowState.Normal AndAlso frm.Visible Then
            Dim strText As String = CStr(frm.Left) + "|" + CStr(frm.Top) + "|" + CStr(frm.Width) + "|" + CStr(frm.Height)
            cIni.WriteKey(mstrSection, frm.Name.Substring(3) + mstrRectangle, strText)
        End If
    End Sub

    Public Sub ReadFormWindowState(frm As Form)
        ' The default 0 is FormWindowState.Normal.
        frm.WindowState = CType(CInt(cIni.ReadKey(mstrSection, frm.Name.Substring(3) + mstrWindowState, CStr(0))), FormWindowState)
    End Sub
    Public Sub ReadFormWindowState(frm As Form, eDefault As FormWindowState)
        frm.WindowState = CType(CInt(cIni.ReadKey(mstrSection, frm.Name.Substring(3) + mstrWindowState, CStr(CInt(eDefault)))), FormWindowState)
    End Sub
    Public Sub SaveFormWindowState(frm As Form)
        ' Minimized is never stored, so the next start opens the form normal or maximized instead
        ' of minimized.
        If frm.WindowState <> FormWindowState.Minimized Then
            cIni.WriteKey(mstrSection, frm.Name.Substring(3) + mstrWindowState, CStr(CInt(frm.WindowState)))
        End If
    End Sub


    Public Function GetHotkeyBar() As List(Of String)
        Dim strKeyboardsSectionName As String = gstrApplicationTitle + mstrToolbar
        Dim lst As New List(Of String)

        Dim sec As IniFile.Section = cIni.GetSection(strKeyboardsSectionName)
        ' With no hotkey bar section yet, a built-in list is returned. Each item is a
        ' "|"-separated record and "-" entries act as separators.
        If sec Is Nothing Then
            lst.Add("5\-1|\1|1|0||Switch input language")
            lst.Add("-")
            lst.Add("2\88|\2|1|0||Cut")
            lst.Add("2\67|\3|1|0||Copy")
            lst.Add("2\86|\4|1|0||Paste")
            lst.Add("-")
            lst.Add("2\90|\5|1|0||Undo")
            lst.Add("2\89|\6|1|0||Redo")
            lst.Add("-")
            lst.Add("0\174|\7|1|0||Volume down")
            lst.Add("0\175|\8|1|0||Volume Up")
            lst.Add("0\173|\9|1|0||Volume mute")
            lst.Add("-")
        Else
            For Each key As IniFile.Key In sec.Keys
                ' Commented-out keys are skipped, and each stored value is passed through
                ' cFunc.ConvertVariablePathToReal before being returned.
                If key.Commented = False Then
                    lst.Add(cFunc.ConvertVariablePathToReal(key.Value))
                End If
            Next key
        End If

        Return lst
    End Function

    Public Sub SaveHotkeyBar(strItems As List(Of String))
        Dim strKeyboardsSectionName As String = gstrApplicationTitle + mstrToolbar

        ' The section is dropped first so items removed from the list do not linger under old key
        ' numbers.
        cIni.DeleteSection(strKeyboardsSectionName)

        Dim Index As Integer
        For Each strItem As String In strItems
            ' Keys are numbered from 1 in list order, so three items become keys "1", "2" and "3"
            ' and reading back keeps the order.
            Index += 1
            cIni.WriteKey(strKeyboardsSectionName, Index.ToString, strItem)
        Next

        ' Save also writes every option field, so the current field values are persisted together
        ' with the bar.
        Save()
    End Sub

    Public Sub Read()
        ' Each field falls back to the given default when its key is absent, for example Opacity
        ' becomes "100".
        Opacity = cIni.ReadKey(mstrSection, _Opacity, "100")

        HotkeyBarVisible = cIni.ReadKey(mstrSection, _HotkeyBarVisible, "1")
        NumericKeyPadVisible = cIni.ReadKey(mstrSection, _NumericKeyPadVisible, "1")
        MoreControlsVisible = cIni.ReadKey(mstrSection, _MoreControlsVisible, "1")
        TitleBarVisible = cIni.ReadKey(mstrSection, _TitleBarVisible, "1")
        StartWithWindows = cIni.ReadKey(mstrSection, _StartWithWindows, "0")
        PlaySound = cIni.ReadKey(mstrSection, _PlaySound, "1")
        ClickMode = cIni.ReadKey(mstrSection, _ClickMode, "0")
        HoverDuration = cIni.ReadKey(mstrSection, _HoverDuration, "25")

        KeyboardPanelWidth = cIni.ReadKey(mstrSection, _KeyboardPanelWidth, "773")
        HotkeyBarPanelHeight = cIni.ReadKey(mstrSection, _HotkeyBarPanelHeight, "32")

        AutoCompleteSide = cIni.ReadKey(mstrSection, _AutoCompleteSide, "0")
        AutoCompleteOrientation = cIni.ReadKey(mstrSection, _AutoCompleteOrientation, "0")
        AutoCompleteVisible = cIni.ReadKey(mstrSection, _AutoCompleteVisible, "1")
        AutoCompleteMainListVisible = cIni.ReadKey(mstrSection, _AutoCompleteMainListVisible, "1")
        AutoCompleteHistoryListVisible = cIni.ReadKey(mstrSection, _AutoCompleteHistoryListVisible, "1")

        KeyboardLayoutWatchrSpeed = cIni.ReadKey(mstrSection, _KeyboardLayoutWatchrSpeed, "1000")
        WindowHandleCaptureSpeed = cIni.ReadKey(mstrSection, _WindowHandleCaptureSpeed, "400")
        MoveCursor = cIni.ReadKey(mstrSection, _MoveCursor, "0")
        KeyboardFile = cIni.ReadKey(mstrSection, _KeyboardFile, gstrDefaultKeyboard)
        EditorKeyboardPanelWidth = cIni.ReadKey(mstrSection, _EditorKeyboardPanelWidth, "905")

        HotkeyBarFile = cIni.ReadKey(mstrSection, _HotkeyBarFile, gstrDefaultHotkeyBar)
        ActiveBorder = cIni.ReadKey(mstrSection, _ActiveBorder, "0")

        SN = cIni.ReadKey(mstrSection, "SN", String.Empty)
        ' The current RemoteVersionLink acts as the default, so a value in the file overrides the
        ' built-in one.
        RemoteVersionLink = cIni.ReadKey(mstrSection, "RemoteVersionLink", RemoteVersionLink)
    End Sub

    Public Sub Save()
        cIni.WriteKey(mstrSection, _Opacity, Opacity)
        cIni.WriteKey(mstrSection, _HotkeyBarVisible, HotkeyBarVisible)
        cIni.WriteKey(mstrSection, _NumericKeyPadVisible, NumericKeyPadVisible)
        cIni.WriteKey(mstrSection, _MoreControlsVisible, MoreControlsVisible)
        cIni.WriteKey(mstrSection, _TitleBarVisible, TitleBarVisible)
        cIni.WriteKey(mstrSection, _StartWithWindows, StartWithWindows)
        cIni.WriteKey(mstrSection, _PlaySound, PlaySound)
        cIni.WriteKey(mstrSection, _ClickMode, ClickMode)
        cIni.WriteKey(mstrSection, _HoverDuration, HoverDuration)

        cIni.WriteKey(mstrSection, _KeyboardPanelWidth, KeyboardPanelWidth)
        cIni.WriteKey(mstrSection, _HotkeyBarPanelHeight, HotkeyBarPanelHeight)

        cIni.WriteKey(mstrSection, _AutoCompleteSide, AutoCompleteSide)
        cIni.WriteKey(mstrSection, _AutoCompleteOrientation, AutoCompleteOrientation)
        cIni.WriteKey(mstrSection, _AutoCompleteVisible, AutoCompleteVisible)
        cIni.WriteKey(mstrSection, _AutoCompleteMainListVisible, AutoCompleteMainListVisible)
        cIni.WriteKey(mstrSection, _AutoCompleteHistoryListVisible, AutoCompleteHistoryListVisible)

        cIni.WriteKey(mstrSection, _KeyboardFile, KeyboardFile)
        cIni.WriteKey(mstrSection, _EditorKeyboardPanelWidth, EditorKeyboardPanelWidth)

        cIni.WriteKey(mstrSection, _HotkeyBarFile, HotkeyBarFile)

        ' Only this call writes the in-memory INI data to disk.
        cIni.Save()
    End Sub


End Class
