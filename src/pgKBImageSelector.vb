''' <summary>
''' Drop-down control for picking a keyboard background image. The caller seeds SelectedImage, then
''' a browsed file, a clicked preset picture or Remove sets it and closes the drop-down, and the
''' caller reads it back afterwards.
''' </summary>
Public Class pgKBImageSelector
    Public SelectedImage As Image
    Public OwnerTable As TableLayoutPanel 'when used with the pg editor, not used

    Private mEditorService As System.Windows.Forms.Design.IWindowsFormsEditorService

    Public Sub New(ByVal editorService As System.Windows.Forms.Design.IWindowsFormsEditorService)
        ' This call is required by the designer.
        InitializeComponent()
        mEditorService = editorService

    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim f As New frmDialogLoader
        If mEditorService.ShowDialog(f) = DialogResult.OK Then
            ' The file is read fully into memory before decoding, so the image does not keep the
            ' file itself open.
            SelectedImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(f.SelectedFile)))
            mEditorService.CloseDropDown()
        End If
        f.Dispose()
    End Sub
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        OwnerTable.BackgroundImage = Nothing
        SelectedImage = Nothing
        mEditorService.CloseDropDown()
    End Sub


    Private Sub PictureBox_Click(sender As System.Object, e As System.EventArgs)
        ' A preset's picture is taken from its BackgroundImage, not its Image.
        SelectedImage = CType(sender, PictureBox).BackgroundImage
        mEditorService.CloseDropDown()
    End Sub

    Private Sub pgKBImageSelector_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim ctl As Control

        ' Every PictureBox directly in Panel1 shares one click handler.
        For Each ctl In Panel1.Controls
            If TypeOf ctl Is PictureBox Then
                AddHandler ctl.Click, AddressOf PictureBox_Click
            End If
        Next

    End Sub
End Class
