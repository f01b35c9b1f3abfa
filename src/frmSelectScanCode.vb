''' <summary>
''' Picks one or more key codes for new keys, with the modifiers checked below the list.
''' SelectedItemIndex reopens the list at the last chosen row.
''' </summary>
Public Class frmSelectScanCode
    Inherits frmSelection

    Friend WithEvents ModifierEditor1 As New pgModifierEditor
    Public SelectedItemIndex As Integer

    Public Sub New()
        ScanCodeList1.CheckBoxes = False
        ScanCodeList1.MultiSelect = True
        ScanCodeList1.HideSelection = False
        ScanCodeList1.Height = 330
        ModifierEditor1.Location = New Point(8, 344)
        Controls.Add(ModifierEditor1)
        Text = "Add Keys"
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
