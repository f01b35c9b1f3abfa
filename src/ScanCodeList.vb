Imports System.Windows.Forms

''' <summary>
''' List of selectable key codes, grouped under bold blue category rows. Each selectable row's Tag
''' holds its VKButton.KeyType, and its second column holds the code as text.
''' </summary>
Public Class ScanCodeList : Inherits ListView
    Private ImageList1 As New System.Windows.Forms.ImageList()

    ''' <summary>
    ''' The constructor only runs the base ListView setup. A new list has no columns or rows until
    ''' FillListView is called, so any code that reads items must run after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Builds the whole list on the first call only. Later calls do nothing while any item remains,
    ''' so columns and rows are never added twice.
    ''' </summary>
    Public Sub FillListView()
        ' The guard looks only at the item count. If a caller empties Items but leaves Columns in
        ' place, a second call adds another Name and Code pair and another 1×1 bitmap to
        ' ImageList1.
        If (Me.Items.Count = 0) Then
            ' Details view is what shows the column headers and the second column. In other views
            ' only the first text of each row appears, so the Code column would not be visible.
            Me.View = View.Details
            ' With FullRowSelect, a click on the Code cell selects the whole row as well, not just
            ' a click on the Name text.
            Me.FullRowSelect = True
            ' The Name column is 145 pixels wide and the Code column is 60 pixels. Callers read
            ' the code from the second subitem, so that column order must stay fixed.
            Me.Columns.Add("Name", 145)
            Me.Columns.Add("Code", 60)
            ' The headers are shown but do not act as buttons. The list depends on insertion order
            ' to keep each key under its heading, so nothing here offers a way to re-sort it by
            ' column.
            Me.HeaderStyle = ColumnHeaderStyle.Nonclickable

            ' A 1×1 image list is attached only so IndentCount has a unit to measure by.
            ' Indentation is counted in small-image widths, so 12 × 1 px gives a 12-pixel indent.
            Me.ImageList1.Images.Add(New Bitmap(1, 1))
            ' An ImageList defaults to 16×16. Without this size, one indent unit would be 16
            ' pixels, and the IndentCount of 12 set later would push keys 192 pixels right instead
            ' of 12.
            Me.ImageList1.ImageSize = New Drawing.Size(1, 1)
            ' No item sets an image index, so this list never draws a picture. It is attached only
            ' to give the Details view a width for IndentCount.
            Me.SmallImageList = ImageList1

            ' This one variable holds each newly added row in turn. The final styling loop reuses
            ' it, so after FillListView it refers to the last item visited, not to any particular
            ' key.
            Dim itm As ListViewItem
            ' SuspendLayout is paired with the ResumeLayout after the last row. Every row between
            ' them is added while layout is held off.
            Me.SuspendLayout()

            ' "None" has code 0 and a FixedText tag, so it is selectable and indented like any
            ' other key.
            itm = Me.Items.Add(New ListViewItem(New String() {"None", "0"}))
            ' Items.Add returns the ListViewItem it was given. Setting Tag on that returned
            ' reference therefore tags the row that is now in the list. The None row sits above
            ' every heading, yet it is still indented because it carries a tag.
            itm.Tag = VKButton.KeyType.FixedText

            ' Category rows have no Tag and an empty code. The styling loop below tells them apart
            ' from keys only by the missing Tag, so every selectable row must set one.
            itm = Me.Items.Add(New ListViewItem(New String() {"Typing Keys", ""}))

            ' The letter codes match the uppercase character codes, from A = 65 to Z = 90.
            itm = Me.Items.Add(New ListViewItem(New String() {"A", "65"}))
            ' The display text is the first string and the code is the second. The order of the
            ' two strings in each array must match the Name and Code columns added above.
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"B", "66"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"C", "67"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"D", "68"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"E", "69"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"F", "70"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"G", "71"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"H", "72"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"I", "73"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"J", "74"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"K", "75"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"L", "76"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"M", "77"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"N", "78"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"O", "79"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"P", "80"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"Q", "81"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"R", "82"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"S", "83"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"T", "84"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"U", "85"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"V", "86"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"W", "87"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"X", "88"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"Y", "89"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"Z", "90"}))
            itm.Tag = VKButton.KeyType.Letter

            ' The top-row digits use codes 48 to 57, the same as the characters '0' to '9'. They
            ' are tagged Letter, like the letters.
            itm = Me.Items.Add(New ListViewItem(New String() {"0", "48"}))
            ' The top-row digits share the Letter tag with A to Z. A caller that branches on the
            ' tag treats a top-row 5 and the letter E the same way, and only the code separates
            ' them.
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"1", "49"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"2", "50"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"3", "51"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"4", "52"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"5", "53"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"6", "54"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"7", "55"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"8", "56"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"9", "57"}))
            itm.Tag = VKButton.KeyType.Letter

            ' Punctuation keys use the Windows OEM virtual-key codes, which do not match the
            ' character codes. For example, ';' is 186 rather than 59.
            itm = Me.Items.Add(New ListViewItem(New String() {";", "186"}))
            ' These OEM rows do not run in numeric order: 186 to 192 come first, then 219, 221,
            ' 222 and 226. A caller must look a key up by its code, not by its position in the
            ' list.
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"=", "187"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {",", "188"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"-", "189"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {".", "190"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"/", "191"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"`", "192"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"[", "219"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"]", "221"}))
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"'", "222"}))
            itm.Tag = VKButton.KeyType.Letter

            ' The label text is a single backslash in a VB string, because VB string literals have
            ' no escape character.
            itm = Me.Items.Add(New ListViewItem(New String() {"\", "226"}))
            itm.Tag = VKButton.KeyType.Letter

            ' Space is tagged Letter, while Tab, Enter and the editing keys below are tagged
            ' FixedText.
            itm = Me.Items.Add(New ListViewItem(New String() {"Space", "32"}))
            ' Space has code 32 but sits after the punctuation rows, so it is the last Letter row
            ' in this section.
            itm.Tag = VKButton.KeyType.Letter

            itm = Me.Items.Add(New ListViewItem(New String() {"Tab", "9"}))
            ' Tab, Enter, BackSpace, Delete and Insert carry FixedText even though they are under
            ' the Typing Keys heading. Which heading a row sits under does not decide its tag.
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Enter", "13"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"BackSpace", "8"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Delete", "46"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Insert", "45"}))
            itm.Tag = VKButton.KeyType.FixedText

            ' This row has an empty code and no Tag, like every heading. The styling loop will
            ' turn it blue and bold and leave it unindented.
            itm = Me.Items.Add(New ListViewItem(New String() {"Navigation Keys", ""}))

            ' The navigation keys use the consecutive codes 33 to 40.
            itm = Me.Items.Add(New ListViewItem(New String() {"Page Up", "33"}))
            ' Page Up is 33 and Down Arrow is 40, so the eight navigation rows are the only ones
            ' from 33 to 40.
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Page Down", "34"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"End", "35"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Home", "36"}))
            itm.Tag = VKButton.KeyType.FixedText

            ' The arrow labels begin with small arrowhead characters rather than the keyboard's <
            ' ^ > v. The names differ from the plain symbols a user might type.
            itm = Me.Items.Add(New ListViewItem(New String() {"˂ Left Arrow", "37"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"˄ Up Arrow", "38"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"˃ Right Arrow", "39"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"˅ Down Arrow", "40"}))
            itm.Tag = VKButton.KeyType.FixedText

            ' The Function Keys heading follows the eight navigation rows directly, with no other
            ' row between them.
            itm = Me.Items.Add(New ListViewItem(New String() {"Function Keys", ""}))

            ' The function-key code is 111 plus the key number, so F1 = 112 and F24 = 135.
            itm = Me.Items.Add(New ListViewItem(New String() {"F1", "112"}))
            ' Every F-key carries the Function tag. The code for Fn is 111 + n, so F10 is 111 + 10
            ' = 121, as on the row further down.
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F2", "113"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F3", "114"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F4", "115"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F5", "116"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F6", "117"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F7", "118"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F8", "119"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F9", "120"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F10", "121"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F11", "122"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F12", "123"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F13", "124"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F14", "125"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F15", "126"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F16", "127"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F17", "128"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F18", "129"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F19", "130"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F20", "131"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F21", "132"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F22", "133"}))
            itm.Tag = VKButton.KeyType.Function

            itm = Me.Items.Add(New ListViewItem(New String() {"F23", "134"}))
            itm.Tag = VKButton.KeyType.Function

            ' F24 is the last Function row. Its code 135 is the highest in the section, and the
            ' keypad heading comes next.
            itm = Me.Items.Add(New ListViewItem(New String() {"F24", "135"}))
            itm.Tag = VKButton.KeyType.Function

            ' Under this heading the row names 0 to 9, '-', '.', '/' and Enter repeat names used
            ' earlier in the list. A lookup by name text finds the Typing Keys row first, so
            ' callers need the code or the tag to reach these rows.
            itm = Me.Items.Add(New ListViewItem(New String() {"Numeric Keypad", ""}))

            ' The keypad digits are 96 plus the digit, so the 0 here is 96, while the top-row 0 is
            ' 48.
            itm = Me.Items.Add(New ListViewItem(New String() {"0", "96"}))
            ' Keypad rows are tagged Numpad. For example, keypad 7 is 96 + 7 = 103, while the
            ' top-row 7 tagged Letter is 55.
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"1", "97"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"2", "98"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"3", "99"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"4", "100"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"5", "101"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"6", "102"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"7", "103"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"8", "104"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"9", "105"}))
            itm.Tag = VKButton.KeyType.Numpad

            ' The keypad operators take 106, 107, 109, 110 and 111. The list goes from 107
            ' straight to 109, so no row here carries 108.
            itm = Me.Items.Add(New ListViewItem(New String() {"*", "106"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"+", "107"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {"-", "109"}))
            itm.Tag = VKButton.KeyType.Numpad

            itm = Me.Items.Add(New ListViewItem(New String() {".", "110"}))
            itm.Tag = VKButton.KeyType.Numpad

            ' Keypad '/' at 111 sits one below F1 at 112. That is why the function-key rule 111 +
            ' n only holds from n = 1.
            itm = Me.Items.Add(New ListViewItem(New String() {"/", "111"}))
            itm.Tag = VKButton.KeyType.Numpad

            ' Keypad Enter shares code 13 with the main Enter. Only the Numpad tag tells the two
            ' rows apart, so anything keyed on the code alone cannot tell which one was chosen.
            itm = Me.Items.Add(New ListViewItem(New String() {"Enter", "13"}))
            itm.Tag = VKButton.KeyType.Numpad

            ' This heading is followed by eleven Modifier rows: three generic codes, two Windows
            ' keys and six sided variants.
            itm = Me.Items.Add(New ListViewItem(New String() {"Modifier Keys", ""}))

            ' The generic Shift, Control and Alt codes (16 to 18) are listed beside the left and
            ' right variants (160 to 165). A key may use either form.
            itm = Me.Items.Add(New ListViewItem(New String() {"Shift", "16"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Control", "17"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Alt", "18"}))
            itm.Tag = VKButton.KeyType.Modifier

            ' The Windows keys appear only as Left Win 91 and Right Win 92. Unlike Shift, Control
            ' and Alt, they have no generic row.
            itm = Me.Items.Add(New ListViewItem(New String() {"Left Win", "91"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Right Win", "92"}))
            itm.Tag = VKButton.KeyType.Modifier

            ' The sided codes come in left/right pairs. Left is even and right is odd: Shift
            ' 160/161, Control 162/163, Alt 164/165.
            itm = Me.Items.Add(New ListViewItem(New String() {"Left Shift", "160"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Right Shift", "161"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Left Control", "162"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Right Control", "163"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Left Alt", "164"}))
            itm.Tag = VKButton.KeyType.Modifier

            itm = Me.Items.Add(New ListViewItem(New String() {"Right Alt", "165"}))
            itm.Tag = VKButton.KeyType.Modifier

            ' Switch Keys is the sixth heading. Its three rows are the only ones tagged Switch.
            itm = Me.Items.Add(New ListViewItem(New String() {"Switch Keys", ""}))

            ' Lock keys get their own Switch type, separate from the modifiers.
            itm = Me.Items.Add(New ListViewItem(New String() {"CapsLock", "20"}))
            ' CapsLock is 20, far from NumLock 144 and Scroll 145. A range test could not pick out
            ' the three Switch rows, but their tag does.
            itm.Tag = VKButton.KeyType.Switch

            itm = Me.Items.Add(New ListViewItem(New String() {"NumLock", "144"}))
            itm.Tag = VKButton.KeyType.Switch

            itm = Me.Items.Add(New ListViewItem(New String() {"Scroll", "145"}))
            itm.Tag = VKButton.KeyType.Switch

            ' The Multimedia rows are tagged Multimedia and run without a gap from Browser Back
            ' 166 to Launch Application2 183, which makes 18 rows.
            itm = Me.Items.Add(New ListViewItem(New String() {"Multimedia Keys", ""}))

            ' Browser, volume, media and launch keys use the consecutive codes 166 to 183.
            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Back", "166"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Forward", "167"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Refresh", "168"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Stop", "169"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Search", "170"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Favorites", "171"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Browser Home", "172"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Volume Mute", "173"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Volume Down", "174"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Volume Up", "175"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Media Next Track", "176"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Media Previous Track", "177"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Media Stop", "178"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Media Play Pause", "179"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Launch Mail", "180"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Select Media", "181"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Launch Application1", "182"}))
            itm.Tag = VKButton.KeyType.Multimedia

            itm = Me.Items.Add(New ListViewItem(New String() {"Launch Application2", "183"}))
            itm.Tag = VKButton.KeyType.Multimedia

            ' The four rows under Other Keys are tagged FixedText, and their codes 27, 44, 19 and
            ' 93 follow no order.
            itm = Me.Items.Add(New ListViewItem(New String() {"Other Keys", ""}))

            itm = Me.Items.Add(New ListViewItem(New String() {"Escape", "27"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Print Screen", "44"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Pause", "19"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Context Menu", "93"}))
            itm.Tag = VKButton.KeyType.FixedText

            ' Program Commands is the ninth and last heading. Its rows are the only ones whose
            ' code text starts with a minus sign.
            itm = Me.Items.Add(New ListViewItem(New String() {"Program Commands", ""}))

            ' Program commands use negative codes, which can never clash with the positive Windows
            ' virtual-key codes above. The value runs from -1 (Exit) down to -11 (Open Editor).
            itm = Me.Items.Add(New ListViewItem(New String() {"Exit", "-1"}))
            ' A command row is tagged FixedText, the same as keys such as Escape. A caller must
            ' test the sign of the parsed code to tell a program command from a real key.
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Minimize", "-2"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Options", "-3"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Menu", "-4"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Increase Opacity", "-5"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Decrease Opacity", "-6"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Top Left", "-7"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Top Right", "-8"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Bottom Left", "-9"}))
            itm.Tag = VKButton.KeyType.FixedText

            itm = Me.Items.Add(New ListViewItem(New String() {"Bottom Right", "-10"}))
            itm.Tag = VKButton.KeyType.FixedText

            ' Open Editor at -11 is the last row added. Nothing follows it before layout resumes
            ' and the styling pass begins.
            itm = Me.Items.Add(New ListViewItem(New String() {"Open Editor", "-11"}))
            itm.Tag = VKButton.KeyType.FixedText

            ' Layout was suspended while the rows were added.
            Me.ResumeLayout()

            ' This pass runs after every row exists. Rows without a Tag become bold blue headings,
            ' and all others are indented under their heading.
            For Each itm In Me.Items
                ' Tag is the only test here, so a row that holds a code but forgets its Tag would
                ' be styled as a heading. In the other direction, a tagged row with an empty code
                ' would be indented as a key.
                If (itm.Tag Is Nothing) Then
                    ' Color.Blue is set on the row as a whole. In Details view that colour applies
                    ' to the first column, and each subitem uses its own colour unless the item's
                    ' style is used for subitems.
                    itm.ForeColor = Color.Blue
                    ' Only the style changes. The heading font keeps the list's own face and size.
                    itm.Font = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)
                Else
                    ' Headings keep the default IndentCount of 0. Each key therefore starts 12
                    ' units, or 12 pixels here, to the right of the heading above it, and only the
                    ' first column is shifted.
                    itm.IndentCount = 12
                End If
            Next
        End If

    End Sub

End Class
