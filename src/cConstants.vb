''' <summary>
''' Defines named compile-time constants for punctuation, brackets, digits and line breaks,
''' reachable without an instance. Each Char is built with ChrW from its Unicode code point, for
''' example 91 for the left square bracket and 61 for the equals sign, which EqualSign and Equal
''' both use. NewLine is the carriage return plus line feed pair, and NewLine2 is two of them, which
''' leaves one blank line between text blocks. The Friend strings, visible only inside this
''' assembly, hold the full type names of TreeNode and ListViewItem and short angle-bracketed keys
''' grouped in the frmShortCutManager region.
''' </summary>
Public Class cConstants
    Inherits System.Object

    Public Const LeftBracket As Char = Microsoft.VisualBasic.ChrW(91)
    Public Const RightBracket As Char = Microsoft.VisualBasic.ChrW(93)
    Public Const LeftCurlyBracket As Char = Microsoft.VisualBasic.ChrW(123)
    Public Const RightCurlyBracket As Char = Microsoft.VisualBasic.ChrW(125)

    Public Const SemiColon As Char = Microsoft.VisualBasic.ChrW(59)
    Public Const Colon As Char = Microsoft.VisualBasic.ChrW(58)
    Public Const FullStop As Char = Microsoft.VisualBasic.ChrW(46) 'punkt
    Public Const EqualSign As Char = Microsoft.VisualBasic.ChrW(61)
    Public Const Comma As Char = Microsoft.VisualBasic.ChrW(44)
    Public Const QuotationMark As Char = Microsoft.VisualBasic.ChrW(34)
    Public Const Apostrophe As Char = Microsoft.VisualBasic.ChrW(39)
    Public Const Space As Char = Microsoft.VisualBasic.ChrW(32)
    Public Const Backslash As Char = Microsoft.VisualBasic.ChrW(92)

    Public Const MinusSign As Char = Microsoft.VisualBasic.ChrW(45)
    Public Const PlusSign As Char = Microsoft.VisualBasic.ChrW(43)

    Public Const VerticalLine As Char = Microsoft.VisualBasic.ChrW(124)
    Public Const QuestionMark As Char = Microsoft.VisualBasic.ChrW(63)
    Public Const Ampersand As Char = Microsoft.VisualBasic.ChrW(38) 'ampersand = &

    Public Const Equal As Char = Microsoft.VisualBasic.ChrW(61)

    Public Const NewLine As String = Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10)
    Public Const NewLine2 As String = Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10)

    Public Const GreaterThanSign As Char = Microsoft.VisualBasic.ChrW(62) 'Größer-Als Zeichen
    Public Const LessThanSign As Char = Microsoft.VisualBasic.ChrW(60) 'Kleiner-Als Zeichen

    Public Const Zero As Char = Microsoft.VisualBasic.ChrW(48)
    Public Const One As Char = Microsoft.VisualBasic.ChrW(49)

    Friend Const TreeNodeClassName As String = "System.Windows.Forms.TreeNode"
    Friend Const ListViewItemClassName As String = "System.Windows.Forms.ListViewItem"

#Region "frmShortCutManager"
    Friend Const ikClosedFolder As String = "<k1>"
    Friend Const ikOpenedFolder As String = "<k2>"
    Friend Const ikItem As String = "<k3>"
    Friend Const ikGoUp As String = "<k5>"
    Friend Const ikSortAscending As String = "<k6>"
    Friend Const ikSortDescending As String = "<k7>"
    Friend Const ikUnSort As String = "<k8>"
#End Region
End Class
