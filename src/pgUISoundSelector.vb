' Property-grid drop-down editor for SoundB64 values. When the grid supplies a context, an
' instance and an editor service, it shows a pgSoundSelector seeded with the current sound and the
' owners of every KeyOptions being edited, then returns whatever sound the selector holds once the
' drop-down closes.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

<DebuggerStepThrough()>
Public Class pgUISoundSelector
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Dim res As UITypeEditorEditStyle
        ' Without a context the base style is kept, so the drop-down arrow appears only inside a
        ' grid.
        If context Is Nothing Then
            res = MyBase.GetEditStyle(context)
        Else
            res = UITypeEditorEditStyle.DropDown
        End If
        Return res
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, _
      ByVal value As Object) As Object
        ' Each missing piece falls back to the base EditValue, which returns the value unchanged.
        If context Is Nothing Then Return MyBase.EditValue(context, provider, value)
        If context.Instance Is Nothing Then Return MyBase.EditValue(context, provider, value)
        If provider Is Nothing Then Return MyBase.EditValue(context, provider, value)
        Dim editorSvc As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If editorSvc Is Nothing Then Return MyBase.EditValue(context, provider, value)
        Using selector As New pgSoundSelector(editorSvc)
            selector.SelectedSound = CType(value, SoundB64)

            If TypeOf context.Instance Is KeyOptions Then
                selector.SelectedButtons.Add(CType(context.Instance, KeyOptions).GetOwner)
            ElseIf TypeOf context.Instance Is Object() Then
                Dim arr As Object() = CType(context.Instance, Object())
                For i As Integer = 0 To arr.Length - 1
                    selector.SelectedButtons.Add(CType(arr(i), KeyOptions).GetOwner)
                Next
            End If

            ' DropDownControl blocks until the drop-down closes, so SelectedSound read next holds
            ' the final choice before Using disposes the selector.
            editorSvc.DropDownControl(selector)
            Return selector.SelectedSound
        End Using
    End Function

End Class
