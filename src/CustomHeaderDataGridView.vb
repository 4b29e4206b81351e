Imports System.Collections.ObjectModel

''' <summary>
''' DataGridView whose column header area holds ColumnHeaderRowCount rows of ColumnHeaderRowHeight
''' each. HeaderCells are drawn over it as merged cells; columns that no HeaderCell covers keep the
''' normal header. Clicks on the header still go to the column under the mouse, so sorting works as
''' usual.
''' </summary>
Public Class CustomHeaderDataGridView
    Inherits DataGridView

    Public Enum HeaderCellBorderStyle
        SingleLine
        DoubleLine
    End Enum

    Public Property ColumnHeaderRowCount As Integer = 1
    Public Property ColumnHeaderRowHeight As Integer = 17
    Public Property ColumnHeaderBorderStyle As HeaderCellBorderStyle = HeaderCellBorderStyle.SingleLine
    Public ReadOnly Property HeaderCells As New ObservableCollection(Of HeaderCell)

    Public Sub New()
        AddHandler HeaderCells.CollectionChanged, Sub() Invalidate()
    End Sub

    ''' <summary>
    ''' Mono sorts without raising SortCompare, so the orders that SortCompare handlers give were
    ''' lost. After the base sort (which sets SortedColumn and SortOrder), the rows are ordered again
    ''' through SortCompare, reversed when descending as on .NET; pairs no handler takes keep the
    ''' base order.
    ''' </summary>
    Public Overrides Sub Sort(dataGridViewColumn As DataGridViewColumn, direction As ComponentModel.ListSortDirection)
        MyBase.Sort(dataGridViewColumn, direction)
        Dim sign As Integer = If(direction = ComponentModel.ListSortDirection.Descending, -1, 1)
        Dim byHandlers = Comparer(Of DataGridViewRow).Create(
            Function(a, b)
                Dim args As New DataGridViewSortCompareEventArgs(dataGridViewColumn, a.Cells(dataGridViewColumn.Index).Value, b.Cells(dataGridViewColumn.Index).Value, a.Index, b.Index)
                OnSortCompare(args)
                Return If(args.Handled, sign * args.SortResult, 0)
            End Function)
        Dim ordered() As DataGridViewRow = Rows.Cast(Of DataGridViewRow)().OrderBy(Function(r) r, byHandlers).ToArray()
        If ordered.SequenceEqual(Rows.Cast(Of DataGridViewRow)()) Then Return
        Rows.Clear()
        Rows.AddRange(ordered)
    End Sub

    ''' <summary>
    ''' Mono makes the form's BindingContext on first use, which rebinds the grid and drops its
    ''' current cell; a combo box cell uses it when its edit starts, so that first edit was lost.
    ''' It is made here, before any edit.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        If BindingContext Is Nothing Then Return
    End Sub

    ''' <summary>
    ''' Mono raises CellValidated from CommitEdit before it stores the edited value. The event is
    ''' then raised once the value is stored, so handlers read what was typed, as on .NET.
    ''' </summary>
    Protected Overrides Sub OnCellValidated(e As DataGridViewCellEventArgs)
        If IsCurrentCellInEditMode AndAlso IsHandleCreated Then
            BeginInvoke(New Action(Of DataGridViewCellEventArgs)(AddressOf RaiseCellValidated), e)
        Else
            RaiseCellValidated(e)
        End If
    End Sub

    Private Sub RaiseCellValidated(e As DataGridViewCellEventArgs)
        MyBase.OnCellValidated(e)
    End Sub

    ''' <summary>
    ''' Mono parses typed text to the type of the value the cell holds, so a cell holding the
    ''' Integer 100 refuses "1,500" or "abc"; .NET stores the text as typed when the column has no
    ''' value type. Such a text box cell holds its value as text while it is edited.
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        MyBase.OnCellBeginEdit(e)
        Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
        If TypeOf cell Is DataGridViewTextBoxCell AndAlso Columns(e.ColumnIndex).ValueType Is Nothing AndAlso cell.Value IsNot Nothing Then
            cell.Value = cell.Value.ToString()
        End If
    End Sub

    '結合セルが掛かる列の既定ヘッダーは背景だけ描く
    Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso
            HeaderCells.Any(Function(h) e.ColumnIndex >= h.Column AndAlso e.ColumnIndex < h.Column + h.ColumnSpan) Then
            e.PaintBackground(e.ClipBounds, False)
            e.Handled = True
            Return
        End If
        MyBase.OnCellPainting(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Not ColumnHeadersVisible OrElse HeaderCells.Count = 0 Then Return

        Dim left As Integer = If(RowHeadersVisible, RowHeadersWidth, 0)
        Dim area As New Rectangle(left, 0, ClientSize.Width - left, ColumnHeadersHeight)
        Dim g As Graphics = e.Graphics
        g.SetClip(area)
        For Each hc As HeaderCell In HeaderCells
            Dim rect As Rectangle = GetHeaderCellBounds(hc, left)
            If rect.Width <= 0 Then Continue For
            Dim back As Color = If(hc.BackgroundColor.IsEmpty, ColumnHeadersDefaultCellStyle.BackColor, hc.BackgroundColor)
            Dim fore As Color = If(hc.ForeColor.IsEmpty, ColumnHeadersDefaultCellStyle.ForeColor, hc.ForeColor)
            Using brush As New SolidBrush(back)
                g.FillRectangle(brush, rect)
            End Using
            Using pen As New Pen(GridColor)
                g.DrawRectangle(pen, rect.X - 1, rect.Y - 1, rect.Width, rect.Height)
            End Using
            TextRenderer.DrawText(g, hc.Text, ColumnHeadersDefaultCellStyle.Font, rect, fore, TextFlags(hc))
            If hc.SortVisible AndAlso SortedColumn IsNot Nothing AndAlso
                SortedColumn.Index >= hc.Column AndAlso SortedColumn.Index < hc.Column + hc.ColumnSpan Then
                DrawSortGlyph(g, rect, SortedColumn.HeaderCell.SortGlyphDirection, fore)
            End If
        Next
        If ColumnHeaderBorderStyle = HeaderCellBorderStyle.DoubleLine Then
            Using pen As New Pen(GridColor)
                g.DrawLine(pen, left, ColumnHeadersHeight - 3, ClientSize.Width, ColumnHeadersHeight - 3)
            End Using
        End If
        g.ResetClip()
    End Sub

    ''' <summary>
    ''' Left edge from the visible columns before the cell in display order, less the horizontal
    ''' scroll; hidden columns inside the span add no width.
    ''' </summary>
    Private Function GetHeaderCellBounds(hc As HeaderCell, left As Integer) As Rectangle
        If hc.Column < 0 OrElse hc.Column >= Columns.Count Then Return Rectangle.Empty
        Dim x As Integer = left - HorizontalScrollingOffset
        Dim startDisplay As Integer = Columns(hc.Column).DisplayIndex
        For Each col As DataGridViewColumn In Columns
            If col.Visible AndAlso col.DisplayIndex < startDisplay Then x += col.Width
        Next
        Dim width As Integer = 0
        For c As Integer = hc.Column To Math.Min(hc.Column + hc.ColumnSpan, Columns.Count) - 1
            If Columns(c).Visible Then width += Columns(c).Width
        Next
        Dim y As Integer = hc.Row * ColumnHeaderRowHeight + 1
        Dim height As Integer = hc.RowSpan * ColumnHeaderRowHeight
        ' 最下段のセルはヘッダー領域の下端まで伸ばす
        If hc.Row + hc.RowSpan >= ColumnHeaderRowCount Then height = ColumnHeadersHeight - y
        Return New Rectangle(x + 1, y, width - 1, height - 1)
    End Function

    Private Shared Function TextFlags(hc As HeaderCell) As TextFormatFlags
        Dim flags As TextFormatFlags = TextFormatFlags.EndEllipsis
        Select Case hc.TextAlign
            Case DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft
                flags = flags Or TextFormatFlags.Left
            Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                flags = flags Or TextFormatFlags.Right
            Case Else
                flags = flags Or TextFormatFlags.HorizontalCenter
        End Select
        Select Case hc.TextAlign
            Case DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.TopRight
                flags = flags Or TextFormatFlags.Top
            Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.BottomRight
                flags = flags Or TextFormatFlags.Bottom
            Case Else
                flags = flags Or TextFormatFlags.VerticalCenter
        End Select
        If hc.WrapMode = DataGridViewTriState.True Then flags = flags Or TextFormatFlags.WordBreak
        Return flags
    End Function

    Private Shared Sub DrawSortGlyph(g As Graphics, rect As Rectangle, direction As SortOrder, fore As Color)
        If direction = SortOrder.None Then Return
        Dim cx As Integer = rect.Right - 7
        Dim cy As Integer = rect.Top + rect.Height \ 2
        Dim pts() As Point
        If direction = SortOrder.Ascending Then
            pts = {New Point(cx - 4, cy + 2), New Point(cx + 4, cy + 2), New Point(cx, cy - 2)}
        Else
            pts = {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)}
        End If
        Using brush As New SolidBrush(fore)
            g.FillPolygon(brush, pts)
        End Using
    End Sub
End Class
