' Stand-in for the SourceGrid2 grid library: the cell interfaces (Cells.ICellVirtual, Cells.ICell)
' and the real cells a grid holds (Cells.Real.Cell, ColumnHeader, RowHeader). A cell keeps its own
' value; the grid draws what GetValue returns and passes clicks to OnClick.
Namespace SourceGrid2.Cells

    ''' <summary>What the grid asks of any cell: its value at a position and its look.</summary>
    Public Interface ICellVirtual
        Function GetValue(ByVal p_Position As Position) As Object
        Sub SetValue(ByVal p_Position As Position, ByVal p_Value As Object)
        Property VisualModel As VisualModels.Common
        Property EnableEdit As Boolean
        Sub OnClick(ByVal e As PositionEventArgs)
    End Interface

    ''' <summary>A cell that sits at one place of one grid.</summary>
    Public Interface ICell
        Inherits ICellVirtual
        Property Value As Object
        Property Tag As Object
        Property ToolTipText As String
        Property ColumnSpan As Integer
        Property [Select] As Boolean
        ReadOnly Property Row As Integer
        ReadOnly Property Column As Integer
        ReadOnly Property Grid As Grid
        Sub BindToGrid(ByVal p_Grid As Grid, ByVal p_Position As Position)
        Sub UnBindToGrid()
    End Interface

End Namespace

Namespace SourceGrid2.Cells.Real

    Public Class Cell
        Implements ICell

        Private Shared ReadOnly mDefaultModel As New VisualModels.Common

        Private mValue As Object
        Private mVisualModel As VisualModels.Common
        Private mEnableEdit As Boolean = True
        Private mTag As Object
        Private mToolTipText As String = ""
        Private mColumnSpan As Integer = 1
        Private mGrid As Grid
        Private mPosition As Position = Position.Empty

        Public Sub New()
            mVisualModel = DefaultModel()
        End Sub

        Public Sub New(ByVal p_Value As Object)
            Me.New()
            Me.Value = p_Value
        End Sub

        ''' <summary>The look a new cell of this kind starts with.</summary>
        Protected Overridable Function DefaultModel() As VisualModels.Common
            Return mDefaultModel
        End Function

        ''' <summary>The stored value. Reading does not go through GetValue; writing goes through SetValue.</summary>
        Public Property Value As Object Implements ICell.Value
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                SetValue(mPosition, value)
            End Set
        End Property

        Public Overridable Function GetValue(ByVal p_Position As Position) As Object Implements ICellVirtual.GetValue
            Return mValue
        End Function

        Public Overridable Sub SetValue(ByVal p_Position As Position, ByVal p_Value As Object) Implements ICellVirtual.SetValue
            mValue = p_Value
            If mGrid IsNot Nothing Then mGrid.CellChanged(Me)
        End Sub

        Protected Overridable Sub OnValueChanged(ByVal e As PositionEventArgs)
        End Sub

        ''' <summary>Called by the grid after a left click on the cell, once the focus cell is set.</summary>
        Public Overridable Sub OnClick(ByVal e As PositionEventArgs) Implements ICellVirtual.OnClick
        End Sub

        Public Property VisualModel As VisualModels.Common Implements ICellVirtual.VisualModel
            Get
                Return mVisualModel
            End Get
            Set(ByVal value As VisualModels.Common)
                mVisualModel = value
                If mGrid IsNot Nothing Then mGrid.CellChanged(Me)
            End Set
        End Property

        Public Property EnableEdit As Boolean Implements ICellVirtual.EnableEdit
            Get
                Return mEnableEdit
            End Get
            Set(ByVal value As Boolean)
                mEnableEdit = value
            End Set
        End Property

        Public Property Tag As Object Implements ICell.Tag
            Get
                Return mTag
            End Get
            Set(ByVal value As Object)
                mTag = value
            End Set
        End Property

        Public Property ToolTipText As String Implements ICell.ToolTipText
            Get
                Return mToolTipText
            End Get
            Set(ByVal value As String)
                mToolTipText = value
            End Set
        End Property

        ''' <summary>How many columns the cell covers, from its own to the right.</summary>
        Public Property ColumnSpan As Integer Implements ICell.ColumnSpan
            Get
                Return mColumnSpan
            End Get
            Set(ByVal value As Integer)
                mColumnSpan = Math.Max(1, value)
                If mGrid IsNot Nothing Then mGrid.CellChanged(Me)
            End Set
        End Property

        ''' <summary>Whether the cell is in its grid's selection.</summary>
        Public Property [Select] As Boolean Implements ICell.Select
            Get
                Return mGrid IsNot Nothing AndAlso mGrid.Selection.Contains(mPosition)
            End Get
            Set(ByVal value As Boolean)
                If mGrid Is Nothing Then Exit Property
                If value Then
                    mGrid.Selection.Add(mPosition)
                Else
                    mGrid.Selection.Remove(mPosition)
                End If
            End Set
        End Property

        Public ReadOnly Property Row As Integer Implements ICell.Row
            Get
                Return mPosition.Row
            End Get
        End Property

        Public ReadOnly Property Column As Integer Implements ICell.Column
            Get
                Return mPosition.Column
            End Get
        End Property

        Public ReadOnly Property Grid As Grid Implements ICell.Grid
            Get
                Return mGrid
            End Get
        End Property

        Public Sub BindToGrid(ByVal p_Grid As Grid, ByVal p_Position As Position) Implements ICell.BindToGrid
            mGrid = p_Grid
            mPosition = p_Position
        End Sub

        Public Sub UnBindToGrid() Implements ICell.UnBindToGrid
            mGrid = Nothing
            mPosition = Position.Empty
        End Sub
    End Class

    ''' <summary>A header cell over a column; a click selects the whole column.</summary>
    Public Class ColumnHeader
        Inherits Cell

        Private Shared ReadOnly mHeaderModel As VisualModels.Common = VisualModels.Common.NewHeader()

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal p_Value As Object)
            MyBase.New(p_Value)
        End Sub

        Protected Overrides Function DefaultModel() As VisualModels.Common
            Return mHeaderModel
        End Function

        Public Overridable Function GetSortStatus(ByVal p_Position As Position) As SortStatus
            Return New SortStatus(GridSortMode.None, False)
        End Function

        Public Overrides Sub OnClick(ByVal e As PositionEventArgs)
            MyBase.OnClick(e)
            Dim g As Grid = e.Grid
            If g Is Nothing OrElse g.RowsCount = 0 Then Exit Sub
            g.Selection.Clear()
            g.Selection.AddRange(New Range(New Position(0, e.Position.Column), New Position(g.RowsCount - 1, e.Position.Column)))
        End Sub
    End Class

    ''' <summary>A header cell before a row; a click selects the whole row.</summary>
    Public Class RowHeader
        Inherits Cell

        Private Shared ReadOnly mHeaderModel As VisualModels.Common = VisualModels.Common.NewHeader()

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal p_Value As Object)
            MyBase.New(p_Value)
        End Sub

        Protected Overrides Function DefaultModel() As VisualModels.Common
            Return mHeaderModel
        End Function

        Public Overrides Sub OnClick(ByVal e As PositionEventArgs)
            MyBase.OnClick(e)
            Dim g As Grid = e.Grid
            If g Is Nothing OrElse g.ColumnsCount = 0 Then Exit Sub
            g.Selection.Clear()
            g.Selection.AddRange(New Range(New Position(e.Position.Row, 0), New Position(e.Position.Row, g.ColumnsCount - 1)))
        End Sub
    End Class

End Namespace
