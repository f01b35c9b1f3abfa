' Holds the per-key settings that a property grid edits for one VKButton, and pushes most changes
' straight onto that button's controls. Some setters only store a value, such as the hover and
' click looks, strokes, repeat flag and sound. Others store it and then update the owner: its cell
' and span in the parent TableLayoutPanel, its colors, background image, text and shift labels,
' icon, border labels and ToolTip1 component. Several setters read values stored by other
' properties: Location reads Size, Size reads Location, Text reads TextAlign and ToolTipEnabled
' reads the tooltip text. Because of this, the order in which values are loaded changes the
' result. The owner passed to the constructor must not be Nothing, since most setters dereference
' it.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms

Public Class KeyOptions
    ''' <summary>
    ''' Text and ShiftText double a lone ampersand, so the label shows it as a character instead of
    ''' treating it as a mnemonic marker.
    ''' </summary>
    Private Const mstrAmpersand As String = "&"
    Private Const mstrLayout As String = "Layout"
    Private Const mstrBorder As String = "Border"
    ' No category may share a property's shown name: Mono's property grid then files the category
    ' under that property and its rows cannot be reached.
    Private Const mstrKeyColor As String = "Colors"
    Private Const mstrImage As String = "Images"
    Private Const mstrIcon As String = "Icons"
    Private Const mstrTextCategory As String = "Texts"
    Private Const mstrKeyStroke As String = "Stroke"
    Private Const mstrKeyToolTip As String = "Tool Tips"
    ''' <summary>
    ''' This is the button whose controls the setters update; the class has no other way to reach
    ''' the screen.
    ''' </summary>
    Private mOwner As VKButton
    Public Saved As Boolean

    Private mLocation As CellData
    Private mSize As MySize
    Private mMyMargin As MyMargin

    Private mBackColor As Color
    Private Property mBackColorOnHover As Color
    Private Property mBackColorOnClick As Color

    Private mForeColor As Color
    Private Property mForeColorOnHover As Color
    Private Property mForeColorOnClick As Color
    Private mForeColorShift As Color

    Private mImage As Image
    Private mImageOnHover As Image
    Private mImageOnClick As Image
    Private mIcon As Image

    Private mIconAlign As ContentAlignment
    Private mblnBorderVisible As Boolean
    Private mintBorderWidth As Integer
    Private mBorderColor As BorderColors
    Private mBorderHoverColor As BorderColors
    Private mBorderClickColor As BorderColors

    Private mstrText$
    Private mTextAlign As ContentAlignment
    Private mShiftTextAlign As ContentAlignment
    Private mShiftTextVisible As Boolean
    Private mstrShiftText$
    Private mLeftClickStroke As KeyStroke
    Private mStrokeOnRightClick As KeyStroke
    Private mStrokeOnMiddleClick As KeyStroke
    Private mblnRepeatKeyStrok As Boolean
    Private mSound As SoundB64
    Private mstrToolTip As String = String.Empty
    Private mblnToolTipEnabled As Boolean
    Private mblnToolTipIsBalloon As Boolean
    Private mintToolTipIntialDelay As Integer
    Private mType As VKButton.KeyType

    ''' <summary>
    ''' Every field keeps its type's default until set: Color.Empty colors, Nothing images, zero
    ''' widths and delays, and tooltips disabled.
    ''' </summary>
    Sub New(Owner As VKButton)
        mOwner = Owner
    End Sub
    Public Function GetOwner() As VKButton
        Return mOwner
    End Function

    <Category(mstrLayout)>
    <Editor(GetType(pgUILocationEditor), GetType(UITypeEditor))>
    Public Property Location As CellData
        Get
            Return mLocation
        End Get
        Set(value As CellData)
            ' The value is stored as given even when the lines below clamp the actual cell, so the
            ' getter can report a column or row the panel does not use.
            mLocation = value
            ' Without a parent the value is only stored, and it reaches the layout only if this
            ' setter runs again once the key has a parent.
            If mOwner.Parent Is Nothing Then
                Return
            End If
            ' The parent must be a TableLayoutPanel; DirectCast throws InvalidCastException for
            ' any other container.
            With DirectCast(mOwner.Parent, TableLayoutPanel)
                ' A column past the grid places the key at ColumnCount minus the stored width. For
                ' example, 10 columns, width 3 and column 12 give column 7. With a default width
                ' of 0 the same input gives column 10.
                If value.Column >= .ColumnCount Then
                    .SetColumn(mOwner, .ColumnCount - Size.Width)
                Else
                    If value.Column < 0 Then
                        .SetColumn(mOwner, 0)
                    Else
                        .SetColumn(mOwner, value.Column)
                    End If
                End If
                ' Rows use the same rule against the stored height: 5 rows, height 2 and row 9
                ' give row 3, and a negative row gives row 0.
                If value.Row >= .RowCount Then
                    .SetRow(mOwner, .RowCount - Size.Height)
                Else
                    If value.Row < 0 Then
                        .SetRow(mOwner, 0)
                    Else
                        .SetRow(mOwner, value.Row)
                    End If
                End If
            End With
        End Set
    End Property
    <Category(mstrLayout)>
    <Editor(GetType(pgUILocationEditor), GetType(UITypeEditor))>
    Public Property Size As MySize
        Get
            Return mSize
        End Get
        Set(value As MySize)
            ' As with Location, the unclamped value is stored, while the panel receives the
            ' clamped span.
            mSize = value
            If mOwner.Parent Is Nothing Then
                Return
            End If
            With DirectCast(mOwner.Parent, TableLayoutPanel)
                ' A width that reaches the column count is cut to the columns left after the
                ' stored Location's column. For example, 10 columns at column 4 with width 12 give
                ' span 6. A width of zero or less becomes span 1.
                If value.Width >= .ColumnCount Then
                    .SetColumnSpan(mOwner, .ColumnCount - Location.Column)
                Else
                    If value.Width <= 0 Then
                        .SetColumnSpan(mOwner, 1)
                    Else
                        .SetColumnSpan(mOwner, value.Width)
                    End If
                End If
                ' Rows follow the same rule: 6 rows at row 2 give span 4.
                If value.Height >= .RowCount Then
                    .SetRowSpan(mOwner, .RowCount - Location.Row)
                Else
                    If value.Height <= 0 Then
                        .SetRowSpan(mOwner, 1)
                    Else
                        .SetRowSpan(mOwner, value.Height)
                    End If
                End If
            End With
        End Set
    End Property
    <Description("Specifies space between this key and another key's margin."),
        Category(mstrLayout),
        Editor(GetType(pgUIMarginEditor), GetType(UITypeEditor))>
    Public Property Margin As MyMargin
        Get
            Return mMyMargin
        End Get
        Set(value As MyMargin)
            mMyMargin = value
            ' The four stored edges are copied into a Windows Forms Padding in left, top, right,
            ' bottom order.
            mOwner.Margin = New System.Windows.Forms.Padding(value.Left, value.Top, value.Right, value.Bottom)
        End Set
    End Property

    <Category(mstrKeyColor)>
    Public Property BackColor As Color
        Get
            Return mBackColor
        End Get
        Set(value As Color)
            ' The owner's BackColor is written whatever the Image is, so setting this after a
            ' non-null Image replaces the Transparent that Image set.
            mBackColor = value
            mOwner.BackColor = value
        End Set
    End Property
    <DisplayName("BackColor On Hover")>
    <Category(mstrKeyColor)>
    Public Property BackColorOnHover As Color
        Get
            Return mBackColorOnHover
        End Get
        Set(value As Color)
            ' Hover and click colors are only stored here; nothing in this class applies them to
            ' the owner.
            mBackColorOnHover = value
        End Set
    End Property
    <DisplayName("BackColor On Click")>
    <Category(mstrKeyColor)>
    Public Property BackColorOnClick As Color
        Get
            Return mBackColorOnClick
        End Get
        Set(value As Color)
            mBackColorOnClick = value
        End Set
    End Property
    <Category(mstrKeyColor)>
    Public Property ForeColor As Color
        Get
            Return mForeColor
        End Get
        Set(value As Color)
            mForeColor = value
            ' Only the normal-text label takes this color; the shift label is colored by
            ' ForeColorShift.
            mOwner.lblNormalText.ForeColor = value
        End Set
    End Property
    <DisplayName("ForeColor On Hover")>
    <Category(mstrKeyColor)>
    Public Property ForeColorOnHover As Color
        Get
            Return mForeColorOnHover
        End Get
        Set(value As Color)
            mForeColorOnHover = value
        End Set
    End Property
    <DisplayName("ForeColor On Click")>
    <Category(mstrKeyColor)>
    Public Property ForeColorOnClick As Color
        Get
            Return mForeColorOnClick
        End Get
        Set(value As Color)
            mForeColorOnClick = value
        End Set
    End Property
    <DisplayName("ForeColor Shift")>
    <Category(mstrKeyColor)>
    Public Property ForeColorShift As Color
        Get
            Return mForeColorShift
        End Get
        Set(value As Color)
            mForeColorShift = value
            mOwner.lblShiftText.ForeColor = value
        End Set
    End Property

    <Category(mstrImage)>
    <DefaultValue(GetType(Image), Nothing)>
    <Editor(GetType(pgUIImageSelector), GetType(UITypeEditor))>
    Public Property Image As Image
        Get
            Return mImage
        End Get
        Set(value As Image)
            ' The image becomes the owner's background image, so it is drawn behind the text and
            ' icon controls.
            mImage = value
            mOwner.BackgroundImage = value
            ' A Nothing image restores the stored BackColor. A real image makes the button
            ' Transparent, so the parent's background shows through see-through parts of the
            ' picture.
            If value Is Nothing Then
                mOwner.BackColor = Me.BackColor
            Else
                mOwner.BackColor = Color.Transparent
            End If
        End Set
    End Property
    <DisplayName("Image On Hover")>
    <Category(mstrImage)>
    <DefaultValue(GetType(Image), Nothing)>
    <Editor(GetType(pgUIImageSelector), GetType(UITypeEditor))>
    Public Property ImageOnHover As Image
        Get
            Return mImageOnHover
        End Get
        Set(value As Image)
            ' Hover and click images are only stored here and never set on the owner by this
            ' class.
            mImageOnHover = value
        End Set
    End Property
    <DisplayName("Image On Click")>
    <Category(mstrImage)>
    <DefaultValue(GetType(Image), Nothing)>
    <Editor(GetType(pgUIImageSelector), GetType(UITypeEditor))>
    Public Property ImageOnClick As Image
        Get
            Return mImageOnClick
        End Get
        Set(value As Image)
            mImageOnClick = value
        End Set
    End Property

    <Category(mstrIcon)>
    <DefaultValue(GetType(Image), Nothing)>
    <Editor(GetType(pgUIIconSelector), GetType(UITypeEditor))>
    Public Property Icon As Image
        Get
            Return mIcon
        End Get
        Set(value As Image)
            mIcon = value
            ' The picture box is hidden for a Nothing icon, and alignment is reapplied with the
            ' stored IconAlign so a new icon is placed by the current setting.
            mOwner.picKeyIcon.Visible = value IsNot Nothing
            mOwner.picKeyIcon.BackColor = Color.Transparent
            mOwner.picKeyIcon.Image = value
            mOwner.SetControlAlignment(mOwner.picKeyIcon, IconAlign)
        End Set
    End Property
    <Category(mstrIcon)>
    <DefaultValue(ContentAlignment.MiddleCenter)>
    Public Property IconAlign As ContentAlignment
        Get
            Return mIconAlign
        End Get
        Set(value As ContentAlignment)
            mIconAlign = value
            ' Changing alignment moves the icon control at once, whether or not an icon is set.
            mOwner.SetControlAlignment(mOwner.picKeyIcon, value)
        End Set
    End Property

    <Category(mstrBorder)>
    <DisplayName("Visible")>
    Public Property BorderVisible As Boolean
        Get
            Return mblnBorderVisible
        End Get
        Set(value As Boolean)
            mblnBorderVisible = value
            ' The four edge labels form the border. After toggling them, the stored BorderColor is
            ' reapplied and the borders are redrawn so the edges take their current color and
            ' width.
            mOwner.lblTop.Visible = value
            mOwner.lblBottom.Visible = value
            mOwner.lblLeft.Visible = value
            mOwner.lblRight.Visible = value
            mOwner.SetBorderColor(BorderColor)
            mOwner.DrawBorders()
        End Set
    End Property
    <Category(mstrBorder)>
    <DisplayName("Width")>
    Public Property BorderWidth As Integer
        Get
            Return mintBorderWidth
        End Get
        Set(value As Integer)
            ' The width is clamped to 1 through 16 before it is stored; 0 becomes 1 and 20 becomes
            ' 16.
            If value < 1 Then value = 1
            If value > 16 Then value = 16
            mintBorderWidth = value
            mOwner.DrawBorders()
        End Set
    End Property
    <Category(mstrBorder)>
    <DisplayName("Color")>
    <Editor(GetType(pgUIBorderColor), GetType(UITypeEditor))>
    Public Property BorderColor As BorderColors
        Get
            Return mBorderColor
        End Get
        Set(value As BorderColors)
            mBorderColor = value
            ' Only the normal border color is applied here; the hover and click border colors
            ' below are just stored.
            mOwner.SetBorderColor(value)
        End Set
    End Property
    <Category(mstrBorder)>
    <DisplayName("Color On Hover")>
    <Editor(GetType(pgUIBorderColor), GetType(UITypeEditor))>
    Public Property BorderColorOnHover As BorderColors
        Get
            Return mBorderHoverColor
        End Get
        Set(value As BorderColors)
            mBorderHoverColor = value
        End Set
    End Property
    <Category(mstrBorder)>
    <DisplayName("Color On Click")>
    <Editor(GetType(pgUIBorderColor), GetType(UITypeEditor))>
    Public Property BorderColorOnClick As BorderColors
        Get
            Return mBorderClickColor
        End Get
        Set(value As BorderColors)
            mBorderClickColor = value
        End Set
    End Property

    <Category(mstrTextCategory)>
    Public Property Text$
        Get
            Return mstrText
        End Get
        Set(value$)
            ' Only the exact text "&" becomes "&&", while "A&B" is left alone. The stored value is
            ' the doubled one, so the getter then returns "&&".
            If value = mstrAmpersand Then value += mstrAmpersand
            mstrText = value
            mOwner.lblNormalText.Text = value
            ' Alignment is reapplied after the text changes, using the stored TextAlign.
            mOwner.SetControlAlignment(mOwner.lblNormalText, TextAlign)
        End Set
    End Property
    <Category(mstrTextCategory)>
    Public Property TextAlign As ContentAlignment
        Get
            Return mTextAlign
        End Get
        Set(value As ContentAlignment)
            mTextAlign = value
            mOwner.SetControlAlignment(mOwner.lblNormalText, value)
        End Set
    End Property
    <Category(mstrTextCategory)>
    Public Property Font As Font
        Get
            ' There is no backing field: the font lives on the normal-text label, so the getter
            ' always reflects that label.
            Return mOwner.lblNormalText.Font
        End Get
        Set(value As Font)
            mOwner.lblNormalText.Font = value
        End Set
    End Property
    <Category(mstrTextCategory)>
    Public Property ShiftTextFont As Font
        Get
            Return mOwner.lblShiftText.Font
        End Get
        Set(value As Font)
            mOwner.lblShiftText.Font = value
        End Set
    End Property
    <Category(mstrTextCategory)>
    Public Property ShiftTextAlign As ContentAlignment
        Get
            Return mShiftTextAlign
        End Get
        Set(value As ContentAlignment)
            mShiftTextAlign = value
            mOwner.SetControlAlignment(mOwner.lblShiftText, mShiftTextAlign)
        End Set
    End Property
    <Category(mstrTextCategory)>
    Public Property ShiftTextVisible As Boolean
        Get
            Return mShiftTextVisible
        End Get
        Set(value As Boolean)
            mShiftTextVisible = value
            mOwner.lblShiftText.Visible = value
            ' For letter keys the shift label text is rebuilt from the left-click scan code on
            ' every call, even when hiding it. This replaces what ShiftText put on the label
            ' without updating the stored ShiftText.
            If mOwner.Options.Type = VKButton.KeyType.Letter Then
                mOwner.lblShiftText.Text = KeyCodeTranslator.GetKeyText(mOwner.Options.StrokeOnLeftClick.ScanCode, True, False)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is hidden from the property grid and set only from code.
    ''' </summary>
    <Browsable(False)>
    Public Property ShiftText$
        Get
            Return mstrShiftText
        End Get
        Set(value$)
            If value = mstrAmpersand Then value += mstrAmpersand
            mstrShiftText = value
            mOwner.lblShiftText.Text = value
            mOwner.SetControlAlignment(mOwner.lblShiftText, ShiftTextAlign)
        End Set
    End Property
    <DisplayName("On Left Click")>
    <Category(mstrKeyStroke)>
    <Editor(GetType(pgUIScanCode), GetType(UITypeEditor))>
    Public Property StrokeOnLeftClick As KeyStroke
        Get
            Return mLeftClickStroke
        End Get
        Set(value As KeyStroke)
            ' Strokes are only stored here; this class never sends them.
            mLeftClickStroke = value
        End Set
    End Property
    <DisplayName("On Right Click")>
    <Category(mstrKeyStroke)>
    <Editor(GetType(pgUIScanCode), GetType(UITypeEditor))>
    Public Property StrokeOnRightClick As KeyStroke
        Get
            Return mStrokeOnRightClick
        End Get
        Set(value As KeyStroke)
            mStrokeOnRightClick = value
        End Set
    End Property
    <DisplayName("On Middle Click")>
    <Category(mstrKeyStroke)>
    <Editor(GetType(pgUIScanCode), GetType(UITypeEditor))>
    Public Property StrokeOnMiddleClick As KeyStroke
        Get
            Return mStrokeOnMiddleClick
        End Get
        Set(value As KeyStroke)
            mStrokeOnMiddleClick = value
        End Set
    End Property
    <DisplayName("Repeat")>
    <Category(mstrKeyStroke)>
    Public Property RepeatKeyStrok As Boolean
        Get
            Return mblnRepeatKeyStrok
        End Get
        Set(value As Boolean)
            ' This flag is only stored and has no effect inside this class.
            mblnRepeatKeyStrok = value
        End Set
    End Property
    <Category(mstrKeyStroke)>
    <Editor(GetType(pgUISoundSelector), GetType(UITypeEditor))>
    Public Property Sound As SoundB64
        Get
            Return mSound
        End Get
        Set(value As SoundB64)
            mSound = value
        End Set
    End Property

    <Category(mstrKeyToolTip)>
    Public Property ToolTip As String
        Get
            Return mstrToolTip
        End Get
        Set(value As String)
            ' The raw text, with literal backslash-n pairs, is what gets stored, and only the copy
            ' given to ToolTip1 gets real line breaks. For example, "Tab\nIndent" shows on two
            ' lines while the getter still returns one line. A Nothing value throws at Replace
            ' after the field has already been assigned.
            mstrToolTip = value
            value = value.Replace("\n", vbNewLine)
            ' RemoveAll clears every tooltip on this component before reapplying, so an empty text
            ' or a disabled tooltip leaves the key with none.
            mOwner.ToolTip1.RemoveAll()
            If value = String.Empty OrElse Not mblnToolTipEnabled Then
                Return
            End If
            ' A tooltip belongs to a single control, so each child gets the same text and the tip
            ' shows wherever the pointer rests on the key.
            mOwner.ToolTip1.SetToolTip(mOwner, value)
            mOwner.ToolTip1.SetToolTip(mOwner.lblNormalText, value)
            mOwner.ToolTip1.SetToolTip(mOwner.lblShiftText, value)
            mOwner.ToolTip1.SetToolTip(mOwner.picKeyIcon, value)
        End Set
    End Property
    <DisplayName("Enabled")>
    <Category(mstrKeyToolTip)>
    Public Property ToolTipEnabled As Boolean
        Get
            Return mblnToolTipEnabled
        End Get
        Set(value As Boolean)
            ' The flag is set before the ToolTip setter is replayed with the stored text, so that
            ' setter's enabled check passes; turning it off only clears the tips.
            mblnToolTipEnabled = value
            If value Then
                ToolTip = mstrToolTip
            Else
                mOwner.ToolTip1.RemoveAll()
            End If
        End Set
    End Property

    <DisplayName("IsBalloon")>
    <Category(mstrKeyToolTip)>
    Public Property ToolTipIsBalloon As Boolean
        Get
            Return mblnToolTipIsBalloon
        End Get
        Set(value As Boolean)
            mblnToolTipIsBalloon = value
            ' IsBalloon belongs to the whole ToolTip1 component, so every tip it shows for this
            ' key changes style.
            mOwner.ToolTip1.IsBalloon = value
        End Set
    End Property
    <DisplayName("IntialDelay")>
    <Category(mstrKeyToolTip)>
    Public Property ToolTipIntialDelay As Integer
        Get
            Return mintToolTipIntialDelay
        End Get
        Set(value As Integer)
            ' InitialDelay is in milliseconds, and zero or negative values are raised to 1 before
            ' being stored and applied.
            If value < 1 Then
                value = 1
            End If
            mintToolTipIntialDelay = value
            mOwner.ToolTip1.InitialDelay = value
        End Set
    End Property

    <Browsable(False)>
    Public Property Type As VKButton.KeyType
        Get
            Return mType
        End Get
        Set(value As VKButton.KeyType)
            mType = value
            ' Any type other than Letter forces the shift label hidden. Choosing Letter does not
            ' turn it back on.
            If value <> VKButton.KeyType.Letter Then
                Me.ShiftTextVisible = False
            End If
        End Set
    End Property
End Class
