' Runs an on-screen keyboard as a borderless, topmost window that does not take focus when
' clicked, and types into whichever window was in front before it. A keyboard layout and a hotkey
' bar are read into two table panels. Pressing a virtual button, or hovering over it when click
' mode is "1", sends its stroke through the Keyboard helpers, and polling timers keep the lock
' keys, letter captions and last foreground window in step with the system. Word completion draws
' on a sorted dictionary and on a "word|count" history, both fed by mstrTypedLetters. State shared
' across handlers includes mbPressedKey, mstrTypedLetters and gActiveForm; gActiveForm switches
' message handling and handle capture off while a dialog or menu is open. Load reads the settings
' and applies menu states, and Shown then loads the layouts, restores the geometry and sets
' mblLoadingFinished, which lets the layout handlers start working.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class frmMain
    ''' <summary>
    ''' Last foreground window that was not this form, refreshed by the capture timer. Every place
    ''' that hands focus back passes it to SetForegroundWindow.
    ''' </summary>
    Private mintForegroundWindow As IntPtr
    ''' <summary>
    ''' Taken from the ActiveBorder setting. WndProc puts it into WParam whenever the frame is told
    ''' to draw as inactive, so a nonzero setting keeps the frame drawn as active.
    ''' </summary>
    Private mintActiveBorder As IntPtr
    ''' <summary>
    ''' Polls the foreground window. Its interval comes from WindowHandleCaptureSpeed, and it is
    ''' started at the end of Shown.
    ''' </summary>
    Private WithEvents tmrWindowHandleCapture As New Timer
    ''' <summary>
    ''' Stays False until Shown has read both layouts and restored the saved geometry. Resize,
    ''' AdjustDictionayList and both splitter handlers do nothing while it is False.
    ''' </summary>
    Private mblLoadingFinished As Boolean

    ''' <summary>
    ''' The window is created with the non-activating and topmost extended styles and with no system
    ''' caption. Clicking a key therefore leaves keyboard focus in the target window, and
    ''' pnlFormTitleBar stands in for the caption.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H8000000 Or &H8 ' WS_EX_NOACTIVATE, WS_EX_TOPMOST
            cp.Style = cp.Style And Not &HC00000 ' WS_CAPTION
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Intercepts activation and drag-sizing only while gActiveForm is MainForm. Every message,
    ''' altered or not, still reaches the base handler at the end.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If gActiveForm = Common.ActiveForm.MainForm Then
            Select Case m.Msg
                Case &H86 ' WM_NCACTIVATE
                    ' A zero WParam asks for the inactive frame, so the configured border value is
                    ' put in its place.
                    If m.WParam = IntPtr.Zero Then
                        m.WParam = mintActiveBorder
                    Else
                        ' mintActivationCount counts activations and is used only here. On the
                        ' first activation, focus goes back to the captured window. On the next
                        ' one, a normal window minimizes and the count stays at 1. Once minimized,
                        ' it resets to 0 and focus is handed back again.
                        mintActivationCount += 1
                        If mintActivationCount >= 2 Then
                            If WindowState = FormWindowState.Normal Then
                                mintActivationCount = 1
                                WindowState = FormWindowState.Minimized
                            Else
                                mintActivationCount = 0
                                NativeMethods.SetForegroundWindow(mintForegroundWindow)
                            End If
                        Else
                            NativeMethods.SetForegroundWindow(mintForegroundWindow)
                        End If
                    End If

                Case &H214, &H216
                    ' 0x214 = WM_SIZING 0x216 = WM_MOVING 
                    Dim rc As NativeMethods.RECT = CType(Marshal.PtrToStructure(m.LParam, GetType(NativeMethods.RECT)), NativeMethods.RECT)
                    ' LParam points to the rectangle the user is dragging or sizing to, and the
                    ' window is moved there straight away without a repaint. For example, Left
                    ' 100, Top 50, Right 1078 and Bottom 322 give MoveWindow(100, 50, 978, 272).
                    NativeMethods.MoveWindow(Me.Handle, rc.Left, rc.Top, rc.Right - rc.Left, rc.Bottom - rc.Top, False)
            End Select
        End If
        ' Passes on m, including any WParam replaced above.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Records the foreground window unless it is zero or this form. The gActiveForm check means a
    ''' dialog or menu opened from here is not recorded, so focus can later go back to the real
    ''' target.
    ''' </summary>
    Private Sub tmrWindowHandleCapture_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWindowHandleCapture.Tick
        If gActiveForm = Common.ActiveForm.MainForm Then
            Dim intHandle As IntPtr = NativeMethods.GetForegroundWindow
            If intHandle <> IntPtr.Zero AndAlso intHandle <> Me.Handle Then mintForegroundWindow = intHandle
        End If
    End Sub

    ''' <summary>
    ''' Repeats the held key. The first tick waits mintKeyboardDelay, and later ticks come every 20
    ''' ms.
    ''' </summary>
    Private WithEvents tmrKeyRepeater As New Timer
    Private WithEvents tmrKBLayoutWatcher As New Timer
    ''' <summary>
    ''' Drives the hover-to-click progress bar in click mode "1". LoadNewOptions sets its interval.
    ''' </summary>
    Private WithEvents tmrHover As New Timer

    ''' <summary>
    ''' Only keys with RepeatKeyStrok set repeat, and the first repeat waits the system keyboard
    ''' delay.
    ''' </summary>
    Private Sub StartRepeater()
        If mbPressedKey.Options.RepeatKeyStrok Then
            tmrKeyRepeater.Interval = mintKeyboardDelay
            tmrKeyRepeater.Start()
        End If
    End Sub

    ''' <summary>
    ''' Modifiers latch for one typed key. This releases them in the system, unchecks every modifier
    ''' button, and redraws the letter captions, since Shift may have been among them.
    ''' </summary>
    Private Sub ReleaseModifiers()
        ModifiersUp()
        For Each btn In tblKeyboard.ModifierKeysList
            btn.Checked = False
        Next
        ShowKeyboardLayout()
    End Sub

    Private Sub tmrKeyRepeater_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrKeyRepeater.Tick
        ' The first tick came after the keyboard delay, and from here on it repeats every 20 ms.
        ' For example, a delay of 800 ms gives a first repeat at 0.8 s and then one every 20 ms.
        If tmrKeyRepeater.Interval > 20 Then tmrKeyRepeater.Interval = 20
        ' No argument is passed, so the mouse button stored on the first send picks the stroke.
        SendPressedKey()
    End Sub

    ''' <summary>
    ''' In click mode "1", entering a button starts a dwell. The progress bar goes into the table's
    ''' parent at the button's location within the table, starts at a quarter of the button's width,
    ''' and the hover timer begins counting.
    ''' </summary>
    Public Sub VKB_MouseEnter(ByVal btn As VKButton)
        If gSettings.ClickMode = "1" Then
            Dim tbl As MyTableLayoutPanel = btn.Parent
            mbPressedKey = btn
            pnlProgressBar.Location = btn.Location
            pnlProgressBar.Width = btn.Width / 4
            pnlProgressBar.Parent = tbl.Parent
            pnlProgressBar.BackColor = btn.Options.ForeColor
            pnlProgressBar.Visible = True
            pnlProgressBar.BringToFront()
            ' Calling the tick with sender Nothing resets mintHoverStep to 0 instead of advancing
            ' it.
            tmrHover_Tick(Nothing, Nothing)
            tmrHover.Start()
        End If
    End Sub

    ''' <summary>
    ''' Repeat stops on every leave. The hover bar is hidden and the dwell cancelled only in click
    ''' mode "1".
    ''' </summary>
    Public Sub VKB_MouseLeave()
        tmrKeyRepeater.Stop()
        If gSettings.ClickMode = "1" Then
            pnlProgressBar.Visible = False
            tmrHover.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Each timer tick adds a quarter of the button's width to the bar, and the fifth tick fires
    ''' the key. With HoverDuration "50" the interval is 500 ms, so the bar is full at 2 s and the
    ''' key fires at 2.5 s.
    ''' </summary>
    Private Sub tmrHover_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrHover.Tick
        If sender Is Nothing Then
            mintHoverStep = 0
        Else
            mintHoverStep += 1
            If mintHoverStep >= 5 Then
                mintHoverStep = 0
                tmrHover.Stop()
                pnlProgressBar.Visible = False

                ' Modifiers and Switch-type lock keys go straight to their own toggling handlers.
                ' Every other type gets a full down/up pair, as a real click would.
                If mbPressedKey.Options.Type = VKButton.KeyType.Modifier Then
                    VKB_Modifier_MouseUp(mbPressedKey)
                ElseIf mbPressedKey.Options.Type = VKButton.KeyType.Switch Then
                    If mbPressedKey.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.CapsLock Then
                        VKB_CapsMouseUp(mbPressedKey)
                    ElseIf mbPressedKey.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.ScrollLock Then
                        VKB_ScrollMouseUp(mbPressedKey)
                    ElseIf mbPressedKey.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.NumLock Then
                        VKB_NumLockMouseUp(mbPressedKey)
                    ElseIf mbPressedKey.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Application Then
                        VKB_AppsMouseUp(mbPressedKey)
                    End If
                Else
                    VKB_MouseDown(mbPressedKey)
                    VKB_MouseUp(mbPressedKey)

                    ' For a repeating key, re-entering restarts the dwell, so resting on the key
                    ' fires it again every five ticks.
                    If mbPressedKey.Options.RepeatKeyStrok Then VKB_MouseEnter(mbPressedKey)
                End If

                If gSettings.PlaySound = "1" Then mbPressedKey.Options.Sound.Play()
            Else
                ' The width is the step times the rounded quarter-width. A 60 px button at step 3
                ' shows a 45 px bar.
                pnlProgressBar.Width = mintHoverStep * CInt(mbPressedKey.Width / 4)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shift counts as down when any checked modifier button has a left-click code of Shift,
    ''' ShiftLeft or ShiftRight. Each Letter button then shows its shifted or normal text through
    ''' SetText.
    ''' </summary>
    Private Sub ShowKeyboardLayout()
        Dim blnShift As Boolean

        For Each btn In tblKeyboard.ModifierKeysList
            If btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Shift OrElse btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.ShiftLeft OrElse btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.ShiftRight Then
                If btn.Checked Then
                    blnShift = True
                    Exit For
                End If
            End If
        Next

        ' The loop variable is typed VKButton, so every child of tblKeyboard must be a VKButton;
        ' any other control would throw InvalidCastException here.
        For Each btn As VKButton In tblKeyboard.Controls
            If btn.Options.Type = VKButton.KeyType.Letter Then
                btn.SetText(blnShift)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when the layout has no NumLock button. Otherwise the numpad keys switch on or
    ''' off to match that button's checked state.
    ''' </summary>
    Private Sub ShowNumpadLayout()
        If mbNumLock IsNot Nothing Then
            If mbNumLock.Checked Then
                tblKeyboard.TurnOnNumpadKey()
            Else
                tblKeyboard.TurnOffNumpadKey()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick checks three things: the input language, Caps Lock and Num Lock. It catches
    ''' changes made outside this form, such as a physical key press or a language switch.
    ''' </summary>
    Private Sub tmrKBLayoutWatcher_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrKBLayoutWatcher.Tick
        ' The Static value survives across ticks. It starts at zero, so the first tick that
        ' returns a nonzero ID rereads the key text.
        Static intCurrentLayoutID As IntPtr
        Dim intID As IntPtr = KeyCodeTranslator.GetCurrentLayoutID

        If intCurrentLayoutID <> intID Then
            intCurrentLayoutID = intID
            ReadKeyText()
        End If

        ' Caps Lock changes the text that GetKeyText returns, so the captions are read again after
        ' syncing the button.
        If mbCapsLock IsNot Nothing AndAlso (mbCapsLock.Checked <> My.Computer.Keyboard.CapsLock) Then
            mbCapsLock.Checked = My.Computer.Keyboard.CapsLock
            ReadKeyText()
        End If

        ' Num Lock changes only which numpad keys are active, not the letter text.
        If mbNumLock IsNot Nothing AndAlso (mbNumLock.Checked <> My.Computer.Keyboard.NumLock) Then
            mbNumLock.Checked = My.Computer.Keyboard.NumLock
            ShowNumpadLayout()
        End If
    End Sub

    ''' <summary>
    ''' The key being pressed or hovered. MouseEnter, MouseClick and MouseDown set it, and
    ''' SendPressedKey, the repeater and the hover timer all read it.
    ''' </summary>
    Private mbPressedKey As VKButton
    ''' <summary>
    ''' Worked out once when the form is created. A system KeyboardDelay of 1 gives (1 + 1) × 400 =
    ''' 800 ms before the first repeat.
    ''' </summary>
    Private mintKeyboardDelay As Integer = (SystemInformation.KeyboardDelay + 1) * 400
    ''' <summary>
    ''' Looked up by ReadKeyboard and stays Nothing when the layout lacks the key, so every use
    ''' checks for Nothing first.
    ''' </summary>
    Private mbCapsLock As VKButton, mbNumLock As VKButton
    ''' <summary>
    ''' Animates the donate menu entry every 250 ms while the main menu is open.
    ''' </summary>
    Private WithEvents tmrDonate As New Timer With {.Interval = 250, .Enabled = False}
    ''' <summary>
    ''' Set by MouseMove over the corner button for the quadrant under the cursor, and shown by
    ''' tmrMoveToCorner.
    ''' </summary>
    Private mstrCornerTip As String
    Private WithEvents tmrMoveToCorner As New Timer
    ''' <summary>
    ''' Tells which word list last got a mouse-down. Add and Delete use it to choose between the
    ''' dictionary and the history, and it starts True.
    ''' </summary>
    Private mblnAllWordsFocused As Boolean = True


    ''' <summary>
    ''' For each Letter button, asks KeyCodeTranslator for the unshifted and shifted text of its
    ''' left-click code under the current input language and Caps Lock state, then refreshes the
    ''' visible captions.
    ''' </summary>
    Private Sub ReadKeyText()
        For Each btn As VKButton In tblKeyboard.Controls
            If btn.Options.Type = VKButton.KeyType.Letter Then
                btn.Options.Text = KeyCodeTranslator.GetKeyText(btn.Options.StrokeOnLeftClick.ScanCode, False, mbCapsLock IsNot Nothing AndAlso mbCapsLock.Checked)
                btn.Options.ShiftText = KeyCodeTranslator.GetKeyText(btn.Options.StrokeOnLeftClick.ScanCode, True, mbCapsLock IsNot Nothing AndAlso mbCapsLock.Checked)
            End If
        Next
        ShowKeyboardLayout()
    End Sub

    ''' <summary>
    ''' The mouse button that began the current press, kept so that repeat ticks send the same
    ''' stroke.
    ''' </summary>
    Private mRepeatMouseButton As MouseButtons

    ''' <summary>
    ''' Any mb of 0 or more, which VKB_MouseDown passes, stores mbPressedKey's mouse button; the
    ''' default −1 reuses the stored one. Each stroke presses its modifiers, sends the key and
    ''' releases the modifiers. Any other mouse button sends nothing.
    ''' </summary>
    Private Sub SendPressedKey(Optional ByVal mb As Integer = -1)
        If mb >= 0 Then mRepeatMouseButton = mbPressedKey.MouseButton
        If mRepeatMouseButton = MouseButtons.Left Then
            ModifiersDown(mbPressedKey.Options.StrokeOnLeftClick.Modifiers)
            SendHotkeyButton(mbPressedKey.Options.StrokeOnLeftClick.ScanCode)
            ModifiersUp(mbPressedKey.Options.StrokeOnLeftClick.Modifiers)

        ElseIf mRepeatMouseButton = MouseButtons.Right Then
            ModifiersDown(mbPressedKey.Options.StrokeOnRightClick.Modifiers)
            SendHotkeyButton(mbPressedKey.Options.StrokeOnRightClick.ScanCode)
            ModifiersUp(mbPressedKey.Options.StrokeOnRightClick.Modifiers)

        ElseIf mRepeatMouseButton = MouseButtons.Middle Then
            ModifiersDown(mbPressedKey.Options.StrokeOnMiddleClick.Modifiers)
            SendHotkeyButton(mbPressedKey.Options.StrokeOnMiddleClick.ScanCode)
            ModifiersUp(mbPressedKey.Options.StrokeOnMiddleClick.Modifiers)
        End If
    End Sub

    ''' <summary>
    ''' Codes of 0 or less are skipped: 0 means no stroke, and negative codes are the special
    ''' actions that VKB_MouseClick runs.
    ''' </summary>
    Private Sub SendHotkeyButton(ByVal k As Integer)
        If k > 0 Then Keyboard.KeyPress(k)
    End Sub

    ''' <summary>
    ''' mintActivationCount belongs to WndProc and mintHoverStep to the hover timer.
    ''' </summary>
    Dim mintActivationCount, mintHoverStep As Integer

    ''' <summary>
    ''' Handles only negative codes, which are form actions; positive codes are sent on mouse down.
    ''' For a mouse button other than left, right or middle, intScanCode stays 0 and nothing
    ''' happens.
    ''' </summary>
    Public Sub VKB_MouseClick(ByVal btn As VKButton)
        Dim intScanCode As Integer
        mbPressedKey = btn

        If btn.MouseButton = MouseButtons.Left Then
            intScanCode = mbPressedKey.Options.StrokeOnLeftClick.ScanCode
        ElseIf btn.MouseButton = MouseButtons.Right Then
            intScanCode = mbPressedKey.Options.StrokeOnRightClick.ScanCode
        ElseIf btn.MouseButton = MouseButtons.Middle Then
            intScanCode = mbPressedKey.Options.StrokeOnMiddleClick.ScanCode
        End If

        If intScanCode < 0 Then
            Select Case intScanCode
                Case VKButton.SpecialActionCode.Exit
                    mnuMMExit.PerformClick()
                Case VKButton.SpecialActionCode.Minimize
                    mnuMMMinimize.PerformClick()
                Case VKButton.SpecialActionCode.ShowOptions
                    mnuMMOptions.PerformClick()
                Case VKButton.SpecialActionCode.ShowMenu
                    mnuMainMenu.Show(Cursor.Position)
                ' Uses the same ±10 step and limits as the opacity button.
                Case VKButton.SpecialActionCode.Opacity_Up
                    mintOpacityStep = 10
                    SetOpacity()
                Case VKButton.SpecialActionCode.Opacity_Down
                    mintOpacityStep = -10
                    SetOpacity()
                Case VKButton.SpecialActionCode.MoveToTopLeft
                    Left = My.Computer.Screen.WorkingArea.Left
                    Top = 0
                ' The right edge is aligned by subtracting the width. A working area whose right
                ' edge is 1920 and a 978 px form give Left 942.
                Case VKButton.SpecialActionCode.MoveToTopRight
                    Left = My.Computer.Screen.WorkingArea.Right - Width
                    Top = My.Computer.Screen.WorkingArea.Top
                Case VKButton.SpecialActionCode.MoveToBottomLeft
                    Left = 0
                    Top = My.Computer.Screen.WorkingArea.Bottom - Height
                Case VKButton.SpecialActionCode.MoveToBottomRight
                    Left = My.Computer.Screen.WorkingArea.Right - Width
                    Top = My.Computer.Screen.WorkingArea.Bottom - Height
                ' Opens the editor for whichever panel holds the clicked button, found by
                ' comparing the parent's name.
                Case VKButton.SpecialActionCode.EditKeyboard
                    If btn.Parent.Name = tblKeyboard.Name Then
                        mnuKBEditKeyboard.PerformClick()
                    ElseIf btn.Parent.Name = tblHotkeyBar.Name Then
                        mnuHKEditHotkeyBar.PerformClick()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Typing keys (Letter, FixedText, Function, Numpad, Multimedia) send on press and start the
    ''' repeater. Other types act on mouse up. The sound plays for every type when sounds are on.
    ''' </summary>
    Public Sub VKB_MouseDown(ByVal btn As VKButton)
        If btn.Options.Type = VKButton.KeyType.Letter OrElse btn.Options.Type = VKButton.KeyType.FixedText _
            OrElse btn.Options.Type = VKButton.KeyType.Function OrElse btn.Options.Type = VKButton.KeyType.Numpad OrElse btn.Options.Type = VKButton.KeyType.Multimedia Then
            mbPressedKey = btn
            ' Passing a mouse button value of 0 or more makes SendPressedKey store which stroke to
            ' repeat.
            SendPressedKey(mbPressedKey.MouseButton)
            StartRepeater()
        End If

        If gSettings.PlaySound = "1" Then btn.Options.Sound.Play()
    End Sub

    ''' <summary>
    ''' Typing types are checked first, then Modifier. Lock keys are matched by left-click code
    ''' whatever their type, and a button that matches nothing does nothing.
    ''' </summary>
    Public Sub VKB_MouseUp(ByVal btn As VKButton)
        ' Instead of pass BTN as arg we can use mbPresedKey :)
        If btn.Options.Type = VKButton.KeyType.Letter OrElse btn.Options.Type = VKButton.KeyType.FixedText _
            OrElse btn.Options.Type = VKButton.KeyType.Function OrElse btn.Options.Type = VKButton.KeyType.Numpad OrElse btn.Options.Type = VKButton.KeyType.Multimedia Then
            VKB_TypingKeyMouseUp(btn)
        ElseIf btn.Options.Type = VKButton.KeyType.Modifier Then
            VKB_Modifier_MouseUp(btn)
        ElseIf btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.CapsLock Then
            VKB_CapsMouseUp(btn)
        ElseIf btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.ScrollLock Then
            VKB_ScrollMouseUp(btn)
        ElseIf btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Application Then
            VKB_AppsMouseUp(btn)
        ElseIf btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.NumLock Then
            VKB_NumLockMouseUp(btn)
        End If
    End Sub

    ''' <summary>
    ''' Ends a typing key: stops the repeat, feeds the caption to autocomplete, releases latched
    ''' modifiers and cancels any hover dwell.
    ''' </summary>
    Private Sub VKB_TypingKeyMouseUp(ByVal btn As VKButton)
        tmrKeyRepeater.Stop()

        If mnuMMAutoCompleteVisible.Checked Then
            If btn.MouseButton = MouseButtons.Left Then
                ' A left click feeds the normal caption and a right click the shifted one. A
                ' middle click feeds nothing.
                InitAutoComplete(btn, btn.lblNormalText.Text)
            ElseIf btn.MouseButton = MouseButtons.Right Then
                InitAutoComplete(btn, btn.lblShiftText.Text)
            End If
        End If

        ' Modifiers latched before this key are released once it is typed.
        ReleaseModifiers()

        If gSettings.ClickMode = "1" Then
            pnlProgressBar.Visible = False
            tmrHover.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the button and sends Caps Lock so the system state follows. The layout watcher then
    ''' finds them equal and leaves them alone, and the captions are reread because their case
    ''' depends on Caps Lock.
    ''' </summary>
    Public Sub VKB_CapsMouseUp(ByVal btn As VKButton)
        btn.Checked = Not btn.Checked
        Keyboard.KeyPress(btn.Options.StrokeOnLeftClick.ScanCode)
        ReadKeyText()
    End Sub

    ''' <summary>
    ''' Same toggle-and-send as Caps Lock, but only the numpad keys are redrawn.
    ''' </summary>
    Public Sub VKB_NumLockMouseUp(ByVal btn As VKButton)
        btn.Checked = Not btn.Checked
        Keyboard.KeyPress(btn.Options.StrokeOnLeftClick.ScanCode)
        ShowNumpadLayout()
    End Sub

    Public Sub VKB_ScrollMouseUp(ByVal btn As VKButton)
        btn.Checked = Not btn.Checked
        Keyboard.KeyPress(btn.Options.StrokeOnLeftClick.ScanCode)
    End Sub

    Public Sub VKB_AppsMouseUp(ByVal btn As VKButton)
        Keyboard.KeyPress(btn.Options.StrokeOnLeftClick.ScanCode)
    End Sub

    ''' <summary>
    ''' A modifier latches. When checked, its key is held down in the system until it is clicked
    ''' again or ReleaseModifiers runs after the next typing key. For a Shift key, the captions are
    ''' redrawn before the key is sent.
    ''' </summary>
    Public Sub VKB_Modifier_MouseUp(ByVal btn As VKButton)
        btn.Checked = Not btn.Checked

        If btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.ShiftLeft OrElse btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.ShiftRight OrElse btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Shift Then
            ShowKeyboardLayout()
        End If

        If btn.Checked Then
            Keyboard.KeyDown(btn.Options.StrokeOnLeftClick.ScanCode)
        Else
            Keyboard.KeyUp(btn.Options.StrokeOnLeftClick.ScanCode)
        End If
    End Sub

    ''' <summary>
    ''' strFile names either a layout file or one of three built-in names. A missing file that is
    ''' not a built-in name falls back to the default. Built-ins are read from resources, and the
    ''' menu check marks show which one is loaded. With blnCheckMenu True (loading from the menu),
    ''' the form is also resized to the layout's initial size and takes on its title and
    ''' autocomplete visibility. At startup it is False, so the saved geometry is kept.
    ''' </summary>
    Public Sub ReadKeyboard(ByVal strFile As String, ByVal blnCheckMenu As Boolean)
        If Not File.Exists(strFile) Then
            ' Built-in names pass the missing-file test because no file exists under them.
            If strFile <> gstrDefaultKeyboard AndAlso strFile <> gstr3DKeyboard AndAlso strFile <> gstrWin7Keyboard Then strFile = gstrDefaultKeyboard
        End If

        If strFile = gstrDefaultKeyboard Then
            tblKeyboard.Read(My.Resources.kbDefaultKeyboard, VKButton.Mode.NormalButton)
            mnuKBLoadDefault.Checked = True
            mnuKBLoad3DGlass.Checked = False
            mnuKBLoadWin7.Checked = False
        ElseIf strFile = gstr3DKeyboard Then
            tblKeyboard.Read(My.Resources.kbKeys3D, VKButton.Mode.NormalButton)
            mnuKBLoadDefault.Checked = False
            mnuKBLoad3DGlass.Checked = True
            mnuKBLoadWin7.Checked = False
        ElseIf strFile = gstrWin7Keyboard Then
            tblKeyboard.Read(My.Resources.kbWin7, VKButton.Mode.NormalButton)
            mnuKBLoadDefault.Checked = False
            mnuKBLoad3DGlass.Checked = False
            mnuKBLoadWin7.Checked = True
        Else
            tblKeyboard.Read(strFile, VKButton.Mode.NormalButton)
            mnuKBLoadDefault.Checked = False
            mnuKBLoad3DGlass.Checked = False
            mnuKBLoadWin7.Checked = False
        End If

        ' Lock buttons are cached for the watcher and the lock handlers, and are Nothing when the
        ' layout has none.
        mbCapsLock = tblKeyboard.GetButton(VirtualKeys.Code.CapsLock)
        mbNumLock = tblKeyboard.GetButton(VirtualKeys.Code.NumLock)

        ' The saved value may be a built-in name or a path, and both are accepted on the next
        ' start.
        gSettings.KeyboardFile = strFile
        lblTitle.ForeColor = tblKeyboard.Options.TitleForeColor
        pnlFormTitleBar.BackColor = tblKeyboard.Options.TitleBackColor
        ' The title buttons take the bar's colour as their foreground, so any button text blends
        ' into the bar and only the background images show.
        btnClose.ForeColor = pnlFormTitleBar.BackColor
        btnMinimize.ForeColor = pnlFormTitleBar.BackColor
        btnSettings.ForeColor = pnlFormTitleBar.BackColor
        btnMoveToCorner.ForeColor = pnlFormTitleBar.BackColor
        btnOpacity.ForeColor = pnlFormTitleBar.BackColor

        spKeyboard.BackColor = tblKeyboard.Options.BackColor

        lvAllWords.BackColor = tblKeyboard.Options.AutoCompleteBackColor
        lvAllWords.ForeColor = tblKeyboard.Options.AutoCompleteForeColor
        lvMostUsed.BackColor = tblKeyboard.Options.AutoCompleteBackColor
        lvMostUsed.ForeColor = tblKeyboard.Options.AutoCompleteForeColor

        lblTypedLetters.BackColor = tblKeyboard.Options.AutoCompleteBackColor
        lblTypedLetters.ForeColor = tblKeyboard.Options.AutoCompleteForeColor

        lvAllWords.Font = tblKeyboard.Options.Font
        lvMostUsed.Font = lvAllWords.Font
        lblTypedLetters.Font = lvAllWords.Font
        ' A new layout starts with no typed prefix and empty word lists.
        mstrTypedLetters = String.Empty
        lblTypedLetters.Text = String.Empty
        lvAllWords.Items.Clear()
        lvMostUsed.Items.Clear()

        ' Measures one list row in the new font by adding a dummy item, then sizes the prefix
        ' label to that height and removes the item.
        lvMostUsed.Items.Add("p")
        lblTypedLetters.Height = lvMostUsed.Items(0).Bounds.Height
        lvMostUsed.Items.Clear()

        ' FixedSize layouts get a non-resizable dialog border, and all others a sizable one.
        If tblKeyboard.Options.FixedSize Then FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog Else FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable


        If blnCheckMenu = True Then
            ' PerformClick toggles the item, so it is clicked only when the current check differs
            ' from the layout's TitleVisible.
            If mnuMMTitleBarVisible.Checked = Not tblKeyboard.Options.TitleVisible Then mnuMMTitleBarVisible.PerformClick()

            ' A collapsed hotkey bar and a hidden title bar add no height.
            Dim intHotkeyBarHeight As Integer = If(spMainSplitter.Panel1Collapsed, 0, spMainSplitter.Panel1.Height)
            Dim intTitleBarHeight As Integer = If(mnuMMTitleBarVisible.Checked, pnlFormTitleBar.Height, 0)
            ' Adds seven 3D border widths to each side. With Border3DSize 2 × 2, an InitialSize of
            ' 978 × 272 and no bars, the form becomes 992 × 286.
            Me.Size = New Size(tblKeyboard.Options.InitialSize.Width + SystemInformation.Border3DSize.Width * 7, _
                                tblKeyboard.Options.InitialSize.Height + intHotkeyBarHeight + intTitleBarHeight + SystemInformation.Border3DSize.Height * 7)
            AdjustDictionayList()
            ' Same rule as the title bar: clicked only when the autocomplete visibility differs
            ' from the layout's.
            If mnuMMAutoCompleteVisible.Checked = Not tblKeyboard.Options.AutoCompleteVisible Then mnuMMAutoCompleteVisible.PerformClick()
            tblKeyboard.ResumeKeyLayout()
            ' Numpad keys are hidden when the numeric keypad menu item is unchecked.
            If mnuMMNumericKeyPadVisible.CheckState = CheckState.Unchecked Then tblKeyboard.HideNumpadKeys()
        End If

        Me.BackColor = tblKeyboard.BackColor
    End Sub

    ''' <summary>
    ''' Same scheme as ReadKeyboard with two built-in names. The splitter is set to the bar's
    ''' initial height, though Shown later overrides it with the saved height.
    ''' </summary>
    Public Sub ReadHotkeyBar(ByVal strFile As String)
        If Not File.Exists(strFile) Then
            If strFile <> gstrDefaultHotkeyBar AndAlso strFile <> gstr3DHotkeyBar Then strFile = gstrDefaultHotkeyBar
        End If

        If strFile = gstrDefaultHotkeyBar Then
            tblHotkeyBar.Read(My.Resources.kbDefaultHotkey, VKButton.Mode.HotkeyButton)
            mnuHKLoadDefaultHotkeyBar.Checked = True
            mnuHKLoad3DGlassHotkeyBar.Checked = False
        ElseIf strFile = gstr3DHotkeyBar Then
            tblHotkeyBar.Read(My.Resources.kbKeys3DHotkey, VKButton.Mode.HotkeyButton)
            mnuHKLoadDefaultHotkeyBar.Checked = False
            mnuHKLoad3DGlassHotkeyBar.Checked = True
        Else
            tblHotkeyBar.Read(strFile, VKButton.Mode.HotkeyButton)
            mnuHKLoadDefaultHotkeyBar.Checked = False
            mnuHKLoad3DGlassHotkeyBar.Checked = False
        End If

        spMainSplitter.SplitterDistance = tblHotkeyBar.Options.InitialSize.Height
        gSettings.HotkeyBarFile = strFile
        tblHotkeyBar.ResumeKeyLayout()
    End Sub


    ''' <summary>
    ''' Settings must exist before InitProgramSettings reads them. The layouts are not loaded until
    ''' Shown.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gSettings = New Settings(gstrApplicationFolder & "Settings.ini", gstrApplicationTitle)
        gSettings.Read()
        InitProgramSettings()
    End Sub

    ''' <summary>
    ''' Releases held modifiers so none stay down in the system after exit. The keyboard panel's
    ''' width is saved whichever side it is on: with side "1" and a 1200 px splitter at distance
    ''' 300, it saves 900.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ModifiersUp()
        gSettings.SaveFormRectangle(Me)
        gSettings.KeyboardPanelWidth = If(gSettings.AutoCompleteSide = "0", spKeyboard.SplitterDistance, spKeyboard.Width - spKeyboard.SplitterDistance)
        gSettings.HotkeyBarPanelHeight = spMainSplitter.SplitterDistance
        gSettings.Save()
    End Sub

    ''' <summary>
    ''' Runs only after loading, with WindowState 0 (Normal). The title buttons are right-aligned
    ''' with 3 px gaps: a 978 px client area puts Close at 951, Minimize at 924, Settings at 897,
    ''' MoveToCorner at 854 and Opacity at 827.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If mblLoadingFinished AndAlso WindowState = 0 Then
            If mnuMMTitleBarVisible.Checked Then spMainSplitter.Height = ClientSize.Height - pnlFormTitleBar.Height Else spMainSplitter.Height = ClientSize.Height
            btnClose.Left = ClientSize.Width - btnClose.Width - 3
            btnMinimize.Left = btnClose.Left - btnMinimize.Width - 3
            btnSettings.Left = btnMinimize.Left - btnSettings.Width - 3
            btnMoveToCorner.Left = btnSettings.Left - btnMoveToCorner.Width - 3
            btnOpacity.Left = btnMoveToCorner.Left - btnOpacity.Width - 3
            AdjustDictionayList()
        End If
    End Sub

    ''' <summary>
    ''' The order matters. gActiveForm enables WndProc and handle capture, the layouts load without
    ''' resizing the form, the saved rectangle is restored, and mblLoadingFinished is set before the
    ''' explicit Resize call so that call does its layout.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        gActiveForm = Common.ActiveForm.MainForm
        ReadKeyboard(gSettings.KeyboardFile, False)
        ReadHotkeyBar(gSettings.HotkeyBarFile)
        ' The default rectangle is "x|y|width|height", centred for 978 × 272. A 1920 × 1040
        ' working area gives "471|384|978|272".
        gSettings.ReadFormRectangle(Me, Screen.PrimaryScreen.WorkingArea.Width / 2 - 489 & "|" & Screen.PrimaryScreen.WorkingArea.Height / 2 - 136 & "|978|272")
        ReadKeyText()
        mblLoadingFinished = True
        frmMain_Resize(Me, EventArgs.Empty)

        ' Reverses the conversion done on close. With side "1", a saved width of 900 and a 1200 px
        ' splitter, the distance becomes 300.
        If gSettings.AutoCompleteSide = "0" Then
            spKeyboard.SplitterDistance = gSettings.KeyboardPanelWidth
        Else
            spKeyboard.SplitterDistance = spKeyboard.Width - gSettings.KeyboardPanelWidth
        End If

        spMainSplitter.SplitterDistance = gSettings.HotkeyBarPanelHeight
        tblKeyboard.ResumeKeyLayout()
        tblHotkeyBar.ResumeKeyLayout()


        ' Set to the opposite of the saved state, then clicked, so the toggle handler runs and
        ' reaches the saved state. InitProgramSettings uses the same pattern for each menu toggle.
        mnuMMNumericKeyPadVisible.Checked = gSettings.NumericKeyPadVisible <> "1"
        mnuMMNumericKeyPadVisible.PerformClick()

        ' The form has been at opacity 0 since InitProgramSettings, so it stays invisible until
        ' this point. A setting of "85" gives 0.85.
        Me.Opacity = CInt(gSettings.Opacity) / 100
        tmrKBLayoutWatcher.Interval = CInt(gSettings.KeyboardLayoutWatchrSpeed)
        tmrKBLayoutWatcher.Start()
        tmrWindowHandleCapture.Interval = CInt(gSettings.WindowHandleCaptureSpeed)
        tmrWindowHandleCapture.Start()
        ' The donate entry is shown only when gSettings.SN and gSettings.SNG differ.
        mnuMMDonate.Visible = gSettings.SN <> gSettings.SNG
    End Sub

    ''' <summary>
    ''' Keeps the add-word popup attached above the form, on the autocomplete side. If that would
    ''' put its top above −50, it goes below the form instead: a form at Top 20 with a 100 px popup
    ''' gives −80, so the popup moves to Top + Height.
    ''' </summary>
    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If frmAddWord.Visible Then
            If gSettings.AutoCompleteSide = "0" Then
                frmAddWord.Left = Me.Left + Me.Width - frmAddWord.Width
            Else
                frmAddWord.Left = Me.Left
            End If
            frmAddWord.Top = Me.Top - frmAddWord.Height
            If frmAddWord.Top < -50 Then frmAddWord.Top = Me.Top + Me.Height
        End If
    End Sub

    ''' <summary>
    ''' The form is made transparent while menus and panels are set up. Each visibility toggle is
    ''' preset to the opposite of its saved value and then clicked, so its handler applies the saved
    ''' state.
    ''' </summary>
    Private Sub InitProgramSettings()
        LocalizeContextMenu(mnuMainMenu)
        LocalizeContextMenu(mnuDictionary)
        Me.Opacity = 0
        LoadNewOptions()
        mintActiveBorder = CInt(gSettings.ActiveBorder)
        mnuMMTitleBarVisible.Checked = gSettings.TitleBarVisible = "0"
        mnuMMTitleBarVisible.PerformClick()
        mnuMMHotkeyBarVisible.Checked = gSettings.HotkeyBarVisible = "0"
        mnuMMHotkeyBarVisible.PerformClick()
        mnuMMAutoCompleteVisible.Checked = gSettings.AutoCompleteVisible = "0"
        mnuMMAutoCompleteVisible.PerformClick()

        mnuMMMoreControlsVisible.Checked = gSettings.MoreControlsVisible = "0"
        mnuMMMoreControlsVisible.PerformClick()

        ' The side and orientation handlers flip their setting, so it is flipped here first. A
        ' saved "1" becomes "0", and the click turns it back to "1" and moves autocomplete into
        ' Panel1.
        gSettings.AutoCompleteSide = If(gSettings.AutoCompleteSide = "1", "0", "1")
        mnuDictionaryAlignToLeft.PerformClick()

        gSettings.AutoCompleteOrientation = If(gSettings.AutoCompleteOrientation = "1", "0", "1")
        mnuDictionaryVertical.PerformClick()

        Icon = My.Resources.icoMainIcon
        ' Build is appended straight after Minor with no separator, so 2.1 build 5 reads "2.15".
        lblTitle.Text = gstrApplicationTitle & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build
        Text = lblTitle.Text
        lblTypedLetters.Text = String.Empty
        mstrTypedLetters = String.Empty
        mnuDictionaryMainList.Checked = gSettings.AutoCompleteMainListVisible = "0"
        mnuDictionaryMainList.PerformClick()
        mnuDictionaryHistoryList.Checked = gSettings.AutoCompleteHistoryListVisible = "0"
        mnuDictionaryHistoryList.PerformClick()


        ' Any exception while styling the title bar and progress bar is swallowed, and the steps
        ' after it are skipped.
        Try
            pnlFormTitleBar.Height = SystemInformation.CaptionHeight + 3
            btnClose.FlatStyle = FlatStyle.Flat
            btnMinimize.FlatStyle = FlatStyle.Flat
            btnSettings.FlatStyle = FlatStyle.Flat
            btnMoveToCorner.FlatStyle = FlatStyle.Flat
            btnOpacity.FlatStyle = FlatStyle.Flat
            btnClose.Size = New Size(24, 22)
            btnMinimize.Size = New Size(24, 22)
            btnSettings.Size = New Size(24, 22)
            btnMoveToCorner.Size = New Size(40, 22)
            btnOpacity.Size = New Size(24, 22)

            btnClose.BackgroundImage = My.Resources.icoCloseButton.ToBitmap
            btnClose.BackgroundImageLayout = ImageLayout.Center
            btnMinimize.BackgroundImage = My.Resources.icoMinimizeButton.ToBitmap
            btnMinimize.BackgroundImageLayout = ImageLayout.Center
            btnSettings.BackgroundImage = My.Resources.icoSettings.ToBitmap
            btnSettings.BackgroundImageLayout = ImageLayout.Center
            btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToCorner.ToBitmap
            btnMoveToCorner.BackgroundImageLayout = ImageLayout.Center
            btnOpacity.BackgroundImage = My.Resources.icoOpacity.ToBitmap
            btnOpacity.BackgroundImageLayout = ImageLayout.Center

            ' Same right-to-left placement with 3 px gaps as in Resize.
            btnClose.Left = ClientSize.Width - btnClose.Width - 3
            btnMinimize.Left = btnClose.Left - btnMinimize.Width - 3
            btnSettings.Left = btnMinimize.Left - btnSettings.Width - 3
            btnMoveToCorner.Left = btnSettings.Left - btnMoveToCorner.Width - 3
            btnOpacity.Left = btnMoveToCorner.Left - btnOpacity.Width - 3

            btnClose.Top = 2
            btnMinimize.Top = btnClose.Top
            btnSettings.Top = btnClose.Top
            btnMoveToCorner.Top = btnClose.Top
            btnOpacity.Top = btnClose.Top

            picProgramIcon.Left = 4
            picProgramIcon.SizeMode = PictureBoxSizeMode.AutoSize
            picProgramIcon.Image = My.Resources.icoMainIcon_16x16.ToBitmap
            lblTitle.Left = picProgramIcon.Left + picProgramIcon.Width + 2
            lblTitle.Font = SystemFonts.CaptionFont
            ' Centres the title label vertically in the bar, and the icon sits 2 px below the
            ' label's top.
            lblTitle.Top = pnlFormTitleBar.Height / 2 - lblTitle.Height / 2
            picProgramIcon.Top = lblTitle.Top + 2

            ' The hover progress bar starts hidden and 8 px tall, in the keyboard table's parent.
            pnlProgressBar.Visible = False
            pnlProgressBar.Parent = tblKeyboard.Parent
            pnlProgressBar.Height = 8
            pnlProgressBar.BackColor = SystemColors.Highlight
            pnlProgressBar.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' HoverDuration is in tens of milliseconds. "50" gives 500 ms per tick, and the key fires on
    ''' the fifth tick.
    ''' </summary>
    Public Sub LoadNewOptions()
        tmrHover.Interval = 10 * CInt(gSettings.HoverDuration)
    End Sub

    ''' <summary>
    ''' The table is hidden and its layout suspended while keys are shown or hidden, then both are
    ''' restored. The NumLock button is looked up again after the numpad keys are shown.
    ''' </summary>
    Private Sub ShowNumpadKeys(ByVal blnVisible As Boolean)
        tblKeyboard.SuspendLayout()
        tblKeyboard.Hide()

        If blnVisible Then
            tblKeyboard.ShowNumpadKeys()
            mbNumLock = tblKeyboard.GetButton(VirtualKeys.Code.NumLock)
        Else
            tblKeyboard.HideNumpadKeys()
        End If

        tblKeyboard.ResumeLayout()
        tblKeyboard.Show()
    End Sub

    Private Sub mnuMMMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMMinimize.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub mnuMMExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' The form grows or shrinks by the bar's height so the keyboard area keeps its size. The
    ''' more-controls item works only while the title bar is visible.
    ''' </summary>
    Private Sub mnuMMTitleBarVisible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMTitleBarVisible.Click
        mnuMMTitleBarVisible.Checked = Not mnuMMTitleBarVisible.Checked
        pnlFormTitleBar.Visible = mnuMMTitleBarVisible.Checked
        gSettings.TitleBarVisible = If(mnuMMTitleBarVisible.Checked, "1", "0")

        If pnlFormTitleBar.Visible Then Me.Height += pnlFormTitleBar.Height Else Me.Height -= pnlFormTitleBar.Height
        mnuMMMoreControlsVisible.Enabled = mnuMMTitleBarVisible.Checked
    End Sub

    ''' <summary>
    ''' The bar's height is remembered when it is hidden and added back when it is shown. For
    ''' example, a 40 px panel with a 4 px splitter gives 45 px. The Static value starts at 0.
    ''' </summary>
    Private Sub mnuMMHotkeyBarVisible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMHotkeyBarVisible.Click
        Static intHotkeyBarHeight As Integer
        If mnuMMHotkeyBarVisible.Checked Then intHotkeyBarHeight = spMainSplitter.Panel1.Height + spMainSplitter.SplitterWidth + 1
        mnuMMHotkeyBarVisible.Checked = Not mnuMMHotkeyBarVisible.Checked
        If mnuMMHotkeyBarVisible.Checked Then Me.Height += intHotkeyBarHeight Else Me.Height -= intHotkeyBarHeight
        mnuHK.Enabled = mnuMMHotkeyBarVisible.Checked

        ' Every item in the hotkey submenu follows the submenu's enabled state.
        For Each mnu As ToolStripItem In mnuHK.DropDownItems
            mnu.Enabled = mnuHK.Enabled
        Next

        spMainSplitter.Panel1Collapsed = Not mnuMMHotkeyBarVisible.Checked
        gSettings.HotkeyBarVisible = If(mnuMMHotkeyBarVisible.Checked, "1", "0")
        AdjustDictionayList()
    End Sub

    Private Sub mnuMMNumericKeyPadVisible_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMMNumericKeyPadVisible.Click
        mnuMMNumericKeyPadVisible.Checked = Not mnuMMNumericKeyPadVisible.Checked
        ShowNumpadKeys(mnuMMNumericKeyPadVisible.Checked)
        gSettings.NumericKeyPadVisible = If(mnuMMNumericKeyPadVisible.Checked, "1", "0")
    End Sub

    Private mintAutoCompleteWidth As Integer
    ''' <summary>
    ''' Measures the autocomplete panel's width before hiding it, on whichever side it sits, and
    ''' gives the same width back when it is shown again. With side "0", autocomplete is Panel2, so
    ''' its width is the splitter width minus the distance.
    ''' </summary>
    Private Sub mnuMMAutoCompleteVisible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMAutoCompleteVisible.Click
        If mnuMMAutoCompleteVisible.Checked Then
            If gSettings.AutoCompleteSide = "0" Then
                mintAutoCompleteWidth = Math.Abs(spKeyboard.Width - spKeyboard.SplitterDistance)
            Else
                mintAutoCompleteWidth = spKeyboard.SplitterDistance
            End If
        End If

        mnuMMAutoCompleteVisible.Checked = Not mnuMMAutoCompleteVisible.Checked
        gSettings.AutoCompleteVisible = If(mnuMMAutoCompleteVisible.Checked, "1", "0")
        ' Layout is suspended across the width change and the panel collapse.
        Me.SuspendLayout()

        If mnuMMAutoCompleteVisible.Checked Then Me.Width += mintAutoCompleteWidth Else Me.Width -= mintAutoCompleteWidth

        ' Side "0" puts autocomplete in Panel2 and side "1" puts it in Panel1.
        If gSettings.AutoCompleteSide = "0" Then
            spKeyboard.Panel2Collapsed = Not mnuMMAutoCompleteVisible.Checked
        Else
            spKeyboard.Panel1Collapsed = Not mnuMMAutoCompleteVisible.Checked
        End If


        Me.ResumeLayout()
        ' The Resize that the width change ran found the panel still collapsed.
        AdjustDictionayList()
    End Sub

    ''' <summary>
    ''' Shows or hides the two extra title buttons, MoveToCorner and Opacity.
    ''' </summary>
    Private Sub mnuMMMoreControlsVisible_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMMMoreControlsVisible.Click
        mnuMMMoreControlsVisible.Checked = Not mnuMMMoreControlsVisible.Checked
        btnMoveToCorner.Visible = mnuMMMoreControlsVisible.Checked
        btnOpacity.Visible = mnuMMMoreControlsVisible.Checked
        gSettings.MoreControlsVisible = If(mnuMMMoreControlsVisible.Checked, "1", "0")
    End Sub

    ''' <summary>
    ''' While the modal dialog is open, gActiveForm is OtherForm, so WndProc and handle capture
    ''' stand down. On OK the settings are saved and the hover interval reapplied. Focus then goes
    ''' back to the captured window.
    ''' </summary>
    Private Sub mnuMMOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMOptions.Click
        Dim frmOptions As New frmOptions
        gActiveForm = Common.ActiveForm.OtherForm

        If frmOptions.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            gSettings.Save()
            LoadNewOptions()
        End If

        NativeMethods.SetForegroundWindow(mintForegroundWindow)
        gActiveForm = Common.ActiveForm.MainForm
    End Sub

    ''' <summary>
    ''' Opens the editor on the currently loaded keyboard file or built-in name.
    ''' </summary>
    Private Sub mnuKBEditKeyboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKBEditKeyboard.Click
        frmKeyboardEditor.InitForm(gSettings.KeyboardFile, VKButton.Mode.EditingNormalButton)
        frmKeyboardEditor.Show()
    End Sub

    Private Sub mnuKBNewKeyboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKBNewKeyboard.Click
        frmKeyboardEditor.InitForm(String.Empty, VKButton.Mode.EditingNormalButton)
        ' Shown first, as the new layout takes the editor area as shown for its initial size.
        frmKeyboardEditor.Show()
        frmKeyboardEditor.CreateNewFile(44, 6)
    End Sub

    ''' <summary>
    ''' Loading from a file passes True, so the form takes on the layout's size and visibility
    ''' options.
    ''' </summary>
    Private Sub mnuKBOpenKeyboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKBOpenKeyboard.Click
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Filter = "Keyboard Layout File|*.kbl"

        If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ReadKeyboard(openFileDialog1.FileName, True)
        End If
    End Sub

    Private Sub mnuKBLoadDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKBLoadDefault.Click
        ReadKeyboard(gstrDefaultKeyboard, True)
    End Sub

    Private Sub mnuKBLoad3DGlass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKBLoad3DGlass.Click
        ReadKeyboard(gstr3DKeyboard, True)
    End Sub

    Private Sub mnuKBLoadWin7_Click(sender As Object, e As EventArgs) Handles mnuKBLoadWin7.Click
        ReadKeyboard(gstrWin7Keyboard, True)
    End Sub

    Private Sub mnuKBGetMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKBGetMore.Click
        System.Diagnostics.Process.Start("http://keyboards.example/more")
    End Sub

    Private Sub mnuHKNewHotkeyBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHKNewHotkeyBar.Click
        frmKeyboardEditor.InitForm(String.Empty, VKButton.Mode.EditingHotkeyButton)
        ' Shown first, as the new layout takes the editor area as shown for its initial size.
        frmKeyboardEditor.Show()
        frmKeyboardEditor.CreateNewFile(50, 1)
    End Sub

    Private Sub mnuHKOpenHotkeyBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHKOpenHotkeyBar.Click
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Filter = "Keyboard Layout File|*.kbl"

        If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ReadHotkeyBar(openFileDialog1.FileName)
        End If
    End Sub

    Private Sub mnuHKEditHotkeyBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHKEditHotkeyBar.Click
        frmKeyboardEditor.spKeyboardWithTitle.Panel1Collapsed = True
        frmKeyboardEditor.spKeyboard.Panel2Collapsed = True
        frmKeyboardEditor.InitForm(gSettings.HotkeyBarFile, VKButton.Mode.EditingHotkeyButton)
        frmKeyboardEditor.Show()
    End Sub

    Private Sub mnuHKLoadDefaultHotkeyBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHKLoadDefaultHotkeyBar.Click
        ReadHotkeyBar(gstrDefaultHotkeyBar)
    End Sub

    Private Sub mnuHKLoad3DGlassHotkeyBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHKLoad3DGlassHotkeyBar.Click
        ReadHotkeyBar(gstr3DHotkeyBar)
    End Sub

    ''' <summary>
    ''' A left press on the title bar, icon, title or empty table area drags the form. Releasing
    ''' capture and sending WM_NCLBUTTONDOWN with HTCAPTION (0xA1, 2) lets the system move the
    ''' window as if its caption were dragged. A right press opens the main menu, but only when the
    ''' title bar and its Settings button are hidden.
    ''' </summary>
    Private Sub pnlFormTitleBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlFormTitleBar.MouseDown, picProgramIcon.MouseDown, lblTitle.MouseDown, tblHotkeyBar.MouseDown, tblKeyboard.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            NativeMethods.ReleaseCapture()
            NativeMethods.SendMessage(Me.Handle, &HA1, 2, 0)
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            If pnlFormTitleBar.Visible = False Then mnuMainMenu.Show(Cursor.Position)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same gating as Options: gActiveForm is OtherForm while the dialog is open, then
    ''' focus is handed back.
    ''' </summary>
    Private Sub mnuMMAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMMAbout.Click
        Dim frmAbout As New frmAbout
        gActiveForm = Common.ActiveForm.OtherForm
        frmAbout.ShowDialog(Me)
        frmAbout.Close()
        NativeMethods.SetForegroundWindow(mintForegroundWindow)
        gActiveForm = Common.ActiveForm.MainForm
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Opens the main menu just below the Settings button, in screen coordinates. When SN and SNG
    ''' differ, it also starts the donate entry's animation.
    ''' </summary>
    Private Sub btnSettings_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSettings.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If gSettings.SN <> gSettings.SNG Then tmrDonate.Start()
            Dim p As Point = pnlFormTitleBar.PointToScreen(btnSettings.Location)
            mnuMainMenu.Show(New Point(p.X, p.Y + btnSettings.Height))
        End If
    End Sub


    ''' <summary>
    ''' Restores the plain icon and cancels the pending tip.
    ''' </summary>
    Private Sub btnMoveToCorner_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveToCorner.MouseLeave
        btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToCorner.ToBitmap
        tmrMoveToCorner.Stop()
    End Sub

    ''' <summary>
    ''' The cursor's quadrant relative to the button's centre picks the icon and tip. On a 40 × 22
    ''' button the centre is (20, 11), so a point at (30, 5) is top right.
    ''' </summary>
    Private Sub btnMoveToCorner_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMoveToCorner.MouseMove
        Dim intXCenter As Integer = btnMoveToCorner.Width / 2
        Dim intYCenter As Integer = btnMoveToCorner.Height / 2
        If e.X < intXCenter AndAlso e.Y < intYCenter Then
            btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToTopLeft.ToBitmap
            mstrCornerTip = "Move to top left corner"
        ElseIf e.X >= intXCenter AndAlso e.Y < intYCenter Then
            btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToTopRight.ToBitmap
            mstrCornerTip = "Move to top right corner"
        ElseIf e.X < intXCenter AndAlso e.Y >= intYCenter Then
            btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToBottomLeft.ToBitmap
            mstrCornerTip = "Move to bottom left corner"
        ElseIf e.X > intXCenter AndAlso e.Y >= intYCenter Then
            btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToBottomRight.ToBitmap
            mstrCornerTip = "Move to bottom right corner"
        End If
    End Sub

    ''' <summary>
    ''' Moves the form to the corner for the released quadrant. Unless MoveCursor is "0", the cursor
    ''' is put back 4 px from the button's centre, in the same quadrant, at the button's new place
    ''' on screen.
    ''' </summary>
    Private Sub btnMoveToCorner_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMoveToCorner.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim intXCenter As Integer = btnMoveToCorner.Width / 2
            Dim intYCenter As Integer = btnMoveToCorner.Height / 2
            '1st condition reset cursor coordinate before move the window
            If e.X < intXCenter AndAlso e.Y < intYCenter Then
                Left = My.Computer.Screen.WorkingArea.Left
                Top = 0
                If gSettings.MoveCursor <> "0" Then Cursor.Position = btnMoveToCorner.PointToScreen(New Point(intXCenter + 4, intYCenter + 4))
                btnMoveToCorner.BackgroundImage = My.Resources.icoMoveToTopLeft.ToBitmap
            ElseIf e.X >= intXCenter AndAlso e.Y < intYCenter Then
                Left = My.Computer.Screen.WorkingArea.Right - Width
                Top = My.Computer.Screen.WorkingArea.Top
                If gSettings.MoveCursor <> "0" Then Cursor.Position = btnMoveToCorner.PointToScreen(New Point(intXCenter - 4, intYCenter + 4))
            ElseIf e.X < intXCenter AndAlso e.Y >= intYCenter Then
                Left = 0
                Top = My.Computer.Screen.WorkingArea.Bottom - Height
                If gSettings.MoveCursor <> "0" Then Cursor.Position = btnMoveToCorner.PointToScreen(New Point(intXCenter + 4, intYCenter - 4))
            ElseIf e.X > intXCenter AndAlso e.Y >= intYCenter Then
                Left = My.Computer.Screen.WorkingArea.Right - Width
                Top = My.Computer.Screen.WorkingArea.Bottom - Height
                If gSettings.MoveCursor <> "0" Then Cursor.Position = btnMoveToCorner.PointToScreen(New Point(intXCenter - 4, intYCenter - 4))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tip shows after 500 ms of hovering and is shown again every 500 ms while the cursor
    ''' stays, always with the current quadrant's text.
    ''' </summary>
    Private Sub btnMoveToCorner_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveToCorner.MouseEnter
        tmrMoveToCorner.Interval = 500
        tmrMoveToCorner.Start()
    End Sub

    Private Sub ShowToolTip(ByVal strTip As String, ByVal btn As Button)
        ' The tip appears 12 px below the button for 1.5 s, placed from the button's location
        ' within its parent.
        ToolTip1.Show(strTip, Me, btn.Location.X, btn.Location.Y + btn.Height + 12, 1500)
    End Sub

    Private Sub tmrMoveToCorner_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMoveToCorner.Tick
        ShowToolTip(mstrCornerTip, btnMoveToCorner)
    End Sub

    ''' <summary>
    ''' Sorted lines of the dictionary file, loaded once by ReadDictionaryFile and searched by
    ''' prefix.
    ''' </summary>
    Private mstrDictionary() As String
    ''' <summary>
    ''' Sorted history lines of the form "word|count".
    ''' </summary>
    Private mstrMostUsedWords() As String
    Private mstrDictionaryFile, mstrMostUsedWordsFile As String
    ''' <summary>
    ''' The prefix built from typed characters, which drives both word lists.
    ''' </summary>
    Private mstrTypedLetters As String
    Private WithEvents tmrOpacity As New Timer
    ''' <summary>
    ''' ±10 percentage points per opacity step.
    ''' </summary>
    Private mintOpacityStep As Integer
    ''' <summary>
    ''' Set after the beep at a limit, and cleared whenever a step lands inside the range.
    ''' </summary>
    Private mblnLimitBeeped As Boolean

    ''' <summary>
    ''' Shared by both context menus. On closing, the main form takes control again and focus goes
    ''' back to the target window.
    ''' </summary>
    Private Sub mnuMainMenu_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles mnuMainMenu.Closing, mnuDictionary.Closing
        gActiveForm = Common.ActiveForm.MainForm
        NativeMethods.SetForegroundWindow(mintForegroundWindow)
    End Sub

    ''' <summary>
    ''' While a menu is open, WndProc and handle capture stand down.
    ''' </summary>
    Private Sub mnuMainMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMainMenu.Opening, mnuDictionary.Opening
        gActiveForm = Common.ActiveForm.OtherForm
    End Sub

    Private Sub btnClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter
        ShowToolTip("Close", btnClose)
    End Sub

    Private Sub btnMinimize_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimize.MouseEnter
        ShowToolTip("Minimize", btnMinimize)
    End Sub

    Private Sub btnSettings_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.MouseEnter
        ShowToolTip("Options...", btnSettings)
    End Sub

    Private Sub btnOpacity_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpacity.MouseEnter
        ' An opacity of 0.8 shows "Opacity 80%".
        ShowToolTip("Opacity " & Me.Opacity * 100 & "%", btnOpacity)
    End Sub


    ''' <summary>
    ''' A press in the upper half raises opacity and one in the lower half lowers it, and holding
    ''' keeps stepping. On a 22 px button the centre is 11: y from 1 to 10 goes up, 11 and more goes
    ''' down, and y 0 does nothing.
    ''' </summary>
    Private Sub btnOpacity_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpacity.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim intYCenter As Integer = btnOpacity.Height / 2
            tmrOpacity.Interval = 600
            If e.Y > 0 AndAlso e.Y < intYCenter Then
                mintOpacityStep = 10
                SetOpacity()
                tmrOpacity.Start()
            ElseIf e.Y >= intYCenter Then
                mintOpacityStep = -10
                SetOpacity()
                tmrOpacity.Start()
            End If
        End If
    End Sub

    Private Sub btnOpacity_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpacity.MouseUp
        tmrOpacity.Stop()
    End Sub

    Private Sub btnOpacity_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpacity.MouseLeave
        btnOpacity.BackgroundImage = My.Resources.icoOpacity.ToBitmap
        tmrOpacity.Stop()
    End Sub

    Private Sub btnOpacity_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpacity.MouseMove
        Dim intYCenter As Integer = btnOpacity.Height / 2
        If e.Y > 0 AndAlso e.Y < intYCenter Then
            btnOpacity.BackgroundImage = My.Resources.icoOpacityUp.ToBitmap
        ElseIf e.Y >= intYCenter Then
            btnOpacity.BackgroundImage = My.Resources.icoOpacityDown.ToBitmap
        End If
    End Sub

    ''' <summary>
    ''' Holding speeds up the steps: the first tick waits 600 ms, then the intervals become 400,
    ''' 300, 200 and 50 ms, and 50 ms holds after that.
    ''' </summary>
    Private Sub tmrOpacity_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrOpacity.Tick
        If tmrOpacity.Interval > 400 Then
            tmrOpacity.Interval = 400
        ElseIf tmrOpacity.Interval > 300 Then
            tmrOpacity.Interval = 300
        ElseIf tmrOpacity.Interval > 200 Then
            tmrOpacity.Interval = 200
        ElseIf tmrOpacity.Interval > 50 Then
            tmrOpacity.Interval = 50
        End If

        SetOpacity()
    End Sub

    ''' <summary>
    ''' Opacity is kept between 10 and 100 percent in steps of 10. The flag mblnLimitBeeped beeps
    ''' once on reaching a limit and stays silent while steps keep hitting it. From 15, a step of -10
    ''' clamps to 10 and beeps; the next one is silent.
    ''' </summary>
    Private Sub SetOpacity()
        ' The saved percentage is the current opacity. The step is added before clamping.
        Dim intOpacity As Integer = CInt(gSettings.Opacity)
        intOpacity += mintOpacityStep

        If mintOpacityStep < 0 Then
            If intOpacity <= 10 Then
                intOpacity = 10
                If mblnLimitBeeped = False Then
                    mblnLimitBeeped = True
                    Beep()
                End If
            Else
                mblnLimitBeeped = False
            End If
        Else
            If intOpacity >= 100 Then
                intOpacity = 100
                If mblnLimitBeeped = False Then
                    mblnLimitBeeped = True
                    Beep()
                End If
            Else
                mblnLimitBeeped = False
            End If
        End If

        ' A value of 70 gives 0.7, and the same percentage is kept for the next step and for
        ' saving.
        Me.Opacity = intOpacity / 100
        gSettings.Opacity = intOpacity
    End Sub

    Private Sub mnuMMCheckForUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMMCheckForUpdates.Click
        ' Only one check runs at a time. A second request while busy shows the same message as a
        ' failed check.
        If BackgroundWorker1.IsBusy Then
            MessageBox.Show(Me, GetText(916), gstrApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' A reply of "0" counts as a failed check. Unparsable text leaves decNewVersion at 0, so no
    ''' update is offered. Versions compare as decimals, so "2.10" ranks below "2.9".
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on the worker thread, and its message boxes and update dialog are shown from there.
        Dim strNewVersion As String = cFunc.GetDataFromMySite(gSettings.RemoteVersionLink)
        If strNewVersion = "0" Then
            MessageBox.Show(GetText(916), gstrApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Dim decNewVersion As Decimal
            Decimal.TryParse(strNewVersion, decNewVersion)

            ' The reply is compared with gstrApplicationVersion, both as Decimal.
            If decNewVersion > CDec(gstrApplicationVersion) Then
                Dim frm As New frmUpdate With {.NewVersion = strNewVersion}
                frm.ShowDialog()
                frm.Close()
            Else
                MessageBox.Show(GetText(917), gstrApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

#Region "AutoComplete"

    ''' <summary>
    ''' Loads both lists on the first call only, using a Static flag. A missing file becomes a
    ''' one-element array holding an empty string, so later searches and appends still have an
    ''' array. Each list is sorted so that binary prefix search works.
    ''' </summary>
    Private Sub ReadDictionaryFile()
        Static blDone As Boolean

        If blDone = False Then
            blDone = True
            mstrDictionaryFile = gstrApplicationFolder & "Data\Dictionary.txt"
            If File.Exists(mstrDictionaryFile) Then
                mstrDictionary = File.ReadAllLines(mstrDictionaryFile, Encoding.UTF8)
                Array.Sort(mstrDictionary)
            Else
                ReDim mstrDictionary(0)
                mstrDictionary(0) = String.Empty
            End If

            mstrMostUsedWordsFile = gstrApplicationFolder & "Data\History.txt"
            If File.Exists(mstrMostUsedWordsFile) Then
                mstrMostUsedWords = File.ReadAllLines(mstrMostUsedWordsFile, Encoding.UTF8)
                Array.Sort(mstrMostUsedWords)
            Else
                ReDim mstrMostUsedWords(0)
                mstrMostUsedWords(0) = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the typed prefix one character at a time and refreshes both word lists. After the
    ''' first character, only digit, numpad and A–Z keys extend it, and any other Letter-type key
    ''' clears it. Backspace trims the last character, and any other key type clears the prefix.
    ''' When neither list matches, the Static strNonLatin takes over the unmatched characters.
    ''' </summary>
    Private Sub InitAutoComplete(ByVal btn As VKButton, ByVal c As String)
        Static strNonLatin As String = String.Empty

        ReadDictionaryFile()
        ' Trimming turns a space caption into an empty string.
        c = c.Trim

        If btn.Options.Type = VKButton.KeyType.Letter Then
            ' The first character is kept whatever its key code.
            If mstrTypedLetters.Length = 0 Then
                mstrTypedLetters &= c
            Else
                Select Case btn.Options.StrokeOnLeftClick.ScanCode
                    Case VirtualKeys.Code.Key1, VirtualKeys.Code.Key2, VirtualKeys.Code.Key3, VirtualKeys.Code.Key4, VirtualKeys.Code.Key5, VirtualKeys.Code.Key6, VirtualKeys.Code.Key7, VirtualKeys.Code.Key8, VirtualKeys.Code.Key9, _
                        VirtualKeys.Code.Key0, VirtualKeys.Code.Numpad0, VirtualKeys.Code.Numpad1, VirtualKeys.Code.Numpad2, VirtualKeys.Code.Numpad3, VirtualKeys.Code.Numpad4, VirtualKeys.Code.Numpad5, VirtualKeys.Code.Numpad6, VirtualKeys.Code.Numpad7, VirtualKeys.Code.Numpad8, VirtualKeys.Code.Numpad9
                        mstrTypedLetters &= c
                    Case VirtualKeys.Code.A To VirtualKeys.Code.Z, VirtualKeys.Code.Numpad0 To VirtualKeys.Code.Numpad9
                        mstrTypedLetters &= c
                    Case Else
                        ' A Letter-type key outside the digit and A–Z codes, such as punctuation,
                        ' ends the word.
                        mstrTypedLetters = String.Empty : strNonLatin = String.Empty
                End Select
            End If
        ElseIf btn.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Back Then
            ' Backspace drops the last character from both buffers, and a one-character buffer
            ' becomes empty.
            If mstrTypedLetters.Length > 1 Then
                mstrTypedLetters = mstrTypedLetters.Substring(0, mstrTypedLetters.Length - 1)
            Else
                mstrTypedLetters = String.Empty
            End If

            If strNonLatin.Length > 1 Then
                strNonLatin = strNonLatin.Substring(0, strNonLatin.Length - 1)
            Else
                strNonLatin = String.Empty
            End If
        Else : mstrTypedLetters = String.Empty : strNonLatin = String.Empty
        End If

        If mstrTypedLetters = String.Empty Then
            lblTypedLetters.Text = mstrTypedLetters
        Else
            ' i and j are the first matching indexes in each list, or −1 when nothing matches.
            Dim i As Integer = BinarySearchWithPartialMatch(mstrDictionary, mstrTypedLetters)
            Dim j As Integer = BinarySearchWithPartialMatch(mstrMostUsedWords, mstrTypedLetters)

            If i > -1 OrElse j > -1 Then
                lblTypedLetters.Text = mstrTypedLetters
                ShowDictionaryList(mstrTypedLetters, i)
                ShowMostUsedWords(mstrTypedLetters, j)
            Else
                ' Neither list matches the prefix. For example, if "ab" fails, strNonLatin becomes
                ' "b", and the label and lists show "b" alone. If "abc" fails next, strNonLatin
                ' becomes "bc", which replaces the prefix, and strNonLatin is cleared.
                strNonLatin &= c

                If strNonLatin.Length = 1 Then
                    lblTypedLetters.Text = c
                    ShowDictionaryList(c, BinarySearchWithPartialMatch(mstrDictionary, c))
                    ShowMostUsedWords(c, BinarySearchWithPartialMatch(mstrMostUsedWords, c))
                Else
                    mstrTypedLetters = strNonLatin
                    lblTypedLetters.Text = strNonLatin
                    ShowDictionaryList(mstrTypedLetters, BinarySearchWithPartialMatch(mstrDictionary, mstrTypedLetters))
                    ShowMostUsedWords(mstrTypedLetters, BinarySearchWithPartialMatch(mstrMostUsedWords, mstrTypedLetters))
                    strNonLatin = String.Empty
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans at most 101 entries from the first match and lists those starting with the prefix,
    ''' ignoring case. A non-negative intD points at a matching entry, so there is always a first
    ''' item to select.
    ''' </summary>
    Private Sub ShowDictionaryList(ByVal strText As String, ByVal intD As Integer)
        lvAllWords.Items.Clear()

        If strText.Length <> 0 AndAlso intD >= 0 Then
            strText = strText.ToLower
            For j As Integer = intD To intD + 100
                If j >= mstrDictionary.Length Then Exit For
                If mstrDictionary(j).ToLower.StartsWith(strText) Then lvAllWords.Items.Add(mstrDictionary(j))
            Next

            lvAllWords.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Collects history matches from the same 101-entry window, splits each into word and count,
    ''' and lists them by count, highest first. "the|5", "then|12" and "they|3" with prefix "the"
    ''' list then, the, they. Each row's Tag holds "|count", which Delete uses.
    ''' </summary>
    Private Sub ShowMostUsedWords(ByVal strText As String, ByVal intD As Integer)
        lvMostUsed.Items.Clear()

        If strText.Length <> 0 AndAlso intD >= 0 Then
            strText = strText.ToLower
            ' The arrays start with one slot, so the first match fills slot 0 and each later one
            ' grows them by one.
            Dim strWords(0) As String, intCounts(0) As Integer
            Dim intCurrentIndex As Integer = -1

            For j As Integer = intD To intD + 100
                If j >= mstrMostUsedWords.Length Then Exit For
                If mstrMostUsedWords(j).ToLower.StartsWith(strText) Then
                    intCurrentIndex += 1
                    ReDim Preserve strWords(intCurrentIndex), intCounts(intCurrentIndex)
                    ' Splits at the last '|', so the count is always the part after it.
                    Dim intLastIndex As Integer = mstrMostUsedWords(j).LastIndexOf("|"c)
                    strWords(intCurrentIndex) = mstrMostUsedWords(j).Substring(0, intLastIndex)
                    intCounts(intCurrentIndex) = CInt(mstrMostUsedWords(j).Substring(intLastIndex + 1))
                End If
            Next

            If intCurrentIndex > -1 Then
                ' Sorts by count ascending, carrying the words along, and the two reverses make it
                ' descending.
                Array.Sort(intCounts, strWords)
                Array.Reverse(strWords) : Array.Reverse(intCounts)

                For j As Integer = 0 To strWords.Length - 1
                    lvMostUsed.Items.Add(strWords(j)).Tag = "|" & intCounts(j)
                Next

                lvMostUsed.Items(0).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The comparer treats any entry that starts with the value as equal, so BinarySearch lands on
    ''' some match, and the loop then walks back to the first one. In ["apple", "banana", "band",
    ''' "bank", "cat"], "ban" may land on "band" (2), and the walk back stops at "apple", so it
    ''' returns 1. The array must be sorted in an order that agrees with the comparer.
    ''' </summary>
    Private Function BinarySearchWithPartialMatch(ByVal aArray As String(), ByVal strValue As String, Optional ByVal blnIgnoreCase As Boolean = True) As Integer
        Dim intIndex As Integer = -1
        Dim intBinarySearchResult As Integer = Array.BinarySearch(aArray, strValue, New PartialMatchComparer(blnIgnoreCase))
        If intBinarySearchResult >= 0 Then
            strValue = strValue.ToLower
            Dim i As Integer
            ' If the walk passes index 0, i ends at −1 and the result is 0. The walk back always
            ' ignores case, whatever blnIgnoreCase says.
            For i = intBinarySearchResult To 0 Step -1
                If aArray(i).ToLower.StartsWith(strValue) = False Then Exit For
            Next
            intIndex = i + 1
        End If

        Return intIndex
    End Function

    ''' <summary>
    ''' Array.BinarySearch passes the array element as x and the searched value as y. An element
    ''' starting with y counts as equal, and any other pair falls back to ordinary string
    ''' comparison, so "bank" against "ban" gives 0 and "apple" against "ban" gives a negative
    ''' number.
    ''' </summary>
    Private Class PartialMatchComparer : Implements IComparer(Of String)
        Private mblnIgnoreCase As Boolean

        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            If mblnIgnoreCase Then
                x = x.ToLower
                y = y.ToLower
            End If

            If x.StartsWith(y) = False Then Return x.CompareTo(y)
            Return 0
        End Function

        ''' <summary>
        ''' Ignores case by default.
        ''' </summary>
        Sub New()
            mblnIgnoreCase = True
        End Sub

        Sub New(ByVal blnIgnoreCase As Boolean)
            mblnIgnoreCase = blnIgnoreCase
        End Sub
    End Class


    ''' <summary>
    ''' Called from the add-word popup. For the main dictionary, an exact, case-sensitive duplicate
    ''' brings a warning; otherwise the word is appended, the list re-sorted and the file rewritten.
    ''' History words go through AddToMostUsedWords without being typed. Either way the typed prefix
    ''' is cleared.
    ''' </summary>
    Public Sub SaveNewWord()
        ReadDictionaryFile()
        Dim t As String = frmAddWord.TextBox1.Text
        frmAddWord.Hide()

        If frmAddWord.AddingToMainList Then
            If mstrDictionary.Contains(t) Then
                MessageBox.Show(Me, GetText(2901) & vbNewLine, gstrApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' Growing to upper bound Length adds one slot at the end for the new word.
                ReDim Preserve mstrDictionary(mstrDictionary.Length)
                mstrDictionary(mstrDictionary.Length - 1) = t
                Array.Sort(mstrDictionary)
                File.WriteAllLines(mstrDictionaryFile, mstrDictionary)
            End If
        Else
            AddToMostUsedWords(t, False)
        End If

        gActiveForm = Common.ActiveForm.MainForm
        lblTypedLetters.Text = String.Empty
        mstrTypedLetters = String.Empty
    End Sub

    ''' <summary>
    ''' With blnSend True (a double-click in a list), the typed prefix is erased and the whole word
    ''' typed, and then its history count rises. Otherwise the word is only added to history. A word
    ''' already in history gets its count raised when sent, or a duplicate warning when added by
    ''' hand. A new word starts at "word|1", and the file is rewritten each time.
    ''' </summary>
    Private Sub AddToMostUsedWords(ByVal t As String, ByVal blnSend As Boolean)
        If blnSend Then
            ' One Backspace per typed character: the prefix "hel" gets three before "hello" is
            ' sent. The prefix is read here, before it is cleared below.
            For i As Integer = 1 To mstrTypedLetters.Length
                Keyboard.KeyPress(VirtualKeys.Code.Back)
            Next
            SendText(t)
        End If
        lblTypedLetters.Text = String.Empty
        mstrTypedLetters = String.Empty

        ' Searching "t|" matches the exact word only: "the|" does not match "then|4". Case is
        ' ignored only when sending.
        Dim c As Integer = BinarySearchWithPartialMatch(mstrMostUsedWords, t & "|", blnSend)

        If c >= 0 Then
            If blnSend Then
                Dim i As Integer = mstrMostUsedWords(c).LastIndexOf("|"c)
                ' Increments the stored count, so "then|4" becomes "then|5".
                mstrMostUsedWords(c) = t & "|" & (CInt(mstrMostUsedWords(c).Substring(i + 1)) + 1)
                ' The history row's Tag follows the count, as Delete searches for word and Tag.
                For Each itm As ListViewItem In lvMostUsed.Items
                    If itm.Text = t Then itm.Tag = mstrMostUsedWords(c).Substring(t.Length)
                Next
                File.WriteAllLines(mstrMostUsedWordsFile, mstrMostUsedWords, Encoding.UTF8)
            Else
                MessageBox.Show(Me, GetText(2901) & vbNewLine, gstrApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            Dim j As Integer = mstrMostUsedWords.Length
            ReDim Preserve mstrMostUsedWords(j)
            mstrMostUsedWords(j) = t & "|1"
            ' The new row gets the Tag "|1" so Delete can rebuild the history key.
            lvMostUsed.Items.Add(t).Tag = "|1"
            Array.Sort(mstrMostUsedWords)
            File.WriteAllLines(mstrMostUsedWordsFile, mstrMostUsedWords, Encoding.UTF8)
        End If
    End Sub

    Private Sub lvAllWords_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvAllWords.MouseDown
        mblnAllWordsFocused = True
    End Sub

    Private Sub lvMostUsed_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvMostUsed.MouseDown
        mblnAllWordsFocused = False
    End Sub
    ''' <summary>
    ''' Types the selected dictionary word and counts it in history.
    ''' </summary>
    Private Sub lvAllWords_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAllWords.DoubleClick
        If lvAllWords.SelectedItems.Count > 0 Then AddToMostUsedWords(lvAllWords.SelectedItems(0).Text, True)
    End Sub

    Private Sub lvMostUsed_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvMostUsed.DoubleClick
        If lvMostUsed.SelectedItems.Count > 0 Then AddToMostUsedWords(lvMostUsed.SelectedItems(0).Text, True)
    End Sub

    ''' <summary>
    ''' Lays out the prefix label and both word lists inside the autocomplete panel. Vertical puts
    ''' the lists side by side, horizontal stacks them, and a list fills the space when the other is
    ''' hidden. Each column is as wide as its list less the scroll bar and 4 px.
    ''' </summary>
    Public Sub AdjustDictionayList()
        If mblLoadingFinished Then
            lblTypedLetters.Top = 1
            lblTypedLetters.Left = 0
            lblTypedLetters.Width = lvAllWords.Parent.Width - spKeyboard.SplitterWidth + 2

            If mnuDictionaryVertical.Checked Then
                lvAllWords.Left = 0
                lvAllWords.Top = lblTypedLetters.Height + 3
                lvMostUsed.Top = lvAllWords.Top

                If lvMostUsed.Visible Then
                    ' Side by side: a 400 px panel with a 4 px splitter gives the dictionary 196
                    ' px, and the history starts at 198 and is 200 px wide.
                    lvAllWords.Width = CInt(lvAllWords.Parent.Width / 2) - spKeyboard.SplitterWidth
                Else
                    lvAllWords.Width = lblTypedLetters.Width
                End If

                lvAllWords.Height = lvAllWords.Parent.Height - lblTypedLetters.Height - 5

                If lvAllWords.Visible Then
                    lvMostUsed.Left = lvAllWords.Width + 2
                    lvMostUsed.Width = lvMostUsed.Parent.Width - lvAllWords.Width - spKeyboard.SplitterWidth
                Else
                    lvMostUsed.Left = 0
                    lvMostUsed.Width = lblTypedLetters.Width
                End If

                lvMostUsed.Height = lvAllWords.Height
            Else
                lvAllWords.Left = 0
                lvAllWords.Top = lblTypedLetters.Height + 3
                lvAllWords.Width = lblTypedLetters.Width

                If lvMostUsed.Visible Then
                    ' Stacked: a 300 px panel with a 20 px label gives the dictionary (300 − 20 +
                    ' 3) / 2 = 141.5, stored as 142. The history then gets 300 − 20 − 142 − 7 =
                    ' 131 px, starting at 167.
                    lvAllWords.Height = (lvAllWords.Parent.Height - lblTypedLetters.Height + 3) / 2
                Else
                    lvAllWords.Height = lvAllWords.Parent.Height - lblTypedLetters.Height - 5
                End If

                lvMostUsed.Left = 0

                If lvAllWords.Visible Then
                    lvMostUsed.Height = lvMostUsed.Parent.Height - lblTypedLetters.Height - lvAllWords.Height - 7
                    lvMostUsed.Top = lblTypedLetters.Height + lvAllWords.Height + 5
                Else
                    lvMostUsed.Height = lvMostUsed.Parent.Height - lblTypedLetters.Height - 5
                    lvMostUsed.Top = lblTypedLetters.Height + 3
                End If

                lvMostUsed.Width = lvAllWords.Width
            End If

            lvAllWords.Columns(0).Width = lvAllWords.Width - SystemInformation.VerticalScrollBarWidth - 4
            lvMostUsed.Columns(0).Width = lvMostUsed.Width - SystemInformation.VerticalScrollBarWidth - 4
        End If
    End Sub

    ''' <summary>
    ''' Both menu items share this handler, which always flips the side. The keyboard and the
    ''' autocomplete controls swap panels, and setting the distance to Panel2's old width lets each
    ''' keep its width: panels of 800 | 300 become 300 | 800.
    ''' </summary>
    Private Sub mnuDictionaryAlign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDictionaryAlignToLeft.Click, mnuDictionaryAlignToRight.Click
        If gSettings.AutoCompleteSide = "0" Then
            mnuDictionaryAlignToLeft.Checked = False
            mnuDictionaryAlignToRight.Checked = True
            gSettings.AutoCompleteSide = "1"
            tblKeyboard.Parent = spKeyboard.Panel2
            lblTypedLetters.Parent = spKeyboard.Panel1
            lvAllWords.Parent = spKeyboard.Panel1
            lvMostUsed.Parent = spKeyboard.Panel1
            spKeyboard.SplitterDistance = spKeyboard.Panel2.Width
        Else
            mnuDictionaryAlignToLeft.Checked = True
            mnuDictionaryAlignToRight.Checked = False
            gSettings.AutoCompleteSide = "0"
            tblKeyboard.Parent = spKeyboard.Panel1
            lblTypedLetters.Parent = spKeyboard.Panel2
            lvAllWords.Parent = spKeyboard.Panel2
            lvMostUsed.Parent = spKeyboard.Panel2
            spKeyboard.SplitterDistance = spKeyboard.Panel2.Width
        End If
    End Sub

    ''' <summary>
    ''' Clicking the prefix label drops the prefix and empties both lists.
    ''' </summary>
    Private Sub lblTypedLetters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTypedLetters.Click
        lblTypedLetters.Text = String.Empty
        mstrTypedLetters = String.Empty
        lvAllWords.Items.Clear()
        lvMostUsed.Items.Clear()
    End Sub

    ''' <summary>
    ''' Opens the add-word popup, targeting the last list clicked, above the form on the
    ''' autocomplete side, and brings it to the foreground for typing.
    ''' </summary>
    Private Sub mnuDictionaryAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDictionaryAdd.Click
        gActiveForm = Common.ActiveForm.AddWordForm
        frmAddWord.TextBox1.Text = String.Empty
        frmAddWord.AddingToMainList = mblnAllWordsFocused
        frmAddWord.Show(Me)
        If gSettings.AutoCompleteSide = "0" Then
            frmAddWord.Left = Me.Left + Me.Width - frmAddWord.Width
        Else
            frmAddWord.Left = Me.Left
        End If

        frmAddWord.Top = Me.Top - frmAddWord.Height
        NativeMethods.SetForegroundWindow(frmAddWord.Handle)
    End Sub

    ''' <summary>
    ''' Takes the word from the selected row of the last-focused list, beeps when there is none, and
    ''' asks for confirmation. The entry is then blanked, the list re-sorted and the file rewritten
    ''' without blank lines.
    ''' </summary>
    Private Sub mnuDictionaryDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDictionaryDelete.Click
        Dim t As String = String.Empty
        If mblnAllWordsFocused Then
            If lvAllWords.SelectedItems.Count > 0 Then t = lvAllWords.SelectedItems(0).Text
        Else
            If lvMostUsed.SelectedItems.Count > 0 Then t = lvMostUsed.SelectedItems(0).Text
        End If
        If t = String.Empty Then Beep() : Exit Sub
        Dim strWord As String = ReplaceStringVariable(GetText(2902), t)

        If MessageBox.Show(Me, strWord, gstrApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If mblnAllWordsFocused Then
                ' An exact lookup with the default comparer, the same one the list was sorted
                ' with.
                Dim i As Integer = Array.BinarySearch(Of String)(mstrDictionary, t)
                ' The entry is blanked rather than removed, and re-sorted to the front so binary
                ' searches stay valid; blanks are skipped when the file is written.
                mstrDictionary(i) = String.Empty
                lvAllWords.Items.RemoveAt(lvAllWords.SelectedIndices(0))
                Array.Sort(Of String)(mstrDictionary)
                Dim sb As New StringBuilder
                For j As Integer = 0 To mstrDictionary.Length - 1
                    If mstrDictionary(j) <> String.Empty Then sb.AppendLine(mstrDictionary(j))
                Next
                File.WriteAllText(mstrDictionaryFile, sb.ToString, Encoding.UTF8)
            Else
                ' The history key is the word plus its row's Tag, so "then" with Tag "|5" looks up
                ' "then|5".
                Dim i As Integer = Array.BinarySearch(Of String)(mstrMostUsedWords, t & lvMostUsed.SelectedItems(0).Tag.ToString)
                mstrMostUsedWords(i) = String.Empty
                lvMostUsed.Items.RemoveAt(lvMostUsed.SelectedIndices(0))
                Array.Sort(Of String)(mstrMostUsedWords)
                Dim sb As New StringBuilder
                For j As Integer = 0 To mstrMostUsedWords.Length - 1
                    If mstrMostUsedWords(j) <> String.Empty Then sb.AppendLine(mstrMostUsedWords(j))
                Next
                File.WriteAllText(mstrMostUsedWordsFile, sb.ToString, Encoding.UTF8)
            End If
        End If
    End Sub

#End Region

#Region "Dictionary"

    ''' <summary>
    ''' Both menu items share this handler, which always flips the orientation. "1" means vertical
    ''' (side by side).
    ''' </summary>
    Private Sub mnuDictionaryVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDictionaryVertical.Click, mnuDictionaryHorizontal.Click
        If gSettings.AutoCompleteOrientation = "0" Then
            mnuDictionaryVertical.Checked = True
            mnuDictionaryHorizontal.Checked = False
            gSettings.AutoCompleteOrientation = "1"
        Else
            mnuDictionaryVertical.Checked = False
            mnuDictionaryHorizontal.Checked = True
            gSettings.AutoCompleteOrientation = "0"
        End If

        AdjustDictionayList()
    End Sub

    ''' <summary>
    ''' At least one list always stays visible: hiding the dictionary while the history is hidden
    ''' shows the history again. The orientation items follow this list's state.
    ''' </summary>
    Private Sub mnuDictionaryMainList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDictionaryMainList.Click
        mnuDictionaryMainList.Checked = Not mnuDictionaryMainList.Checked
        lvAllWords.Visible = mnuDictionaryMainList.Checked
        mnuDictionaryVertical.Enabled = mnuDictionaryMainList.Checked
        mnuDictionaryHorizontal.Enabled = mnuDictionaryMainList.Checked

        If mnuDictionaryMainList.Checked = False AndAlso mnuDictionaryHistoryList.Checked = False Then
            mnuDictionaryHistoryList.Checked = True
            lvMostUsed.Visible = True
            gSettings.AutoCompleteHistoryListVisible = "1"
        End If

        If mnuDictionaryMainList.Checked Then gSettings.AutoCompleteMainListVisible = "1" Else gSettings.AutoCompleteMainListVisible = "0"
        AdjustDictionayList()
    End Sub

    ''' <summary>
    ''' Mirror of the dictionary toggle: hiding both lists brings the dictionary back.
    ''' </summary>
    Private Sub mnuDictionaryHistoryList_Click(sender As Object, e As EventArgs) Handles mnuDictionaryHistoryList.Click
        mnuDictionaryHistoryList.Checked = Not mnuDictionaryHistoryList.Checked
        lvMostUsed.Visible = mnuDictionaryHistoryList.Checked
        mnuDictionaryVertical.Enabled = mnuDictionaryHistoryList.Checked
        mnuDictionaryHorizontal.Enabled = mnuDictionaryHistoryList.Checked

        If mnuDictionaryMainList.Checked = False AndAlso mnuDictionaryHistoryList.Checked = False Then
            mnuDictionaryMainList.Checked = True
            lvAllWords.Visible = True
            gSettings.AutoCompleteMainListVisible = "1"
        End If

        If mnuDictionaryHistoryList.Checked Then gSettings.AutoCompleteHistoryListVisible = "1" Else gSettings.AutoCompleteHistoryListVisible = "0"
        AdjustDictionayList()
    End Sub

#End Region

    ''' <summary>
    ''' Moving either splitter changes the autocomplete panel's size, so the lists are laid out
    ''' again after loading.
    ''' </summary>
    Private Sub spMainSplitter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spMainSplitter.SplitterMoved
        If mblLoadingFinished Then AdjustDictionayList()
    End Sub

    Private Sub spKeyboard_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles spKeyboard.SplitterMoved
        If mblLoadingFinished Then AdjustDictionayList()
    End Sub

    Private Sub mnuMMDonate_Click(sender As Object, e As EventArgs) Handles mnuMMDonate.Click
        OpenDonateWebPage()
    End Sub

    Private mintDonateStep As Integer

    ''' <summary>
    ''' While the menu is open, the entry's text is indented by 1, 2, 3, 4, 5, 5, 4, 3, 2, 1 and
    ''' then 0 spaces, an 11-tick cycle of 2.75 s at 250 ms. Once the menu closes, the timer stops
    ''' and the text and step reset.
    ''' </summary>
    Private Sub tmrDonate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDonate.Tick
        If mnuMainMenu.Visible Then
            If mintDonateStep <= 4 Then
                mintDonateStep += 1
                mnuMMDonate.Text = New String(" "c, mintDonateStep) & GetText(2011)
            Else
                mintDonateStep += 1
                mnuMMDonate.Text = New String(" "c, 11 - mintDonateStep) & GetText(2011)
                If mintDonateStep >= 11 Then mintDonateStep = 0
            End If
        Else
            tmrDonate.Stop()
            mnuMMDonate.Text = GetText(2011)
            mintDonateStep = 0
        End If
    End Sub
End Class
