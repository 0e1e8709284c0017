' Stand-in for the SourceGrid2 grid library: the small value types, event arguments, enums and the
' row/column information that the results grids use (Position, PositionEventArgs, SortStatus,
' Range, RowInfo, ColumnInfo, FocusStyle, ContextMenuStyle, GridSpecialKeys, GridSortMode).
Namespace SourceGrid2

    ''' <summary>A cell position, row and column; Empty is (-1, -1).</summary>
    Public Structure Position
        Implements IEquatable(Of Position)
        Private ReadOnly mRow As Integer
        Private ReadOnly mColumn As Integer

        Public Shared ReadOnly Empty As New Position(-1, -1)

        Public Sub New(ByVal p_Row As Integer, ByVal p_Column As Integer)
            mRow = p_Row
            mColumn = p_Column
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return mRow
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return mColumn
            End Get
        End Property

        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return mRow < 0 OrElse mColumn < 0
            End Get
        End Property

        Public Overloads Function Equals(ByVal other As Position) As Boolean Implements IEquatable(Of Position).Equals
            Return mRow = other.mRow AndAlso mColumn = other.mColumn
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return TypeOf obj Is Position AndAlso Equals(DirectCast(obj, Position))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return (mRow * 397) Xor mColumn
        End Function
    End Structure

    ''' <summary>A rectangular block of cells from Start to End, both included.</summary>
    Public Structure Range
        Private ReadOnly mStart As Position
        Private ReadOnly mEnd As Position

        Public Sub New(ByVal p_Start As Position, ByVal p_End As Position)
            mStart = New Position(Math.Min(p_Start.Row, p_End.Row), Math.Min(p_Start.Column, p_End.Column))
            mEnd = New Position(Math.Max(p_Start.Row, p_End.Row), Math.Max(p_Start.Column, p_End.Column))
        End Sub

        Public ReadOnly Property Start As Position
            Get
                Return mStart
            End Get
        End Property

        Public ReadOnly Property [End] As Position
            Get
                Return mEnd
            End Get
        End Property
    End Structure

    Public Class PositionEventArgs
        Inherits EventArgs
        Private ReadOnly mPosition As Position
        Private ReadOnly mCell As Cells.ICellVirtual

        Public Sub New(ByVal p_Position As Position, ByVal p_Cell As Cells.ICellVirtual)
            mPosition = p_Position
            mCell = p_Cell
        End Sub

        Public ReadOnly Property Position As Position
            Get
                Return mPosition
            End Get
        End Property

        Public ReadOnly Property Cell As Cells.ICellVirtual
            Get
                Return mCell
            End Get
        End Property

        ''' <summary>The grid that holds the cell; Nothing while the cell is in no grid.</summary>
        Public ReadOnly Property Grid As Grid
            Get
                Dim c As Cells.ICell = TryCast(mCell, Cells.ICell)
                If c Is Nothing Then Return Nothing
                Return c.Grid
            End Get
        End Property
    End Class

    Public Enum GridSortMode
        None = 0
    End Enum

    Public Structure SortStatus
        Private ReadOnly mMode As GridSortMode

        Public Sub New(ByVal p_Mode As GridSortMode, ByVal p_EnableSort As Boolean)
            mMode = p_Mode
        End Sub

        Public ReadOnly Property Mode As GridSortMode
            Get
                Return mMode
            End Get
        End Property
    End Structure

    Public Enum FocusStyle
        None = 0
    End Enum

    Public Enum ContextMenuStyle
        None = 0
    End Enum

    <Flags()> Public Enum GridSpecialKeys
        None = 0
        Ctrl_C = 1
        Ctrl_V = 2
        Ctrl_X = 4
        Delete = 8
        Arrows = 16
        Tab = 32
        PageDownUp = 64
        Enter = 128
        Escape = 256
        [Default] = 511
    End Enum

    ''' <summary>A grid row: its index, height and top edge in the grid's client coordinates.</summary>
    Public Class RowInfo
        Private ReadOnly mGrid As Grid
        Private ReadOnly mIndex As Integer
        Private mHeight As Integer

        Friend Sub New(ByVal p_Grid As Grid, ByVal p_Index As Integer, ByVal p_Height As Integer)
            mGrid = p_Grid
            mIndex = p_Index
            mHeight = p_Height
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public Property Height As Integer
            Get
                Return mHeight + Stretch
            End Get
            Set(ByVal value As Integer)
                mHeight = value
                mGrid.LayoutChanged()
            End Set
        End Property

        ''' <summary>Top edge, scroll included for rows that are not fixed.</summary>
        Public ReadOnly Property Top As Integer
            Get
                Return mGrid.RowTop(mIndex)
            End Get
        End Property

        ''' <summary>Extra size given by the grid's auto-stretch; not part of the size set by callers.</summary>
        Friend Stretch As Integer

        Friend ReadOnly Property BaseHeight As Integer
            Get
                Return mHeight
            End Get
        End Property

        Friend Sub Grow(ByVal p_Height As Integer)
            If p_Height > mHeight Then mHeight = p_Height
        End Sub
    End Class

    ''' <summary>A grid column: its index, width and left edge in the grid's client coordinates.</summary>
    Public Class ColumnInfo
        Private ReadOnly mGrid As Grid
        Private ReadOnly mIndex As Integer
        Private mWidth As Integer

        Friend Sub New(ByVal p_Grid As Grid, ByVal p_Index As Integer, ByVal p_Width As Integer)
            mGrid = p_Grid
            mIndex = p_Index
            mWidth = p_Width
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public Property Width As Integer
            Get
                Return mWidth + Stretch
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                mGrid.LayoutChanged()
            End Set
        End Property

        ''' <summary>Left edge, scroll included for columns that are not fixed.</summary>
        Public ReadOnly Property Left As Integer
            Get
                Return mGrid.ColumnLeft(mIndex)
            End Get
        End Property

        ''' <summary>Extra size given by the grid's auto-stretch; not part of the size set by callers.</summary>
        Friend Stretch As Integer

        Friend ReadOnly Property BaseWidth As Integer
            Get
                Return mWidth
            End Get
        End Property

        Friend Sub Grow(ByVal p_Width As Integer)
            If p_Width > mWidth Then mWidth = p_Width
        End Sub
    End Class

End Namespace
