' Drop-down editor for a property grid that moves the selected keys around their table panel or
' changes how many cells they span. In location mode the four arrow buttons shift each selected
' key by one cell. The key goes into an empty cell, or SwapButton is called when that cell is
' taken. In size mode the same buttons grow or shrink each key's column or row span. The caller
' sets SizeEditor, the starting value and SelectedButtons before the control shows, then reads
' LocationValue or SizeValue back; every step writes its result into that value and into both
' number boxes through ShowValues.
Imports System.Windows.Forms.Design

Public Class pgLocationEditor

    Private mEditorService As IWindowsFormsEditorService
    Private mLocationValue As CellData
    ''' <summary>
    ''' Starting cell from the caller. ShowValues overwrites it after every step, so with several
    ''' keys it ends up holding the cell of the last key handled.
    ''' </summary>
    Public LocationValue As CellData
    Private mSizeValue As MySize
    Public SizeValue As MySize
    ''' <summary>
    ''' Filled by the caller before loading; every arrow step runs once for each key in this list.
    ''' </summary>
    Public SelectedButtons As New List(Of VKButton)
    ''' <summary>
    ''' Must be set before Load runs; it picks the value Load shows, what the arrows do, and how
    ''' ShowValues labels and stores its numbers.
    ''' </summary>
    Public SizeEditor As Boolean

    Public Sub New(ByVal editorService As IWindowsFormsEditorService)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mEditorService = editorService
    End Sub

    Private Sub LocationEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SizeEditor Then
            ShowValues(SizeValue.Width, SizeValue.Height)
            mSizeValue = SizeValue
        Else
            ShowValues(LocationValue.Column, LocationValue.Row)
            mLocationValue = LocationValue
        End If

        'set maximum values
        If SelectedButtons.Count > 0 Then
            ' The box limits come only from the first selected key's panel. A span may reach the
            ' column or row count; a cell index stops one short of it.
            Dim tlp As MyTableLayoutPanel = SelectedButtons.Item(0).Parent
            updColumn.Maximum = tlp.ColumnCount - If(SizeEditor, 0, 1)
            updRow.Maximum = tlp.RowCount - If(SizeEditor, 0, 1)
        End If
    End Sub

    'move button to the top
    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        ' Keys are handled in order of their Options.Location row, top first, so a higher key
        ' moves before a lower one looks at the cell it would enter.
        Dim intList As List(Of Integer) = SortSmallestFirst()
        For i = 0 To intList.Count - 1
            If SizeEditor Then
                DecreaseRowSpan(SelectedButtons.Item(intList.Item(i)))
            Else
                MoveUp(SelectedButtons.Item(intList.Item(i)))
            End If
        Next
    End Sub
    'move button to the bottom
    Private Sub btnMoveDown_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click
        ' Bottom row first, the mirror of the up button, so the lowest key moves before the keys
        ' above it.
        Dim intList As List(Of Integer) = SortLargestFirst()
        For i = 0 To intList.Count - 1
            If SizeEditor Then
                IncreaseRowSpan(SelectedButtons.Item(intList.Item(i)))
            Else
                MoveDown(SelectedButtons.Item(intList.Item(i)))
            End If
        Next
    End Sub
    'move button to the right
    Private Sub btnMoveRight_Click(sender As Object, e As EventArgs) Handles btnMoveRight.Click
        ' Right-most column first; the left button below handles the left-most column first.
        Dim intList As List(Of Integer) = SortLargestFirst(True)
        For i = 0 To intList.Count - 1
            If SizeEditor Then
                IncreaseColumnSpan(SelectedButtons.Item(intList.Item(i)))
            Else
                MoveRight(SelectedButtons.Item(intList.Item(i)))
            End If
        Next
    End Sub
    'move button to the left
    Private Sub btnMoveLeft_Click(sender As Object, e As EventArgs) Handles btnMoveLeft.Click
        Dim intList As List(Of Integer) = SortSmallestFirst(True)
        For i = 0 To intList.Count - 1
            If SizeEditor Then
                DecreaseColumnSpan(SelectedButtons.Item(intList.Item(i)))
            Else
                MoveLeft(SelectedButtons.Item(intList.Item(i)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Looks one cell past the key's right edge, in its top row only. A key at column 2 spanning 2
    ''' checks column 4, so in a 4-column panel it stays put. An empty cell shifts the key one
    ''' column; a taken one hands both keys to SwapButton.
    ''' </summary>
    Private Sub MoveRight(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim col As Integer = tlp.GetColumn(btn)
        Dim row As Integer = tlp.GetRow(btn)
        Dim colspan As Integer = tlp.GetColumnSpan(btn)
        Dim x As Integer = col + colspan
        If x < tlp.ColumnCount Then
            Dim b As VKButton = tlp.GetControlFromPosition(x, row)
            If b Is Nothing Then
                tlp.SetColumn(btn, col + 1)
            Else
                tlp.SwapButton(btn, b)
            End If
        End If
        ' The cell is read back from the panel so the shown value matches whichever branch ran,
        ' or the key's own cell when it could not move.
        ShowValues(tlp.GetColumn(btn), tlp.GetRow(btn))
    End Sub

    ''' <summary>
    ''' Checks the cell just left of the key in its top row. At column 0 nothing changes and the
    ''' boxes are not refreshed.
    ''' </summary>
    Private Sub MoveLeft(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim col As Integer = tlp.GetColumn(btn)
        Dim row As Integer = tlp.GetRow(btn)
        Dim x As Integer = col - 1
        If x >= 0 Then
            Dim b As VKButton = tlp.GetControlFromPosition(x, row)
            If b Is Nothing Then
                tlp.SetColumn(btn, x)
            Else
                tlp.SwapButton(btn, b)
            End If
            ShowValues(tlp.GetColumn(btn), tlp.GetRow(btn))
        End If
    End Sub

    ''' <summary>
    ''' Same as MoveLeft but upward, checking the cell above the key's top-left cell.
    ''' </summary>
    Private Sub MoveUp(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim col As Integer = tlp.GetColumn(btn)
        Dim row As Integer = tlp.GetRow(btn) - 1
        If row >= 0 Then
            Dim b As VKButton = tlp.GetControlFromPosition(col, row)
            If b Is Nothing Then
                tlp.SetRow(btn, row)
            Else
                tlp.SwapButton(btn, b)
            End If
            ShowValues(tlp.GetColumn(btn), tlp.GetRow(btn))
        End If
    End Sub

    ''' <summary>
    ''' Looks just below the bottom edge in the key's first column: row 1 with span 2 checks row 3.
    ''' Unlike MoveUp, this refreshes the boxes even when the key cannot move.
    ''' </summary>
    Private Sub MoveDown(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim col As Integer = tlp.GetColumn(btn)
        Dim row As Integer = tlp.GetRow(btn)
        Dim rowspan As Integer = tlp.GetRowSpan(btn)
        Dim y As Integer = row + rowspan
        If y < tlp.RowCount Then
            Dim b As VKButton = tlp.GetControlFromPosition(col, y)
            If b Is Nothing Then
                tlp.SetRow(btn, row + 1)
            Else
                tlp.SwapButton(btn, b)
            End If
        End If
        ShowValues(tlp.GetColumn(btn), tlp.GetRow(btn))
    End Sub

    ''' <summary>
    ''' Shared last step of every move and span change. It sets the captions for the mode, stores x
    ''' and y as width and height or as column and row, then pushes both into the number boxes.
    ''' </summary>
    Private Sub ShowValues(x As Integer, y As Integer)
        If SizeEditor Then
            Label1.Text = "Width"
            Label2.Text = "Height"
            SizeValue.Width = x
            SizeValue.Height = y
        Else
            Label1.Text = "Column"
            Label2.Text = "Row"
            LocationValue.Column = x
            LocationValue.Row = y
        End If
        updColumn.SetValue(x)
        updRow.SetValue(y)
    End Sub

    ''' <summary>
    ''' Selection sort of indexes into SelectedButtons, largest Options.Location row (or column)
    ''' first. Each pass takes the first unlisted key with a strictly larger value, so ties keep
    ''' list order: rows 2, 0, 2 give 0, 2, 1.
    ''' </summary>
    Private Function SortLargestFirst(Optional blnByColumn As Boolean = False) As List(Of Integer)
        Dim intList As New List(Of Integer)
        Dim intLargest As Integer
        Dim intValue As Integer
        Dim intIndex As Integer

        For i = 0 To SelectedButtons.Count - 1
            intLargest = -1
            For ii = 0 To SelectedButtons.Count - 1
                If blnByColumn Then
                    intValue = SelectedButtons.Item(ii).Options.Location.Column
                Else
                    intValue = SelectedButtons.Item(ii).Options.Location.Row
                End If
                If intValue > intLargest AndAlso Not intList.Contains(ii) Then
                    intLargest = intValue
                    intIndex = ii
                End If
            Next
            intList.Add(intIndex)
        Next
        Return intList
    End Function

    ''' <summary>
    ''' Mirror of SortLargestFirst with the smallest value first; rows 2, 0, 2 give 1, 0, 2.
    ''' </summary>
    Private Function SortSmallestFirst(Optional blnByColumn As Boolean = False) As List(Of Integer)
        Dim intList As New List(Of Integer)
        Dim intSmallest As Integer
        Dim intValue As Integer
        Dim intIndex As Integer

        For i = 0 To SelectedButtons.Count - 1
            intSmallest = 1000000
            For ii = 0 To SelectedButtons.Count - 1
                If blnByColumn Then
                    intValue = SelectedButtons.Item(ii).Options.Location.Column
                Else
                    intValue = SelectedButtons.Item(ii).Options.Location.Row
                End If
                If intValue < intSmallest AndAlso Not intList.Contains(ii) Then
                    intSmallest = intValue
                    intIndex = ii
                End If
            Next
            intList.Add(intIndex)
        Next
        Return intList
    End Function

    ''' <summary>
    ''' Adds one row only when the row under the bottom edge exists and every column the key covers
    ''' is empty there. A key at column 3, spanning 2 columns over rows 1 and 2, checks cells (3,3)
    ''' and (4,3). The boxes then show the span, whether it changed or not.
    ''' </summary>
    Private Sub IncreaseRowSpan(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim col As Integer = tlp.GetColumn(btn)
        Dim blnCanScaleUp As Boolean = True
        Dim row As Integer = tlp.GetRow(btn) + tlp.GetRowSpan(btn)
        If row < tlp.RowCount Then
            For i = 0 To tlp.GetColumnSpan(btn) - 1
                If tlp.GetControlFromPosition(col + i, row) IsNot Nothing Then
                    blnCanScaleUp = False
                End If
            Next
            If blnCanScaleUp Then
                tlp.SetRowSpan(btn, tlp.GetRowSpan(btn) + 1)
            End If
        End If
        ShowValues(tlp.GetColumnSpan(btn), tlp.GetRowSpan(btn))
    End Sub

    ''' <summary>
    ''' Shrinks by one row but never below a span of 1; the boxes show the span either way.
    ''' </summary>
    Private Sub DecreaseRowSpan(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim intResult As Integer = tlp.GetRowSpan(btn) - 1
        If intResult >= 1 Then
            tlp.SetRowSpan(btn, intResult)
        End If
        ShowValues(tlp.GetColumnSpan(btn), tlp.GetRowSpan(btn))
    End Sub

    ''' <summary>
    ''' Column counterpart of IncreaseRowSpan. It checks the column past the right edge across every
    ''' row the key covers.
    ''' </summary>
    Private Sub IncreaseColumnSpan(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim row As Integer = tlp.GetRow(btn)
        Dim blnCanScaleUp As Boolean = True
        Dim col As Integer = tlp.GetColumn(btn) + tlp.GetColumnSpan(btn)
        If col < tlp.ColumnCount Then
            For i = 0 To tlp.GetRowSpan(btn) - 1
                If tlp.GetControlFromPosition(col, row + i) IsNot Nothing Then
                    blnCanScaleUp = False
                End If
            Next
            If blnCanScaleUp Then
                tlp.SetColumnSpan(btn, tlp.GetColumnSpan(btn) + 1)
            End If
        End If
        ShowValues(tlp.GetColumnSpan(btn), tlp.GetRowSpan(btn))
    End Sub

    ''' <summary>
    ''' The column span never drops below 1.
    ''' </summary>
    Private Sub DecreaseColumnSpan(btn As VKButton)
        Dim tlp As MyTableLayoutPanel = btn.Parent
        Dim intResult As Integer = tlp.GetColumnSpan(btn) - 1
        If intResult >= 1 Then
            tlp.SetColumnSpan(btn, intResult)
        End If
        ShowValues(tlp.GetColumnSpan(btn), tlp.GetRowSpan(btn))
    End Sub

    ''' <summary>
    ''' Turns a box change into a single arrow click, so every selected key moves or resizes by one
    ''' step rather than jumping to the entered number. A Value above the number in the box's Text
    ''' clicks right; anything else, equal included, clicks left.
    ''' </summary>
    Private Sub updColumn_ValueChanged(sender As Object, e As EventArgs) Handles updColumn.ValueChanged
        Dim decValue As Decimal = updColumn.Text
        If updColumn.Value > decValue Then
            btnMoveRight.PerformClick()
        Else
            btnMoveLeft.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same rule for rows: a larger Value clicks down, anything else clicks up.
    ''' </summary>
    Private Sub updRow_ValueChanged(sender As Object, e As EventArgs) Handles updRow.ValueChanged
        Dim decValue As Decimal = updRow.Text
        If updRow.Value > decValue Then
            btnMoveDown.PerformClick()
        Else
            btnMoveUp.PerformClick()
        End If
    End Sub

End Class
