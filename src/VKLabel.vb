''' <summary>
''' The caption labels of a VKButton: the key's normal text and its shift text.
''' </summary>
Public Class VKLabel
    Inherits Label
End Class
