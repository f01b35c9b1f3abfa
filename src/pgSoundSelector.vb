Imports System.IO

''' <summary>
''' Drop-down that picks a key's sound: None, one of the 16 built-in sounds, or a wave file chosen
''' with Browse, kept as index -1 with the file's bytes in Base64.
''' </summary>
Public Class pgSoundSelector
    Inherits UserControl

    Private mEditorService As System.Windows.Forms.Design.IWindowsFormsEditorService
    Public SelectedSound As SoundB64
    Public SelectedButtons As New List(Of VKButton)
    Private WithEvents lstSounds As New ListBox
    Private WithEvents btnBrowse As New Button

    Public Sub New(editorService As System.Windows.Forms.Design.IWindowsFormsEditorService)
        mEditorService = editorService
        ' Index 0 with no data stands for None, and indexes 1 to 16 are the built-in sounds; -1 is
        ' kept for a browsed file.
        lstSounds.Items.Add(New SoundB64(String.Empty, 0))
        For i As Integer = 1 To 16
            lstSounds.Items.Add(New SoundB64(String.Empty, i))
        Next
        lstSounds.SetBounds(3, 3, 150, 160)
        btnBrowse.Image = My.Resources.picOpen
        btnBrowse.SetBounds(3, 166, 52, 26)
        Controls.AddRange(New Control() {lstSounds, btnBrowse})
        Size = New Size(156, 195)
    End Sub

    Private Sub lstSounds_Click(sender As Object, e As EventArgs) Handles lstSounds.Click
        ' SelectedItem is Nothing when the click lands below the last item, and the drop-down then
        ' stays open.
        If lstSounds.SelectedItem Is Nothing Then Return
        SelectedSound = DirectCast(lstSounds.SelectedItem, SoundB64)
        ' The chosen sound plays once as a preview before the drop-down closes.
        SelectedSound.Play()
        mEditorService.CloseDropDown()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim f As New frmDialogLoader With {.Filter = "Wave files (*.wav)|*.wav"}
        If mEditorService.ShowDialog(f) = DialogResult.OK Then
            ' The whole file goes into the Base64 string, so the chosen sound is held as data
            ' rather than as a path to the file.
            SelectedSound = New SoundB64(Convert.ToBase64String(File.ReadAllBytes(f.SelectedFile)), -1)
            mEditorService.CloseDropDown()
        End If
        ' Disposed whether or not a file was chosen.
        f.Dispose()
    End Sub
End Class
