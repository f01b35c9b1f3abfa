Imports vkb

''' <summary>The grid rules the editor rests on: free cells, swapping, and clamped locations and sizes.</summary>
Public Class GridRuleTests

    ''' <summary>
    ''' Nests the grid in a panel on the host form, so disposing the host at the end of each Using
    ''' block disposes the grid and its buttons too.
    ''' </summary>
    Private Shared Function Grid(ByVal columns As Integer, ByVal rows As Integer, ByVal host As Form) As MyTableLayoutPanel
        Dim t As New MyTableLayoutPanel With {.ColumnCount = columns, .RowCount = rows}
        Dim p As New Panel
        p.Controls.Add(t)
        host.Controls.Add(p)
        Return t
    End Function

    ''' <summary>
    ''' Keeps the column span and the Options.Size width equal when placing a button, because the
    ''' swap and clamp checks read both back.
    ''' </summary>
    Private Shared Function Add(ByVal t As MyTableLayoutPanel, ByVal c As Integer, ByVal r As Integer, ByVal span As Integer) As VKButton
        Dim b As New VKButton
        t.Controls.Add(b, c, r)
        t.SetColumnSpan(b, span)
        b.Options.Size = New MySize(span, 1)
        Return b
    End Function

    <Fact>
    Public Sub BiggestEmptyCellIsTheFirstLongestRunUpToTheSizeAsked()
        Ui.Run(Sub()
                   Using host As New Form
                       Dim t = Grid(6, 1, host)
                       Add(t, 0, 0, 2)
                       Add(t, 3, 0, 1)
                       ' Columns 0 to 1 and 3 are taken, which leaves column 2 (one cell) and
                       ' columns 4 to 5 (two cells); asking for 3 returns the first longest run,
                       ' with its span capped at the run's length of 2.
                       Assert.Equal(New CellData(4, 0) With {.Span = 2}, t.GetBiggestEmptyCell(3))
                       Add(t, 4, 0, 2)
                       ' With columns 4 to 5 filled, column 2 is the only free run, so it wins
                       ' even though it is shorter than the size asked; the expected value sets no
                       ' Span.
                       Assert.Equal(New CellData(2, 0), t.GetBiggestEmptyCell(3))
                       Add(t, 2, 0, 1)
                       ' With every column taken, the result is a cell whose InTable is False
                       ' rather than Nothing.
                       Assert.False(t.GetBiggestEmptyCell(2).InTable)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SwapExchangesCellsAndSpans()
        Ui.Run(Sub()
                   Using host As New Form
                       Dim t = Grid(6, 1, host)
                       Dim a = Add(t, 0, 0, 3), b = Add(t, 3, 0, 1)
                       ' Before the swap, a spans columns 0 to 2 and b sits at 3; afterwards each
                       ' takes the other's cell and span, and b's Options.Size follows its new
                       ' span.
                       t.SwapButton(a, b)
                       Assert.Equal(New TableLayoutPanelCellPosition(3, 0), t.GetCellPosition(a))
                       Assert.Equal(1, t.GetColumnSpan(a))
                       Assert.Equal(New TableLayoutPanelCellPosition(0, 0), t.GetCellPosition(b))
                       Assert.Equal(3, t.GetColumnSpan(b))
                       Assert.Equal(New MySize(3, 1), b.Options.Size)
                       ' Column 2 lies inside b's new three-column span, so the grid must report b
                       ' there, which shows the span is applied to the layout and not only stored.
                       Assert.Same(b, t.GetControlFromPosition(2, 0))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub LocationAndSizeAreClampedToTheGrid()
        Ui.Run(Sub()
                   Using host As New Form
                       Dim t = Grid(10, 6, host)
                       Dim k = Add(t, 3, 2, 2)
                       ' With 10 columns, 6 rows and a two-column span, the furthest legal cell is
                       ' column 10 - 2 = 8 and row 6 - 1 = 5, so (12, 9) becomes (8, 5); negative
                       ' values are raised to 0.
                       k.Options.Location = New CellData(12, 9)
                       Assert.Equal(New TableLayoutPanelCellPosition(8, 5), t.GetCellPosition(k))
                       k.Options.Location = New CellData(-1, -1)
                       Assert.Equal(New TableLayoutPanelCellPosition(0, 0), t.GetCellPosition(k))
                       k.Options.Location = New CellData(3, 2)
                       ' From cell (3, 2), at most 10 - 3 = 7 columns and 6 - 2 = 4 rows fit, so a
                       ' size of 10 by 7 is cut down to 7 by 4.
                       k.Options.Size = New MySize(10, 7)
                       Assert.Equal(7, t.GetColumnSpan(k))
                       Assert.Equal(4, t.GetRowSpan(k))
                       ' A width of 0 is raised to one column, and a height of 6 is again cut to
                       ' the 4 rows left below row 2.
                       k.Options.Size = New MySize(0, 6)
                       Assert.Equal(1, t.GetColumnSpan(k))
                       Assert.Equal(4, t.GetRowSpan(k))
                   End Using
               End Sub)
    End Sub
End Class
