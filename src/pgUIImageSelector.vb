Imports System.Drawing
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

<DebuggerStepThrough()> _
Public Class pgUIImageSelector
    'This is the type editor for the images in the ProGUI designer.
    'It was taken from MSDN and changed only a little
    Inherits UITypeEditor
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        'This is where the preview image is painted. It's called everytime anything is changed
        If e.Value IsNot Nothing Then e.Graphics.DrawImage(DirectCast(e.Value, Image), e.Bounds)
    End Sub
    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        'Tell vb that we do indeed use the PaintValue Sub
        Return True
    End Function
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle


        ' With no context the base style is returned, which is None, so no drop-down arrow is
        ' shown.
        If context Is Nothing Then
            Return MyBase.GetEditStyle(context)
        Else
            Return UITypeEditorEditStyle.DropDown
        End If
    End Function
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As [Object]) As [Object]
        'This event is executed when the dropdown arrow is clicked
        Dim es As IWindowsFormsEditorService
        ' Without a context, an instance and a provider, the value passes through unchanged via
        ' the base EditValue.
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then
            es = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If Not es Is Nothing Then
                Using ctl As New pgImageSelector(es)
                    'create an instance of the user control
                    'this contains the list of avalible images etc
                    'it stores the name of the option in .PropertyName
                    'so that both buttons with the same option are selected

                    ctl.SelectedImage = DirectCast(value, Image)

                    ctl.PropertyName = context.PropertyDescriptor.Name

                    ' The grid passes one KeyOptions for a single selection or an object array when
                    ' several keys are selected, and every owner is collected.
                    If TypeOf context.Instance Is KeyOptions Then
                        ctl.SelectedButtons.Add(CType(context.Instance, KeyOptions).GetOwner())
                    ElseIf TypeOf context.Instance Is Object() Then
                        Dim k As Object() = CType(context.Instance, Object())
                        For i As Integer = 0 To k.Length - 1
                            ctl.SelectedButtons.Add(CType(k(i), KeyOptions).GetOwner())
                        Next

                    End If


                    ' DropDownControl blocks until the drop-down closes, so SelectedImage below
                    ' holds the final pick.
                    es.DropDownControl(ctl) ' open the dropdown control

                    ' SelectedImage starts as the current value, so closing without a pick returns
                    ' that value; after Remove it is Nothing, which Mono's grid then sets.
                    Return ctl.SelectedImage
                End Using
            End If
        End If

        Return MyBase.EditValue(context, provider, value) ' must be set to something, this is the default value
    End Function
End Class
