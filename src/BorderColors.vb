' Defines a four-sided color value for property grids: a structure with one color per border side,
' a converter that turns comma-separated RGB text into that structure with one color on all sides,
' and an editor that paints a preview box and opens the standard color picker in a drop-down.
' Picking a color sets every side, and an empty pick keeps the sides as they were.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

<TypeConverter(GetType(Vkb.BorderColorsConverter))> _
Public Structure BorderColors
    Property Left As Color
    Property Top As Color
    Property Right As Color
    Property Bottom As Color

    Public Sub New(all As Color)
        Me.Left = all
        Me.Top = all
        Me.Right = all
        Me.Bottom = all
    End Sub
    Public Sub New(cLeft As Color, cTop As Color, cRight As Color, cBottom As Color)
        Me.Left = cLeft
        Me.Top = cTop
        Me.Right = cRight
        Me.Bottom = cBottom
    End Sub

    ''' <summary>
    ''' Returns the shared color as R,G,B with alpha dropped, so all sides at 255,128,0 give
    ''' "255,128,0". If any side differs, it returns an empty string, and Color equality also
    ''' compares known-color names.
    ''' </summary>
    Public Overrides Function ToString() As String
        If (Me.Left = Me.Top AndAlso Me.Left = Me.Right AndAlso Me.Left = Me.Bottom) Then
            Return Me.Left.R & "," & Me.Left.G & "," & Me.Left.B
        End If
        Return String.Empty
    End Function
End Structure

Public Class BorderColorsConverter
    Inherits ExpandableObjectConverter

    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
        If (sourceType Is GetType(String)) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
        If (destinationType Is GetType(BorderColors)) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function

    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
        If (destinationType Is GetType(String) AndAlso TypeOf value Is BorderColors) Then
            Call CType(value, BorderColors).ToString()
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    ''' <summary>
    ''' Splits on commas, skips empty pieces and fills missing parts with zero, so "255" gives
    ''' 255,0,0 and "255,,128" gives 255,128,0. Pieces past the third are ignored. Integer.Parse
    ''' throws on non-numeric text and FromArgb throws outside 0 to 255.
    ''' </summary>
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object) As Object
        If (TypeOf value Is String) Then
            Dim sr() As String = CStr(value).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            ' Empty or comma-only text yields black on every side.
            If (sr.Count = 0) Then
                Return New BorderColors(Color.FromArgb(0, 0, 0))
            End If
            If (sr.Count = 1) Then
                Return New BorderColors(Color.FromArgb(Integer.Parse(sr(0)), 0, 0))
            End If
            If (sr.Count = 2) Then
                Return New BorderColors(Color.FromArgb(Integer.Parse(sr(0)), Integer.Parse(sr(1)), 0))
            End If
            Return New BorderColors(Color.FromArgb(Integer.Parse(sr(0)), Integer.Parse(sr(1)), Integer.Parse(sr(2))))
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class

<DebuggerStepThrough()>
Public Class pgUIBorderColor
    Inherits UITypeEditor

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Draws four lines, each in its side's color, inset 2 pixels from the top and left and 4 from
    ''' the right and bottom, so bounds 0,0 to 20,14 give a box from x 2 to 16 and y 2 to 10.
    ''' </summary>
    Public Overrides Sub PaintValue(e As System.Drawing.Design.PaintValueEventArgs)
        Dim bw As BorderColors = DirectCast(e.Value, BorderColors)

        Using penLeft As New Pen(bw.Left), penTop As New Pen(bw.Top), penRight As New Pen(bw.Right), penBottom As New Pen(bw.Bottom)
            e.Graphics.DrawLine(penLeft, New Point(e.Bounds.Left + 2, e.Bounds.Top + 2), New Point(e.Bounds.Left + 2, e.Bounds.Bottom - 4))
            e.Graphics.DrawLine(penTop, New Point(e.Bounds.Left + 2, e.Bounds.Top + 2), New Point(e.Bounds.Right - 4, e.Bounds.Top + 2))
            e.Graphics.DrawLine(penRight, New Point(e.Bounds.Right - 4, e.Bounds.Top + 2), New Point(e.Bounds.Right - 4, e.Bounds.Bottom - 4))
            e.Graphics.DrawLine(penBottom, New Point(e.Bounds.Right - 4, e.Bounds.Bottom - 4), New Point(e.Bounds.Left + 2, e.Bounds.Bottom - 4))
        End Using
    End Sub

    Public Overrides Function GetPaintValueSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' A drop-down is offered only when a context exists; otherwise the base style applies.
    ''' </summary>
    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If (Not context Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' Gets the editor service and runs ColorEditor through it; with no provider or service, the
    ''' value passes through unchanged.
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        If (Not provider Is Nothing) Then
            Dim editorService As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If (Not editorService Is Nothing) Then
                ' Create an instance of the UI editor.
                Dim ce As New ColorEditor
                Dim bw As BorderColors = DirectCast(value, BorderColors)
                Dim c As Color
                ' The picker starts on the shared color only when all four sides match; mixed
                ' sides start it on an empty color.
                If (bw.Left = bw.Top AndAlso bw.Left = bw.Right AndAlso bw.Left = bw.Bottom) Then
                    c = bw.Left
                Else
                    c = Nothing
                End If
                ' Pass the value to the color editor.
                ' Display the UI editor and collect the user-selected value.
                Dim s As Color = DirectCast(ce.EditValue(provider, c), Color)

                ' An empty result keeps the previous four sides as a new copy; a picked color
                ' replaces every side.
                If (s.IsEmpty) Then
                    value = New BorderColors(bw.Left, bw.Top, bw.Right, bw.Bottom)
                Else
                    value = New BorderColors(s)
                End If
            End If
        End If
        ' The base implementation returns the value it receives, so the new or original structure
        ' comes back.
        Return MyBase.EditValue(context, provider, value)
    End Function
End Class
