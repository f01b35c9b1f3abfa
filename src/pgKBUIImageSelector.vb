Imports System.Drawing
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.Design


<DebuggerStepThrough()> _
Public Class pgKBUIImageSelector
    'This is the keyboard background image editor for the keyboard options window
    'It is basically the same as the others, but it just displays a list of preset
    'images stored in the project instead of any option.

    Inherits UITypeEditor
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        'this only draws the preview images
        If e.Value IsNot Nothing Then e.Graphics.DrawImage(DirectCast(e.Value, Image), e.Bounds)
    End Sub
    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        'tell vb that we have a Paint procedure
        Return True
    End Function
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle

        'if no context is passed then thats the default editor
        If context Is Nothing Then
            ' The base style is None, so a call without a context gets no drop-down.
            Return MyBase.GetEditStyle(context)
        Else
            'else use this one (we have one dropdown button)
            Return UITypeEditorEditStyle.DropDown
        End If
    End Function
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As [Object]) As [Object]

        Dim es As IWindowsFormsEditorService
        ' If any of these is missing, the base EditValue hands back the incoming value unchanged.
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then
            es = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If Not es Is Nothing Then
                Using ctl As New pgKBImageSelector(es)

                    'let the list control handle the setting of the image to the container
                    'assuming the pic container is the table itself

                    ctl.SelectedImage = DirectCast(value, Image)

                    ' OwnerTable is only filled when the instance is KeyboardOptions. It is the
                    ' table whose background the Remove button clears.
                    If TypeOf (context.Instance) Is KeyboardOptions Then
                        ctl.OwnerTable = CType(context.Instance, KeyboardOptions).GetOwner
                    End If


                    ' DropDownControl blocks until the control calls CloseDropDown or the user
                    ' clicks away.
                    es.DropDownControl(ctl) ' open the dropdown control

                    ' SelectedImage was seeded with the current value, so closing with no pick
                    ' keeps it; after Remove it is Nothing, which Mono's grid then sets.
                    Return ctl.SelectedImage
                End Using
            End If
        End If

        Return MyBase.EditValue(context, provider, value) ' default value
    End Function
End Class
