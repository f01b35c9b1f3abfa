''' <summary>
''' A NumericUpDown that can take a value from code without raising ValueChanged, so a ValueChanged
''' handler may set the other boxes of its editor.
''' </summary>
Public Class MyNumericUpDown
    Inherits NumericUpDown

    Private mblnSilent As Boolean

    Public Sub SetValue(ByVal v As Decimal)
        mblnSilent = True
        Value = v
        mblnSilent = False
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
        If Not mblnSilent Then MyBase.OnValueChanged(e)
    End Sub
End Class
