Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' The property grid's side of a drop-down editor: the objects and the property being edited, and
''' an editor service that shows the editor's control, lets the test click it, and sets the value
''' the editor returns as Mono's grid does.
''' </summary>
Friend Class GridContext
    Implements ITypeDescriptorContext, IWindowsFormsEditorService

    Private ReadOnly mInstance As Object
    Private ReadOnly mOwners As Object()
    Private ReadOnly mProperty As PropertyDescriptor
    Private mOnDropDown As Action(Of Control)
    Public OnDialog As Func(Of Form, DialogResult)

    Public Sub New(ByVal instance As Object, ByVal propertyName As String)
        mInstance = instance
        ' A single object becomes a one-element array, so Edit can treat one owner and many owners
        ' in the same way.
        mOwners = If(TypeOf instance Is Object(), CType(instance, Object()), New Object() {instance})
        ' The property is looked up on the first owner only. Every owner must therefore have a
        ' property with this name.
        mProperty = TypeDescriptor.GetProperties(mOwners(0))(propertyName)
    End Sub

    ''' <summary>Opens the property's editor, runs onDropDown on its control and sets the result.</summary>
    Public Function Edit(ByVal onDropDown As Action(Of Control)) As Object
        mOnDropDown = onDropDown
        Dim editor = CType(mProperty.GetEditor(GetType(UITypeEditor)), UITypeEditor)
        ' The context passes itself both as the type descriptor context and as the service
        ' provider, so the editor gets this object back from GetService. The current value comes
        ' from the first owner.
        Dim v As Object = editor.EditValue(Me, Me, mProperty.GetValue(mOwners(0)))
        For Each o In mOwners
            ' A setter runs only on owners whose value differs. Equals is the shared
            ' Object.Equals, so Nothing values compare without error.
            If Not Equals(mProperty.GetValue(o), v) Then mProperty.SetValue(o, v)
        Next
        Return v
    End Function

    Public Sub DropDownControl(ByVal control As Control) Implements IWindowsFormsEditorService.DropDownControl
        ' The editor's control is hosted in a temporary form, shown, and given 50 ms of pumping
        ' before the test's action runs on it.
        Using host As New Form With {.ShowInTaskbar = False}
            host.Controls.Add(control)
            host.Show()
            Ui.Pump(50)
            mOnDropDown(control)
            ' The control is taken out before the Using disposes the host form, so disposing the
            ' form does not dispose the editor's own control.
            host.Controls.Remove(control)
        End Using
    End Sub

    ''' <summary>
    ''' DropDownControl already returns once the test's action has run, so there is nothing for this
    ''' method to close.
    ''' </summary>
    Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
    End Sub

    Public Function ShowDialog(ByVal dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
        ' OnDialog must be set before any editor that opens a dialog is run.
        Return OnDialog(dialog)
    End Function

    Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Instance As Object Implements ITypeDescriptorContext.Instance
        Get
            Return mInstance
        End Get
    End Property

    Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Get
            Return mProperty
        End Get
    End Property

    Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
    End Sub

    Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
        Return True
    End Function

    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        Return If(serviceType Is GetType(IWindowsFormsEditorService), Me, Nothing)
    End Function
End Class
