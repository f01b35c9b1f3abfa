' Property-grid editor that opens pgLocationEditor as a drop-down for a key's cell or size.
' EditValue picks the mode from the property name, hands the editor the key or keys being edited,
' and shows the drop-down. For one key it returns the edited value; for a multi-selection it
' returns Nothing.
Imports System.Drawing.Design

<System.Diagnostics.DebuggerStepThrough()>
Public Class pgUILocationEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' With no context the base style is used; otherwise the value gets a drop-down arrow.
    ''' </summary>
    Public Overloads Overrides Function GetEditStyle(context As ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
        If context Is Nothing Then
            Return MyBase.GetEditStyle(context)
        End If
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overloads Overrides Function EditValue(context As ComponentModel.ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            Dim editorService As Windows.Forms.Design.IWindowsFormsEditorService = CType(provider.GetService(GetType(Windows.Forms.Design.IWindowsFormsEditorService)), Windows.Forms.Design.IWindowsFormsEditorService)

            If editorService IsNot Nothing Then
                Using myLocationEditor As New pgLocationEditor(editorService)
                    ' A property named size, in any letter case, opens span editing; every other
                    ' name edits a cell.
                    If context.PropertyDescriptor.Name.ToLower = "size" Then
                        myLocationEditor.SizeValue = CType(value, MySize)
                        myLocationEditor.SizeEditor = True
                    Else
                        myLocationEditor.LocationValue = CType(value, CellData)
                        myLocationEditor.SizeEditor = False
                    End If
                    If TypeOf context.Instance Is KeyOptions Then
                        myLocationEditor.SelectedButtons.Add(CType(context.Instance, KeyOptions).GetOwner)
                        editorService.DropDownControl(myLocationEditor)
                        If myLocationEditor.SizeEditor Then
                            Return myLocationEditor.SizeValue
                        End If
                        Return myLocationEditor.LocationValue
                    ElseIf TypeOf context.Instance Is Object() Then
                        For Each kpo As KeyOptions In DirectCast(context.Instance, Object())
                            myLocationEditor.SelectedButtons.Add(kpo.GetOwner)
                        Next
                        editorService.DropDownControl(myLocationEditor)
                        Return Nothing
                    End If
                End Using
            End If

        End If
        ' Reached when the context, instance, provider or editor service is missing, or when the
        ' instance has another type.
        Return MyBase.EditValue(context, provider, value)
    End Function

End Class
