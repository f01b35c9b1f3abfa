Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Drop-down editor of a layout's About text: a multi-line text box whose text is the new value.
''' </summary>
<DebuggerStepThrough()>
Public Class pgUIAboutEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context Is Nothing Then Return MyBase.GetEditStyle(context)
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        If provider IsNot Nothing Then
            Dim es As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If es IsNot Nothing Then
                Using txt As New TextBox With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical, .Size = New Size(260, 120), .Text = CStr(value)}
                    ' Blocks until the drop-down closes; the text as left is the new About text.
                    es.DropDownControl(txt)
                    Return txt.Text
                End Using
            End If
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function
End Class
