' Stand-in for the layout part of Infragistics.Win.UltraWinGrid: UltraGridLayout (DisplayLayout),
' UltraGridOverride, the band with its columns and headers, summaries, scroll region and the
' static Resources.Customizer. Settings are stored; the grid (UltraGrid.vb) reads them when it
' draws and edits.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Class UltraGridLayout
        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mBands As BandsCollection
        Private ReadOnly mOverride As UltraGridOverride
        Private ReadOnly mValueLists As New ValueListsCollection()
        Private mAutoFitStyle As AutoFitStyle = AutoFitStyle.None
        Private mAppearance As New Infragistics.Win.Appearance()

        Friend Sub New(grid As UltraGrid)
            mGrid = grid
            mBands = New BandsCollection(New UltraGridBand(grid, Me))
            mOverride = New UltraGridOverride(grid)
            mAppearance.Changed = AddressOf grid.InvalidateLater
        End Sub

        Public ReadOnly Property Grid As UltraGrid
            Get
                Return mGrid
            End Get
        End Property

        Public ReadOnly Property Bands As BandsCollection
            Get
                Return mBands
            End Get
        End Property

        Public ReadOnly Property Override As UltraGridOverride
            Get
                Return mOverride
            End Get
        End Property

        Public ReadOnly Property ValueLists As ValueListsCollection
            Get
                Return mValueLists
            End Get
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return mGrid.Rows
            End Get
        End Property

        Public Property AutoFitStyle As AutoFitStyle
            Get
                Return mAutoFitStyle
            End Get
            Set(value As AutoFitStyle)
                mAutoFitStyle = value
                mGrid.ApplyLayout()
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

        Public Property UseFixedHeaders As Boolean
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property ViewStyleBand As ViewStyleBand
    End Class

    Public Class GroupByBox
        Public Property Appearance As New Infragistics.Win.Appearance()
        Public Property BandLabelAppearance As New Infragistics.Win.Appearance()
        Public Property PromptAppearance As New Infragistics.Win.Appearance()
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Hidden As Boolean
        Public Property Prompt As String
    End Class

    Public Class UltraGridOverride
        Private ReadOnly mGrid As UltraGrid
        Private mAllowAddNew As AllowAddNew
        Private mRowSelectors As DefaultableBoolean
        Private mCellAppearance As New Infragistics.Win.Appearance()
        Private mRowAppearance As New Infragistics.Win.Appearance()

        Friend Sub New(grid As UltraGrid)
            mGrid = grid
            mCellAppearance.Changed = AddressOf grid.InvalidateLater
            mRowAppearance.Changed = AddressOf grid.InvalidateLater
        End Sub

        Public Property AllowAddNew As AllowAddNew
            Get
                Return mAllowAddNew
            End Get
            Set(value As AllowAddNew)
                mAllowAddNew = value
                mGrid.SyncRowCount()
            End Set
        End Property

        Public Property RowSelectors As DefaultableBoolean
            Get
                Return mRowSelectors
            End Get
            Set(value As DefaultableBoolean)
                mRowSelectors = value
                mGrid.ApplyLayout()
            End Set
        End Property

        Public Property CellAppearance As Infragistics.Win.Appearance
            Get
                Return mCellAppearance
            End Get
            Set(value As Infragistics.Win.Appearance)
                mCellAppearance = mGrid.Watched(value)
            End Set
        End Property

        Public Property RowAppearance As Infragistics.Win.Appearance
            Get
                Return mRowAppearance
            End Get
            Set(value As Infragistics.Win.Appearance)
                mRowAppearance = mGrid.Watched(value)
            End Set
        End Property

        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowMultiCellOperations As AllowMultiCellOperation
        Public Property CellClickAction As CellClickAction
        Public Property HeaderClickAction As HeaderClickAction
        Public Property FixedHeaderIndicator As FixedHeaderIndicator
        Public Property RowSelectorHeaderStyle As RowSelectorHeaderStyle
        Public Property RowSelectorHeaderAppearance As New Infragistics.Win.Appearance()
        Public Property HeaderAppearance As New Infragistics.Win.Appearance()
        Public Property ActiveCellAppearance As New Infragistics.Win.Appearance()
        Public Property ActiveRowAppearance As New Infragistics.Win.Appearance()
        Public Property CardAreaAppearance As New Infragistics.Win.Appearance()
        Public Property GroupByRowAppearance As New Infragistics.Win.Appearance()
        Public Property TemplateAddRowAppearance As New Infragistics.Win.Appearance()
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellPadding As Integer
        Public Property DefaultColWidth As Integer
        Public Property HeaderStyle As HeaderStyle
        Public Property TipStyleScroll As TipStyle
        Public Property SummaryFooterCaptionVisible As DefaultableBoolean
    End Class

    Public Class BandsCollection
        Implements IEnumerable

        Private ReadOnly mBand As UltraGridBand

        Friend Sub New(band As UltraGridBand)
            mBand = band
        End Sub

        ''' <summary>Only band 0 exists: src binds flat tables.</summary>
        Default Public ReadOnly Property Item(index As Integer) As UltraGridBand
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return mBand
            End Get
        End Property

        ''' <summary>
        ''' Always 1 in this stub, whereas the library counts one band for each level of child rows
        ''' when bound to hierarchical data.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return 1
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New UltraGridBand() {mBand}.GetEnumerator()
        End Function
    End Class

    Public Class UltraGridBand
        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mLayout As UltraGridLayout
        Private ReadOnly mColumns As ColumnsCollection
        Private ReadOnly mSummaries As New SummariesCollection()

        Friend Sub New(grid As UltraGrid, layout As UltraGridLayout)
            mGrid = grid
            mLayout = layout
            mColumns = New ColumnsCollection()
            Override = New UltraGridOverride(grid)
        End Sub

        Public ReadOnly Property Columns As ColumnsCollection
            Get
                Return mColumns
            End Get
        End Property

        Public ReadOnly Property Override As UltraGridOverride

        Public ReadOnly Property Summaries As SummariesCollection
            Get
                Return mSummaries
            End Get
        End Property

        Public ReadOnly Property Layout As UltraGridLayout
            Get
                Return mLayout
            End Get
        End Property

        ''' <summary>
        ''' Always 0 in this stub, where band 0 is the only band; in the library, child bands get
        ''' indexes above 0.
        ''' </summary>
        Public ReadOnly Property Index As Integer
            Get
                Return 0
            End Get
        End Property

        Public Property ColHeaderLines As Integer = 1
        Public Property Hidden As Boolean

        ''' <summary>Makes the columns match the bound table's columns, keeping settings of columns that stay.</summary>
        Friend Sub Bind(table As DataTable)
            Dim old As New Dictionary(Of String, UltraGridColumn)(StringComparer.OrdinalIgnoreCase)
            For Each c As UltraGridColumn In mColumns
                old(c.Key) = c
            Next
            mColumns.Clear()
            mSummaries.Clear()
            If table Is Nothing Then Return
            For Each dc As DataColumn In table.Columns
                Dim col As UltraGridColumn = Nothing
                If Not old.TryGetValue(dc.ColumnName, col) Then col = New UltraGridColumn(mGrid, Me, dc.ColumnName)
                col.DataType = dc.DataType
                If col.Header.Caption Is Nothing Then col.Header.Caption = dc.Caption
                mColumns.Add(col)
            Next
        End Sub
    End Class

    Public Class ColumnsCollection
        Implements IEnumerable

        Private ReadOnly mList As New List(Of UltraGridColumn)

        Friend Sub Add(col As UltraGridColumn)
            col.mIndex = mList.Count
            mList.Add(col)
        End Sub

        Friend Sub Clear()
            mList.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridColumn
            Get
                Return mList(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                Dim c = Find(key)
                If c Is Nothing Then Throw New ArgumentException("Key not found: " & key, NameOf(key))
                Return c
            End Get
        End Property

        Public Function Exists(key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        Friend Function Find(key As String) As UltraGridColumn
            For Each c In mList
                If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Function IndexOf(key As String) As Integer
            Dim c = Find(key)
            Return If(c Is Nothing, -1, c.Index)
        End Function

        Public Function GetEnumerator() As ColumnEnumerator
            Return New ColumnEnumerator(mList)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class UltraGridColumn
        Inherits Infragistics.Shared.SubObjectBase

        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mBand As UltraGridBand
        Private ReadOnly mKey As String
        Friend mIndex As Integer
        Private ReadOnly mHeader As ColumnHeader
        Private mHidden As Boolean
        Private mWidth As Integer = 100
        Private mMinWidth As Integer
        Private mStyle As ColumnStyle
        Private mValueList As ValueList
        Private mCellActivation As Activation
        Private mCellAppearance As New Infragistics.Win.Appearance()

        Friend Sub New(grid As UltraGrid, band As UltraGridBand, key As String)
            mGrid = grid
            mBand = band
            mKey = key
            mHeader = New ColumnHeader(Me)
            mCellAppearance.Changed = AddressOf grid.InvalidateLater
        End Sub

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return mGrid
            End Get
        End Property

        Public ReadOnly Property Key As String
            Get
                Return mKey
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return mBand
            End Get
        End Property

        Public ReadOnly Property Header As ColumnHeader
            Get
                Return mHeader
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return mHidden
            End Get
            Set(value As Boolean)
                mHidden = value
                mGrid.ApplyColumn(Me)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Dim dc = mGrid.DgvColumn(Me)
                If dc IsNot Nothing Then Return dc.Width
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                mGrid.ApplyColumn(Me)
            End Set
        End Property

        Friend ReadOnly Property StoredWidth As Integer
            Get
                Return mWidth
            End Get
        End Property

        Public Property MinWidth As Integer
            Get
                Return mMinWidth
            End Get
            Set(value As Integer)
                mMinWidth = value
                mGrid.ApplyColumn(Me)
            End Set
        End Property

        Public Property Style As ColumnStyle
            Get
                Return mStyle
            End Get
            Set(value As ColumnStyle)
                mStyle = value
                mGrid.InvalidateLater()
            End Set
        End Property

        Public Property ValueList As ValueList
            Get
                Return mValueList
            End Get
            Set(value As ValueList)
                mValueList = value
                mGrid.InvalidateLater()
            End Set
        End Property

        Public Property CellActivation As Activation
            Get
                Return mCellActivation
            End Get
            Set(value As Activation)
                mCellActivation = value
                mGrid.ApplyColumn(Me)
            End Set
        End Property

        Public Property CellAppearance As Infragistics.Win.Appearance
            Get
                Return mCellAppearance
            End Get
            Set(value As Infragistics.Win.Appearance)
                mCellAppearance = mGrid.Watched(value)
            End Set
        End Property

        Public Property ButtonDisplayStyle As ButtonDisplayStyle
        Public Property DataType As Type = GetType(String)
        Public Property MinValue As Object
        Public Property MaxValue As Object
        Public Property AllowRowSummaries As AllowRowSummaries
        Public Property Format As String
        Public Property Nullable As Integer

        Public ReadOnly Property IsVisibleInLayout As Boolean
            Get
                Return Not mHidden
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return mKey
        End Function
    End Class

    Public Class HeaderBase
        Private mCaption As String
        Private mFixed As Boolean
        Private mVisiblePosition As Integer = -1
        Friend ReadOnly mColumn As UltraGridColumn

        Friend Sub New(column As UltraGridColumn)
            mColumn = column
        End Sub

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                If mColumn IsNot Nothing Then mColumn.Grid.ApplyColumn(mColumn)
            End Set
        End Property

        Public Property Fixed As Boolean
            Get
                Return mFixed
            End Get
            Set(value As Boolean)
                mFixed = value
                If mColumn IsNot Nothing Then mColumn.Grid.ApplyColumn(mColumn)
            End Set
        End Property

        Public Property VisiblePosition As Integer
            Get
                If mVisiblePosition < 0 AndAlso mColumn IsNot Nothing Then
                    Dim dc = mColumn.Grid.DgvColumn(mColumn)
                    Return If(dc IsNot Nothing, dc.DisplayIndex, mColumn.Index)
                End If
                Return mVisiblePosition
            End Get
            Set(value As Integer)
                mVisiblePosition = value
                If mColumn IsNot Nothing Then mColumn.Grid.ApplyColumn(mColumn)
            End Set
        End Property

        Friend ReadOnly Property StoredVisiblePosition As Integer
            Get
                Return mVisiblePosition
            End Get
        End Property

        Public Property Appearance As New Infragistics.Win.Appearance()
        Public Property ToolTipText As String

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return mColumn
            End Get
        End Property

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return mColumn?.Band
            End Get
        End Property
    End Class

    Public Class ColumnHeader
        Inherits HeaderBase

        Friend Sub New(column As UltraGridColumn)
            MyBase.New(column)
        End Sub
    End Class

    Public Class SummarySettings
        Friend Sub New(type As SummaryType, column As UltraGridColumn)
            SummaryType = type
            SourceColumn = column
        End Sub

        Public Property Key As String
        Public Property SummaryType As SummaryType
        Public Property DisplayFormat As String = "{0}"
        Public ReadOnly Property SourceColumn As UltraGridColumn

        ''' <summary>The summary over the column's values in the grid's rows (numbers only).</summary>
        Public ReadOnly Property Value As Object
            Get
                Dim grid = SourceColumn.Grid
                Dim sum As Double = 0, n As Integer = 0
                For i = 0 To grid.Rows.Count - 1
                    Dim v = grid.Rows(i).Cells(SourceColumn).Value
                    Dim d As Double
                    If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso Double.TryParse(v.ToString(), d) Then
                        sum += d
                        n += 1
                    End If
                Next
                Select Case SummaryType
                    Case SummaryType.Count : Return n
                    Case SummaryType.Average : Return If(n = 0, 0.0, sum / n)
                    Case Else : Return sum
                End Select
            End Get
        End Property
    End Class

    Public Class SummariesCollection
        Implements IEnumerable

        Private ReadOnly mList As New List(Of SummarySettings)

        Public Function Add(type As SummaryType, column As UltraGridColumn) As SummarySettings
            Return Add(Nothing, type, column)
        End Function

        Public Function Add(key As String, type As SummaryType, column As UltraGridColumn) As SummarySettings
            Dim s As New SummarySettings(type, column) With {.Key = key}
            mList.Add(s)
            column.Grid.InvalidateLater()
            Return s
        End Function

        Public Function Exists(key As String) As Boolean
            Return mList.Exists(Function(s) String.Equals(s.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Sub Clear()
            mList.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As SummarySettings
            Get
                Return mList(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    ''' <summary>The columns currently laid out, as headers (all columns not hidden, in display order).</summary>
    Public Class ColScrollRegion
        Private ReadOnly mGrid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            mGrid = grid
        End Sub

        Public ReadOnly Property VisibleHeaders As VisibleHeadersCollection
            Get
                Return New VisibleHeadersCollection(mGrid.VisibleColumnsInOrder())
            End Get
        End Property
    End Class

    Public Class VisibleHeader
        Friend Sub New(header As HeaderBase)
            Me.Header = header
        End Sub

        Public ReadOnly Property Header As HeaderBase
    End Class

    Public Class VisibleHeadersCollection
        Implements IEnumerable

        Private ReadOnly mList As New List(Of VisibleHeader)

        Friend Sub New(columns As List(Of UltraGridColumn))
            For Each c In columns
                mList.Add(New VisibleHeader(c.Header))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As VisibleHeader
            Get
                Return mList(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    ''' <summary>Replaceable user-interface strings; the grid shows none of them, so they are only kept.</summary>
    Public Class Resources
        Private Shared ReadOnly mCustomizer As New ResourceCustomizer()

        Public Shared ReadOnly Property Customizer As ResourceCustomizer
            Get
                Return mCustomizer
            End Get
        End Property
    End Class

    Public Class ResourceCustomizer
        Private ReadOnly mStrings As New Dictionary(Of String, String)

        Public Sub SetCustomizedString(name As String, value As String)
            mStrings(name) = value
        End Sub
    End Class

End Namespace
