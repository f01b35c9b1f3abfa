''' <summary>
''' Provides a drop-down icon picker for a property grid. pgUIIconSelector tells the grid to use a
''' drop-down and builds a pgIconSelector around the grid's editor service. It seeds that control
''' with the current image and with the VKButton owners of the edited KeyOptions, then shows it. The
''' control sets SelectedImage from a clicked picture box or a file chosen in frmDialogLoader, or
''' clears it on Remove. It then closes the drop-down so that EditValue can return SelectedImage.
''' </summary>
Public Class pgIconSelector
    Private mEditorService As System.Windows.Forms.Design.IWindowsFormsEditorService
    Public SelectedImage As Image
    Public SelectedButtons As New List(Of VKButton)
    Public Sub New(editorService As System.Windows.Forms.Design.IWindowsFormsEditorService)
        InitializeComponent()
        mEditorService = editorService
    End Sub
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim f As New frmDialogLoader

        ' The dialog is shown through the editor service so it stays tied to the open drop-down.
        ' Cancelling leaves SelectedImage unchanged and keeps the drop-down open.
        If mEditorService.ShowDialog(f) = DialogResult.OK Then
            ' ReadAllBytes closes the file after reading, so the image holds only the in-memory
            ' copy.
            SelectedImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(f.SelectedFile)))
            ' Closing the drop-down ends the blocking DropDownControl call in EditValue.
            mEditorService.CloseDropDown()
        End If
        f.Dispose()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Remove clears the icon on the buttons directly as well as clearing the returned value.
        For Each btn As VKButton In SelectedButtons
            btn.Options.Icon = Nothing
        Next
        SelectedImage = Nothing

        mEditorService.CloseDropDown()
    End Sub

    Private Sub PictureBox_Click(sender As Object, e As EventArgs)
        SelectedImage = DirectCast(sender, PictureBox).Image
        mEditorService.CloseDropDown()
    End Sub

    Private Sub pgIconSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only direct children of Panel1 get the handler; nested picture boxes are not wired.
        For Each Ctl As Control In Panel1.Controls
            If TypeOf (Ctl) Is PictureBox Then
                AddHandler Ctl.Click, AddressOf PictureBox_Click
            End If
        Next
    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs)

    End Sub
End Class

<DebuggerStepThrough()>
Public Class pgUIIconSelector
    Inherits Drawing.Design.UITypeEditor
    Public Overrides Sub PaintValue(e As Drawing.Design.PaintValueEventArgs)
        ' The image is scaled to the grid's swatch bounds, and nothing is drawn for a null value.
        If e.Value IsNot Nothing Then e.Graphics.DrawImage(CType(e.Value, Image), e.Bounds)
    End Sub

    Public Overrides Function GetPaintValueSupported(context As ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        ' Without a context the base style is used, so no drop-down is offered.
        If context Is Nothing Then Return MyBase.GetEditStyle(context)
        Return Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
        ' If any precondition fails, the base editor returns the value unchanged.
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            Dim edSrv As System.Windows.Forms.Design.IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)
            If edSrv IsNot Nothing Then
                Using IconSelector As New pgIconSelector(edSrv)
                    IconSelector.SelectedImage = value

                    ' A single selection passes one KeyOptions and a multi-selection passes an
                    ' object array, so every selected button is collected.
                    If TypeOf (context.Instance) Is KeyOptions Then
                        IconSelector.SelectedButtons.Add(DirectCast(context.Instance, KeyOptions).GetOwner)
                    ElseIf TypeOf (context.Instance) Is Object() Then
                        Dim MultiOptions() As Object = context.Instance
                        For i = 0 To MultiOptions.Length - 1
                            ' DirectCast throws if any selected object is not KeyOptions.
                            IconSelector.SelectedButtons.Add(DirectCast(MultiOptions(i), KeyOptions).GetOwner)
                        Next
                    End If
                    ' This blocks until a handler calls CloseDropDown or the user dismisses the
                    ' drop-down.
                    edSrv.DropDownControl(IconSelector)
                    ' SelectedImage is the current value unless a pick or Remove changed it. It is
                    ' returned even when Remove cleared it, because Mono's grid sets any returned
                    ' value that differs from the property's value at that moment.
                    Return IconSelector.SelectedImage
                End Using
            End If
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function

End Class
