Imports vkb

''' <summary>Jobs 20 to 26: the keyboard editor.</summary>
Public Class EditorTests

    Private Shared Function Editor() As frmKeyboardEditor
        ' This is the VB default instance. Once a form has been closed and disposed, the next call
        ' returns a fresh one, so tests call this again after each Close instead of keeping the
        ' old reference.
        Return Global.vkb.My.MyProject.Forms.frmKeyboardEditor
    End Function

    Private Shared Function OpenEditor(ByVal f As frmMain) As frmKeyboardEditor
        f.mnuKBEditKeyboard.PerformClick()
        ' Pumping 100 ms gives the editor time to appear before its instance is returned.
        Ui.Pump(100)
        Return Editor()
    End Function

    Private Shared Function Selected(ByVal e As frmKeyboardEditor) As VKButton()
        ' The Cast expects every control in the editor table to be a VKButton.
        Return e.tblEditorTable.Controls.Cast(Of VKButton).Where(Function(b) b.Selected).ToArray()
    End Function

    Private Shared Function At(ByVal e As frmKeyboardEditor, ByVal c As Integer, ByVal r As Integer) As VKButton
        ' An empty cell gives Nothing.
        Return CType(e.tblEditorTable.GetControlFromPosition(c, r), VKButton)
    End Function

    <Fact>
    Public Sub EditorOpensTheCurrentLayoutsAndNewGrids()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   ' The editor is expected to load the same number of keys the main window shows.
                   Dim n As Integer = f.tblKeyboard.Controls.Count
                   Dim e = OpenEditor(f)
                   Assert.True(e.Visible)
                   Assert.False(f.Visible)
                   Assert.Equal(n, e.tblEditorTable.Controls.Count)
                   Assert.Equal("Keyboard Editor - <Default Keyboard>", e.Text)
                   ' Deleting a key marks the layout as changed, so the next New first asks
                   ' whether to save.
                   Ui.Click(At(e, 0, 0))
                   e.tbDelete.PerformClick()
                   Dim asked As Boolean
                   ' Deleting the file first lets the later check show that nothing was written
                   ' under the default layout's name.
                   File.Delete("<Default Keyboard>")
                   ' Yes answers the save question. The dialog that follows is then cancelled,
                   ' which must leave no file and the edited layout (n - 1 keys) still in the
                   ' editor.
                   Ui.AnswerMessage(DialogResult.Yes)
                   Ui.WhenShown("DialogForm", Sub(d)
                                                  asked = True
                                                  d.DialogResult = DialogResult.Cancel
                                              End Sub)
                   e.NewToolStripMenuItem.PerformClick()
                   Assert.True(asked)
                   Assert.False(File.Exists("<Default Keyboard>"))
                   Assert.Equal(n - 1, e.tblEditorTable.Controls.Count)
                   ' No skips saving, so New goes straight to the grid size dialog. A 10 by 3 grid
                   ' is expected to start with no keys.
                   Ui.AnswerMessage(DialogResult.No)
                   Ui.WhenShown("frmGridSize", Sub(g)
                                                   CType(g, frmGridSize).updColumn.Value = 10
                                                   CType(g, frmGridSize).updRow.Value = 3
                                                   CType(g, frmGridSize).btnOK.PerformClick()
                                               End Sub)
                   e.NewToolStripMenuItem.PerformClick()
                   Assert.Equal(0, e.tblEditorTable.Controls.Count)
                   Assert.Equal(10, e.tblEditorTable.ColumnCount)
                   Assert.Equal(3, e.tblEditorTable.RowCount)
                   e.Close()
                   ' Closing the editor brings the main window back.
                   Assert.True(f.Visible)
                   f.mnuHKEditHotkeyBar.PerformClick()
                   ' The default hotkey bar is expected to hold 8 keys. A new hotkey bar is
                   ' expected to be 50 by 1, and a new keyboard 44 by 6.
                   Assert.Equal(8, Editor().tblEditorTable.Controls.Count)
                   Editor().Close()
                   f.mnuHKNewHotkeyBar.PerformClick()
                   Assert.Equal(50, Editor().tblEditorTable.ColumnCount)
                   Assert.Equal(1, Editor().tblEditorTable.RowCount)
                   Editor().Close()
                   f.mnuKBNewKeyboard.PerformClick()
                   Assert.Equal(44, Editor().tblEditorTable.ColumnCount)
                   Assert.Equal(6, Editor().tblEditorTable.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddedKeysTakeFreeCellsTheCodesAndModifiersChosen()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   f.mnuKBNewKeyboard.PerformClick()
                   Dim e = Editor()
                   ' CreateNewFile(4, 1) gives a single row of four columns, so the keys added
                   ' here fill it quickly.
                   e.CreateNewFile(4, 1)
                   Ui.WhenShown("frmSelectScanCode", Sub(d)
                                                         Dim s = CType(d, frmSelectScanCode)
                                                         For Each item As ListViewItem In s.ScanCodeList1.Items
                                                             ' Selecting B and F5 with Ctrl checked adds both
                                                             ' keys in one step.
                                                             item.Selected = item.Text = "B" OrElse item.Text = "F5"
                                                         Next
                                                         s.ModifierEditor1.chkCtrl.Checked = True
                                                         s.btnOK.PerformClick()
                                                     End Sub)
                   e.tbNewButton.PerformClick()
                   ' The stored stroke is modifier and key code separated by "|". With Ctrl
                   ' checked the modifier part is 2, and the codes are 66 for B and 116 for F5.
                   Assert.Equal("2|66", At(e, 0, 0).Options.StrokeOnLeftClick.ToStoredString)
                   Assert.Equal(VKButton.KeyType.Letter, At(e, 0, 0).Options.Type)
                   Assert.Equal("2|116", At(e, 2, 0).Options.StrokeOnLeftClick.ToStoredString)
                   Assert.Equal("F5", At(e, 2, 0).Options.Text)
                   ' F5 is expected to take two columns, with the editor's default back colour,
                   ' and to be the only key left selected after the add.
                   Assert.Equal(2, e.tblEditorTable.GetColumnSpan(At(e, 2, 0)))
                   Assert.Equal(Color.FromArgb(242, 247, 251), At(e, 2, 0).Options.BackColor)
                   Assert.Equal({At(e, 2, 0)}, Selected(e))
                   Ui.WhenShown("frmSelectScanCode", Sub(d)
                                                         CType(d, frmSelectScanCode).ScanCodeList1.Items(2).Selected = True
                                                         CType(d, frmSelectScanCode).btnOK.PerformClick()
                                                     End Sub)
                   ' An OK is queued for the message box that refuses a further key, because the
                   ' four columns are already used.
                   Ui.AnswerMessage(DialogResult.OK)
                   e.mnuEditAddKey.PerformClick()
                   Assert.Equal("There is no free cell to add new button.", Ui.LastMessage)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeysAreSelectedByClickRightClickDragAllAndGroup()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim e = OpenEditor(f)
                   Dim a = e.tblEditorTable.GetButton(VirtualKeys.Code.A), s = e.tblEditorTable.GetButton(VirtualKeys.Code.S)
                   Ui.Click(a)
                   Assert.Equal({a}, Selected(e))
                   ' A right click toggles a key in and out of the selection without clearing it:
                   ' the first right click gives two keys, the second gives just A again.
                   Ui.Click(s, MouseButtons.Right)
                   Assert.Equal(2, Selected(e).Length)
                   Ui.Click(s, MouseButtons.Right)
                   Assert.Equal({a}, Selected(e))
                   ' Selection by drag: a MouseDown on A, the real cursor moved to the centre of
                   ' S, a pump so the move is seen, and a MouseUp on A.
                   Ui.Raise(a, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Cursor.Position = s.PointToScreen(New Point(s.Width \ 2, s.Height \ 2))
                   Ui.Pump(100)
                   Ui.Raise(a, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Assert.True(s.Selected)
                   e.mnuEditSelectAll.PerformClick()
                   Assert.Equal(e.tblEditorTable.Controls.Count, Selected(e).Length)
                   Ui.WhenShown("frmSelection", Sub(d)
                                                    For Each item As ListViewItem In CType(d, frmSelection).ScanCodeList1.Items
                                                        ' Checking every item whose text starts with "F1"
                                                        ' picks F1, F10, F11 and F12, and the group
                                                        ' selection must select exactly those four keys.
                                                        item.Checked = item.Text.StartsWith("F1")
                                                    Next
                                                    CType(d, frmSelection).btnOK.PerformClick()
                                                End Sub)
                   e.mnuEditSelectGroup.PerformClick()
                   Assert.Equal({"F1", "F10", "F11", "F12"}, Selected(e).Select(Function(b) b.Options.Text).OrderBy(Function(t) t))
               End Sub)
    End Sub

    <Fact>
    Public Sub KeyPropertyEditorsChangeTheSelectedKeys()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim e = OpenEditor(f)
                   Dim esc = At(e, 0, 0)
                   ' Selecting a key shows its Options object itself in the key property grid.
                   Assert.Same(esc.Options, e.PropertyGridKey.SelectedObject)
                   Dim root As GridItem = e.PropertyGridKey.SelectedGridItem
                   ' Climbing to the root item lets the test count the properties under every
                   ' category: 35 in all.
                   While root.Parent IsNot Nothing
                       root = root.Parent
                   End While
                   Assert.Equal(35, root.GridItems.Cast(Of GridItem).Sum(Function(c) c.GridItems.Count))
                   Dim o = esc.Options
                   ' Each GridContext runs the property's own drop-down editor on the key's
                   ' Options and then writes the returned value back to the property.
                   Call New GridContext(o, "Image").Edit(Sub(c) Ui.Raise(c.Controls.OfType(Of PictureBox).First, "Click", EventArgs.Empty))
                   Assert.NotNull(o.Image)
                   ' With an image set, the key's back colour is expected to become transparent.
                   Assert.Equal(Color.Transparent, esc.BackColor)
                   Call New GridContext(o, "Image").Edit(Sub(c) c.Controls.OfType(Of Button).First.PerformClick())
                   Assert.Null(o.Image)
                   Call New GridContext(o, "Icon").Edit(Sub(c) Ui.Raise(CType(c, pgIconSelector).PictureBox1, "Click", EventArgs.Empty))
                   Assert.True(esc.picKeyIcon.Visible)
                   Call New GridContext(o, "Icon").Edit(Sub(c) CType(c, pgIconSelector).btnRemove.PerformClick())
                   Assert.Null(o.Icon)
                   Call New GridContext(o, "Margin").Edit(Sub(c) CType(c, pgMarginEditor).updAll.Value = 3)
                   Assert.Equal(New Padding(3), esc.Margin)
                   ' One margin value is expected both on the key control as a Padding and in the
                   ' options as a MyMargin.
                   Assert.Equal(New MyMargin(3), o.Margin)
                   Call New GridContext(o, "Location").Edit(Sub(c) CType(c, pgLocationEditor).btnMoveRight.PerformClick())
                   ' Moving Esc right puts it in column 1, and shrinking its size leaves it a span
                   ' of 1.
                   Assert.Equal(1, e.tblEditorTable.GetColumn(esc))
                   Call New GridContext(o, "Size").Edit(Sub(c) CType(c, pgLocationEditor).btnMoveLeft.PerformClick())
                   Assert.Equal(1, e.tblEditorTable.GetColumnSpan(esc))
                   Call New GridContext(o, "StrokeOnRightClick").Edit(Sub(c)
                                                                     Dim sc = CType(c, pgScanCode)
                                                                     sc.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "F5").Selected = True
                                                                     sc.chkShift.Checked = True
                                                                     sc.btnOK.PerformClick()
                                                                 End Sub)
                   ' Shift gives modifier 4, so F5 with Shift is stored as "4|116".
                   Assert.Equal("4|116", o.StrokeOnRightClick.ToStoredString)
                   Call New GridContext(o, "Sound").Edit(Sub(c)
                                                        Dim lst = c.Controls.OfType(Of ListBox).First
                                                        lst.SelectedIndex = 3
                                                        Ui.Raise(lst, "Click", EventArgs.Empty)
                                                    End Sub)
                   Assert.Equal(3, o.Sound.Index)
                   ' Passing an array edits both keys at once. Edit sets the same returned value
                   ' on each owner, so both keys end up with the same Image instance.
                   Dim both As Object() = {o, At(e, 3, 0).Options}
                   Call New GridContext(both, "Image").Edit(Sub(c) Ui.Raise(c.Controls.OfType(Of PictureBox).Last, "Click", EventArgs.Empty))
                   Assert.NotNull(At(e, 3, 0).Options.Image)
                   Assert.Same(o.Image, At(e, 3, 0).Options.Image)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeyboardPropertyEditorsChangeTheLayout()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim e = OpenEditor(f)
                   ' The layout options are expected to be the object shown in the keyboard
                   ' property grid.
                   Dim o = e.tblEditorTable.Options
                   Assert.Same(o, e.PropertyGridKeyboard.SelectedObject)
                   Call New GridContext(o, "Image").Edit(Sub(c) Ui.Raise(CType(c, pgKBImageSelector).PictureBox1, "Click", EventArgs.Empty))
                   Assert.NotNull(e.tblEditorTable.BackgroundImage)
                   Call New GridContext(o, "Image").Edit(Sub(c) CType(c, pgKBImageSelector).btnRemove.PerformClick())
                   Assert.Null(e.tblEditorTable.BackgroundImage)
                   Call New GridContext(o, "Padding").Edit(Sub(c) CType(c, pgMarginEditor).updAll.Value = 5)
                   Assert.Equal(New Padding(5), e.tblEditorTable.Padding)
                   ' The About editor takes its text from the control's Text, so a multi-line
                   ' value is expected to come through unchanged.
                   Call New GridContext(o, "About").Edit(Sub(c) c.Text = "Line 1" & vbCrLf & "Line 2")
                   Assert.Equal("Line 1" & vbCrLf & "Line 2", o.About)
                   ' Setting these options directly, with no editor involved, is expected to
                   ' restyle the editor's title label, word list and title panel.
                   o.TitleBackColor = Color.Red
                   Assert.Equal(Color.Red, e.Label1.BackColor)
                   o.AutoCompleteForeColor = Color.Blue
                   Assert.Equal(Color.Blue, e.lvAllWords.ForeColor)
                   o.TitleVisible = False
                   Assert.True(e.spKeyboardWithTitle.Panel1Collapsed)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeysMoveByDragDeleteRepeatAndTheGridChanges()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim e = OpenEditor(f)
                   Dim esc = At(e, 0, 0), f1 = At(e, 3, 0)
                   ' The key is wrapped in a DataObject. The cell point is relative to the table
                   ' and is turned into screen coordinates, as DragEventArgs expects. DragOver and
                   ' then DragDrop are raised with the same args, as a real drag would.
                   Dim dropKey = Sub(key As VKButton, target As Control, cell As Point)
                                     Dim p As Point = e.tblEditorTable.PointToScreen(cell)
                                     Dim args As New DragEventArgs(New DataObject(key), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move)
                                     Ui.Raise(target, "DragOver", args)
                                     Ui.Raise(target, "DragDrop", args)
                                 End Sub
                   Dim drop = Sub(target As Control, cell As Point) dropKey(esc, target, cell)
                   ' Dropping Esc on F1 swaps them: Esc goes to column 3 and F1 to column 0.
                   drop(f1, Point.Empty)
                   Assert.Equal(3, e.tblEditorTable.GetColumn(esc))
                   Assert.Equal(0, e.tblEditorTable.GetColumn(f1))
                   Dim widths = e.tblEditorTable.GetColumnWidths()
                   ' The sum of the first 38 column widths plus 2 pixels is a point just inside
                   ' column 38. Esc is expected to land at (38, 0), and its stored Location must
                   ' follow.
                   drop(e.tblEditorTable, New Point(widths.Take(38).Sum() + 2, 2))
                   Assert.Equal(New TableLayoutPanelCellPosition(38, 0), e.tblEditorTable.GetCellPosition(esc))
                   Assert.Equal(New CellData(38, 0), esc.Options.Location)
                   ' Dropped at column 11, Esc lands there with a span of 1.
                   drop(e.tblEditorTable, New Point(widths.Take(11).Sum() + 2, 2))
                   Assert.Equal(New TableLayoutPanelCellPosition(11, 0), e.tblEditorTable.GetCellPosition(esc))
                   Assert.Equal(1, e.tblEditorTable.GetColumnSpan(esc))
                   ' F12 dropped on the one free cell beside it moves there and keeps its width.
                   Dim f12 = At(e, 27, 0)
                   ' The point is inside column 29, yet F12 is expected at column 28, keeping its
                   ' span of 2.
                   dropKey(f12, e.tblEditorTable, New Point(widths.Take(29).Sum() + 2, 2))
                   Assert.Equal(New TableLayoutPanelCellPosition(28, 0), e.tblEditorTable.GetCellPosition(f12))
                   Assert.Equal(2, e.tblEditorTable.GetColumnSpan(f12))
                   ' Backspace, 4 wide, dropped on the last cell ends there.
                   Dim back = e.tblEditorTable.GetButton(VirtualKeys.Code.Back)
                   ' In 44 columns the last index is 43. A key 4 wide that must end there starts
                   ' at column 40.
                   dropKey(back, e.tblEditorTable, New Point(widths.Take(43).Sum() + 2, 2))
                   Assert.Equal(New TableLayoutPanelCellPosition(40, 0), e.tblEditorTable.GetCellPosition(back))
                   Assert.Equal(4, e.tblEditorTable.GetColumnSpan(back))
                   ' A file or text dragged onto a key is refused.
                   Dim text As New DragEventArgs(New DataObject("text"), 0, 0, 0, DragDropEffects.All, DragDropEffects.Move)
                   Ui.Raise(f12, "DragEnter", text)
                   Assert.Equal(DragDropEffects.None, text.Effect)
                   Ui.Click(esc)
                   ' Repeat adds a copy of the selected key and leaves only the copy selected.
                   ' Deleting it removes one control and disposes it.
                   e.RepeatToolStripMenuItem.PerformClick()
                   Dim copy = Selected(e).Single
                   Assert.NotSame(esc, copy)
                   Assert.Equal("Esc", copy.Options.Text)
                   Dim n As Integer = e.tblEditorTable.Controls.Count
                   e.tbDelete.PerformClick()
                   Assert.Equal(n - 1, e.tblEditorTable.Controls.Count)
                   Assert.True(copy.IsDisposed)
                   Ui.WhenShown("frmGridSize", Sub(g)
                                                   CType(g, frmGridSize).updColumn.Value = 46
                                                   CType(g, frmGridSize).btnOK.PerformClick()
                                               End Sub)
                   e.mnuEditGridSize.PerformClick()
                   Assert.Equal(46, e.tblEditorTable.ColumnCount)
                   ' The border style is saved first so the test can show that Grid Lines toggles
                   ' it.
                   Dim lines As TableLayoutPanelCellBorderStyle = e.tblEditorTable.CellBorderStyle
                   e.GridLinesToolStripMenuItem.PerformClick()
                   Assert.NotEqual(lines, e.tblEditorTable.CellBorderStyle)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedLayoutReadsBackAndReloadsTheMainWindow()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim e = OpenEditor(f)
                   Dim kbl As String = Path.Combine(Ui.Folder, "saved.kbl")
                   File.Delete(kbl)
                   Dim esc = At(e, 0, 0)
                   ' The image, icon, sound and texts with "&", "<" and ">" are set so the saved
                   ' file can be checked for an exact round trip of each of them.
                   esc.Options.Image = New Bitmap(4, 4)
                   esc.Options.Icon = New Bitmap(3, 3)
                   esc.Options.IconAlign = ContentAlignment.BottomRight
                   ' The wave file is found three folders above the test folder, under
                   ' src/Resources.
                   Dim wave As Byte() = File.ReadAllBytes(Path.Combine(Ui.Folder, "..", "..", "..", "src", "Resources", "silent.wav"))
                   esc.Options.Sound = New SoundB64(Convert.ToBase64String(wave), -1)
                   esc.Options.Text = "R&D <Quit>"
                   esc.Options.ToolTip = "Tom & Jerry"
                   e.tblEditorTable.Options.About = "<About> & more"
                   Ui.Click(At(e, 5, 0))
                   e.tbDelete.PerformClick()
                   Dim n As Integer = e.tblEditorTable.Controls.Count
                   ' A save that cannot be written leaves the layout unsaved and whole.
                   e.mDocumentTrack.FileName = Ui.Folder
                   Ui.AnswerMessage(DialogResult.Yes)
                   e.SaveToolStripMenuItem.PerformClick()
                   Assert.NotNull(Ui.LastMessage)
                   Assert.True(e.mDocumentTrack.Changed)
                   e.mDocumentTrack.FileName = kbl
                   e.SaveToolStripMenuItem.PerformClick()
                   Assert.False(e.mDocumentTrack.Changed)
                   ' A fresh table is hosted in a form, inside a panel named "inner", and read as
                   ' a hotkey bar. It must hold the same keys as the saved layout, with the
                   ' special characters intact.
                   Dim t As New MyTableLayoutPanel
                   Using host As New Form
                       host.Controls.Add(New Panel With {.Name = "inner"})
                       host.Controls("inner").Controls.Add(t)
                       t.Read(kbl, VKButton.Mode.HotkeyButton)
                       Assert.Equal(n, t.Controls.Count)
                       Dim quit = CType(t.GetControlFromPosition(0, 0), VKButton)
                       Assert.Equal("R&D <Quit>", quit.Options.Text)
                       Assert.Equal("Tom & Jerry", quit.Options.ToolTip)
                       Assert.Equal("<About> & more", t.Options.About)
                       Assert.Equal(New Size(4, 4), quit.Options.Image.Size)
                       Assert.Equal(New Size(3, 3), quit.Options.Icon.Size)
                       Assert.Equal(ContentAlignment.BottomRight, quit.Options.IconAlign)
                       Assert.Equal(-1, quit.Options.Sound.Index)
                       ' The sound read back must keep index -1 and exactly the bytes of the wave
                       ' file.
                       Assert.Equal(wave, quit.Options.Sound.BytesArray)
                       Assert.Equal(VKButton.KeyType.Function, CType(t.GetControlFromPosition(4, 0), VKButton).Options.Type)
                   End Using
                   Ui.Click(At(e, 3, 0))
                   e.tbDelete.PerformClick()
                   ' Yes is queued for the save prompt that Close raises, because a key was just
                   ' deleted. The main window then reloads the saved layout with n - 1 keys and
                   ' remembers this file.
                   Ui.AnswerMessage(DialogResult.Yes)
                   e.Close()
                   Assert.Equal("Do you want to save changes to " & kbl, Ui.LastMessage)
                   Assert.True(f.Visible)
                   Assert.Equal(n - 1, f.tblKeyboard.Controls.Count)
                   Assert.Equal(kbl, vkb.Common.gSettings.KeyboardFile)
               End Sub)
    End Sub

    <Fact>
    Public Sub NewLayoutIsSavedEmptyThenWithOneKeyAndOpensAtTheEditorsSize()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   f.mnuKBNewKeyboard.PerformClick()
                   Dim e = Editor()
                   Dim kbl As String = Path.Combine(Ui.Folder, "new.kbl")
                   File.Delete(kbl)
                   ' Adds key A through the scan code dialog, each time on the editor instance
                   ' current at that moment.
                   Dim addA = Sub()
                                  Ui.WhenShown("frmSelectScanCode", Sub(d)
                                                                        CType(d, frmSelectScanCode).ScanCodeList1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "A").Selected = True
                                                                        CType(d, frmSelectScanCode).btnOK.PerformClick()
                                                                    End Sub)
                                  Editor().tbNewButton.PerformClick()
                              End Sub
                   addA()
                   ' Deleting the only key leaves an empty layout, so the saved file holds no keys
                   ' and the main window shows none.
                   e.tbDelete.PerformClick()
                   e.mDocumentTrack.FileName = kbl
                   e.SaveToolStripMenuItem.PerformClick()
                   ' The editor's key area is measured before Close. The main window is then
                   ' expected to take it as its InitialSize and to be taller than it.
                   Dim area As New Size(e.spMain.Panel1.Width, e.spKeyboard.Panel1.Height)
                   e.Close()
                   Assert.Equal(0, f.tblKeyboard.Controls.Count)
                   ' The empty layout opens with no key selected; the first key added takes the
                   ' default style.
                   f.mnuKBEditKeyboard.PerformClick()
                   addA()
                   ' The first key added to the reopened empty layout must take the default back
                   ' colour.
                   Assert.Equal(Color.FromArgb(242, 247, 251), At(Editor(), 0, 0).Options.BackColor)
                   Editor().SaveToolStripMenuItem.PerformClick()
                   Editor().Close()
                   Assert.True(f.Visible)
                   Assert.Equal(area, f.tblKeyboard.Options.InitialSize)
                   Assert.True(f.Height > area.Height, f.Size.ToString)
                   Ui.Click(f.tblKeyboard.GetButton(VirtualKeys.Code.A))
                   ' Clicking A in the main window sends key code 65 down and then up.
                   Assert.Equal({"key 65 down", "key 65 up"}, Ui.Keys())
                   f.mnuKBEditKeyboard.PerformClick()
                   Assert.Equal(1, Editor().tblEditorTable.Controls.Count)
               End Sub)
    End Sub
End Class
