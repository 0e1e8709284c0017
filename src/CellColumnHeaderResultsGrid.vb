' Cell types for the header cells of a SourceGrid2 results grid. The column header cell stores two
' strings, CBText and AxisText, which ResultsGrid reads when it puts a selection on the clipboard.
' It can also be marked as not selectable, so that clicking it strips its column out of the grid's
' selection instead of running the base click handling. The top-left header cell selects the whole
' grid on click. Both types report no sort state and raise the value-changed event after each
' SetValue.
Option Strict Off
Option Explicit On
Imports SourceGrid2

Class CellColHeaderResultsGrid
    Inherits SourceGrid2.Cells.Real.ColumnHeader
    Private mCBText As String
    Private mAxisText As String
    ''' <summary>
    ''' Defaults to True, so a header uses the base click handling until a caller turns selection
    ''' off.
    ''' </summary>
    Private mIsSelectable As Boolean = True

    Public Property CBText() As String
        Get
            Return mCBText
        End Get
        Set(ByVal Value As String)
            mCBText = Value
        End Set
    End Property

    Public Property AxisText() As String
        Get
            Return mAxisText
        End Get
        Set(ByVal Value As String)
            mAxisText = Value
        End Set
    End Property

    Public Property IsSelectable() As Boolean
        Get
            Return mIsSelectable
        End Get
        Set(ByVal Value As Boolean)
            mIsSelectable = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the value constructor, this one leaves VisualModel and EnableEdit at the base
    ''' defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal value As Object)
        MyBase.New()
        Me.Value = value
        Me.VisualModel = Utilities.cellVisuals
        Me.EnableEdit = False
    End Sub

    Public Overrides Function GetValue(ByVal p_Position As SourceGrid2.Position) As Object
        Return MyBase.GetValue(p_Position)
    End Function

    Public Overrides Sub SetValue(ByVal p_Position As SourceGrid2.Position, ByVal p_Value As Object)
        MyBase.SetValue(p_Position, p_Value)
        ' The event is raised only after the base has stored the value, and GetValue reads from
        ' the base, so handlers see the new value.
        OnValueChanged(New PositionEventArgs(p_Position, Me))
    End Sub

    ''' <summary>
    ''' Returns mode None with ascending False for every position, whatever has been clicked.
    ''' </summary>
    Public Overrides Function GetSortStatus(ByVal p_Position As SourceGrid2.Position) As SourceGrid2.SortStatus

        Return New SourceGrid2.SortStatus(SourceGrid2.GridSortMode.None, False)

    End Function

    Public Overrides Sub OnClick(ByVal e As SourceGrid2.PositionEventArgs)

        ' A selectable header keeps the base click behaviour. Otherwise any selection already
        ' inside this column is taken away.
        If IsSelectable Then
            MyBase.OnClick(e)
        Else
            Dim iColIndex As Integer = e.Position.Column
            Dim selColumn As SourceGrid2.Selection = CType(e.Grid, Grid).Selection

            ' The clicked header position is dropped first, then every remaining selected position
            ' in the same column, so selections in other columns are left intact.
            If selColumn.ContainsColumn(iColIndex) = True Then
                selColumn.Remove(e.Position)
            End If

            Dim selPosition As Position
            For Each selPosition In selColumn.GetCellsPositions
                If selPosition.Column = iColIndex Then
                    selColumn.Remove(selPosition)
                End If
            Next selPosition


        End If

    End Sub

    '------------------------------------------------------------------------
    ' Cell Type - CellColTLHeaderResultsGrid
    '------------------------------------------------------------------------
End Class
''' <summary>
'''  CellColTLHeaderResultsGrid
''' </summary>
''' <remarks></remarks>
Class CellColTLHeaderResultsGrid
    Inherits SourceGrid2.Cells.Real.ColumnHeader

    ''' <summary>
    ''' Both constructors give the top-left header the shared cell visuals and make it read-only.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.VisualModel = Utilities.cellVisuals
        Me.EnableEdit = False
    End Sub

    Public Sub New(ByVal value As Object)
        MyBase.New()
        Me.Value = value
        Me.VisualModel = Utilities.cellVisuals
        Me.EnableEdit = False
    End Sub

    Public Overrides Function GetValue(ByVal p_Position As SourceGrid2.Position) As Object
        Return MyBase.GetValue(p_Position)
    End Function

    Public Overrides Sub SetValue(ByVal p_Position As SourceGrid2.Position, ByVal p_Value As Object)
        MyBase.SetValue(p_Position, p_Value)
        OnValueChanged(New PositionEventArgs(p_Position, Me))
    End Sub

    Public Overrides Function GetSortStatus(ByVal p_Position As SourceGrid2.Position) As SourceGrid2.SortStatus

        Return New SourceGrid2.SortStatus(SourceGrid2.GridSortMode.None, False)

    End Function

    Public Overrides Sub OnClick(ByVal e As SourceGrid2.PositionEventArgs)

        ' Selects every cell by adding the grid's complete range, the same as the grid's Select
        ' All menu item; the base click handling is not called.
        MyBase.Grid.Selection.AddRange(MyBase.Grid.CompleteRange)

    End Sub
End Class
