''' <summary>
''' Picks one or more key codes for new keys, with the modifiers checked below the list.
''' SelectedItemIndex reopens the list at the last chosen row.
''' </summary>
Public Class frmSelectScanCode
    Inherits Form

    Friend WithEvents ScanCodeList1 As New ScanCodeList
    Friend WithEvents ModifierEditor1 As New pgModifierEditor
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button
    Public SelectedItemIndex As Integer

    Public Sub New()
        ScanCodeList1.SetBounds(8, 8, 240, 330)
        ScanCodeList1.MultiSelect = True
        ScanCodeList1.HideSelection = False
        ModifierEditor1.Location = New Point(8, 344)
        btnOK.SetBounds(92, 374, 75, 24)
        btnOK.Text = "OK"
        btnCancel.SetBounds(173, 374, 75, 24)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {ScanCodeList1, ModifierEditor1, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(256, 406)
        Text = "Add Keys"
        ScanCodeList1.FillListView()
    End Sub

    ''' <summary>
    ''' Modifier bits as KeyStroke keeps them: 1 Alt, 2 Ctrl, 4 Shift, 8 Win.
    ''' </summary>
    Public ReadOnly Property Modifiers As Integer
        Get
            Return If(ModifierEditor1.chkAlt.Checked, 1, 0) Or If(ModifierEditor1.chkCtrl.Checked, 2, 0) Or If(ModifierEditor1.chkShift.Checked, 4, 0) Or If(ModifierEditor1.chkWin.Checked, 8, 0)
        End Get
    End Property

    Private Sub frmSelectScanCode_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If SelectedItemIndex > 0 AndAlso SelectedItemIndex < ScanCodeList1.Items.Count Then
            ScanCodeList1.Items(SelectedItemIndex).Selected = True
            ScanCodeList1.Items(SelectedItemIndex).EnsureVisible()
        End If
        ScanCodeList1.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, ScanCodeList1.DoubleClick
        If ScanCodeList1.SelectedIndices.Count > 0 Then SelectedItemIndex = ScanCodeList1.SelectedIndices(ScanCodeList1.SelectedIndices.Count - 1)
        DialogResult = DialogResult.OK
    End Sub
End Class
