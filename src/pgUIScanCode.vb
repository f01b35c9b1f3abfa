Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.ComponentModel

<DebuggerStepThrough()> _
Public Class pgUIScanCode
    Inherits UITypeEditor
    ''' <summary>
    ''' Reports a drop-down style so the property grid shows an arrow that opens the picker; without
    ''' a context, the base style is used instead.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context Is Nothing Then
            Return MyBase.GetEditStyle(context)
        End If
        Return UITypeEditorEditStyle.DropDown
    End Function
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' Without context, instance, provider or editor service, the base call returns the value
        ' unchanged.
        If (context IsNot Nothing) AndAlso (context.Instance IsNot Nothing) AndAlso (provider IsNot Nothing) Then
            Dim editorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If editorService IsNot Nothing Then
                ' Using disposes the picker when the block exits, including through the early
                ' Return below.
                Using box As New pgScanCode(editorService)
                    ' The picker opens only when the grid edits a single KeyOptions object; a
                    ' multi-selection arrives as an Object array and is refused.
                    If TypeOf context.Instance Is KeyOptions Then
                        ' Must precede SelectedButton, whose setter switches on it.
                        box.PropertyName = context.PropertyDescriptor.Name
                        ' The owner from GetOwner is passed in as the picker's selected button.
                        box.SelectedButton = CType(context.Instance, KeyOptions).GetOwner
                        ' Blocks until the drop-down closes; the stroke is returned even if
                        ' dismissed without OK.
                        editorService.DropDownControl(box)
                        ' This Return skips the base call, so the picker's stroke replaces the old
                        ' value.
                        Return box.KeyStroke
                    ElseIf TypeOf context.Instance Is Object() Then
                        ' After the warning, control reaches the base call, which keeps the
                        ' current value.
                        MessageBox.Show("Key stroke must be specified for each individual key.", gstrApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            End If
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function
End Class
