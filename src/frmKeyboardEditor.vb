''' <summary>
''' Hosts the editor for keyboard and hotkey-bar layouts: keys are VKButton controls placed in the
''' cells of tblEditorTable, and two property grids edit the selected keys' options and the whole
''' layout's options. Layouts are read from embedded resources or files by ReadKeyboard, changed
''' through adding, deleting, dragging and property edits, and written back through
''' tblEditorTable.Save under the name held in mDocumentTrack. Every change goes through
''' SetSaveButtonState, which marks the document changed and bumps a counter that FormClosed uses to
''' decide whether the main form must reload the layout. mSelectedButton is shared by the add,
''' repeat and mouse handlers as the key whose style new keys copy. InitForm must run before the
''' form is shown, and Shown switches on the splitter handlers once loading is done.
''' </summary>
Public Class frmKeyboardEditor

#Region "Properties"
    ''' <summary>
    ''' Holds the current file name and the changed flag, and shows the open, save and save-changes
    ''' dialogs used by the load, save and close paths.
    ''' </summary>
    Public mDocumentTrack As New DocumentTrack
    ''' <summary>
    ''' Counter for the main form refresh: each change marked by SetSaveButtonState adds 2 and an
    ''' exit without saving adds 1, so a value above 1 in FormClosed means at least one change was
    ''' marked during the session.
    ''' </summary>
    Private mintRefreshMainForm As Integer
    ''' <summary>
    ''' Chooses keyboard or hotkey-bar behaviour: it is passed to every key read or created, and
    ''' picks the default row count for a new grid and the reader used by the main form on close.
    ''' </summary>
    Public Mode As VKButton.Mode
    ''' <summary>
    ''' Last key clicked, added or repeated; new keys copy its style, so it must not be Nothing when
    ''' RepeatSelectedKeyStyle runs.
    ''' </summary>
    Private mSelectedButton As VKButton
    ''' <summary>
    ''' Runs while the left mouse button is held on a key, selecting every key the cursor passes
    ''' over; started in KB_MouseDown and stopped in VKB_MouseUp.
    ''' </summary>
    Private WithEvents tmrAutoSelect As New Timer
    ''' <summary>
    ''' Cell under the cursor during a drag, updated on each DragOver and read by DragDrop and the
    ''' free-cell counters.
    ''' </summary>
    Private mDropCell As TableLayoutPanelCellPosition
    ''' <summary>
    ''' False until the form is first shown; the splitter handlers do nothing while it is False, so
    ''' layout changes made during loading are not recorded as user changes.
    ''' </summary>
    Private mblLoadingFinish As Boolean

#End Region

#Region "Methods"

    Private Sub AddNewButton()
        ' Static, so the scan-code dialog reopens on the item chosen the last time a key was
        ' added.
        Static mSelectedItemIndex As Integer
        Dim cd As CellData
        Dim blAdded As Boolean = False
        Dim frm As New frmSelectScanCode
        frm.SelectedItemIndex = mSelectedItemIndex
        If frm.ShowDialog = DialogResult.OK Then
            mSelectedItemIndex = frm.SelectedItemIndex
            Me.tblEditorTable.SuspendLayout()
            ' Every selected list item with a Tag becomes one key; items without a Tag are
            ' skipped.
            For i As Integer = 0 To frm.ScanCodeList1.SelectedItems.Count - 1
                Dim li As ListViewItem = frm.ScanCodeList1.SelectedItems(i)
                If Not li.Tag Is Nothing Then
                    ' With no key selected the first key goes to cell (0,0); otherwise, and for
                    ' every later item in this loop since mSelectedButton is set to each new key,
                    ' the largest empty cell is searched with a wanted span of 2.
                    If mSelectedButton Is Nothing Then
                        cd = New CellData(0, 0)
                    Else
                        cd = tblEditorTable.GetBiggestEmptyCell(2)
                    End If

                    ' A cell outside the table means no free space; that item is skipped and, if
                    ' nothing was added at all, the message below is shown.
                    If cd.InTable Then
                        blAdded = True
                        Dim btn As New VKButton
                        Me.tblEditorTable.Controls.Add(btn, cd.Column, cd.Row)
                        With btn.Options
                            .Location = cd
                            ' A free run of two or more cells gives a 2x1 key, a single cell a 1x1
                            ' key.
                            If cd.Span >= 2 Then
                                .Size = New MySize(2, 1)
                            Else
                                .Size = New MySize(1, 1)
                            End If
                            .StrokeOnLeftClick = New KeyStroke(li.SubItems(1).Text, frm.Modifiers)
                            ' The list item's Tag carries the key type, which decides below
                            ' whether shift text is shown.
                            .Type = CInt(li.Tag)
                            Select Case .Type
                                Case VKButton.KeyType.Letter
                                    .ShiftTextVisible = True
                                    ' Letter keys show the plain text and the shifted text, both
                                    ' taken from the translator for the scan code.
                                    .Text = KeyCodeTranslator.GetKeyText(.StrokeOnLeftClick.ScanCode)
                                    .ShiftText = KeyCodeTranslator.GetKeyText(.StrokeOnLeftClick.ScanCode, True, False)
                                Case Else
                                    .ShiftTextVisible = False 'Numbers do not have ShiftText
                                    If li.Index = 0 Then 'In other case, list contains only function keys
                                        .Text = String.Empty
                                    Else
                                        .Text = li.Text
                                    End If
                                    .ShiftText = String.Empty
                            End Select
                        End With
                        ' mSelectedButton is still the key added before this one, so every new key
                        ' copies the style of the previous one. With none selected, the first key
                        ' takes the default style.
                        If mSelectedButton Is Nothing Then mSelectedButton = CreateKeyWithDefaultOptions()
                        RepeatSelectedKeyStyle(btn)
                        btn.Visible = True
                        btn.AllowDrop = True
                        mSelectedButton = btn
                    End If
                End If

            Next
            ' After adding, only the last added key is selected and shown in the key property
            ' grid.
            If blAdded Then
                SetSaveButtonState(True)
                tblEditorTable.UnSelectAll()
                mSelectedButton.Selected = True
                InitPropertyGrid()
            Else
                System.Windows.Forms.MessageBox.Show("There is no free cell to add new button.", Common.gstrApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            End If
            ' Layout was suspended before the loop, so all new keys are laid out once here.
            Me.tblEditorTable.ResumeLayout()
        End If
        frm.Close()
    End Sub

    ''' <summary>
    ''' Copies colors, borders, fonts, images and sound from mSelectedButton to btn, while icon,
    ''' alignments, margin, repeat and tooltip settings are always reset to fixed values rather than
    ''' copied; mSelectedButton must be set beforehand.
    ''' </summary>
    Private Sub RepeatSelectedKeyStyle(btn As VKButton)
        btn.Options.BackColor = mSelectedButton.Options.BackColor
        btn.Options.BackColorOnClick = mSelectedButton.Options.BackColorOnClick
        btn.Options.BackColorOnHover = mSelectedButton.Options.BackColorOnHover
        btn.Options.BorderColor = mSelectedButton.Options.BorderColor
        btn.Options.BorderColorOnClick = mSelectedButton.Options.BorderColorOnClick
        btn.Options.BorderColorOnHover = mSelectedButton.Options.BorderColorOnHover
        btn.Options.BorderVisible = mSelectedButton.Options.BorderVisible
        btn.Options.BorderWidth = mSelectedButton.Options.BorderWidth
        btn.Options.Font = mSelectedButton.Options.Font
        btn.Options.ForeColor = mSelectedButton.Options.ForeColor
        btn.Options.ForeColorOnClick = mSelectedButton.Options.ForeColorOnClick
        btn.Options.ForeColorOnHover = mSelectedButton.Options.ForeColorOnHover
        btn.Options.ForeColorShift = mSelectedButton.Options.ForeColorShift
        btn.Options.Icon = Nothing
        btn.Options.IconAlign = ContentAlignment.MiddleCenter
        btn.Options.Image = mSelectedButton.Options.Image
        btn.Options.ImageOnClick = mSelectedButton.Options.ImageOnClick
        btn.Options.ImageOnHover = mSelectedButton.Options.ImageOnHover
        btn.Options.Margin = New MyMargin(1)
        btn.Options.RepeatKeyStrok = False
        btn.Options.ShiftTextAlign = ContentAlignment.BottomRight
        btn.Options.ShiftTextFont = mSelectedButton.Options.ShiftTextFont
        btn.Options.Sound = mSelectedButton.Options.Sound
        btn.Options.TextAlign = ContentAlignment.TopLeft
        btn.Options.ToolTip = String.Empty
        btn.Options.ToolTipIntialDelay = 500
        btn.Options.ToolTipIsBalloon = True
        btn.Options.ToolTipEnabled = False
        ' The new key takes the editor's mode and is drawn with its borders once the options are
        ' in place.
        btn.TypingMode = Mode
        btn.Loading = False
        btn.DrawBorders()
    End Sub

    ''' <summary>
    ''' Builds a key that is never added to the table; it only serves as the style source for
    ''' RepeatSelectedKeyStyle when no key is selected, as in AddNewButton and after CreateNewFile.
    ''' </summary>
    Private Function CreateKeyWithDefaultOptions() As VKButton
        Dim btn As New VKButton
        With btn.Options
            .BackColor = Color.FromArgb(242, 247, 251)
            .BackColorOnClick = Color.FromArgb(245, 187, 86)
            .BackColorOnHover = Color.FromArgb(255, 207, 105)
            .BorderColor = New BorderColors(Color.FromArgb(135, 151, 170))
            .BorderColorOnClick = New BorderColors(Color.FromArgb(194, 155, 40))
            .BorderColorOnHover = New BorderColors(Color.FromArgb(255, 219, 0))
            .BorderVisible = True
            .BorderWidth = 1
            .Font = New Font("Tahoma", 9.75!, FontStyle.Bold)
            .ForeColor = Color.FromArgb(30, 57, 91)
            .ForeColorOnClick = Color.FromArgb(30, 57, 91)
            .ForeColorOnHover = Color.FromArgb(30, 57, 91)
            .ForeColorShift = Color.FromArgb(45, 89, 133)
            .Icon = Nothing
            .IconAlign = ContentAlignment.MiddleCenter
            .Image = My.Resources.n_1
            .ImageOnClick = My.Resources.c_1
            .ImageOnHover = My.Resources.h_1
            .Margin = New MyMargin(1)
            .RepeatKeyStrok = False
            .ShiftTextAlign = ContentAlignment.BottomRight
            .ShiftTextFont = New Font("Tahoma", 9.75!, FontStyle.Regular)
            .ShiftTextVisible = False
            ' The key gets a sound built from an empty string, so it has a Sound object that
            ' KB_MouseDown can call Play on.
            .Sound = New SoundB64(String.Empty, 1)
            .TextAlign = ContentAlignment.TopLeft
            .ToolTip = String.Empty
            .ToolTipIntialDelay = 500
            .ToolTipIsBalloon = True
            .ToolTipEnabled = False
        End With
        btn.TypingMode = Mode
        btn.Loading = False
        btn.DrawBorders()
        Return btn
    End Function

    ''' <summary>
    ''' Called for a key press: the pressed key becomes mSelectedButton and the first tab is shown.
    ''' A left press refreshes the grid and plays the key's sound, and when blnStartTimer is True it
    ''' also starts drag-selection every 10 ms; a right press only refreshes the grid.
    ''' </summary>
    Public Sub KB_MouseDown(btn As VKButton, e As System.Windows.Forms.MouseEventArgs, blnStartTimer As Boolean)
        mSelectedButton = btn
        TabControl1.SelectedIndex = 0
        If e.Button = MouseButtons.Left Then
            If blnStartTimer Then
                tmrAutoSelect.Interval = 10
                tmrAutoSelect.Start()
            End If
            InitPropertyGrid()
            btn.Options.Sound.Play()
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            InitPropertyGrid()
        End If
    End Sub

    ''' <summary>
    ''' Ends drag-selection and shows the final selection in the key property grid.
    ''' </summary>
    Public Sub VKB_MouseUp(btn As VKButton)
        tmrAutoSelect.Stop()
        InitPropertyGrid()
    End Sub

    ''' <summary>
    ''' Selects every key whose screen rectangle meets a 4x4 pixel square at the cursor; keys are
    ''' only added to the selection here, never removed. The loop casts each control in the table to
    ''' VKButton, so the table must hold keys only.
    ''' </summary>
    Private Sub tmrAutoSelect_Tick(sender As Object, e As EventArgs) Handles tmrAutoSelect.Tick
        Dim rect As New Rectangle(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y, 4, 4)
        For Each btn As VKButton In Me.tblEditorTable.Controls
            If btn.RectangleToScreen(btn.DisplayRectangle).IntersectsWith(rect) Then
                btn.Selected = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every selected key and then selects one key near the deleted area, falling back to
    ''' the first key in the table.
    ''' </summary>
    Public Sub DeleteSelectedButtons()
        Me.Cursor = Cursors.WaitCursor
        Dim cp As TableLayoutPanelCellPosition
        ' Runs backward because disposing a control removes it from the Controls collection, which
        ' would shift the indices of the items still to visit.
        For i As Integer = Me.tblEditorTable.Controls.Count - 1 To 0 Step -1
            Dim btn As VKButton = Me.tblEditorTable.Controls.Item(i)
            If btn.Selected Then
                'Save cellposition to set it to free cell
                cp = Me.tblEditorTable.GetCellPosition(btn)
                btn.Dispose()
                Me.SetSaveButtonState(True)
            End If
        Next
        ' cp holds the position of the last key deleted, which is the selected key with the lowest
        ' index since the loop runs backward; when nothing was deleted it keeps its default value.
        Dim btn1 As VKButton = Me.tblEditorTable.GetFirstButton(cp)
        If btn1 Is Nothing Then btn1 = Me.tblEditorTable.GetFirstButton()
        ' An empty table leaves no selection and the key property grid is not refreshed.
        If Not btn1 Is Nothing Then
            btn1.Selected = True
            btn1.Focus()
            InitPropertyGrid()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks whether to save before closing. For the built-in layouts the question has no file name
    ''' and the document name is cleared; for a file the question names it.
    ''' </summary>
    Private Sub frmKeyboardEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim strQuestion As String = "Do you want to save changes"
        If Me.mDocumentTrack.FileName = gstrDefaultKeyboard OrElse
            Me.mDocumentTrack.FileName = gstr3DKeyboard OrElse
            Me.mDocumentTrack.FileName = gstrWin7Keyboard OrElse
            Me.mDocumentTrack.FileName = gstrDefaultHotkeyBar OrElse
            Me.mDocumentTrack.FileName = gstr3DHotkeyBar Then
            Me.mDocumentTrack.FileName = String.Empty
            strQuestion = strQuestion & "?"
        Else
            strQuestion = strQuestion & " to " & Me.mDocumentTrack.FileName
        End If

        Dim ur As DocumentTrack.UserResponse = Me.mDocumentTrack.GetUserResponse(strQuestion)
        ' Cancel keeps the form open; Save writes to the current name; exiting without saving adds
        ' 1 to the refresh counter.
        If ur = DocumentTrack.UserResponse.CancelExit Then
            e.Cancel = True
        ElseIf ur = DocumentTrack.UserResponse.SaveAndExit Then
            ' A failed save keeps the editor open with the changes.
            e.Cancel = Not Me.tblEditorTable.Save(Me.mDocumentTrack.FileName)
        ElseIf ur = DocumentTrack.UserResponse.ExitWithoutSaving Then
            Me.mintRefreshMainForm += 1
        End If
    End Sub

    ''' <summary>
    ''' Stores the splitter width, window rectangle and state, then shows the main form again. When
    ''' the counter shows marked changes, the main form first rereads the layout by the current file
    ''' name, as a keyboard or as a hotkey bar depending on Mode.
    ''' </summary>
    Private Sub frmKeyboardEditor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Common.gSettings.EditorKeyboardPanelWidth = CStr(Me.spMain.SplitterDistance)
        Common.gSettings.SaveFormRectangle(Me)
        Common.gSettings.SaveFormWindowState(Me)
        Common.gSettings.Save()
        'Show main form
        If mintRefreshMainForm > 1 Then
            If Me.Mode = VKButton.Mode.EditingNormalButton Then
                frmMain.ReadKeyboard(Me.mDocumentTrack.FileName, True)
            Else
                frmMain.ReadHotkeyBar(Me.mDocumentTrack.FileName)
            End If
            frmMain.Show()
            frmMain.AdjustDictionayList()
        Else
            frmMain.Show()
        End If
        Common.gActiveForm = Common.ActiveForm.MainForm
    End Sub

    ''' <summary>
    ''' Prepares the editor before it is shown: hides the main form, starts fully transparent until
    ''' Shown sets the opacity back, copies the title bar look from the main form and reads strFile,
    ''' unless it is empty.
    ''' </summary>
    Public Sub InitForm(strFile As String, eMode As VKButton.Mode)
        frmMain.Hide()
        Common.gActiveForm = Common.ActiveForm.OtherForm
        Me.Opacity = 0
        Me.Mode = eMode
        tblEditorTable.AllowDrop = True
        Me.Icon = My.Resources.icoMainIcon

        Me.Label1.Text = frmMain.lblTitle.Text
        Me.Label1.Location = frmMain.lblTitle.Location
        Me.Label1.Font = frmMain.lblTitle.Font
        Me.spKeyboardWithTitle.SplitterDistance = frmMain.pnlFormTitleBar.Height
        Me.picProgramIcon.Location = frmMain.picProgramIcon.Location
        Me.picProgramIcon.Image = frmMain.picProgramIcon.Image

        ' The stored panel width is converted with CInt, so the setting must hold a number.
        spMain.SplitterDistance = CInt(Common.gSettings.EditorKeyboardPanelWidth)
        If Not strFile = String.Empty Then ReadKeyboard(strFile)

        ' Autocomplete list colors follow the layout just read, or the table's current options
        ' when no file was given.
        Me.SetAutoCompleteColor(Me.tblEditorTable.Options.AutoCompleteForeColor, Me.tblEditorTable.Options.AutoCompleteBackColor)
    End Sub

    ''' <summary>
    ''' Marks loading as finished, which enables the splitter handlers, binds the layout options to
    ''' their grid and makes the form visible.
    ''' </summary>
    Private Sub frmKeyboardEditor_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        mblLoadingFinish = True
        Me.PropertyGridKeyboard.SelectedObject = Me.tblEditorTable.Options
        Me.Opacity = 1
        PropertyGridKey.Focus()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Loads a layout by name: the five built-in names map to embedded resources, any other name is
    ''' read as a file path. Afterwards the document is unchanged, the title shows the name, and
    ''' panels are sized from the layout options.
    ''' </summary>
    Private Sub ReadKeyboard(strFile As String)
        If strFile = gstrDefaultKeyboard Then
            Me.tblEditorTable.Read(My.Resources.kbDefaultKeyboard, Me.Mode)
        ElseIf strFile = gstr3DKeyboard Then
            Me.tblEditorTable.Read(My.Resources.kbKeys3D, Me.Mode)
        ElseIf strFile = gstrWin7Keyboard Then
            Me.tblEditorTable.Read(My.Resources.kbWin7, Me.Mode)
        ElseIf strFile = gstrDefaultHotkeyBar Then
            Me.tblEditorTable.Read(My.Resources.kbDefaultHotkey, Me.Mode)
        ElseIf strFile = gstr3DHotkeyBar Then
            Me.tblEditorTable.Read(My.Resources.kbKeys3DHotkey, Me.Mode)
        Else
            Me.tblEditorTable.Read(strFile, Me.Mode)
        End If

        Me.SetSaveButtonState(False)
        Me.mDocumentTrack.FileName = strFile
        Me.SetMeTitle()

        spKeyboardWithTitle.Panel1Collapsed = Not Me.tblEditorTable.Options.TitleVisible
        spKeyboard.Panel2Collapsed = Not Me.tblEditorTable.Options.AutoCompleteVisible
        ' Puts back the stored autocomplete width: for example a panel 1000 wide with a splitter 4
        ' wide and a stored width of 200 gives a splitter distance of 1000 - 4 - 200 = 796.
        If Not spKeyboard.Panel2Collapsed AndAlso Me.tblEditorTable.Options.AutoCompleteWidth <> spKeyboard.Panel2.Width Then spKeyboard.SplitterDistance = spKeyboard.Width - spKeyboard.SplitterWidth - Me.tblEditorTable.Options.AutoCompleteWidth
        SplitContainer2.SplitterDistance = Me.tblEditorTable.Options.InitialSize.Height
        Me.tblEditorTable.ResumeKeyLayout()

        ' The first key is selected; a layout without keys leaves no selection.
        mSelectedButton = Me.tblEditorTable.GetFirstButton
        If mSelectedButton IsNot Nothing Then mSelectedButton.Selected = True
        InitPropertyGrid()
    End Sub

    Private Sub mnuEditAddKey_Click(sender As Object, e As EventArgs) Handles mnuEditAddKey.Click
        AddNewButton()
    End Sub

    Private Sub mnuEditSelectAll_Click(sender As Object, e As EventArgs) Handles mnuEditSelectAll.Click, tbSelectAll.Click
        Me.tblEditorTable.SelectAll()
        InitPropertyGrid()
    End Sub

    ''' <summary>
    ''' Replaces the selection with every key whose scan code and type both match a checked item in
    ''' the selection dialog; column 1 of each item must hold a number.
    ''' </summary>
    Private Sub mnuEditSelectGroup_Click(sender As Object, e As EventArgs) Handles mnuEditSelectGroup.Click
        Dim frm As New frmSelection
        If frm.ShowDialog() = DialogResult.OK Then
            Me.tblEditorTable.UnSelectAll()
            For Each li As ListViewItem In frm.ScanCodeList1.Items
                If li.Checked AndAlso Not li.Tag Is Nothing Then
                    For Each btn As VKButton In Me.tblEditorTable.Controls
                        If btn.Options.StrokeOnLeftClick.ScanCode = CInt(li.SubItems(1).Text) AndAlso btn.Options.Type = CInt(li.Tag) Then
                            btn.Selected = True
                        End If
                    Next
                End If
            Next
            InitPropertyGrid()
        End If
        frm.Close()
    End Sub

    ''' <summary>
    ''' Shows the selected keys in the key grid: exactly one key is shown as a single object; none
    ''' gives an empty array and several are edited together as an array.
    ''' </summary>
    Public Sub InitPropertyGrid()
        Dim l As New List(Of KeyOptions)
        Dim i As Integer
        For Each btn As VKButton In Me.tblEditorTable.Controls
            If btn.Selected Then
                i += 1
                l.Add(btn.Options)
            End If
        Next
        If i = 1 Then
            Me.PropertyGridKey.SelectedObject = l(0)
        Else
            Me.PropertyGridKey.SelectedObjects = l.ToArray
        End If
    End Sub

    ''' <summary>
    ''' Reads the chosen file only after the dialog is accepted; the dialog is expected to leave the
    ''' chosen name in mDocumentTrack.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        If Me.mDocumentTrack.ShowOpenFileDialog = DialogResult.OK Then
            ReadKeyboard(Me.mDocumentTrack.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Built-in layouts and unnamed layouts have no file to write to, so Save asks for a name; any
    ''' other name is saved in place.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click, SaveToolStripButton.Click
        If Me.mDocumentTrack.FileName = gstrDefaultKeyboard OrElse
            Me.mDocumentTrack.FileName = gstr3DKeyboard OrElse
            Me.mDocumentTrack.FileName = gstrWin7Keyboard OrElse
            Me.mDocumentTrack.FileName = gstrDefaultHotkeyBar OrElse
            Me.mDocumentTrack.FileName = gstr3DHotkeyBar OrElse
            Me.mDocumentTrack.FileName = String.Empty Then
            SaveLayoutAs()
        Else
            SaveLayout()
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveLayoutAs()
    End Sub

    ''' <summary>
    ''' Saves under the name chosen in the dialog; the title is updated even if the save fails.
    ''' </summary>
    Private Sub SaveLayoutAs()
        If Me.mDocumentTrack.ShowSaveFileDialog() = DialogResult.OK Then
            SaveLayout()
            Me.SetMeTitle()
        End If
    End Sub

    ''' <summary>
    ''' The changed state is cleared only when the save succeeds, so a failed save keeps Save
    ''' enabled.
    ''' </summary>
    Private Sub SaveLayout()
        If Me.tblEditorTable.Save(Me.mDocumentTrack.FileName) Then Me.SetSaveButtonState(False)
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click, NewToolStripButton.Click
        ' A cancel answer leaves the current layout untouched. A built-in template has no file to
        ' save to, so its name is cleared and a Save answer asks for one, as on closing.
        If Me.mDocumentTrack.FileName.StartsWith("<") Then Me.mDocumentTrack.FileName = String.Empty
        Dim ur As DocumentTrack.UserResponse = Me.mDocumentTrack.GetUserResponse()
        ' A failed save keeps the current layout instead of starting a new one.
        If ur = DocumentTrack.UserResponse.SaveAndExit Then
            If Me.tblEditorTable.Save(Me.mDocumentTrack.FileName) Then CreateNewFile()
        ElseIf ur = DocumentTrack.UserResponse.ExitWithoutSaving Then
            CreateNewFile()
        End If
    End Sub

    ''' <summary>
    ''' Asks for the grid size of a new layout: 44 columns by default, with 1 row in hotkey mode and
    ''' 6 rows otherwise. Nothing changes when the dialog is cancelled.
    ''' </summary>
    Public Sub CreateNewFile()
        Dim frm As New frmGridSize
        frm.updColumn.Value = 44
        If Me.Mode = VKButton.Mode.EditingHotkeyButton Then
            frm.updRow.Value = 1
        Else
            frm.updRow.Value = 6
        End If
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            CreateNewFile(CInt(frm.updColumn.Value), CInt(frm.updRow.Value))
        End If
        frm.Close()
    End Sub

    ''' <summary>
    ''' Clears the table and rebuilds an empty c by r grid with standard colors, font and gridlines,
    ''' records the panel sizes and leaves an unnamed, unchanged document. The table stays hidden
    ''' while it is rebuilt.
    ''' </summary>
    Public Sub CreateNewFile(c As Integer, r As Integer)
        Me.tblEditorTable.Hide()
        Me.tblEditorTable.SelectAll()
        ' Deleting all keys marks a change, which adds to the refresh counter; the changed state
        ' itself is cleared again further down.
        DeleteSelectedButtons()
        Me.tblEditorTable.ColumnCount = c
        Me.tblEditorTable.RowCount = r
        Me.tblEditorTable.MakeAllCellsEqualSize()
        Me.tblEditorTable.Options.BackColor = System.Drawing.SystemColors.Control
        Me.tblEditorTable.Options.Image = Nothing
        Me.tblEditorTable.Options.ImageLayout = ImageLayout.Stretch
        Me.tblEditorTable.Options.Padding = New MyMargin(1)
        Me.tblEditorTable.Options.Font = Me.Font
        Me.tblEditorTable.Options.AutoCompleteBackColor = System.Drawing.SystemColors.Window
        Me.tblEditorTable.Options.AutoCompleteForeColor = System.Drawing.SystemColors.WindowText
        Me.tblEditorTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        GridLinesToolStripMenuItem.Checked = True
        Me.tblEditorTable.MakeAllCellsEqualSize()
        Me.tblEditorTable.Show()
        SetInitialSize()

        Me.mDocumentTrack.FileName = String.Empty
        Me.SetMeTitle()
        SetSaveButtonState(False)

        ' A fresh default key as style source means the first key added to the new grid gets the
        ' default look.
        mSelectedButton = CreateKeyWithDefaultOptions()
    End Sub

    Private Sub tbNewButton_Click(sender As Object, e As EventArgs) Handles tbNewButton.Click
        AddNewButton()
    End Sub

    Private Sub tbDelete_Click(sender As Object, e As EventArgs) Handles tbDelete.Click
        DeleteSelectedButtons()
    End Sub

    ''' <summary>
    ''' Clicks on the table background, the autocomplete parts or the title switch to the second
    ''' tab, while key presses in KB_MouseDown switch to the first.
    ''' </summary>
    Private Sub tblEditorTable_MouseDown(sender As Object, e As MouseEventArgs) Handles tblEditorTable.MouseDown, lvMostUsed.MouseDown, lvAllWords.MouseDown, lblTypedLetters.MouseDown, Label1.MouseDown, spKeyboardWithTitle.Panel1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then TabControl1.SelectedIndex = 1
    End Sub

    Private Sub tblEditorTable_DragOver(sender As Object, e As DragEventArgs) Handles tblEditorTable.DragOver
        mDropCell = Me.tblEditorTable.PointToCell(New System.Drawing.Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Moves the dragged key to the drop cell, shrinking or shifting it so it stays within the run
    ''' of free cells in that row. Any exception ends the handler quietly, so the key's stored
    ''' location, the save state and the grid are then left as they were.
    ''' </summary>
    Private Sub tblEditorTable_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles tblEditorTable.DragDrop
        Try
            Dim btn As VKButton = e.Data.GetData(GetType(VKButton))
            Dim cs As Integer = Me.tblEditorTable.GetColumnSpan(btn)
            Dim c As Integer = Me.tblEditorTable.GetColumn(btn)
            Dim r As Integer = Me.tblEditorTable.GetRow(btn)
            Dim rightCells As Integer = GetFreeCellOnRight(btn)
            Dim leftCells As Integer = GetFreeCellOnLeft(btn)

            ' The free-cell counts take cells held by the dragged key itself as free and stop at
            ' any other key. If the run left, right and at the drop cell is shorter than the key,
            ' the key shrinks to fit and starts leftCells to the left. Example: span 3,
            ' leftCells 0, rightCells 1 gives span 2 at the drop column.
            If rightCells + leftCells + 1 < cs Then
                Me.tblEditorTable.SetColumnSpan(btn, rightCells + leftCells + 1)
                mDropCell.Column -= leftCells
                Me.tblEditorTable.SetCellPosition(btn, mDropCell)
            ElseIf cs <= rightCells + 1 Then
                Me.tblEditorTable.SetCellPosition(btn, mDropCell)
            ElseIf cs <= leftCells + 1 Then
                ' The key moves back by the columns that do not fit on the right, so it ends at the
                ' last free cell there.
                mDropCell.Column -= cs - rightCells - 1
                Me.tblEditorTable.SetCellPosition(btn, mDropCell)
            Else
                ' Only the left and right runs together fit the key. When dropped to the right of
                ' its old column it shifts left as in the case above, for example span 4,
                ' rightCells 1, drop column 10 gives column 8; otherwise it is placed at the drop
                ' cell.
                If mDropCell.Column > c Then mDropCell.Column -= cs - rightCells - 1
                Me.tblEditorTable.SetCellPosition(btn, mDropCell)
            End If
            ' The key's own options keep the new location.
            btn.Options.Location = New CellData(mDropCell.Column, mDropCell.Row)

            SetSaveButtonState(True)
            InitPropertyGrid()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counts the cells in the drop row right of the drop cell that are empty or held by b,
    ''' stopping at the first cell held by another key. Example: 10 columns, drop column 6, a key at
    ''' column 8 gives 1.
    ''' </summary>
    Private Function GetFreeCellOnRight(b As VKButton) As Integer
        Dim cnt As Integer
        For i As Integer = mDropCell.Column + 1 To Me.tblEditorTable.ColumnCount - 1
            Dim c As Control = Me.tblEditorTable.GetControlFromPosition(i, mDropCell.Row)
            ' A cell the dragged key holds itself is free for it.
            If c IsNot Nothing AndAlso Not c.Equals(b) Then Exit For
            cnt += 1
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' Same count as GetFreeCellOnRight, going left from the drop cell down to column 0.
    ''' </summary>
    Private Function GetFreeCellOnLeft(b As VKButton) As Integer
        Dim cnt As Integer
        For i As Integer = mDropCell.Column - 1 To 0 Step -1
            Dim c As Control = Me.tblEditorTable.GetControlFromPosition(i, mDropCell.Row)
            ' A cell the dragged key holds itself is free for it.
            If c IsNot Nothing AndAlso Not c.Equals(b) Then Exit For
            cnt += 1
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' Every drag entering the table gets the Move effect, whatever data it carries.
    ''' </summary>
    Private Sub tblEditorTable_DragEnter(sender As Object, e As DragEventArgs) Handles tblEditorTable.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub mnuEditDelete_Click(sender As Object, e As EventArgs) Handles mnuEditDelete.Click
        DeleteSelectedButtons()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both the menu item and the toolbar button toggle the menu item's check; the toolbar button
    ''' only mirrors it, and the check decides the cell border style.
    ''' </summary>
    Private Sub GridLinesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GridLinesToolStripMenuItem.Click, tbShowGrid.Click
        Me.GridLinesToolStripMenuItem.Checked = Not Me.GridLinesToolStripMenuItem.Checked
        Me.tbShowGrid.Checked = Me.GridLinesToolStripMenuItem.Checked
        If Me.GridLinesToolStripMenuItem.Checked Then
            Me.tblEditorTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        Else
            Me.tblEditorTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Sets the changed flag and the Save controls together. Each True call adds 2 to the refresh
    ''' counter, even when the document was already marked changed.
    ''' </summary>
    Public Sub SetSaveButtonState(blnEnabled As Boolean)
        Me.mDocumentTrack.Changed = blnEnabled
        Me.SaveToolStripButton.Enabled = blnEnabled
        Me.SaveToolStripMenuItem.Enabled = blnEnabled
        If blnEnabled Then Me.mintRefreshMainForm += 2
    End Sub

    Private Sub PropertyGridKey_PropertyValueChanged(s As Object, e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGridKey.PropertyValueChanged
        SetSaveButtonState(True)
    End Sub

    Private Sub PropertyGridKeyboard_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles PropertyGridKeyboard.PropertyValueChanged
        Me.SetSaveButtonState(True)
    End Sub

    ''' <summary>
    ''' An unnamed document gives a title ending in the dash.
    ''' </summary>
    Private Sub SetMeTitle()
        Me.Text = "Keyboard Editor - " & Me.mDocumentTrack.FileName
    End Sub

    ''' <summary>
    ''' Asks for a column span, with 2 offered, and selects every one-row key with exactly that
    ''' span; text that is not a number, zero or a negative value changes nothing.
    ''' </summary>
    Private Sub SelectBySize()
        Dim ni As Integer
        Integer.TryParse(InputBox("", "", "2"), ni)
        If ni > 0 Then
            tblEditorTable.UnSelectAll()
            For Each btn As VKButton In Me.tblEditorTable.Controls
                If tblEditorTable.GetColumnSpan(btn) = ni AndAlso tblEditorTable.GetRowSpan(btn) = 1 Then btn.Selected = True
            Next
            InitPropertyGrid()
        End If
    End Sub

    ''' <summary>
    ''' Copies the current key through the table's RepeatButton; on success the copy becomes the
    ''' style source for later additions.
    ''' </summary>
    Private Sub RepeatToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles RepeatToolStripMenuItem.Click
        Dim btn As VKButton = Me.tblEditorTable.RepeatButton(mSelectedButton)
        If btn Is Nothing Then
            System.Windows.Forms.MessageBox.Show("There is no free cell to add new button.", Common.gstrApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Else
            mSelectedButton = btn
            InitPropertyGrid()
        End If
    End Sub

    ''' <summary>
    ''' Applies the title colors: bc to the title panel and label background, fc to the label text.
    ''' </summary>
    Public Sub SetTitleColor(fc As Color, bc As Color)
        Me.spKeyboardWithTitle.Panel1.BackColor = bc
        Me.Label1.BackColor = bc
        Me.Label1.ForeColor = fc
    End Sub

    ''' <summary>
    ''' Gives both autocomplete lists and the typed-letters label the same colors.
    ''' </summary>
    Public Sub SetAutoCompleteColor(fc As Color, bc As Color)
        Me.lvAllWords.BackColor = bc
        Me.lvAllWords.ForeColor = fc
        Me.lvMostUsed.BackColor = bc
        Me.lvMostUsed.ForeColor = fc
        Me.lblTypedLetters.BackColor = bc
        Me.lblTypedLetters.ForeColor = fc
    End Sub

    ''' <summary>
    ''' Lays out the typed-letters label and the two word lists inside their panel, side by side
    ''' when the main form's vertical dictionary option is checked and stacked otherwise; a hidden
    ''' list gives the other the full width or height.
    ''' </summary>
    Private Sub AdjustDictionayList()
        ' The one column and sample item are added only once, so the lists show sample text in the
        ' editor.
        If lvAllWords.Columns.Count = 0 Then
            lvAllWords.Columns.Add(String.Empty)
            lvMostUsed.Columns.Add(String.Empty)
            lvAllWords.Items.Add("AaBbYyZ")
            lvMostUsed.Items.Add("AaBbYyZ")
        End If

        lblTypedLetters.Top = 1
        lblTypedLetters.Left = 0
        lblTypedLetters.Width = lvAllWords.Parent.Width - 2
        If frmMain.mnuDictionaryVertical.Checked Then
            lvAllWords.Left = 0
            lvAllWords.Top = lblTypedLetters.Height + 3
            lvMostUsed.Top = lvAllWords.Top
            ' Example: panel 400 wide, splitter 4, both lists visible gives all-words width 196,
            ' most-used left 198 and most-used width 400 - 196 - 4 = 200.
            If lvMostUsed.Visible Then lvAllWords.Width = CInt(lvAllWords.Parent.Width / 2) - spKeyboard.SplitterWidth Else lvAllWords.Width = lblTypedLetters.Width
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
            ' Example: panel 300 high, label 20 high, both lists visible gives all-words height
            ' CInt(283 / 2) = 142, since 141.5 rounds to the even integer; then most-used height
            ' 300 - 20 - 142 - 7 = 131 and top 20 + 142 + 5 = 167.
            If lvMostUsed.Visible Then lvAllWords.Height = CInt((lvAllWords.Parent.Height - lblTypedLetters.Height + 3) / 2) Else lvAllWords.Height = lvAllWords.Parent.Height - lblTypedLetters.Height - 5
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
    End Sub

    ''' <summary>
    ''' Once loading is done, a splitter move lays out the lists again, stores the new autocomplete
    ''' width in the layout options and marks a change.
    ''' </summary>
    Private Sub spKeyboard_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles spKeyboard.SplitterMoved
        If mblLoadingFinish Then
            AdjustDictionayList()
            ' The flag is off while the option is written, so a splitter handler raised by that
            ' write does nothing.
            mblLoadingFinish = False
            Me.tblEditorTable.Options.AutoCompleteWidth = spKeyboard.Panel2.Width
            mblLoadingFinish = True
            SetSaveButtonState(True)
            Me.PropertyGridKeyboard.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Dragging this splitter changes the keyboard height, so the lists and the stored initial size
    ''' are updated and a change is marked.
    ''' </summary>
    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        If mblLoadingFinish Then
            AdjustDictionayList()
            SetInitialSize()
            SetSaveButtonState(True)
        End If
    End Sub

    Private Sub spMain_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles spMain.SplitterMoved
        If mblLoadingFinish Then
            SetInitialSize()
            SetSaveButtonState(True)
        End If
    End Sub

    ''' <summary>
    ''' Stores the current keyboard panel width and height as the layout's initial size, and syncs
    ''' the autocomplete width when its panel is shown and differs.
    ''' </summary>
    Private Sub SetInitialSize()
        Me.tblEditorTable.Options.InitialSize = New Size(spMain.Panel1.Width, spKeyboard.Panel1.Height)
        If Not spKeyboard.Panel2Collapsed AndAlso Me.tblEditorTable.Options.AutoCompleteWidth <> spKeyboard.Panel2.Width Then
            mblLoadingFinish = False
            Me.tblEditorTable.Options.AutoCompleteWidth = spKeyboard.Panel2.Width
            mblLoadingFinish = True
        End If
        Me.PropertyGridKeyboard.Refresh()
    End Sub

    ''' <summary>
    ''' Opens the size dialog with the current grid size. On OK the grid is resized, cells made
    ''' equal and the new size stored in the layout options.
    ''' </summary>
    Private Sub mnuEditGridSize_Click(sender As Object, e As EventArgs) Handles mnuEditGridSize.Click
        Dim frm As New frmGridSize
        frm.updColumn.Value = Me.tblEditorTable.ColumnCount
        frm.updRow.Value = Me.tblEditorTable.RowCount
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.tblEditorTable.ColumnCount = CInt(frm.updColumn.Value)
            Me.tblEditorTable.RowCount = CInt(frm.updRow.Value)
            Me.tblEditorTable.MakeAllCellsEqualSize()
            Me.tblEditorTable.Options.GridSize = New System.Windows.Forms.TableLayoutPanelCellPosition(CInt(frm.updColumn.Value), CInt(frm.updRow.Value))
            Me.PropertyGridKeyboard.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The default rectangle centres a 1334x328 window on the primary screen: for example a
    ''' 1920x1040 working area gives 293|356|1334|328, since 1920 / 2 - 667 = 293 and 1040 / 2 - 164
    ''' = 356.
    ''' </summary>
    Private Sub frmKeyboardEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Common.gSettings.ReadFormRectangle(Me, (Screen.PrimaryScreen.WorkingArea.Width / 2 - 667) & "|" & (Screen.PrimaryScreen.WorkingArea.Height / 2 - 164) & "|1334|328")
        Common.gSettings.ReadFormWindowState(Me, FormWindowState.Normal)
        AdjustDictionayList()
    End Sub

#End Region

End Class
