' Loads a keyboard layout from a zipped XML document into this grid panel as VKButton controls,
' and writes the current layout back in the same format. Read unzips the text, fills the image and
' sound tables, applies the panel settings and then creates one hidden button per Key element;
' ResumeKeyLayout must be called afterwards to show them. Save writes the panel settings and each
' key, collecting every distinct image and sound into tables written after the keys, so each key
' stores only a zero-based index. The XML nodes of the numpad keys are kept after Read so the
' numpad can later be hidden, rebuilt or relabelled without reloading the file.
Option Explicit On
Option Infer On
Option Strict On

Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class MyTableLayoutPanel
    Inherits TableLayoutPanel

    ''' <summary>
    ''' Backing field for Options; the constructor always sets it to a KeyboardOptions bound to this
    ''' panel, so it is not Nothing after construction.
    ''' </summary>
    Private _Options As KeyboardOptions
    Public Property Options() As KeyboardOptions
        Get
            Return _Options
        End Get
        Set(ByVal value As KeyboardOptions)
            _Options = value
        End Set
    End Property

    ''' <summary>
    ''' Cleared and refilled only at the end of Read, from every control whose Type is Modifier.
    ''' </summary>
    Public ModifierKeysList As New List(Of VKButton) 'list of all modifier keys.
    ' create a list of images for all buttons. This will save memory and allow fast running of program
    Private mImagesCache As New List(Of String)
    ''' <summary>
    ''' Base64 strings from the Sounds section, in document order; GetSound hands them on undecoded.
    ''' </summary>
    Private mSoundCache As New List(Of String)
    ''' <summary>
    ''' The Key nodes of every numpad key and of the NumLock key from the last Read, kept so
    ''' ShowNumpadKeys can rebuild those keys and TurnOnNumpadKey can restore their strokes and
    ''' labels.
    ''' </summary>
    Private mNumpadKeysInfo As New List(Of XmlNode)
    ''' <summary>
    ''' Set True by Read and ShowNumpadKeys, False by HideNumpadKeys; ShowNumpadKeys runs only while
    ''' it is False, and TurnOnNumpadKey and TurnOffNumpadKey run only while it is True.
    ''' </summary>
    Private mblnNumpadKeysVisible As Boolean

    ''' <summary>
    ''' Filled only during Save; each distinct encoded image appears once, and its position is the
    ''' ID written in the key elements. Cleared at the start and end of every Save.
    ''' </summary>
    Private mstrEncodedImages As New List(Of String)
    ''' <summary>
    ''' Same role as mstrEncodedImages for sound data during Save.
    ''' </summary>
    Private mstrEncodedSounds As New List(Of String)

    ''' <summary>
    ''' Element names shared by Read and Save, so changing a value changes the file format and stops
    ''' older files from loading. Read finds the Images, Sounds, Keys and Key sections through
    ''' literal strings equal to these constants, and takes the root element whatever its name.
    ''' </summary>
    Private Class KBXNames
        Public Const Root As String = "Keyboard"
        Public Const Images As String = "Images"
        Public Const Keys As String = "Keys"
        Public Const Key As String = "Key"
        Public Const Sounds As String = "Sounds"
        Public Const Column As String = "Column"
        Public Const Row As String = "Row"
        Public Const RowSpan As String = "RowSpan"
        Public Const ColumnSpan As String = "ColumnSpan"
        Public Const Padding As String = "Padding"
        Public Const ImageLayout As String = "ImageLayout"
        Public Const About As String = "About"
        Public Const TitleForeColor As String = "TitleForeColor"
        Public Const TitleBackColor As String = "TitleBackColor"
        Public Const AutoCompleteForeColor As String = "AutoCompleteForeColor"
        Public Const AutoCompleteBackColor As String = "AutoCompleteBackColor"
        Public Const AutoCompleteVisible As String = "AutoCompleteVisible"
        Public Const AutoCompleteWidth As String = "AutoCompleteWidth"
        Public Const InitialSize As String = "InitialSize"
        Public Const TitleVisible As String = "TitleVisible"
        Public Const FixedSize As String = "FixedSize"
        Public Const BorderColor As String = "BorderColor"
        Public Const BorderHoverColor As String = "BorderHoverColor"
        Public Const BorderClickColor As String = "BorderClickColor"
        Public Const BorderWidth As String = "BorderWidth"
        Public Const BorderVisible As String = "BorderVisible"
        Public Const Icon As String = "Icon"
        Public Const IconAlign As String = "IconAlign"
        Public Const Image As String = "Image"
        Public Const HoverImage As String = "HoverImage"
        Public Const ClickImage As String = "ClickImage"
        Public Const ForeColor As String = "ForeColor"
        Public Const ForeColorShift As String = "ForeColorShift"
        Public Const HoverForeColor As String = "HoverForeColor"
        Public Const ClickForeColor As String = "ClickForeColor"
        Public Const BackColor As String = "BackColor"
        Public Const HoverBackColor As String = "HoverBackColor"
        Public Const ClickBackColor As String = "ClickBackColor"
        Public Const Text As String = "Text"
        Public Const TextAlign As String = "TextAlign"
        Public Const Font As String = "Font"
        Public Const ShiftTextAlign As String = "ShiftTextAlign"
        Public Const ShiftTextFont As String = "ShiftTextFont"
        Public Const ShiftTextVisible As String = "ShiftTextVisible"
        ''' <summary>
        ''' The three click strokes are stored under short element names that differ from the member
        ''' names; only the string values matter to the file.
        ''' </summary>
        Public Const StrokeOnLeftClick As String = "LStroke"
        Public Const StrokeOnRightClick As String = "RStroke"
        Public Const StrokeOnMiddleClick As String = "MStroke"
        Public Const Repeat As String = "Repeat"
        Public Const ToolTip As String = "ToolTip"
        Public Const ToolTipEnabled As String = "ToolTipEnabled"
        ''' <summary>
        ''' The element name must keep exactly this spelling for files written with it to load.
        ''' </summary>
        Public Const ToolTipIntialDelay As String = "ToolTipIntialDelay"
        Public Const ToolTipIsBalloon As String = "ToolTipIsBalloon"
        Public Const Type As String = "Type"
        Public Const Margin As String = "Margin"
        Public Const Sound As String = "Sound"
        Public Const SoundIndex As String = "SoundIndex"

    End Class

    Public Sub New()
        ' Options needs this panel passed in, so it is created here rather than at declaration.
        Me.Options = New KeyboardOptions(Me)
    End Sub

    Public Sub Read(ByVal strFile As String, ByVal blnTypingMode As VKButton.Mode)
        ' Reads the whole file into memory and parses it through the byte overload; a missing or
        ' unreadable file throws here, outside that overload's error handler.
        Read(File.ReadAllBytes(strFile), blnTypingMode)
    End Sub

    ''' <summary>
    ''' Any failure while parsing is passed to Common.DebugMessage and not rethrown; since the panel
    ''' is hidden and its layout suspended first, a failed load leaves it invisible and suspended
    ''' with whatever keys were created before the error.
    ''' </summary>
    Public Sub Read(ByVal bytZip As Byte(), ByVal blnTypingMode As VKButton.Mode)
        Dim objVKB As VKButton
        Try
            ' Hiding and suspending layout keeps the panel from laying itself out again for every
            ' removed and added key.
            Me.Visible = False
            Me.SuspendLayout()
            ' unload all controls
            If Me.Controls.Count > 0 Then
                ' Disposing a control also removes it from Controls, so the loop walks backwards
                ' to keep the remaining indexes valid.
                For i As Integer = Me.Controls.Count - 1 To 0 Step -1
                    Me.Controls(i).Dispose()
                Next
            End If
            mNumpadKeysInfo.Clear()
            mImagesCache.Clear()
            mSoundCache.Clear()
            ' Every key in the file is about to be created, so the numpad counts as shown.
            mblnNumpadKeysVisible = True
            Dim xDoc As New XmlDocument()
            ' With no resolver the document cannot pull in external DTDs or entities while
            ' loading.
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(Zip.UnZip(bytZip))
            ' A missing Images, Sounds or Keys section makes SelectSingleNode return Nothing and
            ' the chained call throw, which ends the load through the Catch.
            Dim xList As XmlNodeList = xDoc.DocumentElement.SelectSingleNode("Images").SelectNodes("Image")
            ' start building the image cache
            For i As Integer = 0 To xList.Count - 1
                ' Must be filled before any GetImage call below, because image elements hold
                ' indexes into this list.
                mImagesCache.Add(xList(i).InnerText)
            Next i

            'start building the sounds cache as an array
            xList = xDoc.DocumentElement.SelectSingleNode("Sounds").SelectNodes("Sound")
            For i As Integer = 0 To xList.Count - 1
                mSoundCache.Add(xList(i).InnerText)
            Next i

            Options.About = GetElementValue(xDoc.DocumentElement, KBXNames.About)
            ' Colors are stored as the signed integer of Color.ToArgb, for example opaque red is
            ' -65536. CInt of a missing element (an empty string) throws, so every numeric panel
            ' element is required.
            Options.BackColor = Color.FromArgb(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.BackColor)))
            Options.AutoCompleteBackColor = Color.FromArgb(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.AutoCompleteBackColor)))
            Options.AutoCompleteForeColor = Color.FromArgb(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.AutoCompleteForeColor)))
            Options.TitleForeColor = Color.FromArgb(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.TitleForeColor)))
            Options.TitleBackColor = Color.FromArgb(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.TitleBackColor)))
            Options.Font = cFunc.ConvertStringToFont(GetElementValue(xDoc.DocumentElement, KBXNames.Font))
            Options.Padding = MarginFromString(GetElementValue(xDoc.DocumentElement, KBXNames.Padding))
            ' Column and row counts must be set before MakeAllCellsEqualSize, which adds one style
            ' per column and per row.
            Me.ColumnCount = CInt(GetElementValue(xDoc.DocumentElement, KBXNames.Column))
            Me.RowCount = CInt(GetElementValue(xDoc.DocumentElement, KBXNames.Row))
            Me.MakeAllCellsEqualSize()
            Options.Image = GetImage(GetElementValue(xDoc.DocumentElement, KBXNames.Image))
            Options.ImageLayout = CType(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.ImageLayout)), ImageLayout)
            Options.InitialSize = SizeFromString(GetElementValue(xDoc.DocumentElement, KBXNames.InitialSize))
            ' Booleans are stored as integers; any non-zero value reads as True.
            Options.AutoCompleteVisible = CBool(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.AutoCompleteVisible)))
            Options.AutoCompleteWidth = CInt(GetElementValue(xDoc.DocumentElement, KBXNames.AutoCompleteWidth))
            Options.TitleVisible = CBool(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.TitleVisible)))
            Options.FixedSize = CBool(CInt(GetElementValue(xDoc.DocumentElement, KBXNames.FixedSize)))
            ' Records the full grid size as loaded, so ShowNumpadKeys can restore it after
            ' HideNumpadKeys has shrunk the grid.
            Options.GridSize = New TableLayoutPanelCellPosition(Me.ColumnCount, Me.RowCount)

            ' add all the buttons
            For Each xChild As XmlNode In xDoc.DocumentElement.SelectSingleNode("Keys").SelectNodes("Key")
                ' CreateButton has already placed the key in the grid; the returned button is used
                ' here only to decide whether to remember its node.
                objVKB = CreateButton(xChild, blnTypingMode)
                ' Numpad keys and the NumLock key keep their XML node so the numpad routines can
                ' recreate or relabel them later.
                If objVKB.Options.Type = VKButton.KeyType.Numpad Then
                    mNumpadKeysInfo.Add(xChild)
                ElseIf objVKB.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.NumLock Then
                    mNumpadKeysInfo.Add(xChild)
                End If
            Next
            ModifierKeysList.Clear()
            ' The loop casts every control to VKButton, so the panel must hold nothing else.
            For Each oButton As VKButton In Controls
                If oButton.Options.Type = VKButton.KeyType.Modifier Then
                    ModifierKeysList.Add(oButton)
                End If
            Next
            ' The keys are still hidden at this point; ResumeKeyLayout shows them.
            Me.ResumeLayout()
            Me.Visible = True
        Catch ex As Exception
            Common.DebugMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one key from a Key node: every setting is read into the button's Options, then the
    ''' button is added to the grid at its stored column and row with its stored spans. The button
    ''' stays invisible until ResumeKeyLayout or the caller shows it. Missing numeric elements make
    ''' CInt throw, so callers get an exception rather than a partly filled key.
    ''' </summary>
    Private Function CreateButton(ByVal xChild As XmlNode, ByVal blnTypingMode As VKButton.Mode) As VKButton
        Dim objVKB As New VKButton
        objVKB.Visible = False
        objVKB.TypingMode = blnTypingMode
        objVKB.Options.Type = CType(CInt(GetElementValue(xChild, KBXNames.Type)), VKButton.KeyType)

        ' Only the two editing modes accept drag and drop, so keys can be moved only while a
        ' layout is being edited.
        If blnTypingMode = vkb.VKButton.Mode.EditingNormalButton OrElse blnTypingMode = vkb.VKButton.Mode.EditingHotkeyButton Then
            objVKB.AllowDrop = True
        End If
        ' Location and Size are also kept in Options; SwapButton and RepeatButton update them
        ' alongside the panel's own cell position and spans.
        objVKB.Options.Location = New CellData(CInt(GetElementValue(xChild, KBXNames.Column)), CInt(GetElementValue(xChild, KBXNames.Row)))
        objVKB.Options.Size = New MySize(CInt(GetElementValue(xChild, KBXNames.ColumnSpan)), CInt(GetElementValue(xChild, KBXNames.RowSpan)))
        objVKB.Options.Margin = MarginFromString(GetElementValue(xChild, KBXNames.Margin))
        objVKB.Options.StrokeOnLeftClick = New KeyStroke(GetElementValue(xChild, KBXNames.StrokeOnLeftClick))
        objVKB.Options.StrokeOnRightClick = New KeyStroke(GetElementValue(xChild, KBXNames.StrokeOnRightClick))
        objVKB.Options.StrokeOnMiddleClick = New KeyStroke(GetElementValue(xChild, KBXNames.StrokeOnMiddleClick))
        objVKB.Options.RepeatKeyStrok = CType(CInt(GetElementValue(xChild, KBXNames.Repeat)), Boolean)

        ' In the two normal-button modes a Letter key takes its text from KeyCodeTranslator for
        ' its left-click scan code, unshifted and shifted, so the stored Text is ignored; every
        ' other key, and every key in the hotkey modes, uses the stored Text and no shift text.
        If blnTypingMode = VKButton.Mode.NormalButton OrElse blnTypingMode = VKButton.Mode.EditingNormalButton Then
            If objVKB.Options.Type = VKButton.KeyType.Letter Then
                objVKB.Options.Text = KeyCodeTranslator.GetKeyText(objVKB.Options.StrokeOnLeftClick.ScanCode, False, False)
                objVKB.Options.ShiftText = KeyCodeTranslator.GetKeyText(objVKB.Options.StrokeOnLeftClick.ScanCode, True, False)
            Else
                objVKB.Options.Text = GetElementValue(xChild, KBXNames.Text)
                objVKB.Options.ShiftText = String.Empty
            End If
        Else
            objVKB.Options.Text = GetElementValue(xChild, KBXNames.Text)
            objVKB.Options.ShiftText = String.Empty
        End If
        objVKB.Options.TextAlign = CType(CInt(GetElementValue(xChild, KBXNames.TextAlign)), ContentAlignment)
        objVKB.Options.ShiftTextAlign = CType(CInt(GetElementValue(xChild, KBXNames.ShiftTextAlign)), ContentAlignment)
        objVKB.Options.Font = cFunc.ConvertStringToFont(GetElementValue(xChild, KBXNames.Font))
        objVKB.Options.ShiftTextFont = cFunc.ConvertStringToFont(GetElementValue(xChild, KBXNames.ShiftTextFont))
        objVKB.Options.ShiftTextVisible = CType(CInt(GetElementValue(xChild, KBXNames.ShiftTextVisible)), Boolean)
        objVKB.Options.BorderVisible = CType(CInt(GetElementValue(xChild, KBXNames.BorderVisible)), Boolean)
        objVKB.Options.BorderColor = BorderColorFromString(GetElementValue(xChild, KBXNames.BorderColor))
        objVKB.Options.BorderColorOnHover = BorderColorFromString(GetElementValue(xChild, KBXNames.BorderHoverColor))
        objVKB.Options.BorderColorOnClick = BorderColorFromString(GetElementValue(xChild, KBXNames.BorderClickColor))
        objVKB.Options.BorderWidth = CInt(GetElementValue(xChild, KBXNames.BorderWidth))
        objVKB.Options.ForeColor = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.ForeColor)))
        objVKB.Options.ForeColorOnHover = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.HoverForeColor)))
        objVKB.Options.ForeColorOnClick = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.ClickForeColor)))
        objVKB.Options.ForeColorShift = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.ForeColorShift)))
        objVKB.Options.BackColor = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.BackColor)))
        objVKB.Options.BackColorOnHover = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.HoverBackColor)))
        objVKB.Options.BackColorOnClick = Color.FromArgb(CInt(GetElementValue(xChild, KBXNames.ClickBackColor)))
        objVKB.Options.Image = GetImage(GetElementValue(xChild, KBXNames.Image))
        objVKB.Options.ImageOnHover = GetImage(GetElementValue(xChild, KBXNames.HoverImage))
        objVKB.Options.ImageOnClick = GetImage(GetElementValue(xChild, KBXNames.ClickImage))
        objVKB.Options.Icon = GetImage(GetElementValue(xChild, KBXNames.Icon))
        Dim s As String = GetElementValue(xChild, KBXNames.IconAlign)
        ' IconAlign is written only for keys with an icon, so an empty value falls back to
        ' MiddleCenter.
        objVKB.Options.IconAlign = CType(If(s = String.Empty, ContentAlignment.MiddleCenter, CInt(s)), ContentAlignment)
        objVKB.Options.ToolTip = GetElementValue(xChild, KBXNames.ToolTip)
        objVKB.Options.ToolTipIntialDelay = CInt(GetElementValue(xChild, KBXNames.ToolTipIntialDelay))
        ' Unlike the integer booleans above, only the exact text "0" gives False here; a missing
        ' element gives True.
        objVKB.Options.ToolTipEnabled = If(GetElementValue(xChild, KBXNames.ToolTipEnabled) = "0", False, True)
        objVKB.Options.ToolTipIsBalloon = If(GetElementValue(xChild, KBXNames.ToolTipIsBalloon) = "0", False, True)
        ' The SoundB64 gets the cached sound string, or an empty string when the key has no Sound
        ' ID, together with its SoundIndex.
        objVKB.Options.Sound = New SoundB64(GetSound(GetElementValue(xChild, KBXNames.Sound)), CInt(GetElementValue(xChild, KBXNames.SoundIndex)))
        ' The column and row given here become the key's cell; the spans are applied right after,
        ' so the key briefly occupies a single cell.
        Me.Controls.Add(objVKB, objVKB.Options.Location.Column, objVKB.Options.Location.Row)
        Me.SetColumnSpan(objVKB, objVKB.Options.Size.Width)
        Me.SetRowSpan(objVKB, objVKB.Options.Size.Height)
        Return objVKB
    End Function

    ''' <summary>
    ''' An empty ID means no image. Otherwise the ID is a position in mImagesCache, decoded from
    ''' base64; a non-numeric ID throws from CInt and an ID past the end throws from Item. The
    ''' MemoryStream is left open because Image.FromStream needs its stream for the life of the
    ''' image.
    ''' </summary>
    Private Function GetImage(ByVal strID As String) As Image
        If strID = String.Empty Then Return Nothing
        Return Image.FromStream(New MemoryStream(Convert.FromBase64String(mImagesCache.Item(CInt(strID)))))
    End Function

    ''' <summary>
    ''' Returns the cached base64 text as is, or an empty string when the key has no sound ID.
    ''' </summary>
    Private Function GetSound(ByVal strID As String) As String
        If strID = String.Empty Then Return String.Empty
        Return mSoundCache.Item(CInt(strID))
    End Function

    ''' <summary>
    ''' Returns the inner text of the first child element with the given name, or an empty string
    ''' when the node or that child is missing, so callers decide how an absent element is treated.
    ''' </summary>
    Private Function GetElementValue(ByVal xNode As XmlNode, ByVal strElementName As String) As String
        Dim strReturn As String = String.Empty
        If xNode IsNot Nothing Then
            Dim xChild As XmlNode = xNode.SelectSingleNode(strElementName)
            If xChild IsNot Nothing Then
                strReturn = xChild.InnerText
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Recomputes the grid from the keys still present: the row count is one past the highest
    ''' top-left row of any key, and the column count is the highest top-left column plus the widest
    ''' span found among keys covering that column. For example, if the rightmost key starts at
    ''' column 14 and spans 2 cells, ColumnCount becomes 16. Row spans are not added to the row
    ''' count.
    ''' </summary>
    Private Sub CalcRowAndColumnCount()
        Dim lngMaxRow As Integer
        Dim lngMaxCol As Integer
        Dim lngRow As Integer
        Dim lngCol As Integer
        Dim ctl As Control
        For Each ctl In Me.Controls
            lngRow = Me.GetRow(ctl)
            lngCol = Me.GetColumn(ctl)
            If lngRow >= lngMaxRow Then lngMaxRow = lngRow
            If lngCol >= lngMaxCol Then lngMaxCol = lngCol
        Next
        Dim lngSpanX As Integer
        ' The probe runs one row past the highest row found; outside the grid
        ' GetControlFromPosition returns Nothing, so that extra row adds nothing.
        For lngY As Integer = 0 To lngMaxRow + 1
            ctl = Me.GetControlFromPosition(lngMaxCol, lngY)
            If ctl IsNot Nothing Then
                lngCol = Me.GetColumnSpan(ctl)
                If lngCol >= lngSpanX Then lngSpanX = lngCol
            End If
        Next
        Me.RowCount = lngMaxRow + 1
        Me.ColumnCount = lngMaxCol + lngSpanX
    End Sub

    Private Function SizeToString(ByVal m As Size) As String
        ' Writes a size as "width|height", for example "800|300".
        Return m.Width & "|" & m.Height
    End Function

    Private Function SizeFromString(ByVal strText As String) As Size
        ' Expects at least two "|"-separated integers; fewer parts throw IndexOutOfRangeException
        ' and non-numbers throw from CInt.
        Dim strValue() As String = strText.Split("|"c)
        Return New Size(CInt(strValue(0)), CInt(strValue(1)))
    End Function

    Private Function MarginToString(ByVal m As MyMargin) As String
        ' Writes the four sides in the order left, top, right, bottom, which MarginFromString
        ' reads back in the same order.
        Return m.Left & "|" & m.Top & "|" & m.Right & "|" & m.Bottom
    End Function

    Private Function MarginFromString(ByVal strText As String) As MyMargin
        Dim strValue() As String = strText.Split("|"c)
        Return New MyMargin(CInt(strValue(0)), CInt(strValue(1)), CInt(strValue(2)), CInt(strValue(3)))
    End Function

    Private Function BorderColorToString(ByVal c As BorderColors) As String
        ' Each side is written as its signed ARGB integer, left, top, right, bottom, matching the
        ' order BorderColorFromString expects.
        Return c.Left.ToArgb & "|" & c.Top.ToArgb & "|" & c.Right.ToArgb & "|" & c.Bottom.ToArgb
    End Function

    Private Function BorderColorFromString(ByVal strText As String) As BorderColors
        Dim strValue() As String = strText.Split("|"c)
        Return New BorderColors(Color.FromArgb(CInt(strValue(0))),
                                Color.FromArgb(CInt(strValue(1))),
                                Color.FromArgb(CInt(strValue(2))),
                                Color.FromArgb(CInt(strValue(3))))
    End Function

    ''' <summary>
    ''' Clears the Loading flag of every key and shows it; call it after Read, since Read leaves all
    ''' keys hidden. The panel is hidden and suspended meanwhile so it lays out once at the end.
    ''' </summary>
    Public Sub ResumeKeyLayout()
        Me.Visible = False
        Me.SuspendLayout()
        For Each objVKB As VKButton In Me.Controls
            objVKB.Loading = False
            objVKB.Visible = True
        Next

        Me.ResumeLayout()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Returns False when the file could not be written, after the error has been shown.
    ''' </summary>
    Public Overloads Function Save(ByVal strFile As String) As Boolean
        ' Builds the XML as text: panel settings first, then every key, then the Images and Sounds
        ' tables. The tables must follow the keys because they are only filled while the keys are
        ' written.
        Try
            Dim strText As New StringBuilder()
            Dim objButton As VKButton
            ' Starting from empty tables makes image and sound IDs begin at zero for each file.
            mstrEncodedImages.Clear()
            mstrEncodedSounds.Clear()
            strText.AppendLine("<?xml version=""1.0"" encoding=""utf-8""?>")
            strText.AppendLine(GetOpenTag(KBXNames.Root))
            ' Free-text values (About, Text, ToolTip) are escaped so characters such as < or &
            ' cannot break the XML; all other values are numbers or fixed formats.
            strText.AppendLine(GetOpenTag(KBXNames.About) & Security.SecurityElement.Escape(Me.Options.About) & GetCloseTag(KBXNames.About))
            strText.AppendLine(GetOpenTag(KBXNames.Column) & ColumnCount & GetCloseTag(KBXNames.Column))
            strText.AppendLine(GetOpenTag(KBXNames.Row) & RowCount & GetCloseTag(KBXNames.Row))
            strText.AppendLine(GetOpenTag(KBXNames.Padding) & MarginToString(Options.Padding) & GetCloseTag(KBXNames.Padding))
            strText.AppendLine(GetOpenTag(KBXNames.BackColor) & Options.BackColor.ToArgb.ToString & GetCloseTag(KBXNames.BackColor))
            strText.AppendLine(GetOpenTag(KBXNames.TitleForeColor) & Options.TitleForeColor.ToArgb.ToString & GetCloseTag(KBXNames.TitleForeColor))
            strText.AppendLine(GetOpenTag(KBXNames.TitleBackColor) & Options.TitleBackColor.ToArgb.ToString & GetCloseTag(KBXNames.TitleBackColor))
            strText.AppendLine(GetOpenTag(KBXNames.AutoCompleteBackColor) & Options.AutoCompleteBackColor.ToArgb.ToString & GetCloseTag(KBXNames.AutoCompleteBackColor))
            strText.AppendLine(GetOpenTag(KBXNames.AutoCompleteForeColor) & Options.AutoCompleteForeColor.ToArgb.ToString & GetCloseTag(KBXNames.AutoCompleteForeColor))
            strText.AppendLine(GetOpenTag(KBXNames.Font) & cFunc.ConvertFontToString(Options.Font) & GetCloseTag(KBXNames.Font))
            strText.AppendLine(GetOpenTag(KBXNames.InitialSize) & SizeToString(Options.InitialSize) & GetCloseTag(KBXNames.InitialSize))
            strText.AppendLine(GetOpenTag(KBXNames.AutoCompleteVisible) & If(Options.AutoCompleteVisible, "1", "0") & GetCloseTag(KBXNames.AutoCompleteVisible))
            strText.AppendLine(GetOpenTag(KBXNames.AutoCompleteWidth) & Options.AutoCompleteWidth & GetCloseTag(KBXNames.AutoCompleteWidth))
            strText.AppendLine(GetOpenTag(KBXNames.TitleVisible) & If(Options.TitleVisible, "1", "0") & GetCloseTag(KBXNames.TitleVisible))
            strText.AppendLine(GetOpenTag(KBXNames.FixedSize) & If(Options.FixedSize, "1", "0") & GetCloseTag(KBXNames.FixedSize))
            ' When the panel has a background image it is the first entry added to the table, so
            ' it gets ID 0.
            SaveImageID(Options.Image, KBXNames.Image, strText)
            strText.AppendLine(GetOpenTag(KBXNames.ImageLayout) & CInt(Options.ImageLayout) & GetCloseTag(KBXNames.ImageLayout))
            strText.AppendLine(GetOpenTag(KBXNames.Keys))
            ' Walks the grid column by column, top to bottom. A key spanning several cells is
            ' returned for each of them, so the Saved flag makes sure it is written only once.
            For i As Integer = 0 To Me.ColumnCount - 1
                For j As Integer = 0 To Me.RowCount - 1
                    objButton = CType(Me.GetControlFromPosition(i, j), VKButton)
                    If Not objButton Is Nothing Then
                        If Not objButton.Options.Saved Then
                            strText.Append(BuildProperty(objButton))
                            objButton.Options.Saved = True
                        End If
                    End If
                Next
            Next
            strText.AppendLine(GetCloseTag(KBXNames.Keys))
            strText.AppendLine(GetOpenTag(KBXNames.Images))
            For i As Integer = 0 To mstrEncodedImages.Count - 1
                strText.AppendLine(GetOpenTag(KBXNames.Image))
                strText.AppendLine(mstrEncodedImages(i))
                strText.AppendLine(GetCloseTag(KBXNames.Image))
            Next
            strText.AppendLine(GetCloseTag(KBXNames.Images))

            strText.AppendLine(GetOpenTag(KBXNames.Sounds))
            For i As Integer = 0 To mstrEncodedSounds.Count - 1
                strText.AppendLine(GetOpenTag(KBXNames.Sound))
                strText.AppendLine(mstrEncodedSounds(i))
                strText.AppendLine(GetCloseTag(KBXNames.Sound))
            Next
            strText.AppendLine(GetCloseTag(KBXNames.Sounds))

            strText.AppendLine(GetCloseTag(KBXNames.Root))

            ' Zip.Zip turns the XML text into the bytes that are written, matching what Read
            ' expects from Zip.UnZip.
            File.WriteAllBytes(strFile, Zip.Zip(strText.ToString))
            Return True
        Catch ex As Exception
            Common.DebugMessage(ex)
            Return False
        Finally
            ' Runs on both success and failure, so the next Save starts with empty tables.
            mstrEncodedImages.Clear()
            mstrEncodedSounds.Clear()

            ' Reset the Saved flags so the next Save writes every key again, also after a failed
            ' write.
            For Each objVKB As VKButton In Controls
                objVKB.Options.Saved = False
            Next
        End Try
    End Function

    ''' <summary>
    ''' Writes one Key element. Column, row and spans come from the panel's current cell position,
    ''' not from Options.Location or Options.Size, so the file reflects where the key actually sits.
    ''' </summary>
    Private Function BuildProperty(ByVal btn As VKButton) As String
        Dim strText As New StringBuilder
        strText.AppendLine(GetOpenTag(KBXNames.Key))
        strText.AppendLine(GetOpenTag(KBXNames.StrokeOnLeftClick) & btn.Options.StrokeOnLeftClick.ToStoredString & GetCloseTag(KBXNames.StrokeOnLeftClick))
        strText.AppendLine(GetOpenTag(KBXNames.StrokeOnRightClick) & btn.Options.StrokeOnRightClick.ToStoredString & GetCloseTag(KBXNames.StrokeOnRightClick))
        strText.AppendLine(GetOpenTag(KBXNames.StrokeOnMiddleClick) & btn.Options.StrokeOnMiddleClick.ToStoredString & GetCloseTag(KBXNames.StrokeOnMiddleClick))
        strText.AppendLine(GetOpenTag(KBXNames.Repeat) & If(btn.Options.RepeatKeyStrok, "1", "0") & GetCloseTag(KBXNames.Repeat))
        strText.AppendLine(GetOpenTag(KBXNames.Type) & CInt(btn.Options.Type) & GetCloseTag(KBXNames.Type))
        strText.AppendLine(GetOpenTag(KBXNames.Text) & Security.SecurityElement.Escape(btn.Options.Text) & GetCloseTag(KBXNames.Text))
        strText.AppendLine(GetOpenTag(KBXNames.TextAlign) & CInt(btn.Options.TextAlign) & GetCloseTag(KBXNames.TextAlign))
        strText.AppendLine(GetOpenTag(KBXNames.ShiftTextAlign) & CInt(btn.Options.ShiftTextAlign) & GetCloseTag(KBXNames.ShiftTextAlign))
        strText.AppendLine(GetOpenTag(KBXNames.Font) & cFunc.ConvertFontToString(btn.Options.Font) & GetCloseTag(KBXNames.Font))
        strText.AppendLine(GetOpenTag(KBXNames.ShiftTextFont) & cFunc.ConvertFontToString(btn.Options.ShiftTextFont) & GetCloseTag(KBXNames.ShiftTextFont))
        strText.AppendLine(GetOpenTag(KBXNames.ShiftTextVisible) & If(btn.Options.ShiftTextVisible, "1", "0") & GetCloseTag(KBXNames.ShiftTextVisible))
        strText.AppendLine(GetOpenTag(KBXNames.Column) & GetColumn(btn) & GetCloseTag(KBXNames.Column))
        strText.AppendLine(GetOpenTag(KBXNames.Row) & GetRow(btn) & GetCloseTag(KBXNames.Row))
        strText.AppendLine(GetOpenTag(KBXNames.RowSpan) & GetRowSpan(btn) & GetCloseTag(KBXNames.RowSpan))
        strText.AppendLine(GetOpenTag(KBXNames.ColumnSpan) & GetColumnSpan(btn) & GetCloseTag(KBXNames.ColumnSpan))
        strText.AppendLine(GetOpenTag(KBXNames.Margin) & MarginToString(btn.Options.Margin) & GetCloseTag(KBXNames.Margin))
        strText.AppendLine(GetOpenTag(KBXNames.BorderColor) & BorderColorToString(btn.Options.BorderColor) & GetCloseTag(KBXNames.BorderColor))
        strText.AppendLine(GetOpenTag(KBXNames.BorderHoverColor) & BorderColorToString(btn.Options.BorderColorOnHover) & GetCloseTag(KBXNames.BorderHoverColor))
        strText.AppendLine(GetOpenTag(KBXNames.BorderClickColor) & BorderColorToString(btn.Options.BorderColorOnClick) & GetCloseTag(KBXNames.BorderClickColor))
        strText.AppendLine(GetOpenTag(KBXNames.BorderWidth) & btn.Options.BorderWidth & GetCloseTag(KBXNames.BorderWidth))
        strText.AppendLine(GetOpenTag(KBXNames.BorderVisible) & If(btn.Options.BorderVisible, "1", "0") & GetCloseTag(KBXNames.BorderVisible))
        ' SaveImageID writes nothing when the image is Nothing; on load the missing element reads
        ' as an empty string, which GetImage turns back into Nothing.
        SaveImageID(btn.Options.Image, KBXNames.Image, strText)
        SaveImageID(btn.Options.ImageOnHover, KBXNames.HoverImage, strText)
        SaveImageID(btn.Options.ImageOnClick, KBXNames.ClickImage, strText)
        SaveImageID(btn.Options.Icon, KBXNames.Icon, strText)
        ' IconAlign is only meaningful with an icon; without it, CreateButton falls back to
        ' MiddleCenter.
        If btn.Options.Icon IsNot Nothing Then
            strText.AppendLine(GetOpenTag(KBXNames.IconAlign) & CInt(btn.Options.IconAlign) & GetCloseTag(KBXNames.IconAlign))
        End If
        strText.AppendLine(GetOpenTag(KBXNames.ForeColor) & btn.Options.ForeColor.ToArgb & GetCloseTag(KBXNames.ForeColor))
        strText.AppendLine(GetOpenTag(KBXNames.HoverForeColor) & btn.Options.ForeColorOnHover.ToArgb & GetCloseTag(KBXNames.HoverForeColor))
        strText.AppendLine(GetOpenTag(KBXNames.ClickForeColor) & btn.Options.ForeColorOnClick.ToArgb & GetCloseTag(KBXNames.ClickForeColor))
        strText.AppendLine(GetOpenTag(KBXNames.ForeColorShift) & btn.Options.ForeColorShift.ToArgb & GetCloseTag(KBXNames.ForeColorShift))
        strText.AppendLine(GetOpenTag(KBXNames.BackColor) & btn.Options.BackColor.ToArgb & GetCloseTag(KBXNames.BackColor))
        strText.AppendLine(GetOpenTag(KBXNames.HoverBackColor) & btn.Options.BackColorOnHover.ToArgb & GetCloseTag(KBXNames.HoverBackColor))
        strText.AppendLine(GetOpenTag(KBXNames.ClickBackColor) & btn.Options.BackColorOnClick.ToArgb & GetCloseTag(KBXNames.ClickBackColor))
        strText.AppendLine(GetOpenTag(KBXNames.ToolTip) & Security.SecurityElement.Escape(btn.Options.ToolTip) & GetCloseTag(KBXNames.ToolTip))
        strText.AppendLine(GetOpenTag(KBXNames.ToolTipIntialDelay) & btn.Options.ToolTipIntialDelay & GetCloseTag(KBXNames.ToolTipIntialDelay))
        strText.AppendLine(GetOpenTag(KBXNames.ToolTipEnabled) & If(btn.Options.ToolTipEnabled, "1", "0") & GetCloseTag(KBXNames.ToolTipEnabled))
        strText.AppendLine(GetOpenTag(KBXNames.ToolTipIsBalloon) & If(btn.Options.ToolTipIsBalloon, "1", "0") & GetCloseTag(KBXNames.ToolTipIsBalloon))
        ' SoundIndex is always written. Sound bytes are embedded in the sound table only when the
        ' index is negative; otherwise an empty Sound element is written, which GetSound turns
        ' into an empty string on load.
        strText.AppendLine(GetOpenTag(KBXNames.SoundIndex) & btn.Options.Sound.Index & GetCloseTag(KBXNames.SoundIndex))
        If btn.Options.Sound.Index < 0 Then
            SaveSoundID(btn.Options.Sound.BytesArray, KBXNames.Sound, strText)
        Else
            strText.AppendLine(GetOpenTag(KBXNames.Sound) & String.Empty & GetCloseTag(KBXNames.Sound))
        End If

        strText.AppendLine(GetCloseTag(KBXNames.Key))
        Return strText.ToString
    End Function

    ''' <summary>
    ''' Converts the image to bytes through its TypeDescriptor converter, encodes them as base64 and
    ''' reuses an existing table entry with the same text. For example, two keys with the same
    ''' picture both get ID 0 and the table holds one copy. Nothing is written for a missing image.
    ''' The lookup is a linear search of the table.
    ''' </summary>
    Private Sub SaveImageID(ByVal img As Image, ByVal strTagName As String, ByRef sb As StringBuilder)
        If img Is Nothing = False Then
            Dim strValue As String = System.Convert.ToBase64String(CType(TypeDescriptor.GetConverter(GetType(Image)).ConvertTo(img, GetType(Byte())), Byte()))
            Dim intOccurrence As Integer = mstrEncodedImages.IndexOf(strValue)
            If intOccurrence < 0 Then
                mstrEncodedImages.Add(strValue)
                intOccurrence = mstrEncodedImages.Count - 1
            End If
            sb.AppendLine(GetOpenTag(strTagName) & intOccurrence & GetCloseTag(strTagName))
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as SaveImageID for raw sound bytes: identical byte arrays share one table entry,
    ''' and a missing array writes no element.
    ''' </summary>
    Private Sub SaveSoundID(ByVal b() As Byte, ByVal strTagName As String, ByRef sb As StringBuilder)
        If b Is Nothing = False Then
            Dim strValue As String = System.Convert.ToBase64String(b)
            Dim intOccurrence As Integer = mstrEncodedSounds.IndexOf(strValue)
            If intOccurrence < 0 Then
                mstrEncodedSounds.Add(strValue)
                intOccurrence = mstrEncodedSounds.Count - 1
            End If
            sb.AppendLine(GetOpenTag(strTagName) & intOccurrence & GetCloseTag(strTagName))
        End If
    End Sub

    Private Function GetOpenTag(ByVal strName As String) As String
        ' Tag names are fixed constants, so no escaping is applied to them.
        Return "<" & strName & ">"
    End Function

    Private Function GetCloseTag(ByVal strName As String) As String
        Return "</" & strName & ">"
    End Function


    ''' <summary>
    ''' Replaces all column and row styles with equal percentage styles. Because every column has
    ''' the same percentage, the panel divides the width evenly whatever the number used; with 20
    ''' columns each takes a twentieth of the width. The earlier visibility is restored afterwards.
    ''' </summary>
    Public Sub MakeAllCellsEqualSize()
        Dim blnVisible As Boolean = Me.Visible
        Me.Visible = False
        Me.SuspendLayout()
        Me.ColumnStyles.Clear()
        For x As Integer = 1 To Me.ColumnCount
            Me.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        Next
        Me.RowStyles.Clear()
        For y As Integer = 1 To Me.RowCount
            Me.RowStyles.Add(New RowStyle(SizeType.Percent, 50))
        Next

        Me.ResumeLayout()
        Me.Visible = blnVisible
    End Sub

#Region "Empty Buttons Cells"

    ''' <summary>
    ''' The key that covers the cell, as Windows Forms answers on Windows. Mono's own answer is only
    ''' the key whose first cell it is, so the other cells of a wide key would look free.
    ''' </summary>
    Public Shadows Function GetControlFromPosition(ByVal column As Integer, ByVal row As Integer) As Control
        ' A cell belongs to a control when it lies inside the control's span rectangle: a key at
        ' column 3 with column span 2 covers columns 3 and 4, so asking for (4, row) returns it.
        ' Every call scans all controls, and outside the grid nothing matches, so Nothing is
        ' returned.
        For Each c As Control In Me.Controls
            Dim p As TableLayoutPanelCellPosition = Me.GetCellPosition(c)
            If column >= p.Column AndAlso column < p.Column + Me.GetColumnSpan(c) AndAlso row >= p.Row AndAlso row < p.Row + Me.GetRowSpan(c) Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' gets first empty celll starting from left top corner 
    ''' </summary>
    Public Function GetFirstEmptyCell() As CellData
        Return GetFirstEmptyCell(0, 0)
    End Function

    ''' <summary>
    ''' gets first empty cell starting from certain position
    ''' </summary>
    Public Function GetFirstEmptyCell(ByVal intX As Integer, ByVal intY As Integer) As CellData
        ' Scans row by row, left to right. The starting column applies to every row, not just the
        ' first, so GetFirstEmptyCell(3, 0) never looks at columns 0 to 2. With no free cell the
        ' result stays at (0, 0) with InTable False.
        Dim objCellData As New CellData(0, 0)
        objCellData.InTable = False
        For i As Integer = intY To Me.RowCount - 1
            For j As Integer = intX To Me.ColumnCount - 1
                If Me.GetControlFromPosition(j, i) Is Nothing Then
                    objCellData.Column = j
                    objCellData.Row = i
                    objCellData.Span = 1
                    objCellData.InTable = True
                    ' Setting the row index past the last row ends the outer loop once Exit For
                    ' leaves the inner one.
                    i = Me.RowCount
                    Exit For
                End If
            Next
        Next
        Return objCellData
    End Function

    ''' <summary>
    ''' Gets biggest empty cell possible. The value entered represents maximum size expected
    ''' </summary>
    Public Function GetBiggestEmptyCell(ByVal s As Integer) As CellData
        ' For every empty cell it counts how many empty cells follow on the same row, up to s in
        ' total, and records every run of two or more with its start. For example, with s = 3 and
        ' row 0 free only in columns 5 and 6, the run at column 5 is recorded with size 2 and
        ' column 6 records nothing, giving column 5, row 0, span 2. With no runs of two, it falls
        ' back to GetFirstEmptyCell with span 1.
        Dim d As Integer = Me.ColumnCount - 1
        Dim objCellData As New CellData(0, 0)
        Dim objSizeList As New List(Of Integer)
        Dim objXList As New List(Of Integer)
        Dim objYList As New List(Of Integer)
        Dim blnFound As Boolean = False
        objCellData.InTable = False
        Dim intSize As Integer

        For i As Integer = 0 To Me.RowCount - 1
            For j As Integer = 0 To d
                If Me.GetControlFromPosition(j, i) Is Nothing Then
                    blnFound = True
                    intSize = 1
                    For i2 As Integer = 1 To s - 1
                        ' A filled cell, or a cell past the last column, ends the run.
                        If Me.GetControlFromPosition(j + i2, i) Is Nothing = False OrElse j + i2 > d Then Exit For
                        intSize += 1
                        objSizeList.Add(intSize)
                        objXList.Add(j)
                        objYList.Add(i)
                        If intSize = s Then Exit For
                    Next
                End If
            Next
        Next

        If blnFound = False Then
            objCellData.InTable = False
            Return objCellData
        ElseIf intSize = 1 AndAlso objSizeList.Count = 0 Then
            Return Me.GetFirstEmptyCell()
        End If
        Dim x As Integer
        Dim y As Integer
        Dim intMaxSize As Integer
        For i As Integer = 0 To objSizeList.Count - 1
            ' Only a strictly larger size replaces the best one, so among equal runs the first
            ' found, topmost and then leftmost, wins.
            If objSizeList(i) > intMaxSize Then
                intMaxSize = objSizeList(i)
                x = objXList(i)
                y = objYList(i)
                objCellData.Span = intMaxSize
                If intMaxSize = s Then Exit For
            End If
        Next
        objCellData.InTable = True
        objCellData.Column = x
        objCellData.Row = y
        Return objCellData
    End Function

#End Region

#Region "Buttons"

    ''' <summary>
    ''' returns first button starting from left top corner 
    ''' </summary>
    Public Function GetFirstButton() As VKButton
        Return Me.GetFirstButton(New TableLayoutPanelCellPosition(0, 0))
    End Function

    ''' <summary>
    ''' Scans row by row from the given row, starting each row at the given column, and returns the
    ''' first key found, or Nothing when the rest of the grid is empty.
    ''' </summary>
    Public Function GetFirstButton(ByVal p As TableLayoutPanelCellPosition) As VKButton
        Dim c As Control = Nothing
        For i As Integer = p.Row To Me.RowCount - 1
            For j As Integer = p.Column To Me.ColumnCount - 1
                c = Me.GetControlFromPosition(j, i)
                If Not c Is Nothing Then Exit For
            Next
            If Not c Is Nothing Then Exit For
        Next
        Return CType(c, VKButton)
    End Function
    ''' <summary>
    ''' returns button that has intScanCode
    ''' </summary>
    Public Function GetButton(ByVal intScanCode As VirtualKeys.Code) As VKButton
        ' Matches only the left-click stroke and returns the first match in Controls order. The
        ' For Each leaves objVKB on the last control even without a match, which is why the found
        ' flag decides what is returned.
        Dim objVKB As VKButton = Nothing
        Dim blnFound As Boolean
        For Each objVKB In Me.Controls
            If objVKB.Options.StrokeOnLeftClick.ScanCode = CInt(intScanCode) Then
                blnFound = True
                Exit For
            End If
        Next
        If blnFound Then
            Return objVKB
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "Numpad"

    ''' <summary>
    ''' Disposes every numpad key and the NumLock key, walking backwards because disposing removes
    ''' each one from Controls, then shrinks the grid to the remaining keys and resizes the cells so
    ''' the freed space is used.
    ''' </summary>
    Public Sub HideNumpadKeys()
        For i As Integer = Me.Controls.Count - 1 To 0 Step -1
            If CType(Me.Controls(i), VKButton).Options.Type = VKButton.KeyType.Numpad Then
                Me.Controls(i).Dispose()
            ElseIf CType(Me.Controls(i), VKButton).Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.NumLock Then
                Me.Controls(i).Dispose()
            End If
        Next
        CalcRowAndColumnCount()
        MakeAllCellsEqualSize()
        mblnNumpadKeysVisible = False
    End Sub

    ''' <summary>
    ''' Restores the grid size saved by Read, rebuilds the numpad keys from their stored nodes in
    ''' NormalButton mode and shows them at once, since they bypass ResumeKeyLayout. Does nothing
    ''' while the numpad is already shown.
    ''' </summary>
    Public Sub ShowNumpadKeys()
        If mblnNumpadKeysVisible = False Then
            Me.ColumnCount = Options.GridSize.Column
            Me.RowCount = Options.GridSize.Row
            For Each xNode As XmlNode In mNumpadKeysInfo
                Dim objKey As VKButton = CreateButton(xNode, VKButton.Mode.NormalButton)
                objKey.Loading = False
                objKey.Show()
            Next
            Me.MakeAllCellsEqualSize()
            mblnNumpadKeysVisible = True
        End If
    End Sub

    ''' <summary>
    ''' Resets each stored numpad key to the strokes, text and icon from its Key node. A key must
    ''' sit at each stored cell, since the button found there is used without a Nothing check.
    ''' </summary>
    Public Sub TurnOnNumpadKey()
        If mblnNumpadKeysVisible Then
            Dim intX As Integer
            Dim intY As Integer
            Dim objButton As VKButton
            For Each xNode As XmlNode In mNumpadKeysInfo
                intX = CInt(GetElementValue(xNode, KBXNames.Column))
                intY = CInt(GetElementValue(xNode, KBXNames.Row))
                objButton = CType(Me.GetControlFromPosition(intX, intY), VKButton)
                objButton.Options.StrokeOnLeftClick = New KeyStroke(GetElementValue(xNode, KBXNames.StrokeOnLeftClick))
                objButton.Options.StrokeOnRightClick = New KeyStroke(GetElementValue(xNode, KBXNames.StrokeOnRightClick))
                objButton.Options.StrokeOnMiddleClick = New KeyStroke(GetElementValue(xNode, KBXNames.StrokeOnMiddleClick))
                objButton.Options.Text = GetElementValue(xNode, KBXNames.Text)
                objButton.Options.Icon = GetImage(GetElementValue(xNode, KBXNames.Icon))
                Dim s As String = GetElementValue(xNode, KBXNames.IconAlign)
                objButton.Options.IconAlign = CType(If(s = String.Empty, ContentAlignment.MiddleCenter, CInt(s)), ContentAlignment)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives each numpad digit key the strokes, text and icon of a matching navigation key: 0
    ''' Insert, 1 End, 2 Down, 3 Page Down, 4 Left, 6 Right, 7 Home, 8 Up, 9 Page Up and the decimal
    ''' key Delete. Key 5 keeps its stored left stroke but loses its label and icon. Matching uses
    ''' each key's current left-click code, so a key already switched matches no case and a second
    ''' call leaves it unchanged.
    ''' </summary>
    Public Sub TurnOffNumpadKey()
        If mblnNumpadKeysVisible Then
            Dim intX As Integer
            Dim intY As Integer
            Dim objButton As VKButton
            For Each xNode As XmlNode In mNumpadKeysInfo
                intX = CInt(GetElementValue(xNode, KBXNames.Column))
                intY = CInt(GetElementValue(xNode, KBXNames.Row))
                objButton = CType(Me.GetControlFromPosition(intX, intY), VKButton)
                If objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad0 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Insert))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad1 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.End))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad2 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Down))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad3 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Page_Down))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad4 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Left))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad5 Then
                    objButton.Options.StrokeOnLeftClick = New KeyStroke(GetElementValue(xNode, KBXNames.StrokeOnLeftClick))
                    objButton.Options.Icon = Nothing
                    objButton.Options.Text = String.Empty
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad6 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Right))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad7 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Home))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad8 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Up))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.Numpad9 Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Page_Up))
                ElseIf objButton.Options.StrokeOnLeftClick.ScanCode = VirtualKeys.Code.[Decimal] Then
                    SwapProperties(objButton, Me.GetButton(vkb.VirtualKeys.Code.Delete))
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies one way, from the navigation key onto the numpad key, despite the name; when no key
    ''' with that code exists the numpad key is left as it is.
    ''' </summary>
    Private Sub SwapProperties(ByVal NumpadButton As VKButton, ByVal MovementButton As VKButton)
        If MovementButton Is Nothing Then Return
        NumpadButton.Options.StrokeOnLeftClick = MovementButton.Options.StrokeOnLeftClick
        NumpadButton.Options.StrokeOnMiddleClick = MovementButton.Options.StrokeOnMiddleClick
        NumpadButton.Options.StrokeOnRightClick = MovementButton.Options.StrokeOnRightClick
        NumpadButton.Options.Icon = MovementButton.Options.Icon
        NumpadButton.Options.IconAlign = MovementButton.Options.IconAlign
        NumpadButton.Options.Text = MovementButton.Options.Text
    End Sub

#End Region
#Region "Cell Adjustment"

    ''' <summary>
    ''' Converts a screen point to client coordinates, then adds up column widths until the total
    ''' passes X, and row heights until it passes Y. With widths 40, 40, 40 and X = 95, the running
    ''' totals 40, 80, 120 give column 2. A point past the right or bottom edge leaves that
    ''' coordinate at 0.
    ''' </summary>
    Public Function PointToCell(ByVal p As Point) As TableLayoutPanelCellPosition
        Dim objP As TableLayoutPanelCellPosition
        Dim intCellWidth As Integer = 0
        Dim intWidth() As Integer = Me.GetColumnWidths
        Dim intHeight() As Integer = Me.GetRowHeights
        p = Me.PointToClient(p)
        'get cell column
        For i As Integer = 0 To intWidth.Length - 1
            intCellWidth += intWidth(i)
            If p.X < intCellWidth Then
                objP.Column = i
                Exit For
            End If
        Next
        intCellWidth = 0 'reset
        For i As Integer = 0 To intHeight.Length - 1
            intCellWidth += intHeight(i)
            If p.Y < intCellWidth Then
                objP.Row = i
                Exit For
            End If
        Next

        Return objP
    End Function

    ''' <summary>
    ''' Adjusts button location when dropped.
    ''' This method is called to adjust button location in case the form border size changed
    ''' or form size is changed
    ''' </summary>
    Public Sub AdjustCellsLocation()
        ' For each key found in the cell walk, works out which cell its top-left pixel now lies in
        ' and moves the key there if that differs from its recorded cell. A key spanning several
        ' cells is visited once per covered cell.
        Dim objP As TableLayoutPanelCellPosition
        Dim c As Control
        For i As Integer = 0 To Me.ColumnCount - 1
            For j As Integer = 0 To Me.RowCount - 1
                c = Me.GetControlFromPosition(i, j)
                If c Is Nothing = False Then
                    Dim p1 As TableLayoutPanelCellPosition = Me.GetCellPosition(c)
                    objP = Me.PointToCell(Me.PointToScreen(c.Location))
                    If p1 <> objP Then Me.SetCellPosition(c, objP)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Exchanges the cells and spans of two keys and keeps Options.Location and Options.Size equal
    ''' to the panel's values. For example, a 2-wide key at (0, 0) and a 1-wide key at (5, 1) end up
    ''' as a 1-wide key at (0, 0) and a 2-wide key at (5, 1).
    ''' </summary>
    Public Sub SwapButton(ByVal btn1 As VKButton, ByVal btn2 As VKButton)
        Dim p1 As TableLayoutPanelCellPosition = Me.GetCellPosition(btn1)
        Dim p2 As TableLayoutPanelCellPosition = Me.GetCellPosition(btn2)
        Dim d1 As Integer = Me.GetColumnSpan(btn1)
        Dim d2 As Integer = Me.GetColumnSpan(btn2)
        Dim r1 As Integer = Me.GetRowSpan(btn1)
        Dim r2 As Integer = Me.GetRowSpan(btn2)
        Me.SetColumnSpan(btn1, d2)
        Me.SetColumnSpan(btn2, d1)
        Me.SetRowSpan(btn1, r2)
        Me.SetRowSpan(btn2, r1)
        Me.SetCellPosition(btn1, p2)
        Me.SetCellPosition(btn2, p1)
        btn1.Options.Location = New CellData(p2.Column, p2.Row)
        btn2.Options.Location = New CellData(p1.Column, p1.Row)
        btn1.Options.Size = New MySize(d2, r2)
        btn2.Options.Size = New MySize(d1, r1)
    End Sub

#End Region

    Public Sub SelectAll()
        ' Casts every control to VKButton, so the panel must hold only keys; UnSelectAll relies on
        ' the same.
        For Each ctl As VKButton In Me.Controls
            If ctl.Selected = False Then ctl.Selected = True
        Next
    End Sub

    Public Sub UnSelectAll()
        For Each ctl As VKButton In Me.Controls
            If ctl.Selected = True Then ctl.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Copies a key into the largest free run of cells on one row, up to the original's width. The
    ''' copy may be narrower: a 3-wide key with only two adjacent free cells gets span 2. Row span
    ''' is always 1. Returns Nothing when the grid has no free cell; otherwise the copy becomes the
    ''' only selected key.
    ''' </summary>
    Public Function RepeatButton(ByVal btn As VKButton) As VKButton
        Dim objCellData As CellData = Me.GetBiggestEmptyCell(btn.Options.Size.Width)
        If objCellData.InTable = False Then Return Nothing
        Dim objVKB As New VKButton
        objVKB.Options.BackColor = btn.Options.BackColor
        objVKB.Options.BackColorOnClick = btn.Options.BackColorOnClick
        objVKB.Options.BackColorOnHover = btn.Options.BackColorOnHover
        objVKB.Options.BorderColor = btn.Options.BorderColor
        objVKB.Options.BorderColorOnClick = btn.Options.BorderColorOnClick
        objVKB.Options.BorderColorOnHover = btn.Options.BorderColorOnHover
        objVKB.Options.BorderVisible = btn.Options.BorderVisible
        objVKB.Options.BorderWidth = btn.Options.BorderWidth
        objVKB.Options.Font = btn.Options.Font
        objVKB.Options.ForeColor = btn.Options.ForeColor
        objVKB.Options.ForeColorOnClick = btn.Options.ForeColorOnClick
        objVKB.Options.ForeColorOnHover = btn.Options.ForeColorOnHover
        objVKB.Options.ForeColorShift = btn.Options.ForeColorShift
        objVKB.Options.Icon = btn.Options.Icon
        objVKB.Options.IconAlign = btn.Options.IconAlign
        objVKB.Options.Image = btn.Options.Image
        objVKB.Options.ImageOnClick = btn.Options.ImageOnClick
        objVKB.Options.ImageOnHover = btn.Options.ImageOnHover
        ' The location comes from the free cell found, not from the original key.
        objVKB.Options.Location = objCellData
        objVKB.Options.Margin = btn.Options.Margin
        objVKB.Options.RepeatKeyStrok = btn.Options.RepeatKeyStrok
        objVKB.Options.ShiftText = btn.Options.ShiftText
        objVKB.Options.ShiftTextAlign = btn.Options.ShiftTextAlign
        objVKB.Options.ShiftTextFont = btn.Options.ShiftTextFont
        objVKB.Options.ShiftTextVisible = btn.Options.ShiftTextVisible
        objVKB.Options.Sound = btn.Options.Sound
        objVKB.Options.StrokeOnLeftClick = btn.Options.StrokeOnLeftClick
        objVKB.Options.StrokeOnMiddleClick = btn.Options.StrokeOnMiddleClick
        objVKB.Options.StrokeOnRightClick = btn.Options.StrokeOnRightClick
        objVKB.Options.Text = btn.Options.Text
        objVKB.Options.TextAlign = btn.Options.TextAlign
        objVKB.Options.ToolTip = btn.Options.ToolTip
        objVKB.Options.ToolTipIntialDelay = btn.Options.ToolTipIntialDelay
        objVKB.Options.ToolTipIsBalloon = btn.Options.ToolTipIsBalloon
        objVKB.Options.ToolTipEnabled = btn.Options.ToolTipEnabled
        objVKB.Options.Type = btn.Options.Type
        objVKB.TypingMode = btn.TypingMode

        ' The copy is made visible straight away by clearing Loading and drawing its borders,
        ' unlike keys from Read, which wait for ResumeKeyLayout.
        Me.Controls.Add(objVKB, objCellData.Column, objCellData.Row)
        Me.SetColumnSpan(objVKB, objCellData.Span)
        objVKB.Options.Size = New MySize(objCellData.Span, 1)
        objVKB.Loading = False
        objVKB.DrawBorders()
        Me.UnSelectAll()
        objVKB.Selected = True
        Return objVKB
    End Function

End Class
