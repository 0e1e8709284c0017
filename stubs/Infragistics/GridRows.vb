' Stand-in for the row and cell part of Infragistics.Win.UltraWinGrid: UltraGridRow, UltraGridCell,
' the Rows / Cells / Selected collections and their enumerators. A row stands for one DataRow of
' the bound view; a cell's Value reads and writes that DataRow.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Class UltraGridRow
        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mDataRow As DataRow
        Private ReadOnly mCells As CellsCollection
        Friend mIndex As Integer = -1
        Private mActivation As Activation
        Private mAppearance As New Infragistics.Win.Appearance()

        Friend Sub New(grid As UltraGrid, dataRow As DataRow)
            mGrid = grid
            mDataRow = dataRow
            mCells = New CellsCollection(Me)
            mAppearance.Changed = AddressOf grid.InvalidateLater
        End Sub

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return mGrid
            End Get
        End Property

        ''' <summary>The bound DataRow; Nothing for the add-row.</summary>
        Friend ReadOnly Property DataRow As DataRow
            Get
                Return mDataRow
            End Get
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                Return mCells
            End Get
        End Property

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return mGrid.DisplayLayout.Bands(0)
            End Get
        End Property

        ''' <summary>Position in the bound view (the table's order); the add-row comes after the last row.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public ReadOnly Property VisibleIndex As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public ReadOnly Property IsAddRow As Boolean
            Get
                Return mDataRow Is Nothing
            End Get
        End Property

        Public ReadOnly Property IsUnmodifiedTemplateAddRow As Boolean
            Get
                Return mDataRow Is Nothing
            End Get
        End Property

        Public Property Activation As Activation
            Get
                Return mActivation
            End Get
            Set(value As Activation)
                mActivation = value
                mGrid.InvalidateLater()
            End Set
        End Property

        Public Property Appearance As Infragistics.Win.Appearance
            Get
                Return mAppearance
            End Get
            Set(value As Infragistics.Win.Appearance)
                mAppearance = mGrid.Watched(value)
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Dim r = mGrid.DgvRow(Me)
                Return r IsNot Nothing AndAlso r.Selected
            End Get
            Set(value As Boolean)
                Dim r = mGrid.DgvRow(Me)
                If r IsNot Nothing Then r.Selected = value
            End Set
        End Property

        Public Property Hidden As Boolean
        Public Property Tag As Object

        Public Sub Activate()
            mGrid.ActiveRow = Me
        End Sub

        Public Function Delete() As Boolean
            Return Delete(True)
        End Function

        Public Function Delete(displayPrompt As Boolean) As Boolean
            Return mGrid.DeleteRows(New List(Of UltraGridRow) From {Me}, displayPrompt)
        End Function

        ''' <summary>Commits a pending edit in this row.</summary>
        Public Function Update() As Boolean
            mGrid.UpdateData()
            Return True
        End Function

        Public Sub Refresh()
            mGrid.InvalidateLater()
        End Sub
    End Class

    Public Class UltraGridCell
        Private ReadOnly mRow As UltraGridRow
        Private ReadOnly mColumn As UltraGridColumn
        Private mActivation As Activation
        Private mAppearance As Infragistics.Win.Appearance
        Private mStyle As ColumnStyle
        Private mValueList As ValueList

        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            mRow = row
            mColumn = column
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return mRow
            End Get
        End Property

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return mColumn
            End Get
        End Property

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return mColumn.Band
            End Get
        End Property

        ''' <summary>The bound DataRow's value (DBNull when empty). Setting it writes the DataRow.</summary>
        Public Property Value As Object
            Get
                Dim dr = mRow.DataRow
                If dr Is Nothing Then Return DBNull.Value
                If dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached Then Return DBNull.Value
                Return dr(mColumn.Key)
            End Get
            Set(value As Object)
                mRow.Grid.WriteCell(Me, value)
            End Set
        End Property

        ''' <summary>The editor's text while the cell is being edited, else the shown text.</summary>
        Public ReadOnly Property Text As String
            Get
                Return mRow.Grid.CellText(Me)
            End Get
        End Property

        Public ReadOnly Property OriginalValue As Object
            Get
                Return mRow.Grid.CellOriginalValue(Me)
            End Get
        End Property

        Public Property Activation As Activation
            Get
                Return mActivation
            End Get
            Set(value As Activation)
                mActivation = value
                mRow.Grid.InvalidateLater()
            End Set
        End Property

        ''' <summary>The strictest of the cell's, row's and column's activation.</summary>
        Friend ReadOnly Property ActivationResolved As Activation
            Get
                Return CType(Math.Max(CInt(mActivation), Math.Max(CInt(mRow.Activation), CInt(mColumn.CellActivation))), Activation)
            End Get
        End Property

        Public Property Appearance As Infragistics.Win.Appearance
            Get
                If mAppearance Is Nothing Then
                    mAppearance = New Infragistics.Win.Appearance()
                    mAppearance.Changed = AddressOf mRow.Grid.InvalidateLater
                End If
                Return mAppearance
            End Get
            Set(value As Infragistics.Win.Appearance)
                mAppearance = mRow.Grid.Watched(value)
            End Set
        End Property

        Friend ReadOnly Property AppearanceIfSet As Infragistics.Win.Appearance
            Get
                Return mAppearance
            End Get
        End Property

        Public Property Style As ColumnStyle
            Get
                Return mStyle
            End Get
            Set(value As ColumnStyle)
                mStyle = value
                mRow.Grid.InvalidateLater()
            End Set
        End Property

        ''' <summary>The cell's style, else the column's; a cell with a value list and no style is a drop-down.</summary>
        Public ReadOnly Property StyleResolved As ColumnStyle
            Get
                If mStyle <> ColumnStyle.Default Then Return mStyle
                If mColumn.Style <> ColumnStyle.Default Then Return mColumn.Style
                If ValueListResolved IsNot Nothing Then Return ColumnStyle.DropDown
                If mColumn.DataType Is GetType(Boolean) Then Return ColumnStyle.CheckBox
                Return ColumnStyle.Edit
            End Get
        End Property

        Public Property ValueList As ValueList
            Get
                Return mValueList
            End Get
            Set(value As ValueList)
                mValueList = value
                mRow.Grid.InvalidateLater()
            End Set
        End Property

        Friend ReadOnly Property ValueListResolved As ValueList
            Get
                Return If(mValueList, mColumn.ValueList)
            End Get
        End Property

        Public ReadOnly Property CanEnterEditMode As Boolean
            Get
                Return ActivationResolved = Activation.AllowEdit AndAlso Not mColumn.Hidden _
                    AndAlso mRow.Grid.DisplayLayout.Override.AllowUpdate <> DefaultableBoolean.False
            End Get
        End Property

        Public ReadOnly Property IsInEditMode As Boolean
            Get
                Return mRow.Grid.IsEditing(Me)
            End Get
        End Property

        ''' <summary>Whether this is the active cell; setting False ends its edit and leaves no cell active.</summary>
        Public Property Activated As Boolean
            Get
                Return Me Is mRow.Grid.ActiveCell
            End Get
            Set(value As Boolean)
                If value Then
                    Activate()
                ElseIf Activated Then
                    mRow.Grid.UpdateData()
                    mRow.Grid.ActiveCell = Nothing
                End If
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Dim c = mRow.Grid.DgvCell(Me)
                Return c IsNot Nothing AndAlso c.Selected
            End Get
            Set(value As Boolean)
                Dim c = mRow.Grid.DgvCell(Me)
                If c IsNot Nothing Then c.Selected = value
            End Set
        End Property

        Public Property Tag As Object

        Public Sub Activate()
            mRow.Grid.ActiveCell = Me
        End Sub

        ''' <summary>Puts the editor back to the value the cell had when editing began.</summary>
        Public Sub CancelUpdate()
            mRow.Grid.CancelCellEdit(Me)
        End Sub

        Public Sub SetValue(value As Object, storeInUndoStatus As Boolean)
            Me.Value = value
        End Sub

        Public Sub Refresh()
            mRow.Grid.InvalidateLater()
        End Sub
    End Class

    Public Class RowsCollection
        Implements IEnumerable

        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mFixed As FixedRowsCollection

        Friend Sub New(grid As UltraGrid)
            mGrid = grid
            mFixed = New FixedRowsCollection(grid)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mGrid.DataRowList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return mGrid.DataRowList(index)
            End Get
        End Property

        Public ReadOnly Property FixedRows As FixedRowsCollection
            Get
                Return mFixed
            End Get
        End Property

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return mGrid.DisplayLayout.Bands(0)
            End Get
        End Property

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(New List(Of UltraGridRow)(mGrid.DataRowList))
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Rows kept at the top while scrolling (DataGridView frozen rows).</summary>
    Public Class FixedRowsCollection
        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mList As New List(Of UltraGridRow)

        Friend Sub New(grid As UltraGrid)
            mGrid = grid
        End Sub

        Public Sub Add(row As UltraGridRow)
            If Not mList.Contains(row) Then mList.Add(row)
            mGrid.ApplyFixedRows()
        End Sub

        Public Function Contains(row As UltraGridRow) As Boolean
            Return mList.Contains(row)
        End Function

        Public Sub Clear()
            mList.Clear()
            mGrid.ApplyFixedRows()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Friend ReadOnly Property List As List(Of UltraGridRow)
            Get
                Return mList
            End Get
        End Property
    End Class

    Public Class CellsCollection
        Implements IEnumerable

        Private ReadOnly mRow As UltraGridRow
        Private ReadOnly mCells As New Dictionary(Of UltraGridColumn, UltraGridCell)

        Friend Sub New(row As UltraGridRow)
            mRow = row
        End Sub

        Default Public ReadOnly Property Item(column As UltraGridColumn) As UltraGridCell
            Get
                Dim c As UltraGridCell = Nothing
                If Not mCells.TryGetValue(column, c) Then
                    c = New UltraGridCell(mRow, column)
                    mCells(column) = c
                End If
                Return c
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return Item(mRow.Band.Columns(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return Item(mRow.Band.Columns(key))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mRow.Band.Columns.Count
            End Get
        End Property

        Public Function GetEnumerator() As CellEnumerator
            Dim list As New List(Of UltraGridCell)
            For Each col As UltraGridColumn In mRow.Band.Columns
                list.Add(Item(col))
            Next
            Return New CellEnumerator(list)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Enumerator over a snapshot list, typed as src declares its enumerator variables.</summary>
    Public MustInherit Class ListEnumerator(Of T)
        Implements IEnumerator

        Private ReadOnly mList As IList(Of T)
        Private mPos As Integer = -1

        Friend Sub New(list As IList(Of T))
            mList = list
        End Sub

        Public ReadOnly Property Current As T
            Get
                Return mList(mPos)
            End Get
        End Property

        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            mPos += 1
            Return mPos < mList.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            mPos = -1
        End Sub
    End Class

    Public Class RowEnumerator
        Inherits ListEnumerator(Of UltraGridRow)

        Friend Sub New(list As IList(Of UltraGridRow))
            MyBase.New(list)
        End Sub
    End Class

    Public Class CellEnumerator
        Inherits ListEnumerator(Of UltraGridCell)

        Friend Sub New(list As IList(Of UltraGridCell))
            MyBase.New(list)
        End Sub
    End Class

    Public Class ColumnEnumerator
        Inherits ListEnumerator(Of UltraGridColumn)

        Friend Sub New(list As IList(Of UltraGridColumn))
            MyBase.New(list)
        End Sub
    End Class

    Public Class ColumnHeaderEnumerator
        Inherits ListEnumerator(Of ColumnHeader)

        Friend Sub New(list As IList(Of ColumnHeader))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>A read-only snapshot list with Clear, as the Selected collections are used.</summary>
    Public MustInherit Class SelectedListBase(Of T)
        Implements IEnumerable

        Protected ReadOnly Grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            Me.Grid = grid
        End Sub

        Protected MustOverride Function Items() As List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Items()(index)
            End Get
        End Property

        Public MustOverride Sub Clear()

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class SelectedRowsCollection
        Inherits SelectedListBase(Of UltraGridRow)

        Friend Sub New(grid As UltraGrid)
            MyBase.New(grid)
        End Sub

        Protected Overrides Function Items() As List(Of UltraGridRow)
            Return Grid.SelectedRowList()
        End Function

        Public Overrides Sub Clear()
            For Each r In Items()
                r.Selected = False
            Next
        End Sub

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(Items())
        End Function
    End Class

    Public Class SelectedColsCollection
        Inherits SelectedListBase(Of ColumnHeader)

        Friend Sub New(grid As UltraGrid)
            MyBase.New(grid)
        End Sub

        Protected Overrides Function Items() As List(Of ColumnHeader)
            Return New List(Of ColumnHeader)(Grid.SelectedHeaders)
        End Function

        Public Overrides Sub Clear()
            Grid.SelectedHeaders.Clear()
        End Sub

        Public Function GetEnumerator() As ColumnHeaderEnumerator
            Return New ColumnHeaderEnumerator(Items())
        End Function
    End Class

    Public Class SelectedCellsCollection
        Inherits SelectedListBase(Of UltraGridCell)

        Friend Sub New(grid As UltraGrid)
            MyBase.New(grid)
        End Sub

        Protected Overrides Function Items() As List(Of UltraGridCell)
            Return Grid.SelectedCellList()
        End Function

        Public Overrides Sub Clear()
            For Each c In Items()
                c.Selected = False
            Next
        End Sub

        Public Function GetEnumerator() As CellEnumerator
            Return New CellEnumerator(Items())
        End Function
    End Class

    ''' <summary>The grid's selection: whole rows, whole columns (by header) and single cells.</summary>
    Public Class Selected
        Friend Sub New(grid As UltraGrid)
            Rows = New SelectedRowsCollection(grid)
            Columns = New SelectedColsCollection(grid)
            Cells = New SelectedCellsCollection(grid)
        End Sub

        Public ReadOnly Property Rows As SelectedRowsCollection
        Public ReadOnly Property Columns As SelectedColsCollection
        Public ReadOnly Property Cells As SelectedCellsCollection
    End Class

End Namespace
