Imports vkb

''' <summary>Jobs 2 to 7, 12 to 14 and 19: typing from the main window.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Returns Nothing for a code the grid lacks, which the view and settings checks use to see
    ''' that the keypad was removed.
    ''' </summary>
    Private Shared Function Key(ByVal f As frmMain, ByVal code As VirtualKeys.Code) As VKButton
        Return f.tblKeyboard.GetButton(code)
    End Function

    <Fact>
    Public Sub KeysSendTheStrokeOfTheMouseButtonUsed()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim a = Key(f, VirtualKeys.Code.A)
                   ' The expected log reads in three groups: the plain stroke for a left click,
                   ' the same code inside a down/up pair of key 16 for a right click, and the
                   ' middle-click stroke "2|67" set just before, whose modifier part appears as
                   ' key 17 around key 67.
                   Ui.Click(a)
                   Ui.Click(a, MouseButtons.Right)
                   a.Options.StrokeOnMiddleClick = New KeyStroke("2|67")
                   Ui.Click(a, MouseButtons.Middle)
                   Assert.Equal({"key 65 down", "key 65 up", "key 16 down", "key 65 down", "key 65 up", "key 16 up",
                                 "key 17 down", "key 67 down", "key 67 up", "key 17 up"}, Ui.Keys())
               End Sub)
    End Sub

    <Fact>
    Public Sub RepeatKeyRepeatsWhileHeldAndStopsOnLeave()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim back = Key(f, VirtualKeys.Code.Back)
                   ' A MouseDown with no MouseUp leaves the key held; pumping for two seconds lets
                   ' the repeat timer tick, and more than 10 log lines means it repeated beyond
                   ' one press.
                   Ui.Raise(back, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Ui.Pump(2000)
                   ' MouseLeave ends the hold here, and the extra 300 ms of pumping that follows
                   ' must add no lines, which proves the repeat timer stopped.
                   Ui.Raise(back, "MouseLeave", EventArgs.Empty)
                   Dim n As Integer = Ui.Keys().Length
                   Assert.True(n > 10, n & " events")
                   Ui.Pump(300)
                   Assert.Equal(n, Ui.Keys().Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShiftLatchesForTheNextKeyAndSwapsCaptions()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim shift = f.tblKeyboard.GetButton(VirtualKeys.Code.ShiftLeft)
                   Dim a = Key(f, VirtualKeys.Code.A)
                   ' A shift click only latches: it shows as Checked and switches the other keys'
                   ' captions to their shifted text before any letter is sent.
                   Ui.Click(shift)
                   Assert.True(shift.Checked)
                   Assert.Equal("A", a.lblNormalText.Text)
                   ' The next key press consumes the latch, so Shift unchecks, the captions
                   ' return, and the log ends with A wrapped inside Shift's down/up pair.
                   Ui.Click(a)
                   Assert.False(shift.Checked)
                   Assert.Equal("a", a.lblNormalText.Text)
                   Assert.Equal({"key 160 down", "key 65 down", "key 65 up", "key 160 up"}, Ui.Keys())
               End Sub)
    End Sub

    <Fact>
    Public Sub LatchedModifierIsReleasedBySecondClickAndOnClose()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim ctrl = f.tblKeyboard.GetButton(VirtualKeys.Code.ControlLeft)
                   ' A second click on a latched modifier releases it at once, giving the down/up
                   ' pair for key 162; Alt stays latched until Close, which sends its up line.
                   Ui.Click(ctrl)
                   Ui.Click(ctrl)
                   Ui.Click(f.tblKeyboard.GetButton(VirtualKeys.Code.AltLeft))
                   f.Close()
                   Assert.Equal({"key 162 down", "key 162 up", "key 164 down", "key 164 up"}, Ui.Keys())
               End Sub)
    End Sub

    <Fact>
    Public Sub LockKeysToggleCaptionsAndKeypad()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim caps = Key(f, VirtualKeys.Code.CapsLock)
                   Dim numLock = Key(f, VirtualKeys.Code.NumLock)
                   ' Column 36 is the keypad's first column: hiding the keypad leaves 36 columns
                   ' and puts NumLock at (36, 1), so (36, 2) holds the keypad 7.
                   Dim seven As VKButton = f.tblKeyboard.GetControlFromPosition(36, 2)
                   ' Each wait lets the layout watcher tick, which follows the lock keys' states.
                   Ui.Pump(1300)
                   ' After the watcher's first tick, NumLock shows as on.
                   Assert.True(numLock.Checked)
                   Ui.Click(caps)
                   Ui.Click(numLock)
                   ' After both lock keys are toggled and the watcher has ticked, CapsLock
                   ' capitalises the letter captions and NumLock off turns keypad 7 into Home,
                   ' both its code and its text.
                   Ui.Pump(1300)
                   Assert.True(caps.Checked)
                   Assert.Equal("A", Key(f, VirtualKeys.Code.A).lblNormalText.Text)
                   Assert.False(numLock.Checked)
                   Assert.Equal(VirtualKeys.Code.Home, CType(seven.Options.StrokeOnLeftClick.ScanCode, VirtualKeys.Code))
                   Assert.Equal("Home", seven.Options.Text)
                   ' Toggling both keys back restores the lowercase caption and the Numpad7 code.
                   Ui.Click(caps)
                   Ui.Click(numLock)
                   Ui.Pump(1300)
                   Assert.Equal("a", Key(f, VirtualKeys.Code.A).lblNormalText.Text)
                   Assert.Equal(VirtualKeys.Code.Numpad7, CType(seven.Options.StrokeOnLeftClick.ScanCode, VirtualKeys.Code))
                   Dim scroll = Key(f, VirtualKeys.Code.ScrollLock)
                   ' ScrollLock only toggles its Checked state, and Application sends a plain
                   ' pair, so the log is four lock pairs followed by these two pairs.
                   Ui.Click(scroll)
                   Assert.True(scroll.Checked)
                   Ui.Click(Key(f, VirtualKeys.Code.Application))
                   Assert.Equal({"key 20 down", "key 20 up", "key 144 down", "key 144 up", "key 20 down", "key 20 up", "key 144 down", "key 144 up",
                                 "key 145 down", "key 145 up", "key 93 down", "key 93 up"}, Ui.Keys())
               End Sub)
    End Sub

    <Fact>
    Public Sub NumLockOffSwapsKeypadForNavigationKeysAndFiveLosesItsText()
        Ui.Run(Sub()
                   ' The watcher interval is set far longer than the test runs, so no tick can
                   ' overwrite the keypad state that TurnOffNumpadKey and TurnOnNumpadKey set
                   ' directly.
                   Dim f = Ui.StartMain(Ui.Ini("KeyboardLayoutWatchrSpeed=600000"))
                   f.tblKeyboard.TurnOffNumpadKey()
                   Dim five As VKButton = f.tblKeyboard.GetControlFromPosition(38, 3)
                   Dim zero As VKButton = f.tblKeyboard.GetControlFromPosition(36, 5)
                   ' With the keypad off, 5 keeps its Numpad5 code but shows no text, while 0 at
                   ' (36, 5) switches to Insert.
                   Assert.Equal(VirtualKeys.Code.Numpad5, CType(five.Options.StrokeOnLeftClick.ScanCode, VirtualKeys.Code))
                   Assert.Equal("", five.Options.Text)
                   Assert.Equal(VirtualKeys.Code.Insert, CType(zero.Options.StrokeOnLeftClick.ScanCode, VirtualKeys.Code))
                   ' Turning the keypad back on restores the digit text on both keys.
                   f.tblKeyboard.TurnOnNumpadKey()
                   Assert.Equal("5", five.Options.Text)
                   Assert.Equal("0", zero.Options.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub HoverFillsTheBarAndFiresTheKey()
        Ui.Run(Sub()
                   ' With these two settings, entering a key starts a fill of the progress bar
                   ' instead of waiting for a click.
                   Dim f = Ui.StartMain(Ui.Ini("ClickMode=1", "HoverDuration=5"))
                   Dim a = Key(f, VirtualKeys.Code.A)
                   Ui.Raise(a, "MouseEnter", EventArgs.Empty)
                   Assert.True(f.pnlProgressBar.Visible)
                   ' Within 900 ms the hover fires at least twice, which gives four or more lines;
                   ' the first pair must be A's down and up.
                   Ui.Pump(900)
                   Ui.Raise(a, "MouseLeave", EventArgs.Empty)
                   Assert.False(f.pnlProgressBar.Visible)
                   Dim keys = Ui.Keys()
                   Assert.True(keys.Length >= 4, String.Join(",", keys))
                   Assert.Equal({"key 65 down", "key 65 up"}, keys.Take(2))
               End Sub)
    End Sub

    <Fact>
    Public Sub HotkeyBarKeysSendTheirStrokes()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   ' The hotkey bar's X key carries a stroke that adds key 17 around key 88, while
                   ' VolumeUp sends its code alone.
                   Ui.Click(f.tblHotkeyBar.GetButton(VirtualKeys.Code.X))
                   Ui.Click(f.tblHotkeyBar.GetButton(VirtualKeys.Code.VolumeUp))
                   Assert.Equal({"key 17 down", "key 88 down", "key 88 up", "key 17 up", "key 175 down", "key 175 up"}, Ui.Keys())
               End Sub)
    End Sub

    <Fact>
    Public Sub ProgramCommandKeysRunTheirCommands()
        Ui.Run(Sub()
                   ' The window starts at 50 percent, and each opacity command below moves it by
                   ' 0.1: one up gives 0.6, then two downs give 0.4.
                   Dim f = Ui.StartMain(Ui.Ini("Opacity=50"))
                   Dim esc = Key(f, VirtualKeys.Code.Escape)
                   ' Reprograms Escape's left-click stroke to the number of a command, so a single
                   ' key exercises every program command in turn.
                   Dim press = Sub(code As VKButton.SpecialActionCode)
                                   esc.Options.StrokeOnLeftClick = New KeyStroke(CStr(CInt(code)))
                                   Ui.Click(esc)
                               End Sub
                   press(VKButton.SpecialActionCode.Opacity_Up)
                   Assert.Equal(0.6, f.Opacity, 2)
                   press(VKButton.SpecialActionCode.Opacity_Down)
                   press(VKButton.SpecialActionCode.Opacity_Down)
                   Assert.Equal(0.4, f.Opacity, 2)
                   ' Each move command lines the window's edges up with the primary screen's
                   ' working area; top-left is compared with the point (0, 0).
                   press(VKButton.SpecialActionCode.MoveToBottomRight)
                   Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, f.Right)
                   Assert.Equal(Screen.PrimaryScreen.WorkingArea.Bottom, f.Bottom)
                   press(VKButton.SpecialActionCode.MoveToTopLeft)
                   Assert.Equal(New Point(0, 0), f.Location)
                   press(VKButton.SpecialActionCode.MoveToTopRight)
                   Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, f.Right)
                   press(VKButton.SpecialActionCode.MoveToBottomLeft)
                   Assert.Equal(0, f.Left)
                   press(VKButton.SpecialActionCode.ShowMenu)
                   Assert.True(f.mnuMainMenu.Visible)
                   f.mnuMainMenu.Close()
                   ' The options dialog is modal and would block press, so the closer is
                   ' registered first and shuts the dialog once it appears.
                   Ui.WhenShown("frmOptions", Sub(o) o.Close())
                   press(VKButton.SpecialActionCode.ShowOptions)
                   ' Opening the keyboard editor hides the main window, and closing the editor
                   ' brings the main window back.
                   press(VKButton.SpecialActionCode.EditKeyboard)
                   Assert.True(Global.vkb.My.MyProject.Forms.frmKeyboardEditor.Visible)
                   Assert.False(f.Visible)
                   Global.vkb.My.MyProject.Forms.frmKeyboardEditor.Close()
                   Assert.True(f.Visible)
                   press(VKButton.SpecialActionCode.Exit)
                   Assert.True(f.IsDisposed)
                   ' The process would end here; its timers must not tick on into the next test.
                   Ui.CloseMain()
                   ' No command sends a key, and StartMain cleared the log after startup, so the
                   ' log stays empty.
                   Assert.Empty(Ui.Keys())
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewTogglesHideAndShowTheirPartsAndKeepTheOthersSizes()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   ' Captures the sizes before any toggle, so each part's hide and show can be
                   ' checked against them.
                   Dim h As Integer = f.Height, kbHeight As Integer = f.tblKeyboard.Height
                   ' Hiding the title bar shrinks the window by exactly the bar's height instead
                   ' of stretching the keyboard.
                   f.mnuMMTitleBarVisible.PerformClick()
                   Assert.False(f.pnlFormTitleBar.Visible)
                   Assert.Equal(h - f.pnlFormTitleBar.Height, f.Height)
                   f.mnuMMHotkeyBarVisible.PerformClick()
                   Assert.True(f.spMainSplitter.Panel1Collapsed)
                   ' Pumping lets the splitter lay out after the hotkey bar collapses; the
                   ' keyboard height must stay within one pixel.
                   Ui.Pump(50)
                   Assert.InRange(f.tblKeyboard.Height, kbHeight - 1, kbHeight + 1)
                   f.mnuMMHotkeyBarVisible.PerformClick()
                   f.mnuMMTitleBarVisible.PerformClick()
                   Assert.Equal(h, f.Height)
                   Dim w As Integer = f.Width
                   ' Collapsing the word lists narrows the window, and showing them again restores
                   ' the exact width, with the most-used list below the all-words list.
                   f.mnuMMAutoCompleteVisible.PerformClick()
                   Assert.True(f.spKeyboard.Panel2Collapsed)
                   Assert.True(f.Width < w)
                   f.mnuMMAutoCompleteVisible.PerformClick()
                   Assert.Equal(w, f.Width)
                   Assert.True(f.lvMostUsed.Top > f.lvAllWords.Bottom)
                   f.mnuMMMoreControlsVisible.PerformClick()
                   Assert.False(f.btnOpacity.Visible)
                   Dim n As Integer = f.tblKeyboard.Controls.Count
                   ' Hiding the keypad removes its buttons and its columns, which leaves 36;
                   ' showing it again restores the same button count and puts NumLock back at (36,
                   ' 1).
                   f.mnuMMNumericKeyPadVisible.PerformClick()
                   Assert.Null(Key(f, VirtualKeys.Code.NumLock))
                   Assert.Equal(36, f.tblKeyboard.ColumnCount)
                   f.mnuMMNumericKeyPadVisible.PerformClick()
                   Assert.Equal(n, f.tblKeyboard.Controls.Count)
                   Assert.Equal(New TableLayoutPanelCellPosition(36, 1), f.tblKeyboard.GetCellPosition(Key(f, VirtualKeys.Code.NumLock)))
               End Sub)
    End Sub

    <Fact>
    Public Sub LayoutsReplaceTheKeys()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim kbl As String = Path.Combine(Ui.Folder, "test.kbl")
                   Key(f, VirtualKeys.Code.A).Options.Text = "x"
                   ' Saves the hotkey bar, not the keyboard, to the file, so reading it as a
                   ' keyboard later yields the bar's 8 keys.
                   f.tblHotkeyBar.Save(kbl)
                   f.mnuKBLoad3DGlass.PerformClick()
                   Assert.True(f.mnuKBLoad3DGlass.Checked)
                   ' Records the 3D Glass colour, used below to tell the Win7 keyboard apart and
                   ' to match the 3D Glass hotkey bar.
                   Dim back3D As Color = Key(f, VirtualKeys.Code.A).Options.BackColor
                   f.mnuKBLoadWin7.PerformClick()
                   Assert.True(f.mnuKBLoadWin7.Checked And Not f.mnuKBLoad3DGlass.Checked)
                   Assert.NotEqual(back3D, Key(f, VirtualKeys.Code.A).Options.BackColor)
                   ' Loading from a file unchecks every built-in keyboard item and stores the
                   ' file's path in the settings.
                   f.ReadKeyboard(kbl, True)
                   Assert.False(f.mnuKBLoadWin7.Checked)
                   Assert.Equal(8, f.tblKeyboard.Controls.Count)
                   Assert.Equal(kbl, vkb.Common.gSettings.KeyboardFile)
                   ' A missing file falls back to the default keyboard, with its item checked and
                   ' more than 100 keys.
                   f.ReadKeyboard(Path.Combine(Ui.Folder, "missing.kbl"), True)
                   Assert.True(f.mnuKBLoadDefault.Checked)
                   Assert.True(f.tblKeyboard.Controls.Count > 100)
                   f.mnuHKLoad3DGlassHotkeyBar.PerformClick()
                   Assert.Equal(back3D, f.tblHotkeyBar.GetButton(VirtualKeys.Code.X).Options.BackColor)
                   f.mnuHKLoadDefaultHotkeyBar.PerformClick()
                   Assert.True(f.mnuHKLoadDefaultHotkeyBar.Checked)
                   ' The default hotkey bar is stored in the settings under its bracketed name
                   ' instead of a path.
                   Assert.Equal("<Default HotkeyBar>", vkb.Common.gSettings.HotkeyBarFile)
               End Sub)
    End Sub

    <Fact>
    Public Sub WindowControlsCloseMoveAndChangeOpacity()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini("Opacity=90"))
                   ' A press near the top of btnOpacity raises the opacity, going from 90 percent
                   ' to 100 at once on MouseDown.
                   Dim upper As New MouseEventArgs(MouseButtons.Left, 1, 3, 2, 0)
                   Ui.Raise(f.btnOpacity, "MouseDown", upper)
                   Assert.Equal(1.0, f.Opacity, 2)
                   Ui.Raise(f.btnOpacity, "MouseUp", upper)
                   ' Holding near the bottom edge lowers the opacity on repeat; after 1.5 s it is
                   ' below 0.8, and 700 ms more after MouseUp must leave it unchanged.
                   Dim lower As New MouseEventArgs(MouseButtons.Left, 1, 3, f.btnOpacity.Height - 2, 0)
                   Ui.Raise(f.btnOpacity, "MouseDown", lower)
                   Ui.Pump(1500)
                   Ui.Raise(f.btnOpacity, "MouseUp", lower)
                   Dim o As Double = f.Opacity
                   Assert.True(o < 0.8, o.ToString)
                   Ui.Pump(700)
                   Assert.Equal(o, f.Opacity)
                   ' A MouseUp near the bottom-right corner of the move button sends the window to
                   ' that corner of the working area.
                   Ui.Raise(f.btnMoveToCorner, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, f.btnMoveToCorner.Width - 2, f.btnMoveToCorner.Height - 2, 0))
                   Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, f.Right)
                   Assert.Equal(Screen.PrimaryScreen.WorkingArea.Bottom, f.Bottom)
                   Ui.Raise(f.btnSettings, "MouseDown", upper)
                   Assert.True(f.mnuMainMenu.Visible, "settings")
                   f.mnuMainMenu.Close()
                   f.mnuMMTitleBarVisible.PerformClick()
                   ' With the title bar hidden, a right click on the keyboard opens the same main
                   ' menu as the settings button does.
                   Ui.Raise(f.tblKeyboard, "MouseDown", New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
                   Assert.True(f.mnuMainMenu.Visible, "right click")
                   f.mnuMainMenu.Close()
                   f.mnuMMTitleBarVisible.PerformClick()
                   f.btnClose.PerformClick()
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpacityStaysBetweenTenAndHundred()
        Ui.Run(Sub()
                   ' Starting at 0.15, one step of 0.1 would reach 0.05, so it stops at the 0.1
                   ' floor, and the second press stays there; the setting is stored as the
                   ' percentage "10".
                   Dim f = Ui.StartMain(Ui.Ini("Opacity=15"))
                   Dim lower As New MouseEventArgs(MouseButtons.Left, 1, 3, f.btnOpacity.Height - 2, 0)
                   Ui.Raise(f.btnOpacity, "MouseDown", lower)
                   Ui.Raise(f.btnOpacity, "MouseDown", lower)
                   Ui.Raise(f.btnOpacity, "MouseUp", lower)
                   Assert.Equal(0.1, f.Opacity, 2)
                   Assert.Equal("10", vkb.Common.gSettings.Opacity)
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewSettingsAreSavedOnCloseAndRestoredOnStart()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   f.mnuMMHotkeyBarVisible.PerformClick()
                   f.mnuMMNumericKeyPadVisible.PerformClick()
                   f.mnuKBLoadWin7.PerformClick()
                   f.Location = New Point(40, 30)
                   Dim size As Size = f.Size
                   ' Closing writes Settings.ini, and StartMain with no argument keeps that file,
                   ' so the second window starts from what the first one saved.
                   f.Close()
                   Dim ini As String = File.ReadAllText(Ui.IniFile)
                   Assert.Contains("HotkeyBarVisible=0", ini)
                   Assert.Contains("NumericKeyPadVisible=0", ini)
                   Assert.Contains("KeyboardFile=<Windows 7 Keyboard>", ini)
                   f = Ui.StartMain()
                   Assert.False(f.mnuMMHotkeyBarVisible.Checked)
                   Assert.True(f.spMainSplitter.Panel1Collapsed)
                   Assert.Null(Key(f, VirtualKeys.Code.NumLock))
                   Assert.True(f.mnuKBLoadWin7.Checked)
                   Assert.Equal(New Point(40, 30), f.Location)
                   Assert.Equal(size, f.Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeyStrokeReadsAndWritesModifiersAndCode()
        ' The part before the bar is the modifiers and the part after it is the code;
        ' ToStoredString gives back the same "6|65".
        Dim k As New KeyStroke("6|65")
        Assert.Equal(6, k.Modifiers)
        Assert.Equal(65, k.ScanCode)
        Assert.Equal("6|65", k.ToStoredString)
        Assert.Equal("Ctrl+Shift+A", k.ToString)
        ' A string with no bar takes its modifiers from the second argument.
        Assert.Equal(2, New KeyStroke("67", 2).Modifiers)
        Assert.Equal("Alt+Win", New KeyStroke("9|0").ToString)
        ' A modifier part that is not a number fails the conversion with InvalidCastException.
        Assert.Throws(Of InvalidCastException)(Function() New KeyStroke("x|1"))
    End Sub
End Class
