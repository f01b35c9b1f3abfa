''' <summary>
''' Small window that takes a new auto-complete word. AddingToMainList tells frmMain.SaveNewWord
''' whether the word goes to the main list or to the history.
''' </summary>
Public Class frmAddWord
    Inherits Form

    Friend WithEvents TextBox1 As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button
    Public AddingToMainList As Boolean

    Public Sub New()
        TextBox1.SetBounds(8, 10, 220, 20)
        btnOK.SetBounds(72, 40, 75, 24)
        btnOK.Text = "2201"
        btnCancel.SetBounds(153, 40, 75, 24)
        btnCancel.Text = "2202"
        Controls.AddRange(New Control() {TextBox1, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(236, 72)
        Text = "2601"
        LocalizeForm(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        frmMain.SaveNewWord()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Hide()
        gActiveForm = Common.ActiveForm.MainForm
    End Sub

    ''' <summary>
    ''' Closing only hides the window, so the default instance keeps its place beside frmMain.
    ''' </summary>
    Private Sub frmAddWord_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            btnCancel.PerformClick()
        End If
    End Sub
End Class
