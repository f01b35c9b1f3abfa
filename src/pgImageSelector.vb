''' <summary>
''' Drop-down of key images for the Image, HoverImage and ClickImage properties: the key images
''' of the resources as presets, Browse for a file, and Remove, which clears the property named
''' PropertyName on the selected keys.
''' </summary>
Public Class pgImageSelector
    Inherits UserControl

    ''' <summary>
    ''' Supplied by the property grid. It closes the drop-down once a choice is made and shows the
    ''' file dialog modally over it.
    ''' </summary>
    Private mEditorService As System.Windows.Forms.Design.IWindowsFormsEditorService
    Public SelectedImage As Image
    Public PropertyName As String
    ''' <summary>
    ''' Filled by the caller and used only by Remove; a preset or browsed image comes back through
    ''' SelectedImage instead.
    ''' </summary>
    Public SelectedButtons As New List(Of VKButton)
    Private WithEvents btnRemove As New Button
    Private WithEvents btnBrowse As New Button

    Public Sub New(editorService As System.Windows.Forms.Design.IWindowsFormsEditorService)
        mEditorService = editorService
        Dim presets As Image() = {My.Resources.n_1, My.Resources.n_2, My.Resources.n_3, My.Resources.n_4, My.Resources.n_5, My.Resources.n_6,
            My.Resources.h_1, My.Resources.c_1, My.Resources.k01, My.Resources.k02, My.Resources.k04, My.Resources.k05, My.Resources.k06,
            My.Resources.k07, My.Resources.k08, My.Resources.k09, My.Resources.k11, My.Resources.k14, My.Resources.k15, My.Resources.k18, My.Resources.k20}
        For i As Integer = 0 To presets.Length - 1
            ' Six thumbnails per row on a 38-pixel pitch (32 plus a 6-pixel gap). The 21 presets
            ' fill rows 0 to 3, so preset 7 lands at (41, 41), and the last row ends at y 149,
            ' above the buttons at 158.
            Dim pic As New PictureBox With {.BorderStyle = BorderStyle.FixedSingle, .BackgroundImage = presets(i), .BackgroundImageLayout = ImageLayout.Stretch,
                .Size = New Size(32, 32), .Location = New Point(3 + (i Mod 6) * 38, 3 + (i \ 6) * 38)}
            AddHandler pic.Click, AddressOf PictureBox_Click
            Controls.Add(pic)
        Next
        btnRemove.Image = My.Resources.picDelete
        btnRemove.SetBounds(3, 158, 52, 26)
        btnBrowse.Image = My.Resources.picOpen
        btnBrowse.SetBounds(59, 158, 52, 26)
        Controls.AddRange(New Control() {btnRemove, btnBrowse})
        Size = New Size(232, 188)
    End Sub

    Private Sub PictureBox_Click(sender As Object, e As EventArgs)
        SelectedImage = DirectCast(sender, PictureBox).BackgroundImage
        mEditorService.CloseDropDown()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim f As New frmDialogLoader
        If mEditorService.ShowDialog(f) = DialogResult.OK Then
            ' The image is built from an in-memory copy of the file's bytes, so the file itself is
            ' not held open by the image afterwards.
            SelectedImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(f.SelectedFile)))
            mEditorService.CloseDropDown()
        End If
        f.Dispose()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        For Each btn As VKButton In SelectedButtons
            ' CallByName sets the Options property named by PropertyName through late binding, so
            ' PropertyName must be the exact name of a settable property there; passing Nothing
            ' clears that image.
            CallByName(btn.Options, PropertyName, CallType.Set, New Object() {Nothing})
        Next
        SelectedImage = Nothing
        mEditorService.CloseDropDown()
    End Sub
End Class
