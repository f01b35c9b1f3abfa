' Holds the keyboard-wide settings that a property grid edits for one MyTableLayoutPanel. Image,
' image layout and padding pass straight to that panel, and BackColor lives on the panel's
' grandparent control, so those have no field of their own. Title bar and auto-complete settings
' are applied only when the panel is named tblEditorTable. In that case the panel's form is cast
' to frmKeyboardEditor, and its split containers, labels and lists are updated. About, FixedSize,
' InitialSize and GridSize are only stored.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms

Public Class KeyboardOptions
    Private Const mstrKeyboard As String = "Keyboard"
    Private Const mstrAutoComplete As String = "Auto Complete"
    Private Const mstrTitleBar As String = "Title Bar"
    ''' <summary>
    ''' Setters compare the owner's Name with this text to tell the editor's table from other
    ''' panels, which get values stored but not shown.
    ''' </summary>
    Private Const mstrEditorTable As String = "tblEditorTable"
    Private mOwner As MyTableLayoutPanel
    Private mPadding As MyMargin
    Private mstrAbout$
    Private mblnFixedSize As Boolean
    Private mInitialSize As Size
    Private mGridSize As TableLayoutPanelCellPosition
    Private mblnTitleVisible As Boolean
    Private mTitleBackColor As Color
    Private mTitleForeColor As Color
    Private mAutoCompleteBackColor As Color
    Private mAutoCompleteForeColor As Color
    Private mFont As Font
    Private mblnAutoCompleteVisible As Boolean
    Private mintAutoCompleteWidth%

    Sub New(Owner As MyTableLayoutPanel)
        mOwner = Owner
    End Sub
    Public Function GetOwner() As MyTableLayoutPanel
        Return mOwner
    End Function
    <Category(mstrKeyboard)>
    Public Property BackColor As Color
        Get
            ' The owner must sit two container levels deep; a missing Parent or grandparent throws
            ' NullReferenceException in both accessors.
            Return mOwner.Parent.Parent.BackColor
        End Get
        Set(value As Color)
            mOwner.Parent.Parent.BackColor = value
        End Set
    End Property
    <Category(mstrKeyboard)>
    <Editor(GetType(pgKBUIImageSelector), GetType(UITypeEditor))>
    Public Property Image As Image
        Get
            Return mOwner.BackgroundImage
        End Get
        Set(value As Image)
            mOwner.BackgroundImage = value
        End Set
    End Property
    <Category(mstrKeyboard)>
    Public Property ImageLayout As ImageLayout
        Get
            Return mOwner.BackgroundImageLayout
        End Get
        Set(value As ImageLayout)
            mOwner.BackgroundImageLayout = value
        End Set
    End Property
    <Category(mstrKeyboard)>
    <Editor(GetType(pgUIMarginEditor), GetType(UITypeEditor))>
    Public Property Padding As MyMargin
        Get
            Return mPadding
        End Get
        Set(value As MyMargin)
            mPadding = value
            ' The four stored edges are copied into the panel's Padding in left, top, right,
            ' bottom order.
            mOwner.Padding = New System.Windows.Forms.Padding(value.Left, value.Top, value.Right, value.Bottom)
        End Set
    End Property
    <Category(mstrKeyboard)>
    <Editor(GetType(pgUIAboutEditor), GetType(UITypeEditor))>
    Public Property About$
        Get
            Return mstrAbout
        End Get
        Set(value$)
            mstrAbout = value
        End Set
    End Property
    <Category(mstrKeyboard)>
    Public Property FixedSize As Boolean
        Get
            Return mblnFixedSize
        End Get
        Set(value As Boolean)
            mblnFixedSize = value
        End Set
    End Property
    <Category(mstrKeyboard)>
    Public Property InitialSize As Size
        Get
            Return mInitialSize
        End Get
        Set(value As Size)
            mInitialSize = value
        End Set
    End Property
    ''' <summary>
    ''' ReadOnly only stops editing in the property grid; code can still set the value.
    ''' </summary>
    <Category(mstrKeyboard), [ReadOnly](True)>
    Public Property GridSize As TableLayoutPanelCellPosition
        Get
            Return mGridSize
        End Get
        Set(value As TableLayoutPanelCellPosition)
            mGridSize = value
        End Set
    End Property

    <Category(mstrTitleBar)>
    <DisplayName("Visible")>
    Public Property TitleVisible As Boolean
        Get
            Return mblnTitleVisible
        End Get
        Set(value As Boolean)
            mblnTitleVisible = value
            If mOwner.Name = mstrEditorTable Then
                ' Collapsing the first panel of the title split hides the title bar, so True shows
                ' it.
                DirectCast(mOwner.FindForm(), frmKeyboardEditor).spKeyboardWithTitle.Panel1Collapsed = Not value
            End If
        End Set
    End Property
    <Category(mstrTitleBar)>
    <DisplayName("BackColor")>
    Public Property TitleBackColor As Color
        Get
            Return mTitleBackColor
        End Get
        Set(value As Color)
            mTitleBackColor = value
            If mOwner.Name = mstrEditorTable Then
                ' SetTitleColor takes the fore color first, so each title setter passes the other
                ' stored color. A color that has not been set yet arrives as Color.Empty.
                DirectCast(mOwner.FindForm(), frmKeyboardEditor).SetTitleColor(TitleForeColor, value)
            End If
        End Set
    End Property
    <Category(mstrTitleBar)>
    <DisplayName("ForeColor")>
    Public Property TitleForeColor As Color
        Get
            Return mTitleForeColor
        End Get
        Set(value As Color)
            mTitleForeColor = value
            If mOwner.Name = mstrEditorTable Then
                DirectCast(mOwner.FindForm(), frmKeyboardEditor).SetTitleColor(value, TitleBackColor)
            End If
        End Set
    End Property

    <Category(mstrAutoComplete)>
    <DisplayName("BackColor")>
    Public Property AutoCompleteBackColor As Color
        Get
            Return mAutoCompleteBackColor
        End Get
        Set(value As Color)
            mAutoCompleteBackColor = value
            If mOwner.Name = mstrEditorTable Then
                ' The auto-complete colors follow the same pairing as the title colors, with the
                ' fore color passed first.
                DirectCast(mOwner.FindForm(), frmKeyboardEditor).SetAutoCompleteColor(AutoCompleteForeColor, value)
            End If
        End Set
    End Property
    <Category(mstrAutoComplete)>
    <DisplayName("ForeColor")>
    Public Property AutoCompleteForeColor As Color
        Get
            Return mAutoCompleteForeColor
        End Get
        Set(value As Color)
            mAutoCompleteForeColor = value
            If mOwner.Name = mstrEditorTable Then
                DirectCast(mOwner.FindForm(), frmKeyboardEditor).SetAutoCompleteColor(value, AutoCompleteBackColor)
            End If
        End Set
    End Property
    <Category(mstrAutoComplete)>
    Public Property Font As Font
        Get
            Return mFont
        End Get
        Set(value As Font)
            mFont = value
            If mOwner.Name = mstrEditorTable Then
                With DirectCast(mOwner.FindForm(), frmKeyboardEditor)
                    ' One font is shared by the typed-letters label and both word lists.
                    .lblTypedLetters.Font = value
                    .lvAllWords.Font = value
                    .lvMostUsed.Font = value
                End With
            End If
        End Set
    End Property
    <Category(mstrAutoComplete)>
    <DisplayName("Visible")>
    Public Property AutoCompleteVisible As Boolean
        Get
            Return mblnAutoCompleteVisible
        End Get
        Set(value As Boolean)
            mblnAutoCompleteVisible = value
            If mOwner.Name = mstrEditorTable Then
                ' Collapsing the second panel of the keyboard split hides the auto-complete area.
                DirectCast(mOwner.FindForm(), frmKeyboardEditor).spKeyboard.Panel2Collapsed = Not value
            End If
        End Set
    End Property
    <Category(mstrAutoComplete)>
    <DisplayName("Width")>
    Public Property AutoCompleteWidth As Integer
        Get
            Return mintAutoCompleteWidth
        End Get
        Set(value As Integer)
            ' Both early returns skip storing, so outside the editor, or while the panel is
            ' collapsed, the getter keeps the old width. AutoCompleteVisible must be True before a
            ' width takes effect.
            If mOwner.Name <> mstrEditorTable Then
                Return
            End If
            Dim frmEditor = DirectCast(mOwner.FindForm(), frmKeyboardEditor)
            If frmEditor.spKeyboard.Panel2Collapsed Then
                Return
            End If
            ' Widths below the split container's Panel2MinSize are raised to it.
            If value < frmEditor.spKeyboard.Panel2MinSize Then
                value = frmEditor.spKeyboard.Panel2MinSize
            End If
            mintAutoCompleteWidth = value
            ' The splitter is placed so that the second panel is the given width. For example,
            ' width 800, splitter 4 and value 200 give a distance of 596.
            frmEditor.spKeyboard.SplitterDistance = frmEditor.spKeyboard.Width - frmEditor.spKeyboard.SplitterWidth - value
        End Set
    End Property
End Class
