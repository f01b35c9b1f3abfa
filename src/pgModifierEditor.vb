''' <summary>
''' Declares an empty modifier editor class with no members or behaviour.
''' </summary>
Class pgModifierEditor

End Class
