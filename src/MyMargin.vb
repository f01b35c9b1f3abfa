''' <summary>
''' Holds four integer edge sizes in left, top, right, bottom order, which key and keyboard settings
''' copy into a Windows Forms Padding; ToString prints them comma-separated.
''' </summary>
Public Structure MyMargin
    Public Left%
    Public Top%
    Public Right%
    Public Bottom%

    Sub New(l As Integer, t As Integer, r As Integer, b As Integer)
        Left = l
        Top = t
        Right = r
        Bottom = b
    End Sub
    Sub New(all As Integer)
        Left = all
        Top = all
        Right = all
        Bottom = all
    End Sub
    Public Overrides Function ToString() As String
        Return $"{Left}, {Top}, {Right}, {Bottom}"
    End Function
End Structure
