''' <summary>
''' VKButton is an on-screen key that draws itself from its KeyOptions in a normal, hover or
''' pressed/checked look. In the typing modes it passes mouse events to frmMain, and in the editing
''' modes it passes them to frmKeyboardEditor. SetControlAlignment works out where the labels and
''' icon rest and saves that spot in each control's Tag. A press moves them one pixel from that
''' spot, and SetNormalImage puts them back from it, so alignment must have run before the first
''' press. While editing, a left press in the bottom third of the key starts a drag, and the drop
''' swaps the two keys in the parent MyTableLayoutPanel.
''' </summary>
Public Class VKButton

#Region "Enums"
    ''' <summary>
    ''' The values are distinct powers of two, so several kinds can be combined in one Integer as
    ''' bit flags.
    ''' </summary>
    Public Enum KeyType
        Modifier = 1
        Letter = 2
        FixedText = 4
        Numpad = 8
        [Switch] = 16
        Multimedia = 32
        [Function] = 64
    End Enum

    ''' <summary>
    ''' The first two modes send mouse events to frmMain; the two Editing modes send them to
    ''' frmKeyboardEditor and turn on drag, drop, Delete and selection.
    ''' </summary>
    Public Enum Mode
        NormalButton
        HotkeyButton
        EditingNormalButton
        EditingHotkeyButton
    End Enum

    ''' <summary>
    ''' Program commands, the negative codes that ScanCodeList lists under Program Commands.
    ''' </summary>
    Public Enum SpecialActionCode
        [Exit] = -1
        Minimize = -2
        ShowOptions = -3
        ShowMenu = -4
        Opacity_Up = -5
        Opacity_Down = -6
        MoveToTopLeft = -7
        MoveToTopRight = -8
        MoveToBottomLeft = -9
        MoveToBottomRight = -10
        EditKeyboard = -11
    End Enum
#End Region

#Region "Public Variables"
    ''' <summary>
    ''' Holds every color, image, border, text and sound setting; New creates it, and almost every
    ''' handler reads it, so no event may run before New finishes.
    ''' </summary>
    Public Property Options As KeyOptions
    ''' <summary>
    ''' While True, SizeChanged, DrawBorders and SetControlAlignment return at once. New sets it
    ''' True and nothing in this class clears it.
    ''' </summary>
    Public Loading As Boolean
    ''' <summary>
    ''' The button of the last press or release. It starts as Left.
    ''' </summary>
    Public MouseButton As MouseButtons
    ''' <summary>
    ''' True only while DoDragDrop runs; that call blocks until the drag ends, and then it is reset.
    ''' </summary>
    Private Dragging As Boolean
#End Region

#Region "Private Variables"
    Private mTypingMode As Mode
    Private mblnChecked As Boolean
    Private mblnSelected As Boolean = False
#End Region

#Region "Properties"

    Public Property TypingMode As Mode
        Get
            Return mTypingMode
        End Get
        Set(value As Mode)
            mTypingMode = value
        End Set
    End Property

    ''' <summary>
    ''' Setting it applies the pressed look (True) or the normal look (False). The hover and leave
    ''' handlers skip their styling while it is True, so a checked key keeps the pressed look.
    ''' </summary>
    Public Property Checked As Boolean
        Get
            Return mblnChecked
        End Get
        Set(value As Boolean)
            mblnChecked = value
            If value Then
                ' A transparent BackColor is used whenever an image is set, so the image is not
                ' hidden behind a solid color.
                If Options.ImageOnClick Is Nothing Then
                    Me.BackColor = Options.BackColorOnClick
                Else
                    Me.BackColor = Color.Transparent
                End If
                lblNormalText.ForeColor = Options.ForeColorOnClick
                Me.BackgroundImage = Options.ImageOnClick
                SetBorderColor(Options.BorderColorOnClick)
            Else
                If Options.Image Is Nothing Then
                    Me.BackColor = Options.BackColor
                Else
                    Me.BackColor = Color.Transparent
                End If
                lblNormalText.ForeColor = Options.ForeColor
                Me.BackgroundImage = Options.Image
                SetBorderColor(Options.BorderColor)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mark is aligned again before it is shown, because the key may have been resized since
    ''' the mark was last placed.
    ''' </summary>
    Public Property Selected As Boolean
        Get
            Return mblnSelected
        End Get
        Set(value As Boolean)
            mblnSelected = value
            If value Then SetControlAlignment(picSelMark, ContentAlignment.TopRight)
            picSelMark.Visible = value
        End Set
    End Property
#End Region

#Region "Events"

#Region "Drop"

    Private Sub VKButton_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, lblNormalText.DragDrop, lblShiftText.DragDrop
        If Me.TypingMode = Mode.EditingNormalButton OrElse TypingMode = Mode.EditingHotkeyButton Then
            Dim btnSender As VKButton = e.Data.GetData(GetType(VKButton))
            ' The cast assumes the dragged key sits in a MyTableLayoutPanel. After the swap, the
            ' editor's save button is enabled and its property grid is refreshed.
            Dim MyTable As MyTableLayoutPanel = btnSender.Parent
            ' The sender may be one of the key's labels; the drop target is this key.
            MyTable.SwapButton(btnSender, Me)
            frmKeyboardEditor.SetSaveButtonState(True)
            frmKeyboardEditor.InitPropertyGrid()
        End If
    End Sub

    'User shouldn't be able to drag back onto itself
    Private Sub VKButton_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, lblNormalText.DragEnter, lblShiftText.DragEnter
        If Me.TypingMode = Mode.EditingNormalButton OrElse TypingMode = Mode.EditingHotkeyButton Then
            Dim btnSender As VKButton = e.Data.GetData(GetType(VKButton))
            ' Dropping a key on itself, or anything that is not a key, is refused.
            If btnSender Is Nothing OrElse Me.Equals(btnSender) Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

#End Region

    Private Sub VKButton_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Me.TypingMode = Mode.EditingNormalButton OrElse TypingMode = Mode.EditingHotkeyButton Then
            ' Delete removes all selected keys through the editor, not only the key that has
            ' focus.
            If e.KeyCode = Keys.Delete Then
                frmKeyboardEditor.DeleteSelectedButtons()
            End If
        End If
    End Sub

    Private Sub VKButton_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick, lblNormalText.MouseClick, lblShiftText.MouseClick
        ' The labels' clicks are handled too, because they cover the face of the key.
        If TypingMode = Mode.NormalButton OrElse TypingMode = Mode.HotkeyButton Then frmMain.VKB_MouseClick(Me)
    End Sub

    Private Sub VKButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, lblNormalText.MouseDown, lblShiftText.MouseDown
        MouseButton = e.Button
        ' The text and icon move one pixel down and right from their resting spots in Tag, which
        ' gives a pushed-in look. Only lblNormalText changes its color.
        With CType(lblNormalText.Tag, Point)
            lblNormalText.Left = .X + 1
            lblNormalText.Top = .Y + 1
            lblNormalText.ForeColor = Options.ForeColorOnClick
        End With
        With CType(lblShiftText.Tag, Point)
            lblShiftText.Left = .X + 1
            lblShiftText.Top = .Y + 1
        End With
        With CType(picKeyIcon.Tag, Point)
            picKeyIcon.Left = .X + 1
            picKeyIcon.Top = .Y + 1
        End With
        If Options.ImageOnClick Is Nothing Then
            Me.BackColor = Options.BackColorOnClick
        Else
            Me.BackColor = Color.Transparent
        End If
        Me.BackgroundImage = Options.ImageOnClick
        SetBorderColor(Options.BorderColorOnClick)

        ' Typing-mode presses return here, so the sound below plays only while editing.
        If TypingMode = Mode.NormalButton OrElse TypingMode = Mode.HotkeyButton Then
            frmMain.VKB_MouseDown(Me)
            Exit Sub
        End If

        'Editing keyboard
        If e.Button = MouseButtons.Left Then
            ' A left press selects this key alone.
            DirectCast(Me.Parent, MyTableLayoutPanel).UnSelectAll()
            Me.Selected = True
            ' MouseMove sets the SizeAll cursor only over the bottom third of the key, so that
            ' strip works as the drag handle. KB_MouseDown gets False when a drag starts and True
            ' otherwise.
            Dragging = Me.Cursor = Cursors.SizeAll
            If Dragging Then
                frmKeyboardEditor.KB_MouseDown(Me, e, False)
                Me.DoDragDrop(Me, DragDropEffects.Move)
                Dragging = False
            Else
                frmKeyboardEditor.KB_MouseDown(Me, e, True)
            End If
        ElseIf e.Button = MouseButtons.Right Then
            ' A right press toggles selection without clearing the others, which allows a
            ' multi-key selection.
            Me.Selected = Not Me.Selected
        End If
        Options.Sound.Play()
    End Sub

    Private Sub VKButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, lblNormalText.MouseEnter, lblShiftText.MouseEnter
        ' The hover look is skipped for a checked key, but frmMain is still told of the entry.
        If Not Me.Checked Then
            lblNormalText.ForeColor = Options.ForeColorOnHover
            If Options.ImageOnHover Is Nothing Then
                Me.BackColor = Options.BackColorOnHover
            Else
                Me.BackColor = Color.Transparent
            End If
            Me.BackgroundImage = Options.ImageOnHover
            SetBorderColor(Options.BorderColorOnHover)
        End If

        If TypingMode = Mode.NormalButton OrElse TypingMode = Mode.HotkeyButton Then frmMain.VKB_MouseEnter(Me)
    End Sub

    Private Sub VKButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, lblNormalText.MouseLeave, lblShiftText.MouseLeave
        SetNormalImage()
        If TypingMode = Mode.NormalButton OrElse TypingMode = Mode.HotkeyButton Then frmMain.VKB_MouseLeave()
    End Sub

    Private Sub VKButton_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, lblNormalText.MouseMove, lblShiftText.MouseMove
        If Me.TypingMode = Mode.EditingNormalButton OrElse TypingMode = Mode.EditingHotkeyButton Then
            Dim Y As Integer = e.Y
            ' For label events, e.Y is relative to the label, so the label's Top is added to get
            ' key coordinates. Example: on a key 61 high the limit is 61 - 20.33 = 40.67, so Y =
            ' 41 shows SizeAll and Y = 40 does not.
            If sender.Equals(lblNormalText) OrElse sender.Equals(lblShiftText) Then Y = e.Y + DirectCast(sender, Control).Top
            If Y > Me.Height - Me.Height / 3 Then
                Me.Cursor = Cursors.SizeAll
            Else
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub VKButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, lblNormalText.MouseUp, lblShiftText.MouseUp
        ' The rest of the handler touches child controls and screen coordinates, so it does
        ' nothing once the key is disposed.
        If Me.IsDisposed Then Exit Sub
        MouseButton = e.Button
        ' The normal look comes back first, and then frmMain or the editor is told of the release.
        SetNormalImage()

        If TypingMode = Mode.NormalButton OrElse TypingMode = Mode.HotkeyButton Then
            frmMain.VKB_MouseUp(Me)
        Else
            frmKeyboardEditor.VKB_MouseUp(Me)
        End If

        ' If a 4x4 box at the cursor still overlaps the key on screen, the hover look is applied
        ' again. SetNormalImage just cleared it, and no new MouseEnter will fire while the pointer
        ' stays put.
        Dim MouseRec As New Rectangle(Cursor.Position.X, Cursor.Position.Y, 4, 4)
        Dim MyRec As Rectangle = Me.RectangleToScreen(Me.DisplayRectangle)
        If MyRec.IntersectsWith(MouseRec) Then
            VKButton_MouseEnter(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' The normal look is restored only when the key is not checked. The Tag points come from
    ''' SetControlAlignment, so that must have run first.
    ''' </summary>
    Private Sub SetNormalImage()
        If Not Me.Checked Then
            lblNormalText.Location = lblNormalText.Tag
            lblNormalText.ForeColor = Options.ForeColor
            lblShiftText.Location = lblShiftText.Tag
            picKeyIcon.Location = picKeyIcon.Tag

            If Options.Image Is Nothing Then
                Me.BackColor = Options.BackColor
            Else
                Me.BackColor = Color.Transparent
            End If
            Me.BackgroundImage = Options.Image
            SetBorderColor(Options.BorderColor)
        End If
    End Sub

    ''' <summary>
    ''' On resize, the borders are redrawn and the content is realigned; this is skipped while
    ''' Loading.
    ''' </summary>
    Private Sub VKButton_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Loading Then Exit Sub
        Try
            DrawBorders()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Each side gets its own color, so light and dark edges can make a bevel. Nothing happens when
    ''' borders are hidden.
    ''' </summary>
    Public Sub SetBorderColor(c As BorderColors)
        If Options.BorderVisible Then
            lblLeft.BackColor = c.Left
            lblTop.BackColor = c.Top
            lblRight.BackColor = c.Right
            lblBottom.BackColor = c.Bottom
        End If
    End Sub

    ''' <summary>
    ''' The four labels form the frame, each BorderWidth thick. Example: on a 50x40 key with width
    ''' 2, lblBottom.Top is 38 and lblRight.Left is 48. The content is then realigned: the icon only
    ''' when it has an image, the mark only when the key is selected.
    ''' </summary>
    Public Sub DrawBorders()
        If Loading Then Exit Sub
        If Options.BorderVisible Then
            lblTop.Width = Me.Width
            lblTop.Height = Options.BorderWidth
            lblBottom.Top = Me.Height - Options.BorderWidth
            lblBottom.Width = Me.Width
            lblBottom.Height = Options.BorderWidth
            lblLeft.Width = Options.BorderWidth
            lblLeft.Height = Me.Height
            lblRight.Left = Me.Width - Options.BorderWidth
            lblRight.Width = Options.BorderWidth
            lblRight.Height = Me.Height
        End If

        SetControlAlignment(lblNormalText, Options.TextAlign)
        SetControlAlignment(lblShiftText, Options.ShiftTextAlign)
        If Not picKeyIcon.Image Is Nothing Then SetControlAlignment(picKeyIcon, Options.IconAlign)
        If Me.Selected Then SetControlAlignment(picSelMark, ContentAlignment.TopRight)
    End Sub

    'Stores the aligned location in the control's Tag
    Public Sub SetControlAlignment(ctl As Control, eAlign As ContentAlignment)
        If Loading Then Exit Sub
        Dim borders As Integer = If(Options.BorderVisible, 1, 0)
        Dim intAvailableSpaceX As Integer = Me.Width - (Options.BorderWidth * borders * 2)
        Dim intAvailableSpaceY As Integer = Me.Height - (Options.BorderWidth * borders)
        ' Assigning Double results to Integer rounds half to even: BorderWidth 1 gives a half
        ' border of 0, and BorderWidth 3 gives 2.
        Dim intHalfBorder As Integer = Options.BorderWidth * borders / 2
        Dim intBorder As Integer = Options.BorderWidth * borders
        Dim CenterX As Integer = intAvailableSpaceX / 2 - ctl.Width / 2
        Dim RightX As Integer = intAvailableSpaceX - ctl.Width
        Dim LeftX As Integer = intBorder
        Dim CenterY As Integer = intAvailableSpaceY / 2 - ctl.Height / 2 + (Options.BorderWidth * borders / 2)
        Dim BottomY As Integer = intAvailableSpaceY - ctl.Height
        Dim TopY As Integer = intBorder

        Select Case eAlign
            Case ContentAlignment.BottomCenter
                ctl.Left = CenterX
                ctl.Top = BottomY
            Case ContentAlignment.BottomLeft
                ctl.Left = intBorder
                ctl.Top = BottomY + intHalfBorder
            Case ContentAlignment.BottomRight
                ctl.Left = RightX
                ctl.Top = BottomY
            Case ContentAlignment.MiddleCenter
                ctl.Left = CenterX
                ctl.Top = CenterY
            Case ContentAlignment.MiddleLeft
                ctl.Left = LeftX
                ctl.Top = CenterY
            Case ContentAlignment.MiddleRight
                ctl.Left = RightX
                ctl.Top = CenterY
            Case ContentAlignment.TopCenter
                ctl.Left = CenterX + intHalfBorder
                ctl.Top = TopY
            Case ContentAlignment.TopLeft
                ctl.Left = intBorder
                ctl.Top = TopY
            Case ContentAlignment.TopRight
                ctl.Left = RightX + intHalfBorder
                ctl.Top = TopY
        End Select
        ' The final location is saved as the resting spot that the press and release handlers use.
        ctl.Tag = ctl.Location
    End Sub

    Public Sub SetText(blnShift As Boolean)
        ' With shift on, the two texts swap, so the shifted text shows in the main label.
        If blnShift Then
            lblNormalText.Text = Options.ShiftText
            lblShiftText.Text = Options.Text
        Else
            lblNormalText.Text = Options.Text
            lblShiftText.Text = Options.ShiftText
        End If
    End Sub

    Public Sub New()
        ' This is set before InitializeComponent, so size events raised while the controls are
        ' being built return before they read Options, which is still Nothing until below.
        Loading = True
        InitializeComponent()

        lblShiftText.BringToFront()
        lblShiftText.BackColor = Color.Transparent
        lblShiftText.AutoSize = True

        lblNormalText.BringToFront()
        lblNormalText.BackColor = Color.Transparent
        lblNormalText.AutoSize = True

        picKeyIcon.SizeMode = PictureBoxSizeMode.AutoSize
        picKeyIcon.BringToFront()

        ' The selection mark stays hidden and disabled until Selected shows it.
        picSelMark.Visible = False
        picSelMark.Enabled = False
        picSelMark.BackColor = Color.Transparent
        picSelMark.BringToFront()

        ' Anchored on all sides, the key stretches with its container, and the stretched
        ' background image fills it.
        Me.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        Me.BackgroundImageLayout = ImageLayout.Stretch

        Options = New KeyOptions(Me)

        ' These are brought to the front last, so the border labels end up above the text, icon
        ' and selection mark.
        lblLeft.BringToFront()
        lblTop.BringToFront()
        lblRight.BringToFront()
        lblBottom.BringToFront()
        MouseButton = MouseButtons.Left
    End Sub

End Class
