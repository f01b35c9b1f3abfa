''' <summary>
''' Selects a group of keys: the editor selects every key whose code and type match a checked row.
''' </summary>
Public Class frmSelection
    Inherits Form

    Friend WithEvents ScanCodeList1 As New ScanCodeList
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        ScanCodeList1.SetBounds(8, 8, 240, 360)
        ScanCodeList1.CheckBoxes = True
        btnOK.SetBounds(92, 374, 75, 24)
        btnOK.Text = "OK"
        btnOK.DialogResult = DialogResult.OK
        btnCancel.SetBounds(173, 374, 75, 24)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {ScanCodeList1, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(256, 406)
        Text = "Select Group"
        ScanCodeList1.FillListView()
    End Sub
End Class
