' Stand-in for the SourceGrid2 grid library: a grid's selection (SourceGrid2.Selection), the set of
' selected cell positions, with the queries the results grids make of it.
Imports System.Linq

Namespace SourceGrid2

    Public Class Selection
        Private ReadOnly mGrid As Grid
        Private ReadOnly mPositions As New HashSet(Of Position)

        Friend Sub New(ByVal p_Grid As Grid)
            mGrid = p_Grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mPositions.Count
            End Get
        End Property

        Public Function Contains(ByVal p As Position) As Boolean
            Return mPositions.Contains(p)
        End Function

        Public Sub Add(ByVal p As Position)
            If p.IsEmpty Then Exit Sub
            If mPositions.Add(p) Then mGrid.Invalidate()
        End Sub

        Public Sub Remove(ByVal p As Position)
            If mPositions.Remove(p) Then mGrid.Invalidate()
        End Sub

        Public Sub Clear()
            If mPositions.Count = 0 Then Exit Sub
            mPositions.Clear()
            mGrid.Invalidate()
        End Sub

        ''' <summary>Adds every position of the range that lies inside the grid.</summary>
        Public Sub AddRange(ByVal p_Range As Range)
            For r As Integer = Math.Max(0, p_Range.Start.Row) To Math.Min(mGrid.RowsCount - 1, p_Range.End.Row)
                For c As Integer = Math.Max(0, p_Range.Start.Column) To Math.Min(mGrid.ColumnsCount - 1, p_Range.End.Column)
                    mPositions.Add(New Position(r, c))
                Next
            Next
            mGrid.Invalidate()
        End Sub

        Public Function ContainsColumn(ByVal p_Column As Integer) As Boolean
            Return mPositions.Any(Function(p) p.Column = p_Column)
        End Function

        Public Function ContainsRow(ByVal p_Row As Integer) As Boolean
            Return mPositions.Any(Function(p) p.Row = p_Row)
        End Function

        ''' <summary>A copy of the selected positions, so the caller may remove while walking it.</summary>
        Public Function GetCellsPositions() As Position()
            Return mPositions.ToArray()
        End Function

        ''' <summary>The cells at the selected positions, in row then column order; blank positions are left out.</summary>
        Public Function GetCells() As Cells.ICell()
            Dim result As New List(Of Cells.ICell)
            For Each p As Position In Sorted()
                Dim c As Cells.ICell = mGrid.GetCell(p.Row, p.Column)
                If c IsNot Nothing Then result.Add(c)
            Next
            Return result.ToArray()
        End Function

        ''' <summary>The columns that hold a selected cell, left to right.</summary>
        Public ReadOnly Property SelectedColumns As ColumnInfo()
            Get
                Dim result As New List(Of ColumnInfo)
                For c As Integer = 0 To mGrid.ColumnsCount - 1
                    If ContainsColumn(c) Then result.Add(mGrid.Columns(c))
                Next
                Return result.ToArray()
            End Get
        End Property

        ''' <summary>The rows that hold a selected cell, top to bottom.</summary>
        Public ReadOnly Property SelectedRows As RowInfo()
            Get
                Dim result As New List(Of RowInfo)
                For r As Integer = 0 To mGrid.RowsCount - 1
                    If ContainsRow(r) Then result.Add(mGrid.Rows(r))
                Next
                Return result.ToArray()
            End Get
        End Property

        ''' <summary>The smallest range holding every selected position (Empty positions when nothing is selected).</summary>
        Public Function GetRange() As Range
            If mPositions.Count = 0 Then Return New Range(Position.Empty, Position.Empty)
            Dim r0 As Integer = Integer.MaxValue, c0 As Integer = Integer.MaxValue, r1 As Integer = -1, c1 As Integer = -1
            For Each p As Position In mPositions
                r0 = Math.Min(r0, p.Row) : c0 = Math.Min(c0, p.Column)
                r1 = Math.Max(r1, p.Row) : c1 = Math.Max(c1, p.Column)
            Next
            Return New Range(New Position(r0, c0), New Position(r1, c1))
        End Function

        Private Function Sorted() As List(Of Position)
            Dim list As New List(Of Position)(mPositions)
            list.Sort(Function(a, b) If(a.Row <> b.Row, a.Row.CompareTo(b.Row), a.Column.CompareTo(b.Column)))
            Return list
        End Function

        ''' <summary>Drops positions outside the grid after a resize.</summary>
        Friend Sub Trim()
            mPositions.RemoveWhere(Function(p) p.Row >= mGrid.RowsCount OrElse p.Column >= mGrid.ColumnsCount)
        End Sub
    End Class

End Namespace
