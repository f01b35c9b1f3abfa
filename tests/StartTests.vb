''' <summary>
''' Deletes Settings.ini before starting the main window, then checks the defaults it falls back to:
''' the built-in keyboard and hotkey bar with their items checked, lowercase captions, a visible
''' title bar, and one down/up pair for a click on A.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsDefaultKeyboardAndHotkeyBar()
        Ui.Run(Sub()
                   File.Delete(Ui.IniFile)
                   Dim f = Ui.StartMain()
                   Assert.True(f.mnuKBLoadDefault.Checked)
                   Assert.True(f.mnuHKLoadDefaultHotkeyBar.Checked)
                   Assert.True(f.tblKeyboard.Controls.Count > 100)
                   Assert.Equal(8, f.tblHotkeyBar.Controls.Count)
                   Assert.Equal("a", f.tblKeyboard.GetButton(vkb.VirtualKeys.Code.A).lblNormalText.Text)
                   Assert.True(f.pnlFormTitleBar.Visible)
                   Ui.Click(f.tblKeyboard.GetButton(vkb.VirtualKeys.Code.A))
                   Assert.Equal({"key 65 down", "key 65 up"}, Ui.Keys())
               End Sub)
    End Sub
End Class
