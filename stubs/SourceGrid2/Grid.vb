' Stand-in for the SourceGrid2 grid library: SourceGrid2.Grid, a control that holds a table of
' cell objects and draws them itself. Fixed rows and columns stay in place while the rest scrolls;
' a left click sets the focus and mouse cell, selects, and then calls the cell's OnClick; Shift,
' Ctrl and dragging extend the selection; Ctrl+C copies the selection as tab-separated text. A
' control a caller hosts in the grid stays hidden until the caller shows it.
Namespace SourceGrid2

    Public Class Grid
        Inherits UserControl

        Private Const DefaultColumnWidth As Integer = 50
        Private Const CellPadding As Integer = 3

        Private mCells(-1, -1) As Cells.ICell
        Private ReadOnly mRows As New List(Of RowInfo)
        Private ReadOnly mColumns As New List(Of ColumnInfo)
        Private mFixedRows As Integer
        Private mFixedColumns As Integer
        Private ReadOnly mSelection As Selection
        Private mFocus As Position = Position.Empty
        Private mAnchor As Position = Position.Empty
        Private mMouse As Position = Position.Empty
        Private mMouseButton As MouseButtons
        Private mDragSelecting As Boolean
        Private ReadOnly mToolTip As New ToolTip
        Private mToolTipShown As String = ""
        Private WithEvents mHScroll As New HScrollBar
        Private WithEvents mVScroll As New VScrollBar
        Private mScrollX As Integer
        Private mScrollY As Integer

        Private mAutoSizeMinHeight As Integer = 10
        Private mAutoSizeMinWidth As Integer = 10
        Private mAutoStretchColumnsToFitWidth As Boolean
        Private mAutoStretchRowsToFitHeight As Boolean
        Private mGridToolTipActive As Boolean = True
        Private mGridToolTipText As String = ""

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            mSelection = New Selection(Me)
            mHScroll.Visible = False
            mVScroll.Visible = False
            Controls.Add(mHScroll)
            Controls.Add(mVScroll)
        End Sub

        ''' <summary>A control a caller hosts in the grid lies under the cells, unseen, until the caller shows it (Visible, BringToFront).</summary>
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            If e.Control IsNot mHScroll AndAlso e.Control IsNot mVScroll Then e.Control.Visible = False
            MyBase.OnControlAdded(e)
        End Sub

#Region "Designer properties"
        Public Property AutoSizeMinHeight As Integer
            Get
                Return mAutoSizeMinHeight
            End Get
            Set(ByVal value As Integer)
                mAutoSizeMinHeight = value
            End Set
        End Property

        Public Property AutoSizeMinWidth As Integer
            Get
                Return mAutoSizeMinWidth
            End Get
            Set(ByVal value As Integer)
                mAutoSizeMinWidth = value
            End Set
        End Property

        Public Property AutoStretchColumnsToFitWidth As Boolean
            Get
                Return mAutoStretchColumnsToFitWidth
            End Get
            Set(ByVal value As Boolean)
                mAutoStretchColumnsToFitWidth = value
                LayoutChanged()
            End Set
        End Property

        Public Property AutoStretchRowsToFitHeight As Boolean
            Get
                Return mAutoStretchRowsToFitHeight
            End Get
            Set(ByVal value As Boolean)
                mAutoStretchRowsToFitHeight = value
                LayoutChanged()
            End Set
        End Property

        ''' <summary>Kept for the designer; the grid never sorts.</summary>
        Public Property CustomSort As Boolean

        ''' <summary>
        ''' Stored only; nothing in this stub reads it, so the grid never opens a right-click menu
        ''' of its own, whereas SourceGrid2 builds its automatic context menu from these flags.
        ''' </summary>
        Public Property ContextMenuStyle As ContextMenuStyle

        ''' <summary>
        ''' Stored only; nothing in this stub reads it, so the focus cell and the selection stay as
        ''' they are when the grid loses focus, whereas SourceGrid2 uses these flags to decide
        ''' whether to clear them.
        ''' </summary>
        Public Property FocusStyle As FocusStyle

        Public Property SpecialKeys As GridSpecialKeys = GridSpecialKeys.Default

        ''' <summary>Whether hovering a cell shows its ToolTipText (or GridToolTipText when it has none).</summary>
        Public Property GridToolTipActive As Boolean
            Get
                Return mGridToolTipActive
            End Get
            Set(ByVal value As Boolean)
                mGridToolTipActive = value
                UpdateToolTip()
            End Set
        End Property

        Public Property GridToolTipText As String
            Get
                Return mGridToolTipText
            End Get
            Set(ByVal value As String)
                mGridToolTipText = If(value, "")
                UpdateToolTip()
            End Set
        End Property
#End Region

#Region "Size and cells"
        ''' <summary>Sets the number of rows and columns. Cells inside the new size stay; new places hold Nothing.</summary>
        Public Sub [Redim](ByVal p_Rows As Integer, ByVal p_Columns As Integer)
            Dim newCells(p_Rows - 1, p_Columns - 1) As Cells.ICell
            For r As Integer = 0 To RowsCount - 1
                For c As Integer = 0 To ColumnsCount - 1
                    Dim cell As Cells.ICell = mCells(r, c)
                    If cell Is Nothing Then Continue For
                    If r < p_Rows AndAlso c < p_Columns Then
                        newCells(r, c) = cell
                    ElseIf cell.Grid Is Me Then
                        cell.UnBindToGrid()
                    End If
                Next
            Next
            mCells = newCells
            If mRows.Count > p_Rows Then mRows.RemoveRange(p_Rows, mRows.Count - p_Rows)
            Do While mRows.Count < p_Rows
                mRows.Add(New RowInfo(Me, mRows.Count, DefaultRowHeight()))
            Loop
            If mColumns.Count > p_Columns Then mColumns.RemoveRange(p_Columns, mColumns.Count - p_Columns)
            Do While mColumns.Count < p_Columns
                mColumns.Add(New ColumnInfo(Me, mColumns.Count, Math.Max(DefaultColumnWidth, mAutoSizeMinWidth)))
            Loop
            mFixedRows = Math.Min(mFixedRows, p_Rows)
            mFixedColumns = Math.Min(mFixedColumns, p_Columns)
            mSelection.Trim()
            If mFocus.Row >= p_Rows OrElse mFocus.Column >= p_Columns Then mFocus = Position.Empty : mAnchor = Position.Empty
            If mMouse.Row >= p_Rows OrElse mMouse.Column >= p_Columns Then mMouse = Position.Empty
            LayoutChanged()
        End Sub

        Public ReadOnly Property RowsCount As Integer
            Get
                Return mCells.GetLength(0)
            End Get
        End Property

        Public ReadOnly Property ColumnsCount As Integer
            Get
                Return mCells.GetLength(1)
            End Get
        End Property

        Public Property FixedRows As Integer
            Get
                Return mFixedRows
            End Get
            Set(ByVal value As Integer)
                mFixedRows = Math.Max(0, Math.Min(value, RowsCount))
                LayoutChanged()
            End Set
        End Property

        Public Property FixedColumns As Integer
            Get
                Return mFixedColumns
            End Get
            Set(ByVal value As Integer)
                mFixedColumns = Math.Max(0, Math.Min(value, ColumnsCount))
                LayoutChanged()
            End Set
        End Property

        ''' <summary>The cell at (row, column), or Nothing for a blank place. Setting one puts the cell in this grid.</summary>
        Default Public Property Item(ByVal p_Row As Integer, ByVal p_Column As Integer) As Cells.ICell
            Get
                Return mCells(p_Row, p_Column)
            End Get
            Set(ByVal value As Cells.ICell)
                Dim old As Cells.ICell = mCells(p_Row, p_Column)
                If old IsNot Nothing AndAlso old IsNot value AndAlso old.Grid Is Me AndAlso old.Row = p_Row AndAlso old.Column = p_Column Then
                    old.UnBindToGrid()
                End If
                mCells(p_Row, p_Column) = value
                If value IsNot Nothing Then
                    value.BindToGrid(Me, New Position(p_Row, p_Column))
                    AutoSizeCell(value, p_Row, p_Column)
                End If
                LayoutChanged()
            End Set
        End Property

        Public Function GetCell(ByVal p_Row As Integer, ByVal p_Column As Integer) As Cells.ICell
            Return mCells(p_Row, p_Column)
        End Function

        Public Overridable Function GetCellsAtRow(ByVal p_RowIndex As Integer) As Cells.ICellVirtual()
            Dim result(ColumnsCount - 1) As Cells.ICellVirtual
            For c As Integer = 0 To ColumnsCount - 1
                result(c) = mCells(p_RowIndex, c)
            Next
            Return result
        End Function

        Public Overridable Function GetCellsAtColumn(ByVal p_ColumnIndex As Integer) As Cells.ICellVirtual()
            Dim result(RowsCount - 1) As Cells.ICellVirtual
            For r As Integer = 0 To RowsCount - 1
                result(r) = mCells(r, p_ColumnIndex)
            Next
            Return result
        End Function

        Public ReadOnly Property Rows As List(Of RowInfo)
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Columns As List(Of ColumnInfo)
            Get
                Return mColumns
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return mSelection
            End Get
        End Property

        ''' <summary>The range of every cell of the grid.</summary>
        Public ReadOnly Property CompleteRange As Range
            Get
                Return New Range(New Position(0, 0), New Position(RowsCount - 1, ColumnsCount - 1))
            End Get
        End Property

        Public ReadOnly Property FocusCellPosition As Position
            Get
                Return mFocus
            End Get
        End Property

        ''' <summary>The cell last clicked, or Nothing.</summary>
        Public ReadOnly Property FocusCell As Cells.ICell
            Get
                Return CellAt(mFocus)
            End Get
        End Property

        ''' <summary>The cell under the pointer, or Nothing.</summary>
        Public ReadOnly Property MouseCell As Cells.ICell
            Get
                Return CellAt(mMouse)
            End Get
        End Property

        Private Function CellAt(ByVal p As Position) As Cells.ICell
            If p.IsEmpty OrElse p.Row >= RowsCount OrElse p.Column >= ColumnsCount Then Return Nothing
            Return mCells(p.Row, p.Column)
        End Function

        ''' <summary>A cell's value, look or span changed: grow its row and column to fit, and redraw.</summary>
        Friend Sub CellChanged(ByVal p_Cell As Cells.ICell)
            Dim r As Integer = p_Cell.Row, c As Integer = p_Cell.Column
            If r < 0 OrElse r >= RowsCount OrElse c < 0 OrElse c >= ColumnsCount OrElse mCells(r, c) IsNot p_Cell Then Exit Sub
            AutoSizeCell(p_Cell, r, c)
            LayoutChanged()
        End Sub
#End Region

#Region "Layout"
        Private Function DefaultRowHeight() As Integer
            Return Math.Max(mAutoSizeMinHeight, Font.Height + 2 * CellPadding)
        End Function

        Private Function CellFont(ByVal p_Cell As Cells.ICellVirtual) As Font
            If p_Cell IsNot Nothing AndAlso p_Cell.VisualModel IsNot Nothing AndAlso p_Cell.VisualModel.Font IsNot Nothing Then
                Return p_Cell.VisualModel.Font
            End If
            Return Font
        End Function

        Private Shared Function CellText(ByVal p_Cell As Cells.ICellVirtual, ByVal p As Position) As String
            If p_Cell Is Nothing Then Return ""
            Dim v As Object = p_Cell.GetValue(p)
            If v Is Nothing Then Return ""
            Return v.ToString()
        End Function

        ''' <summary>Widens the column and heightens the row (never shrinks them) so the cell's text and image fit.</summary>
        Private Sub AutoSizeCell(ByVal p_Cell As Cells.ICell, ByVal r As Integer, ByVal c As Integer)
            Dim f As Font = CellFont(p_Cell)
            Dim sz As Size = TextRenderer.MeasureText(CellText(p_Cell, New Position(r, c)), f)
            Dim img As Image = If(p_Cell.VisualModel Is Nothing, Nothing, p_Cell.VisualModel.Image)
            Dim w As Integer = sz.Width + 2 * CellPadding + If(img Is Nothing, 0, img.Width + CellPadding)
            Dim h As Integer = Math.Max(sz.Height, If(img Is Nothing, 0, img.Height)) + 2 * CellPadding
            If p_Cell.ColumnSpan <= 1 Then mColumns(c).Grow(Math.Max(w, mAutoSizeMinWidth))
            mRows(r).Grow(Math.Max(h, mAutoSizeMinHeight))
        End Sub

        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For r As Integer = 0 To mFixedRows - 1
                h += mRows(r).Height
            Next
            Return h
        End Function

        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For c As Integer = 0 To mFixedColumns - 1
                w += mColumns(c).Width
            Next
            Return w
        End Function

        ''' <summary>Top of a row in client coordinates; rows after the fixed ones move with the scroll.</summary>
        Friend Function RowTop(ByVal p_Row As Integer) As Integer
            Dim y As Integer = 0
            For r As Integer = 0 To p_Row - 1
                y += mRows(r).Height
            Next
            If p_Row >= mFixedRows Then y -= mScrollY
            Return y
        End Function

        ''' <summary>Left of a column in client coordinates; columns after the fixed ones move with the scroll.</summary>
        Friend Function ColumnLeft(ByVal p_Column As Integer) As Integer
            Dim x As Integer = 0
            For c As Integer = 0 To p_Column - 1
                x += mColumns(c).Width
            Next
            If p_Column >= mFixedColumns Then x -= mScrollX
            Return x
        End Function

        ''' <summary>Stretches columns and rows to fill the control when asked, sets the scroll bars and redraws.</summary>
        Friend Sub LayoutChanged()
            Dim totalW As Integer = 0, totalH As Integer = 0
            For Each ci As ColumnInfo In mColumns
                ci.Stretch = 0
                totalW += ci.BaseWidth
            Next
            For Each ri As RowInfo In mRows
                ri.Stretch = 0
                totalH += ri.BaseHeight
            Next
            Dim availW As Integer = ClientSize.Width - If(totalH > ClientSize.Height, mVScroll.Width, 0)
            Dim availH As Integer = ClientSize.Height - If(totalW > ClientSize.Width, mHScroll.Height, 0)
            If mAutoStretchColumnsToFitWidth AndAlso mColumns.Count > 0 AndAlso totalW < availW Then
                For Each ci As ColumnInfo In mColumns
                    ci.Stretch = (availW - totalW) \ mColumns.Count
                Next
                mColumns(mColumns.Count - 1).Stretch += (availW - totalW) Mod mColumns.Count
                totalW = availW
            End If
            If mAutoStretchRowsToFitHeight AndAlso mRows.Count > 0 AndAlso totalH < availH Then
                For Each ri As RowInfo In mRows
                    ri.Stretch = (availH - totalH) \ mRows.Count
                Next
                mRows(mRows.Count - 1).Stretch += (availH - totalH) Mod mRows.Count
                totalH = availH
            End If
            UpdateScrollBars(totalW, totalH)
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            LayoutChanged()
        End Sub

        ''' <summary>Shows a scroll bar for each direction the cells do not fit, sized to the part that scrolls.</summary>
        Private Sub UpdateScrollBars(ByVal totalW As Integer, ByVal totalH As Integer)
            Dim client As Size = ClientSize
            Dim needH As Boolean = totalW > client.Width
            Dim needV As Boolean = totalH > client.Height - If(needH, mHScroll.Height, 0)
            needH = totalW > client.Width - If(needV, mVScroll.Width, 0)
            Dim viewW As Integer = client.Width - If(needV, mVScroll.Width, 0)
            Dim viewH As Integer = client.Height - If(needH, mHScroll.Height, 0)
            SetScrollBar(mHScroll, needH, totalW - FixedWidth(), viewW - FixedWidth(), New Rectangle(0, viewH, viewW, mHScroll.Height))
            SetScrollBar(mVScroll, needV, totalH - FixedHeight(), viewH - FixedHeight(), New Rectangle(viewW, 0, mVScroll.Width, viewH))
            mScrollX = If(needH, mHScroll.Value, 0)
            mScrollY = If(needV, mVScroll.Value, 0)
        End Sub

        Private Shared Sub SetScrollBar(ByVal bar As ScrollBar, ByVal p_Show As Boolean, ByVal p_Content As Integer, ByVal p_View As Integer, ByVal p_Bounds As Rectangle)
            If p_Show Then
                bar.Bounds = p_Bounds
                bar.Maximum = Math.Max(0, p_Content - 1)
                bar.LargeChange = Math.Max(1, p_View)
                bar.SmallChange = 20
                bar.Value = Math.Max(0, Math.Min(bar.Value, p_Content - bar.LargeChange))
            Else
                bar.Value = 0
            End If
            bar.Visible = p_Show
        End Sub

        ''' <summary>The client area less the visible scroll bars.</summary>
        Private Function ViewRectangle() As Rectangle
            Return New Rectangle(0, 0, ClientSize.Width - If(mVScroll.Visible, mVScroll.Width, 0), ClientSize.Height - If(mHScroll.Visible, mHScroll.Height, 0))
        End Function

        Private Sub ScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mHScroll.ValueChanged, mVScroll.ValueChanged
            mScrollX = If(mHScroll.Visible, mHScroll.Value, 0)
            mScrollY = If(mVScroll.Visible, mVScroll.Value, 0)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            If mVScroll.Visible Then
                Dim v As Integer = mVScroll.Value - Math.Sign(e.Delta) * 3 * mVScroll.SmallChange
                mVScroll.Value = Math.Max(0, Math.Min(v, mVScroll.Maximum - mVScroll.LargeChange + 1))
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        ''' <summary>The place under a client point, Empty when outside the cells. A place covered by a span gives the spanning cell.</summary>
        Private Function PositionAtPoint(ByVal p As Point) As Position
            Dim row As Integer = -1, col As Integer = -1
            Dim fixedH As Integer = FixedHeight(), fixedW As Integer = FixedWidth()
            Dim y As Integer = If(p.Y < fixedH, 0, -mScrollY)
            For r As Integer = 0 To RowsCount - 1
                If (r < mFixedRows) <> (p.Y < fixedH) Then y += mRows(r).Height : Continue For
                If p.Y >= y AndAlso p.Y < y + mRows(r).Height Then row = r : Exit For
                y += mRows(r).Height
            Next
            Dim x As Integer = If(p.X < fixedW, 0, -mScrollX)
            For c As Integer = 0 To ColumnsCount - 1
                If (c < mFixedColumns) <> (p.X < fixedW) Then x += mColumns(c).Width : Continue For
                If p.X >= x AndAlso p.X < x + mColumns(c).Width Then col = c : Exit For
                x += mColumns(c).Width
            Next
            If row < 0 OrElse col < 0 Then Return Position.Empty
            For c As Integer = col - 1 To 0 Step -1
                Dim cell As Cells.ICell = mCells(row, c)
                If cell IsNot Nothing AndAlso cell.ColumnSpan > col - c Then Return New Position(row, c)
            Next
            Return New Position(row, col)
        End Function
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim fixedH As Integer = FixedHeight(), fixedW As Integer = FixedWidth()
            Dim client As Rectangle = ViewRectangle()
            ' Scrolling part first, then the fixed bands over it, the fixed corner last.
            DrawPart(g, False, False, Rectangle.FromLTRB(fixedW, fixedH, client.Right, client.Bottom))
            DrawPart(g, True, False, Rectangle.FromLTRB(fixedW, 0, client.Right, fixedH))
            DrawPart(g, False, True, Rectangle.FromLTRB(0, fixedH, fixedW, client.Bottom))
            DrawPart(g, True, True, Rectangle.FromLTRB(0, 0, fixedW, fixedH))
        End Sub

        Private Sub DrawPart(ByVal g As Graphics, ByVal p_FixedRows As Boolean, ByVal p_FixedCols As Boolean, ByVal p_Clip As Rectangle)
            p_Clip.Intersect(ViewRectangle())
            If p_Clip.Width <= 0 OrElse p_Clip.Height <= 0 Then Exit Sub
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.SetClip(p_Clip)
            Dim r0 As Integer = If(p_FixedRows, 0, mFixedRows), r1 As Integer = If(p_FixedRows, mFixedRows, RowsCount) - 1
            Dim c0 As Integer = If(p_FixedCols, 0, mFixedColumns), c1 As Integer = If(p_FixedCols, mFixedColumns, ColumnsCount) - 1
            Dim y As Integer = RowTop(r0)
            For r As Integer = r0 To r1
                Dim h As Integer = mRows(r).Height
                If y + h > p_Clip.Top AndAlso y < p_Clip.Bottom Then
                    Dim x As Integer = ColumnLeft(c0)
                    Dim covered As Integer = 0
                    ' A span starting left of this part still covers its first columns.
                    For c As Integer = 0 To c0 - 1
                        Dim lc As Cells.ICell = mCells(r, c)
                        If lc IsNot Nothing Then covered = Math.Max(covered, c + lc.ColumnSpan - c0)
                    Next
                    For c As Integer = c0 To c1
                        Dim cell As Cells.ICell = mCells(r, c)
                        If covered > 0 Then
                            covered -= 1
                        ElseIf cell IsNot Nothing Then
                            Dim w As Integer = 0
                            For s As Integer = c To Math.Min(ColumnsCount, c + Math.Max(1, cell.ColumnSpan)) - 1
                                w += mColumns(s).Width
                            Next
                            Dim rect As New Rectangle(x, y, w, h)
                            If rect.IntersectsWith(p_Clip) Then DrawCell(g, cell, New Position(r, c), rect)
                            covered = Math.Max(1, cell.ColumnSpan) - 1
                        End If
                        x += mColumns(c).Width
                    Next
                End If
                y += h
            Next
            g.Restore(state)
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal p_Cell As Cells.ICell, ByVal p As Position, ByVal p_Rect As Rectangle)
            Dim vm As VisualModels.Common = p_Cell.VisualModel
            If vm Is Nothing Then vm = New VisualModels.Common
            Dim selected As Boolean = mSelection.Contains(p)
            Dim back As Color = If(selected, vm.SelectionBackColor, vm.BackColor)
            Dim fore As Color = If(selected, vm.SelectionForeColor, vm.ForeColor)
            Dim border As RectangleBorder = If(selected, vm.SelectionBorder, vm.Border)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, p_Rect)
            End Using

            Dim content As Rectangle = Rectangle.Inflate(p_Rect, -CellPadding, -CellPadding)
            If vm.Image IsNot Nothing Then
                Dim imgRect As Rectangle = Align(vm.Image.Size, content, vm.ImageAlignment)
                g.DrawImage(vm.Image, imgRect)
                If vm.AlignTextToImage Then
                    If IsLeft(vm.ImageAlignment) Then
                        content = Rectangle.FromLTRB(imgRect.Right + CellPadding, content.Top, content.Right, content.Bottom)
                    ElseIf IsRight(vm.ImageAlignment) Then
                        content = Rectangle.FromLTRB(content.Left, content.Top, imgRect.Left - CellPadding, content.Bottom)
                    End If
                End If
            End If

            Dim text As String = CellText(p_Cell, p)
            If text.Length > 0 Then
                Using sf As New StringFormat(StringFormatFlags.NoWrap), fb As New SolidBrush(fore)
                    sf.Trimming = StringTrimming.EllipsisCharacter
                    sf.Alignment = If(IsLeft(vm.TextAlignment), StringAlignment.Near, If(IsRight(vm.TextAlignment), StringAlignment.Far, StringAlignment.Center))
                    sf.LineAlignment = If(CInt(vm.TextAlignment) < 16, StringAlignment.Near, If(CInt(vm.TextAlignment) >= 256, StringAlignment.Far, StringAlignment.Center))
                    g.DrawString(text, CellFont(p_Cell), fb, content, sf)
                End Using
            End If

            If border.Right.Width > 0 Then
                Using pen As New Pen(border.Right.Color, border.Right.Width)
                    Dim xr As Single = p_Rect.Right - border.Right.Width / 2.0F
                    g.DrawLine(pen, xr, p_Rect.Top, xr, p_Rect.Bottom)
                End Using
            End If
            If border.Bottom.Width > 0 Then
                Using pen As New Pen(border.Bottom.Color, border.Bottom.Width)
                    Dim yb As Single = p_Rect.Bottom - border.Bottom.Width / 2.0F
                    g.DrawLine(pen, p_Rect.Left, yb, p_Rect.Right, yb)
                End Using
            End If
        End Sub

        Private Shared Function IsLeft(ByVal a As ContentAlignment) As Boolean
            Return (a And (ContentAlignment.TopLeft Or ContentAlignment.MiddleLeft Or ContentAlignment.BottomLeft)) <> 0
        End Function

        Private Shared Function IsRight(ByVal a As ContentAlignment) As Boolean
            Return (a And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0
        End Function

        Private Shared Function Align(ByVal sz As Size, ByVal area As Rectangle, ByVal a As ContentAlignment) As Rectangle
            Dim x As Integer = If(IsLeft(a), area.Left, If(IsRight(a), area.Right - sz.Width, area.Left + (area.Width - sz.Width) \ 2))
            Dim y As Integer = If(CInt(a) < 16, area.Top, If(CInt(a) >= 256, area.Bottom - sz.Height, area.Top + (area.Height - sz.Height) \ 2))
            Return New Rectangle(x, y, sz.Width, sz.Height)
        End Function
#End Region

#Region "Mouse, keys and tooltips"
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim p As Position = PositionAtPoint(e.Location)
            mMouse = p
            mMouseButton = e.Button
            If e.Button = MouseButtons.Left Then
                If Not Focused Then Focus()
                If Not p.IsEmpty Then
                    If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso Not mAnchor.IsEmpty Then
                        mSelection.Clear()
                        mSelection.AddRange(New Range(mAnchor, p))
                    ElseIf (ModifierKeys And Keys.Control) = Keys.Control Then
                        If mSelection.Contains(p) Then mSelection.Remove(p) Else mSelection.Add(p)
                        mAnchor = p
                    Else
                        mSelection.Clear()
                        mSelection.Add(p)
                        mAnchor = p
                    End If
                    mFocus = p
                    mDragSelecting = True
                    Invalidate()
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            Dim p As Position = PositionAtPoint(e.Location)
            If Not p.Equals(mMouse) Then
                mMouse = p
                UpdateToolTip()
                If mDragSelecting AndAlso (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso Not p.IsEmpty AndAlso Not mAnchor.IsEmpty Then
                    mSelection.Clear()
                    mSelection.AddRange(New Range(mAnchor, p))
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then mDragSelecting = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            mMouse = Position.Empty
            UpdateToolTip()
            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>A left click raises the Click event, then reaches the clicked cell's OnClick (focus cell already set).</summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If mMouseButton = MouseButtons.Left AndAlso Not mMouse.IsEmpty Then
                Dim cell As Cells.ICell = MouseCell
                If cell IsNot Nothing Then cell.OnClick(New PositionEventArgs(mMouse, cell))
            End If
        End Sub

        Private Sub UpdateToolTip()
            Dim text As String = ""
            If mGridToolTipActive Then
                Dim cell As Cells.ICell = MouseCell
                If cell IsNot Nothing AndAlso Not String.IsNullOrEmpty(cell.ToolTipText) Then text = cell.ToolTipText Else text = mGridToolTipText
            End If
            If text <> mToolTipShown Then
                mToolTipShown = text
                mToolTip.SetToolTip(Me, text)
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            ' Of all the SpecialKeys flags, only Ctrl_C is acted on here. Arrow, Tab, Enter and
            ' Ctrl+V do nothing in this stub, whereas SourceGrid2 moves the focus cell with the
            ' arrow keys and can paste with Ctrl+V when those flags are set.
            If e.Control AndAlso e.KeyCode = Keys.C AndAlso (SpecialKeys And GridSpecialKeys.Ctrl_C) = GridSpecialKeys.Ctrl_C Then
                CopySelection()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>Puts the selected range on the clipboard as text: values tab-separated, rows ending in CrLf.</summary>
        Private Sub CopySelection()
            If mSelection.Count = 0 Then Exit Sub
            Dim range As Range = mSelection.GetRange()
            Dim sb As New System.Text.StringBuilder
            For r As Integer = range.Start.Row To range.End.Row
                For c As Integer = range.Start.Column To range.End.Column
                    If c > range.Start.Column Then sb.Append(ControlChars.Tab)
                    If mSelection.Contains(New Position(r, c)) Then sb.Append(CellText(mCells(r, c), New Position(r, c)))
                Next
                sb.Append(ControlChars.CrLf)
            Next
            Clipboard.SetDataObject(sb.ToString(), True)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mToolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
#End Region

    End Class

End Namespace
