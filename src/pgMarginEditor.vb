' Provides a drop-down property-grid editor for a four-sided margin value.
' pgUIMarginEditor.EditValue works out which objects the grid is editing, hands their owning
' buttons or owning table panel to a pgMarginEditor, and shows that control as a drop-down through
' the editor service. While the drop-down is open, each up-down control writes its side straight
' onto the targets and into MarginValue, so edits appear live. When it closes, MarginValue is
' returned as the new property value. MarginValue, SelectedButtons and TablePanel must be set
' before the control loads, because the Load handler reads MarginValue.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class pgMarginEditor
    Private mEditorService As IWindowsFormsEditorService
    Private mMarginValue As MyMargin
    Public MarginValue As MyMargin
    ''' <summary>
    ''' Buttons whose Margin is changed when TablePanel is Nothing; with several buttons selected,
    ''' each keeps its own other sides and only the edited side is overwritten.
    ''' </summary>
    Public SelectedButtons As New List(Of VKButton)
    ''' <summary>
    ''' When set, edits go to this panel's Padding instead of the buttons' Margin.
    ''' </summary>
    Public TablePanel As MyTableLayoutPanel
    Public Sub New(editorService As IWindowsFormsEditorService)
        InitializeComponent()
        mEditorService = editorService
    End Sub
    ''' <summary>
    ''' Fills the four side controls from MarginValue, then sets the all-sides control to match
    ''' them.
    ''' </summary>
    Private Sub MarginEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mMarginValue = MarginValue
        updL.SetValue(MarginValue.Left)
        updT.SetValue(MarginValue.Top)
        updR.SetValue(MarginValue.Right)
        updB.SetValue(MarginValue.Bottom)
        ShowMarginAllValue()
    End Sub
    ''' <summary>
    ''' Shows the shared value when all four sides are equal, so 3,3,3,3 gives 3, while 3,3,5,3
    ''' shows -1 to mark the sides as differing.
    ''' </summary>
    Private Sub ShowMarginAllValue()
        If MarginValue.Left = MarginValue.Top AndAlso MarginValue.Left = MarginValue.Right AndAlso MarginValue.Left = MarginValue.Bottom Then
            updAll.SetValue(MarginValue.Left)
        Else
            updAll.SetValue(-1)
        End If
    End Sub

    ''' <summary>
    ''' Each side handler builds a new Padding that replaces only its own side and copies the other
    ''' three from the existing Padding, then stores that side in MarginValue and refreshes the
    ''' all-sides display.
    ''' </summary>
    Private Sub updL_ValueChanged(sender As Object, e As EventArgs) Handles updL.ValueChanged
        If TablePanel Is Nothing Then
            For Each but In SelectedButtons
                but.Margin = New Padding(updL.Value, but.Margin.Top, but.Margin.Right, but.Margin.Bottom)
            Next
        Else
            TablePanel.Padding = New Padding(updL.Value, TablePanel.Padding.Top, TablePanel.Padding.Right, TablePanel.Padding.Bottom)
        End If
        MarginValue.Left = updL.Value
        ShowMarginAllValue()
    End Sub

    Private Sub updT_ValueChanged(sender As Object, e As EventArgs) Handles updT.ValueChanged
        If TablePanel Is Nothing Then
            For Each but In SelectedButtons
                but.Margin = New Padding(but.Margin.Left, updT.Value, but.Margin.Right, but.Margin.Bottom)
            Next
        Else
            TablePanel.Padding = New Padding(TablePanel.Padding.Left, updT.Value, TablePanel.Padding.Right, TablePanel.Padding.Bottom)
        End If

        MarginValue.Top = updT.Value
        ShowMarginAllValue()
    End Sub

    Private Sub updR_ValueChanged(sender As Object, e As EventArgs) Handles updR.ValueChanged
        If TablePanel Is Nothing Then
            For Each but In SelectedButtons
                but.Margin = New Padding(but.Margin.Left, but.Margin.Top, updR.Value, but.Margin.Bottom)
            Next
        Else
            TablePanel.Padding = New Padding(TablePanel.Padding.Left, TablePanel.Padding.Top, updR.Value, TablePanel.Padding.Bottom)
        End If

        MarginValue.Right = updR.Value
        ShowMarginAllValue()
    End Sub

    Private Sub updB_ValueChanged(sender As Object, e As EventArgs) Handles updB.ValueChanged
        If TablePanel Is Nothing Then
            For Each but In SelectedButtons
                but.Margin = New Padding(but.Margin.Left, but.Margin.Top, but.Margin.Right, updB.Value)
            Next
        Else
            TablePanel.Padding = New Padding(TablePanel.Padding.Left, TablePanel.Padding.Top, TablePanel.Padding.Right, updB.Value)
        End If
        MarginValue.Bottom = updB.Value
        ShowMarginAllValue()
    End Sub

    ''' <summary>
    ''' Applies one value to all four sides of every target; a negative value, such as the -1
    ''' marker, is reset to 0 first.
    ''' </summary>
    Private Sub updAll_ValueChanged(sender As Object, e As EventArgs) Handles updAll.ValueChanged
        If updAll.Value < 0 Then
            updAll.SetValue(0)
        End If
        If TablePanel Is Nothing Then
            For Each but In SelectedButtons
                but.Margin = New Padding(updAll.Value, updAll.Value, updAll.Value, updAll.Value)
            Next
        Else
            TablePanel.Padding = New Padding(updAll.Value, updAll.Value, updAll.Value, updAll.Value)
        End If

        ' Copies the value into the four side controls so they agree with the targets.
        updL.SetValue(updAll.Value)
        updT.SetValue(updAll.Value)
        updR.SetValue(updAll.Value)
        updB.SetValue(updAll.Value)
        MarginValue.Left = updAll.Value
        MarginValue.Top = updAll.Value
        MarginValue.Right = updAll.Value
        MarginValue.Bottom = updAll.Value

    End Sub
End Class

<DebuggerStepThrough>
Public Class pgUIMarginEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' Asks for a drop-down editor whenever the grid supplies a context.
    ''' </summary>
    Public Overloads Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If (Not context Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function
    ''' <summary>
    ''' Needs a context with an instance, a provider and an editor service; without any of them it
    ''' defers to the base editor.
    ''' </summary>
    Public Overloads Overrides Function EditValue(context As ITypeDescriptorContext,
    provider As IServiceProvider, value As Object) As Object
        If ((Not context Is Nothing) AndAlso (Not (context.Instance) Is Nothing)) _
        AndAlso (Not (provider) Is Nothing) Then
            Dim editorService As IWindowsFormsEditorService =
               DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)),
                 IWindowsFormsEditorService)
            If (Not editorService Is Nothing) Then
                ' Using disposes the drop-down control after its value has been read back.
                Using editor As pgMarginEditor = New pgMarginEditor(editorService)
                    editor.MarginValue = value
                    editor.TablePanel = Nothing
                    ' A single KeyOptions edits its owning button; an Object() array, as for a
                    ' multi-selection, is cast element by element to KeyOptions, so each element
                    ' must be one; KeyboardOptions edits its owning panel's padding instead.
                    If TypeOf context.Instance Is KeyOptions Then
                        editor.SelectedButtons.Add(CType(context.Instance, KeyOptions).GetOwner)
                    ElseIf TypeOf context.Instance Is Object() Then
                        Dim keyOpts As Object() = CType(context.Instance, Object())
                        For i = 0 To keyOpts.Length - 1
                            editor.SelectedButtons.Add(CType(keyOpts(i), KeyOptions).GetOwner)
                        Next

                    ElseIf TypeOf context.Instance Is KeyboardOptions Then
                        With CType(context.Instance, KeyboardOptions)
                            editor.TablePanel = .GetOwner
                        End With
                    End If
                    ' DropDownControl returns only when the drop-down closes, so MarginValue holds
                    ' the final edits here.
                    editorService.DropDownControl(editor)
                    Return editor.MarginValue
                End Using
            End If
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function

End Class
