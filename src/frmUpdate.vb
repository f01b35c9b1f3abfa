''' <summary>
''' Update notice: NewVersion must be set before the form loads, because Load fills the localized
''' labels with the title, the current version and the new version. The form is centered on the
''' primary screen and kept on top, and OK opens the download page before closing.
''' </summary>
Public Class frmUpdate

    Public NewVersion As String

    Private Sub frmUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.Image = My.Resources.icoDownload.ToBitmap
        Me.Icon = My.Resources.icoDownload

        LocalizeForm(Me)
        lblReport.Text = ReplaceStringVariable(lblReport.Text, gstrApplicationTitle)
        lblCurrentVersion.Text = ReplaceNumericVariable(lblCurrentVersion.Text, gstrApplicationVersion)
        lblNewVersion.Text = ReplaceNumericVariable(lblNewVersion.Text, NewVersion)

        Me.Left = CInt(Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2)
        Me.Top = CInt(Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
        Me.TopMost = True
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        System.Diagnostics.Process.Start("https://updates.example/download")
        Me.Close()
    End Sub

End Class
