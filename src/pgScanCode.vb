' Provides a drop-down editor panel for picking a key stroke, made of a scan code plus modifier
' flags, for one of a VKButton's click properties. The caller must set PropertyName before
' SelectedButton, because the setter uses that name to choose which stroke to load. The setter
' then ticks the modifier boxes and selects the matching list row. Each selection change is
' tracked in mlv. OK writes the choice back into KeyStroke and, for the left-click stroke, also
' updates the button's type and caption, then closes the drop-down through the editor service.
Imports System.Windows.Forms.Design

Public Class pgScanCode
    Private mEditorService As IWindowsFormsEditorService
    Public PropertyName As String
    Public KeyStroke As KeyStroke
    Private mlv As ListViewItem
    Private mSelectedButton As VKButton
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal editorService As IWindowsFormsEditorService)
        InitializeComponent()
        mEditorService = editorService
        ListView1.FillListView()
        ' Starts on the first row so btnOK_Click has an item to test before the user selects
        ' anything.
        mlv = ListView1.Items(0)
    End Sub
    Public Property SelectedButton As VKButton
        Get
            Return mSelectedButton
        End Get
        Set(value As VKButton)
            mSelectedButton = value
            Dim ScanCode As Integer
            ' Any other property name leaves KeyStroke as it was and ScanCode at 0, so no row gets
            ' selected.
            Select Case PropertyName
                Case "StrokeOnLeftClick"
                    KeyStroke = mSelectedButton.Options.StrokeOnLeftClick
                    ScanCode = mSelectedButton.Options.StrokeOnLeftClick.ScanCode
                Case "StrokeOnRightClick"
                    KeyStroke = mSelectedButton.Options.StrokeOnRightClick
                    ScanCode = mSelectedButton.Options.StrokeOnRightClick.ScanCode
                    ' An unset stroke (scan code 0, no modifiers) highlights the left-click key's
                    ' row as a starting point, while KeyStroke itself stays empty.
                    If (KeyStroke.ScanCode = 0 AndAlso KeyStroke.Modifiers = 0) Then
                        ScanCode = mSelectedButton.Options.StrokeOnLeftClick.ScanCode
                    End If
                Case "StrokeOnMiddleClick"
                    KeyStroke = mSelectedButton.Options.StrokeOnMiddleClick
                    ScanCode = mSelectedButton.Options.StrokeOnMiddleClick.ScanCode
                    If (KeyStroke.ScanCode = 0 AndAlso KeyStroke.Modifiers = 0) Then
                        ScanCode = mSelectedButton.Options.StrokeOnLeftClick.ScanCode
                    End If
            End Select
            ' Modifiers is a bit mask: 1 Alt, 2 Ctrl, 4 Shift, 8 Win. For example, 6 ticks Ctrl
            ' and Shift. btnOK_Click sums the same weights back.
            chkAlt.Checked = (KeyStroke.Modifiers And 1) <> 0
            chkCtrl.Checked = (KeyStroke.Modifiers And 2) <> 0
            chkShift.Checked = (KeyStroke.Modifiers And 4) <> 0
            chkWin.Checked = (KeyStroke.Modifiers And 8) <> 0
            For Each lvItem As ListViewItem In ListView1.Items
                lvItem.Selected = False
                ' Rows with an empty second column are skipped, since CInt cannot convert empty
                ' text.
                If lvItem.SubItems(1).Text <> String.Empty AndAlso ScanCode = CInt(lvItem.SubItems(1).Text) Then
                    ' Scrolling to the bottom first, then to the row four above the match, makes
                    ' the last EnsureVisible leave the match a few rows below the top, with
                    ' context above it.
                    ListView1.Items(ListView1.Items.Count - 1).EnsureVisible()
                    If lvItem.Index > 4 Then
                        ListView1.Items(lvItem.Index - 4).EnsureVisible()
                    End If
                    lvItem.Selected = True
                    lvItem.EnsureVisible()
                    Exit For
                End If
            Next
        End Set
    End Property
    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ' Fires for deselection as well as selection, so mlv holds whichever item changed last.
        mlv = e.Item
    End Sub
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' A row without a Tag is not a usable key, so OK does nothing and the drop-down stays
        ' open.
        If mlv.Tag IsNot Nothing Then
            Dim Modifiers As Integer = 0
            If chkAlt.Checked Then
                Modifiers += 1
            End If
            If chkCtrl.Checked Then
                Modifiers += 2
            End If
            If chkShift.Checked Then
                Modifiers += 4
            End If
            If chkWin.Checked Then
                Modifiers += 8
            End If
            KeyStroke.Modifiers = Modifiers
            KeyStroke.ScanCode = CInt(mlv.SubItems(1).Text)
            ' Only the left-click stroke decides the button's key type and caption.
            If PropertyName = "StrokeOnLeftClick" Then
                SelectedButton.Options.Type = CType(mlv.Tag, VKButton.KeyType)
                ' Letter keys showing shift text get both plain and shifted captions from the
                ' translator. Other keys use the row's own text.
                If SelectedButton.Options.Type = VKButton.KeyType.Letter AndAlso SelectedButton.Options.ShiftTextVisible Then
                    SelectedButton.Options.Text = KeyCodeTranslator.GetKeyText(KeyStroke.ScanCode)
                    SelectedButton.Options.ShiftText = KeyCodeTranslator.GetKeyText(KeyStroke.ScanCode, True, False)
                Else
                    SelectedButton.Options.Text = mlv.Text
                End If
            End If
            mEditorService.CloseDropDown()
        End If
    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        ' Clears to the same empty state (scan code 0, no modifiers) that the setter treats as
        ' unset for right and middle clicks.
        KeyStroke.Modifiers = 0
        KeyStroke.ScanCode = 0
        If PropertyName = "StrokeOnLeftClick" Then
            SelectedButton.Options.Type = VKButton.KeyType.FixedText
            SelectedButton.Options.Text = String.Empty
        End If
        mEditorService.CloseDropDown()
    End Sub
End Class
