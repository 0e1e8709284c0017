' Stand-in for Infragistics.Win.UltraWinGrid.UltraGrid: a DataGridView in virtual mode that shows a
' bound DataTable / DataView in the table's own order. Every value is read from and written to the
' bound DataRow; the UltraGrid object model (DisplayLayout, Rows, Cells, Selected, ActiveCell) and
' the UltraGrid events are laid over the DataGridView's own editing, selection and drawing.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Class UltraGrid
        Inherits DataGridView

        Private ReadOnly mLayout As UltraGridLayout
        Private ReadOnly mRowsCollection As RowsCollection
        Private ReadOnly mSelected As Infragistics.Win.UltraWinGrid.Selected
        Private ReadOnly mRows As New List(Of UltraGridRow)
        Private ReadOnly mRowMap As New Dictionary(Of DataRow, UltraGridRow)
        Private ReadOnly mSelectedHeaders As New List(Of ColumnHeader)
        Private mDataSource As Object
        Private mView As DataView
        Private mAddRow As UltraGridRow
        Private mEditCell As UltraGridCell
        Private mEditOriginal As Object
        Private mEditor As Control
        Private mSuppressText As Boolean
        Private mInInitRow As Boolean
        Private mList As ListBox
        Private mListCell As UltraGridCell
        Private mPushing As Boolean

        Public Event InitializeLayout As InitializeLayoutEventHandler
        Public Event InitializeRow As InitializeRowEventHandler
        Public Event CellChange As CellEventHandler
        Public Event BeforeCellUpdate As BeforeCellUpdateEventHandler
        Public Event AfterCellUpdate As CellEventHandler
        Public Event BeforeRowsDeleted As BeforeRowsDeletedEventHandler
        Public Event AfterRowsDeleted As EventHandler
        Public Event BeforeCellActivate As CancelableCellEventHandler
        Public Event BeforeEnterEditMode As CancelEventHandler
        Public Event AfterEnterEditMode As EventHandler
        Public Event BeforeExitEditMode As BeforeExitEditModeEventHandler
        Public Event BeforeCellListDropDown As CancelableCellEventHandler
        Public Event AfterCellListCloseUp As CellEventHandler
        Public Event BeforeColumnChooserDisplayed As BeforeColumnChooserDisplayedEventHandler
        Public Event [Error] As ErrorEventHandler
        Public Event AfterSelectChange As AfterSelectChangeEventHandler
        Public Event AfterPerformAction As AfterUltraGridPerformActionEventHandler
        Public Event DoubleClickCell As DoubleClickCellEventHandler

        Public Sub New()
            MyBase.New()
            mLayout = New UltraGridLayout(Me)
            mRowsCollection = New RowsCollection(Me)
            mSelected = New Infragistics.Win.UltraWinGrid.Selected(Me)
            VirtualMode = True
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            RowHeadersWidth = 24
            BackgroundColor = SystemColors.Window
        End Sub

#Region "Object model"

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return mLayout
            End Get
        End Property

        Public Shadows ReadOnly Property Rows As RowsCollection
            Get
                Return mRowsCollection
            End Get
        End Property

        Public ReadOnly Property Selected As Infragistics.Win.UltraWinGrid.Selected
            Get
                Return mSelected
            End Get
        End Property

        ''' <summary>
        ''' Each read builds a new ColScrollRegion, so two reads never give the same object.
        ''' UltraGrid instead returns the column scroll region that is already active.
        ''' </summary>
        Public ReadOnly Property ActiveColScrollRegion As ColScrollRegion
            Get
                Return New ColScrollRegion(Me)
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this class reads UpdateMode. A committed cell value is written into the bound
        ''' DataRow at once, whatever this holds. UltraGrid uses this setting to decide when edits
        ''' reach the data source, for instance holding them until the row is left under
        ''' OnRowChange.
        ''' </summary>
        Public Property UpdateMode As UpdateMode = UpdateMode.OnCellChange

        ''' <summary>Binds a DataTable, DataView or DataSet (its first table), then raises InitializeLayout and InitializeRow.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                Bind(value)
            End Set
        End Property

        Public Property ActiveCell As UltraGridCell
            Get
                If mLayout Is Nothing Then Return Nothing
                Dim cc = CurrentCell
                If cc Is Nothing Then Return Nothing
                Return CellAt(cc.RowIndex, cc.ColumnIndex)
            End Get
            Set(value As UltraGridCell)
                If value Is Nothing Then
                    CurrentCell = Nothing
                    Return
                End If
                Dim dc = DgvCell(value)
                If dc IsNot Nothing AndAlso dc.Visible Then CurrentCell = dc
            End Set
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                Dim cc = CurrentCell
                If cc Is Nothing Then Return Nothing
                Return DisplayRow(cc.RowIndex)
            End Get
            Set(value As UltraGridRow)
                If value Is Nothing Then
                    CurrentCell = Nothing
                    Return
                End If
                Dim r = DgvRow(value)
                If r Is Nothing Then Return
                For Each col In VisibleColumnsInOrder()
                    CurrentCell = r.Cells(col.Index)
                    Exit For
                Next
            End Set
        End Property

        ''' <summary>Commits the cell being edited into the bound row.</summary>
        Public Sub UpdateData()
            EndEditSafe()
        End Sub

        Public Sub DeleteSelectedRows()
            DeleteRows(SelectedRowList(), True)
        End Sub

        ''' <summary>
        ''' Every call returns True and raises AfterPerformAction, even when nothing happened: no
        ''' current cell, no value list, a move off the grid, or an action that no case handles.
        ''' UltraGrid's PerformAction returns whether the action was actually performed.
        ''' </summary>
        Public Function PerformAction(action As UltraGridAction) As Boolean
            Select Case action
                Case UltraGridAction.Copy
                    CopyToClipboard()
                Case UltraGridAction.Paste
                    PasteFromClipboard()
                Case UltraGridAction.DeleteRows
                    DeleteSelectedRows()
                Case UltraGridAction.CommitRow, UltraGridAction.UpdateRow, UltraGridAction.ExitEditMode
                    CloseDropDown(False)
                    EndEditSafe()
                Case UltraGridAction.EnterEditMode
                    If CurrentCell IsNot Nothing AndAlso Not IsCurrentCellInEditMode Then BeginEdit(True)
                Case UltraGridAction.DropDown
                    Dim cell = ActiveCell
                    If cell IsNot Nothing AndAlso cell.ValueListResolved IsNot Nothing Then ShowDropDown(cell)
                Case UltraGridAction.CloseDropDown
                    CloseDropDown(False)
                Case UltraGridAction.AboveCell
                    MoveCurrent(-1, 0, False)
                Case UltraGridAction.BelowCell
                    MoveCurrent(1, 0, False)
                Case UltraGridAction.NextCell, UltraGridAction.NextCellByTab
                    MoveCurrent(0, 1, True)
                Case UltraGridAction.PrevCell
                    MoveCurrent(0, -1, True)
            End Select
            RaiseEvent AfterPerformAction(Me, New AfterUltraGridPerformActionEventArgs(action))
            Return True
        End Function

#End Region

#Region "Binding"

        Private Sub Bind(value As Object, Optional keepRows As Boolean = False)
            CloseDropDown(False)
            If mView IsNot Nothing Then RemoveHandler mView.ListChanged, AddressOf View_ListChanged
            mDataSource = value
            mView = Nothing
            If TypeOf value Is DataTable Then
                mView = DirectCast(value, DataTable).DefaultView
            ElseIf TypeOf value Is DataView Then
                mView = DirectCast(value, DataView)
            ElseIf TypeOf value Is DataSet AndAlso DirectCast(value, DataSet).Tables.Count > 0 Then
                mView = DirectCast(value, DataSet).Tables(0).DefaultView
            End If

            Try
                If IsCurrentCellInEditMode Then CancelEdit()
                CurrentCell = Nothing
            Catch
            End Try
            mEditCell = Nothing
            mSelectedHeaders.Clear()
            MyBase.RowCount = 0
            MyBase.Columns.Clear()
            mLayout.Bands(0).Bind(mView?.Table)
            If Not keepRows Then mRowMap.Clear()
            mAddRow = Nothing
            mRowsCollection.FixedRows.List.Clear()
            For Each col As UltraGridColumn In mLayout.Bands(0).Columns
                Dim dc As DataGridViewColumn
                If col.DataType Is GetType(Boolean) Then
                    dc = New DataGridViewCheckBoxColumn()
                Else
                    dc = New DataGridViewTextBoxColumn()
                    dc.ValueType = GetType(String)
                End If
                dc.Name = col.Key
                dc.HeaderText = If(col.Header.Caption, col.Key)
                dc.SortMode = DataGridViewColumnSortMode.NotSortable
                MyBase.Columns.Add(dc)
            Next
            RebuildRows()
            SyncRowCount()
            ApplyLayout()
            If mView IsNot Nothing Then AddHandler mView.ListChanged, AddressOf View_ListChanged

            RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(mLayout))
            For Each r In New List(Of UltraGridRow)(mRows)
                RaiseInitializeRow(r, False)
            Next
            ApplyLayout()
            Invalidate()
        End Sub

        Private Sub RebuildRows()
            mRows.Clear()
            If mView Is Nothing Then Return
            For i = 0 To mView.Count - 1
                Dim dr = mView(i).Row
                Dim r As UltraGridRow = Nothing
                If Not mRowMap.TryGetValue(dr, r) Then
                    r = New UltraGridRow(Me, dr)
                    mRowMap(dr) = r
                End If
                r.mIndex = i
                mRows.Add(r)
            Next
            If mAddRow IsNot Nothing Then mAddRow.mIndex = mRows.Count
        End Sub

        Private Sub View_ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso e.NewIndex >= 0 AndAlso e.NewIndex < mRows.Count _
                    AndAlso mView(e.NewIndex).Row Is mRows(e.NewIndex).DataRow Then
                If e.NewIndex < MyBase.RowCount Then InvalidateRow(e.NewIndex)
                RaiseInitializeRow(mRows(e.NewIndex), True)
                Return
            End If
            If e.ListChangedType = ListChangedType.PropertyDescriptorAdded OrElse
                    e.ListChangedType = ListChangedType.PropertyDescriptorDeleted OrElse
                    e.ListChangedType = ListChangedType.PropertyDescriptorChanged Then
                ' A column added to or removed from the bound table keeps the rows (and their cells' settings).
                Bind(mDataSource, True)
                Return
            End If
            Dim before As New HashSet(Of UltraGridRow)(mRows)
            RebuildRows()
            SyncRowCount()
            For Each r In New List(Of UltraGridRow)(mRows)
                If Not before.Contains(r) Then RaiseInitializeRow(r, False)
            Next
            Invalidate()
        End Sub

        Private Sub RaiseInitializeRow(row As UltraGridRow, reInit As Boolean)
            If mInInitRow Then Return
            mInInitRow = True
            Try
                RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, reInit))
            Finally
                mInInitRow = False
            End Try
        End Sub

        Friend ReadOnly Property DataRowList As List(Of UltraGridRow)
            Get
                Return mRows
            End Get
        End Property

        Private ReadOnly Property AddRowShown As Boolean
            Get
                If mView Is Nothing Then Return False
                Select Case mLayout.Override.AllowAddNew
                    Case AllowAddNew.Yes, AllowAddNew.TemplateOnBottom, AllowAddNew.TemplateOnTop,
                         AllowAddNew.FixedAddRowOnTop, AllowAddNew.FixedAddRowOnBottom
                        Return True
                End Select
                Return False
            End Get
        End Property

        Private ReadOnly Property AddRow As UltraGridRow
            Get
                If mAddRow Is Nothing Then
                    mAddRow = New UltraGridRow(Me, Nothing)
                    mAddRow.mIndex = mRows.Count
                End If
                Return mAddRow
            End Get
        End Property

        ''' <summary>The grid row for a DataGridView row index: the data rows in view order, then the add-row.</summary>
        Private Function DisplayRow(index As Integer) As UltraGridRow
            If mLayout Is Nothing OrElse index < 0 Then Return Nothing
            If index < mRows.Count Then Return mRows(index)
            ' The add-row is always the last DataGridView row, after all data rows, for every
            ' AllowAddNew value listed in AddRowShown. UltraGrid shows it above the data rows for
            ' TemplateOnTop and FixedAddRowOnTop.
            If index = mRows.Count AndAlso AddRowShown Then Return AddRow
            Return Nothing
        End Function

        Private Function CellAt(rowIndex As Integer, columnIndex As Integer) As UltraGridCell
            Dim row = DisplayRow(rowIndex)
            Dim cols = mLayout.Bands(0).Columns
            If row Is Nothing OrElse columnIndex < 0 OrElse columnIndex >= cols.Count Then Return Nothing
            Return row.Cells(cols(columnIndex))
        End Function

        Friend Function DgvColumn(col As UltraGridColumn) As DataGridViewColumn
            If col.Index < MyBase.Columns.Count AndAlso MyBase.Columns(col.Index).Name = col.Key Then Return MyBase.Columns(col.Index)
            Return Nothing
        End Function

        Friend Function DgvRow(row As UltraGridRow) As DataGridViewRow
            Dim idx = row.Index
            If idx < 0 OrElse idx >= MyBase.RowCount Then Return Nothing
            If DisplayRow(idx) IsNot row Then Return Nothing
            Return MyBase.Rows(idx)
        End Function

        Friend Function DgvCell(cell As UltraGridCell) As DataGridViewCell
            Dim r = DgvRow(cell.Row)
            Dim c = DgvColumn(cell.Column)
            If r Is Nothing OrElse c Is Nothing Then Return Nothing
            Return r.Cells(c.Index)
        End Function

        Friend Function VisibleColumnsInOrder() As List(Of UltraGridColumn)
            Dim list As New List(Of UltraGridColumn)
            For Each col As UltraGridColumn In mLayout.Bands(0).Columns
                If Not col.Hidden Then list.Add(col)
            Next
            Return list.OrderBy(Function(c) c.Header.VisiblePosition).ThenBy(Function(c) c.Index).ToList()
        End Function

#End Region

#Region "Layout"

        Friend Sub InvalidateLater()
            Invalidate()
        End Sub

        ''' <summary>An appearance set on a part of the grid: the grid redraws now and whenever it changes.</summary>
        Friend Function Watched(ByVal appearance As Infragistics.Win.Appearance) As Infragistics.Win.Appearance
            If appearance IsNot Nothing Then appearance.Changed = AddressOf InvalidateLater
            InvalidateLater()
            Return appearance
        End Function

        Friend Sub SyncRowCount()
            If mLayout Is Nothing Then Return
            Dim n = If(MyBase.Columns.Count = 0, 0, mRows.Count + If(AddRowShown, 1, 0))
            If MyBase.RowCount <> n Then
                Try
                    If IsCurrentCellInEditMode Then CancelEdit()
                    EndEdit()
                Catch
                End Try
                mEditCell = Nothing
                MyBase.RowCount = n
                ApplyFixedRows()
            End If
            Invalidate()
        End Sub

        Friend Sub ApplyFixedRows()
            Dim fixedList = mRowsCollection.FixedRows.List
            For i = 0 To MyBase.RowCount - 1
                Dim r = DisplayRow(i)
                Dim frozen = r IsNot Nothing AndAlso fixedList.Contains(r)
                If MyBase.Rows(i).Frozen <> frozen Then MyBase.Rows(i).Frozen = frozen
                If Not frozen Then Exit For
            Next
        End Sub

        Friend Sub ApplyLayout()
            If mLayout Is Nothing Then Return
            RowHeadersVisible = mLayout.Override.RowSelectors <> DefaultableBoolean.False
            Select Case mLayout.AutoFitStyle
                Case AutoFitStyle.ResizeAllColumns
                    ' Mono's DataGridView refuses Fill while a frozen column inherits the grid's mode: fixed columns keep their width.
                    For Each fc As DataGridViewColumn In MyBase.Columns
                        If fc.Frozen AndAlso fc.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet Then fc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Next
                    AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                Case Else
                    AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            End Select
            Dim visible = VisibleColumnsInOrder()
            For Each col As UltraGridColumn In mLayout.Bands(0).Columns
                ApplyColumn(col)
                Dim dc = DgvColumn(col)
                If dc IsNot Nothing AndAlso mLayout.AutoFitStyle <> AutoFitStyle.ResizeAllColumns Then
                    Dim fillLast = mLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn AndAlso visible.Count > 0 AndAlso visible(visible.Count - 1) Is col
                    dc.AutoSizeMode = If(fillLast, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
                End If
            Next
            If mLayout.Appearance IsNot Nothing AndAlso Not mLayout.Appearance.BackColor.IsEmpty Then BackgroundColor = mLayout.Appearance.BackColor
        End Sub

        Friend Sub ApplyColumn(col As UltraGridColumn)
            If mLayout Is Nothing Then Return
            Dim dc = DgvColumn(col)
            If dc Is Nothing Then Return
            Try
                If dc.Visible = col.Hidden Then dc.Visible = Not col.Hidden
                dc.HeaderText = If(col.Header.Caption, col.Key)
                If col.MinWidth > 0 Then dc.MinimumWidth = Math.Max(2, col.MinWidth)
                If AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill AndAlso dc.InheritedAutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then
                    dc.FillWeight = Math.Max(1, col.StoredWidth)
                ElseIf dc.AutoSizeMode <> DataGridViewAutoSizeColumnMode.Fill Then
                    dc.Width = Math.Max(dc.MinimumWidth, col.StoredWidth)
                End If
                If dc.Frozen <> col.Header.Fixed Then dc.Frozen = col.Header.Fixed
                Dim pos = col.Header.StoredVisiblePosition
                If pos >= 0 AndAlso pos < MyBase.Columns.Count AndAlso dc.DisplayIndex <> pos Then dc.DisplayIndex = pos
                dc.ReadOnly = col.CellActivation <> Activation.AllowEdit
            Catch ex As InvalidOperationException
                ' The DataGridView refuses some changes while a cell is being edited; they apply at the next layout.
            End Try
            Invalidate()
        End Sub

#End Region

#Region "Cell values and editing"

        Friend Function DisplayText(cell As UltraGridCell) As String
            Dim v = cell.Value
            If v Is Nothing OrElse IsDBNull(v) Then Return String.Empty
            Dim vl = cell.ValueListResolved
            If vl IsNot Nothing Then
                Dim item = vl.FindByValue(v)
                If item IsNot Nothing Then Return item.DisplayText
            End If
            Return v.ToString()
        End Function

        Friend Function CellText(cell As UltraGridCell) As String
            If IsEditing(cell) AndAlso mEditor IsNot Nothing Then Return mEditor.Text
            Return DisplayText(cell)
        End Function

        Friend Function CellOriginalValue(cell As UltraGridCell) As Object
            If IsEditing(cell) Then Return mEditOriginal
            Return cell.Value
        End Function

        Friend Function IsEditing(cell As UltraGridCell) As Boolean
            Return mEditCell IsNot Nothing AndAlso mEditCell Is cell AndAlso IsCurrentCellInEditMode
        End Function

        Friend Sub CancelCellEdit(cell As UltraGridCell)
            If IsEditing(cell) AndAlso mEditor IsNot Nothing Then
                mSuppressText = True
                Try
                    mEditor.Text = If(mEditOriginal Is Nothing OrElse IsDBNull(mEditOriginal), String.Empty, mEditOriginal.ToString())
                Finally
                    mSuppressText = False
                End Try
            End If
            InvalidateLater()
        End Sub

        ''' <summary>Writes a value into the bound DataRow; a value in the add-row adds a new DataRow to the table.</summary>
        Friend Sub WriteCell(cell As UltraGridCell, value As Object)
            Dim v = If(value Is Nothing, DBNull.Value, value)
            If cell.Row.DataRow Is Nothing Then
                If mView Is Nothing Then Return
                Dim nr = mView.Table.NewRow()
                nr(cell.Column.Key) = v
                mAddRow = Nothing
                mView.Table.Rows.Add(nr)
            Else
                cell.Row.DataRow(cell.Column.Key) = v
            End If
            InvalidateLater()
        End Sub

        ''' <summary>Text typed or pasted into a cell, as the value to store: the value list's data value, or DBNull for empty non-text.</summary>
        Private Function ValueFromText(cell As UltraGridCell, value As Object) As Object
            If TypeOf value Is String Then
                Dim s = DirectCast(value, String)
                Dim vl = cell.ValueListResolved
                If vl IsNot Nothing Then
                    For Each item As ValueListItem In vl.ValueListItems
                        If item.DisplayText = s Then Return item.DataValue
                    Next
                End If
                If s.Trim().Length = 0 AndAlso cell.Column.DataType IsNot GetType(String) Then Return DBNull.Value
            End If
            Return value
        End Function

        Private Shared Function SameValue(a As Object, b As Object) As Boolean
            Dim sa = If(a Is Nothing OrElse IsDBNull(a), String.Empty, a.ToString())
            Dim sb = If(b Is Nothing OrElse IsDBNull(b), String.Empty, b.ToString())
            Return sa = sb
        End Function

        ''' <summary>A value the user entered: BeforeCellUpdate (cancel keeps the old value), the write, then AfterCellUpdate.</summary>
        Private Sub CommitFromUser(cell As UltraGridCell, newValue As Object, original As Object)
            newValue = ValueFromText(cell, newValue)
            If SameValue(original, newValue) AndAlso SameValue(cell.Value, newValue) Then Return
            Dim be As New BeforeCellUpdateEventArgs(cell, newValue)
            RaiseEvent BeforeCellUpdate(Me, be)
            If be.Cancel Then
                InvalidateLater()
                Return
            End If
            Dim wasAddRow = cell.Row.IsAddRow
            Try
                If Not SameValue(cell.Value, newValue) Then WriteCell(cell, newValue)
            Catch ex As Exception
                ' The Error event gets no error details here, because the info argument is
                ' Nothing, so a handler can't read the exception or the failing cell. UltraGrid
                ' fills the event's data error information for data errors.
                Dim ee As New ErrorEventArgs(ErrorType.Data, Nothing)
                RaiseEvent [Error](Me, ee)
                If Not ee.Cancel Then MessageBox.Show(Me, "Unable to update the data value: " & ex.Message, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                InvalidateLater()
                Return
            End Try
            If wasAddRow AndAlso mRows.Count > 0 Then cell = mRows(mRows.Count - 1).Cells(cell.Column)
            RaiseEvent AfterCellUpdate(Me, New CellEventArgs(cell))
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValueNeeded(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            If TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                Dim v = cell.Value
                e.Value = TypeOf v Is Boolean AndAlso CBool(v)
            Else
                e.Value = DisplayText(cell)
            End If
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValuePushed(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse Not cell.CanEnterEditMode Then
                InvalidateLater()
                Return
            End If
            Dim original = If(IsEditing(cell), mEditOriginal, cell.Value)
            ' While the edit is being pushed, Row.Update / UpdateData from the update events must not push it again.
            mPushing = True
            Try
                CommitFromUser(cell, e.Value, original)
            Finally
                mPushing = False
            End Try
        End Sub

        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse Not cell.CanEnterEditMode Then
                e.Cancel = True
                Return
            End If
            If IsDropDownCell(cell) Then
                e.Cancel = True
                ShowDropDown(cell)
                Return
            End If
            Dim ce As New CancelEventArgs()
            RaiseEvent BeforeEnterEditMode(Me, ce)
            If ce.Cancel Then
                e.Cancel = True
                Return
            End If
            mEditCell = cell
            mEditOriginal = cell.Value
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            UnhookEditor()
            mEditor = e.Control
            If mEditor IsNot Nothing Then AddHandler mEditor.TextChanged, AddressOf Editor_TextChanged
            RaiseEvent AfterEnterEditMode(Me, EventArgs.Empty)
        End Sub

        Private Sub UnhookEditor()
            If mEditor IsNot Nothing Then RemoveHandler mEditor.TextChanged, AddressOf Editor_TextChanged
            mEditor = Nothing
        End Sub

        ''' <summary>CellChange on every keystroke, with Cell.Text giving the editor text.</summary>
        Private Sub Editor_TextChanged(sender As Object, e As EventArgs)
            If mSuppressText OrElse mEditCell Is Nothing OrElse Not IsCurrentCellInEditMode Then Return
            RaiseEvent CellChange(Me, New CellEventArgs(mEditCell))
        End Sub

        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell Then
                Dim cell = CellAt(CurrentCell.RowIndex, CurrentCell.ColumnIndex)
                If cell IsNot Nothing Then RaiseEvent CellChange(Me, New CellEventArgs(cell))
                CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            If mEditCell IsNot Nothing AndAlso IsCurrentCellInEditMode Then
                Dim be As New BeforeExitEditModeEventArgs()
                RaiseEvent BeforeExitEditMode(Me, be)
                If be.Cancel Then
                    e.Cancel = True
                    Return
                End If
            End If
            MyBase.OnCellValidating(e)
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            UnhookEditor()
            mEditCell = Nothing
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            ' DataGridView data errors become an Error event with no details, as in
            ' CommitFromUser. ThrowException is turned off, so the DataGridView shows no dialog
            ' and throws nothing, whatever the handler does.
            Dim ee As New ErrorEventArgs(ErrorType.Data, Nothing)
            RaiseEvent [Error](Me, ee)
            e.ThrowException = False
            e.Cancel = False
        End Sub

        Private Sub EndEditSafe()
            If mPushing Then Return
            Try
                If IsCurrentCellInEditMode Then EndEdit()
            Catch ex As InvalidOperationException
            End Try
        End Sub

#End Region

#Region "Drop-down lists"

        Private Shared Function IsDropDownCell(cell As UltraGridCell) As Boolean
            If cell.ValueListResolved Is Nothing Then Return False
            Select Case cell.StyleResolved
                Case ColumnStyle.Edit, ColumnStyle.Text, ColumnStyle.CheckBox
                    Return False
            End Select
            Return True
        End Function

        Friend Sub ShowDropDown(cell As UltraGridCell)
            Dim vl = cell.ValueListResolved
            Dim dc = DgvCell(cell)
            If vl Is Nothing OrElse dc Is Nothing Then Return
            Dim ce As New CancelableCellEventArgs(cell)
            RaiseEvent BeforeCellListDropDown(Me, ce)
            If ce.Cancel Then Return
            CloseDropDown(False)
            Dim list As New ListBox()
            list.IntegralHeight = False
            For Each item As ValueListItem In vl.ValueListItems
                list.Items.Add(item)
            Next
            Dim current = vl.FindByValue(cell.Value)
            If current IsNot Nothing Then list.SelectedItem = current
            Dim rect = GetCellDisplayRectangle(dc.ColumnIndex, dc.RowIndex, False)
            Dim h = Math.Min(Math.Max(list.ItemHeight, 13) * Math.Max(1, list.Items.Count) + 6, 200)
            Dim top = rect.Bottom
            If top + h > ClientSize.Height AndAlso rect.Top - h >= 0 Then top = rect.Top - h
            list.SetBounds(rect.Left, top, Math.Max(rect.Width, 100), h)
            AddHandler list.MouseClick, Sub(s, a) CloseDropDown(True)
            AddHandler list.KeyDown, Sub(s, a)
                                         If a.KeyCode = Keys.Enter Then
                                             a.Handled = True
                                             CloseDropDown(True)
                                         ElseIf a.KeyCode = Keys.Escape Then
                                             a.Handled = True
                                             CloseDropDown(False)
                                         End If
                                     End Sub
            AddHandler list.LostFocus, Sub(s, a) CloseDropDown(False)
            mList = list
            mListCell = cell
            Controls.Add(list)
            list.BringToFront()
            list.Focus()
        End Sub

        Private Sub CloseDropDown(commit As Boolean)
            If mList Is Nothing Then Return
            Dim list = mList
            Dim cell = mListCell
            mList = Nothing
            mListCell = Nothing
            Dim item = TryCast(list.SelectedItem, ValueListItem)
            Controls.Remove(list)
            list.Dispose()
            If commit AndAlso item IsNot Nothing AndAlso cell.CanEnterEditMode Then CommitFromUser(cell, item.DataValue, cell.Value)
            RaiseEvent AfterCellListCloseUp(Me, New CellEventArgs(cell))
            If Not IsDisposed Then Focus()
        End Sub

        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing AndAlso IsDropDownCell(cell) AndAlso cell.CanEnterEditMode Then ShowDropDown(cell)
        End Sub

#End Region

#Region "Look"

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            Dim ov = mLayout.Override
            Dim chain = {cell.AppearanceIfSet, cell.Row.Appearance, cell.Column.CellAppearance, ov.RowAppearance, ov.CellAppearance}
            For Each a In chain
                If a IsNot Nothing AndAlso Not a.BackColor.IsEmpty Then
                    e.CellStyle.BackColor = a.BackColor
                    Exit For
                End If
            Next
            For Each a In chain
                If a IsNot Nothing AndAlso Not a.ForeColor.IsEmpty Then
                    e.CellStyle.ForeColor = a.ForeColor
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>Draws a drop-down arrow in cells that have a value list.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled Then Return
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse Not IsDropDownCell(cell) OrElse cell.ActivationResolved <> Activation.AllowEdit Then Return
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim b = e.CellBounds
            Dim cx = b.Right - 8, cy = b.Top + b.Height \ 2
            e.Graphics.FillPolygon(Brushes.DimGray, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 3)})
            e.Handled = True
        End Sub

#End Region

#Region "Selection, activation and mouse"

        Friend ReadOnly Property SelectedHeaders As List(Of ColumnHeader)
            Get
                Return mSelectedHeaders
            End Get
        End Property

        Friend Function SelectedRowList() As List(Of UltraGridRow)
            Dim list As New List(Of UltraGridRow)
            For Each r As DataGridViewRow In MyBase.SelectedRows
                Dim row = DisplayRow(r.Index)
                If row IsNot Nothing Then list.Add(row)
            Next
            Return list.OrderBy(Function(r) r.Index).ToList()
        End Function

        Friend Function SelectedCellList() As List(Of UltraGridCell)
            Dim list As New List(Of UltraGridCell)
            For Each c As DataGridViewCell In MyBase.SelectedCells
                If c.OwningRow.Selected Then Continue For
                Dim cell = CellAt(c.RowIndex, c.ColumnIndex)
                If cell Is Nothing OrElse mSelectedHeaders.Contains(cell.Column.Header) Then Continue For
                list.Add(cell)
            Next
            Return list.OrderBy(Function(c) c.Row.Index).ThenBy(Function(c) c.Column.Index).ToList()
        End Function

        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            If e.RowIndex >= 0 AndAlso (ModifierKeys And Keys.Control) = 0 Then mSelectedHeaders.Clear()
            MyBase.OnCellMouseDown(e)
        End Sub

        ''' <summary>A click on the top-left corner is the column-chooser button (Mono raises no cell click there).</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If HitTest(e.X, e.Y).Type = DataGridViewHitTestType.TopLeftHeader _
                    AndAlso mLayout.Override.RowSelectorHeaderStyle = RowSelectorHeaderStyle.ColumnChooserButton Then
                ' Only the event is raised: this stub opens no column chooser and never reads a
                ' Cancel from the event args. UltraGrid shows its column chooser after this event
                ' unless a handler cancels it.
                RaiseEvent BeforeColumnChooserDisplayed(Me, New BeforeColumnChooserDisplayedEventArgs())
            End If
        End Sub

        ''' <summary>Header click selects the column.</summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            If e.ColumnIndex >= 0 AndAlso e.Button = MouseButtons.Left Then
                Dim col = mLayout.Bands(0).Columns(e.ColumnIndex)
                If (ModifierKeys And Keys.Control) = 0 Then
                    mSelectedHeaders.Clear()
                    ClearSelection()
                End If
                If Not mSelectedHeaders.Contains(col.Header) Then mSelectedHeaders.Add(col.Header)
                For i = 0 To MyBase.RowCount - 1
                    MyBase.Rows(i).Cells(e.ColumnIndex).Selected = True
                Next
                RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs(GetType(ColumnHeader)))
            End If
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            ' Every DataGridView selection change reports UltraGridCell as the selected type, even
            ' when whole rows are selected. UltraGrid passes the type of what was actually
            ' selected, such as UltraGridRow for a row selection.
            If mLayout IsNot Nothing Then RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs(GetType(UltraGridCell)))
        End Sub

        Protected Overrides Sub OnCellEnter(e As DataGridViewCellEventArgs)
            MyBase.OnCellEnter(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            ' BeforeCellActivate is raised from OnCellEnter, after the cell has already become
            ' current, and the args' Cancel is never read. In UltraGrid it fires before
            ' activation, and cancelling keeps the cell from becoming active.
            If cell IsNot Nothing Then RaiseEvent BeforeCellActivate(Me, New CancelableCellEventArgs(cell))
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing Then RaiseEvent DoubleClickCell(Me, New DoubleClickCellEventArgs(cell))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If mLayout IsNot Nothing AndAlso Not IsCurrentCellInEditMode Then
                Dim ops = mLayout.Override.AllowMultiCellOperations
                If e.KeyCode = Keys.Delete AndAlso MyBase.SelectedRows.Count > 0 _
                        AndAlso mLayout.Override.AllowDelete <> DefaultableBoolean.False Then
                    DeleteSelectedRows()
                    e.Handled = True
                ElseIf e.Control AndAlso e.KeyCode = Keys.C AndAlso (ops And (AllowMultiCellOperation.Copy Or AllowMultiCellOperation.CopyWithHeaders)) <> 0 Then
                    PerformAction(UltraGridAction.Copy)
                    e.Handled = True
                ElseIf e.Control AndAlso e.KeyCode = Keys.V AndAlso (ops And AllowMultiCellOperation.Paste) <> 0 Then
                    PerformAction(UltraGridAction.Paste)
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Private Sub MoveCurrent(dRow As Integer, dCol As Integer, wrap As Boolean)
            Dim cc = CurrentCell
            If cc Is Nothing Then Return
            EndEditSafe()
            Dim cols = VisibleColumnsInOrder()
            If cols.Count = 0 Then Return
            Dim r = cc.RowIndex
            Dim ci = Math.Max(0, cols.FindIndex(Function(c) c.Index = cc.ColumnIndex))
            ci += dCol
            r += dRow
            If wrap Then
                If ci >= cols.Count Then
                    ci = 0
                    r += 1
                ElseIf ci < 0 Then
                    ci = cols.Count - 1
                    r -= 1
                End If
            End If
            If r < 0 OrElse r >= MyBase.RowCount OrElse ci < 0 OrElse ci >= cols.Count Then Return
            CurrentCell = MyBase.Rows(r).Cells(cols(ci).Index)
        End Sub

#End Region

#Region "Delete, copy and paste"

        ''' <summary>
        ''' The prompt text and its Yes/No dialog are this stub's own. A handler can still turn the
        ''' prompt off through DisplayPromptMsg, or stop the delete with Cancel, before any DataRow
        ''' is touched.
        ''' </summary>
        Friend Function DeleteRows(rows As List(Of UltraGridRow), prompt As Boolean) As Boolean
            Dim list = rows.Where(Function(r) r.DataRow IsNot Nothing).ToList()
            If list.Count = 0 Then Return False
            Dim be As New BeforeRowsDeletedEventArgs(list.ToArray(), prompt)
            RaiseEvent BeforeRowsDeleted(Me, be)
            If be.Cancel Then Return False
            If be.DisplayPromptMsg AndAlso MessageBox.Show(Me,
                    String.Format("You have selected {0} row(s) for deletion.{1}Choose Yes to delete the row(s) or No to exit.", list.Count, Environment.NewLine),
                    "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return False
            End If
            Try
                If IsCurrentCellInEditMode Then CancelEdit()
                EndEdit()
            Catch
            End Try
            For Each r In list
                If r.DataRow.RowState <> DataRowState.Deleted AndAlso r.DataRow.RowState <> DataRowState.Detached Then r.DataRow.Delete()
            Next
            RaiseEvent AfterRowsDeleted(Me, EventArgs.Empty)
            Return True
        End Function

        ''' <summary>The text of this grid's last copy with a header line: a paste of it skips that line, as the grid's own copy.</summary>
        Private mCopyWithHeaders As String

        ''' <summary>The selected cells (rows, columns or cells) as tab-separated lines, with a header line for CopyWithHeaders.</summary>
        Private Sub CopyToClipboard()
            ' Selected rows, else selected columns, else selected cells, else the active cell.
            Dim cells As New List(Of DataGridViewCell)
            Dim rowSel = SelectedRowList()
            If rowSel.Count > 0 Then
                For Each r In rowSel
                    Dim dr = DgvRow(r)
                    If dr IsNot Nothing Then cells.AddRange(dr.Cells.Cast(Of DataGridViewCell)())
                Next
            ElseIf mSelectedHeaders.Count > 0 Then
                For i = 0 To mRows.Count - 1
                    For Each h In mSelectedHeaders
                        cells.Add(MyBase.Rows(i).Cells(h.Column.Index))
                    Next
                Next
                For Each c As DataGridViewCell In MyBase.SelectedCells
                    If Not cells.Contains(c) Then cells.Add(c)
                Next
            Else
                For Each c As DataGridViewCell In MyBase.SelectedCells
                    cells.Add(c)
                Next
            End If
            If cells.Count = 0 AndAlso CurrentCell IsNot Nothing Then cells.Add(CurrentCell)
            If cells.Count = 0 Then Return
            Dim rowIdx = cells.Select(Function(c) c.RowIndex).Distinct().OrderBy(Function(i) i).ToList()
            Dim cols = VisibleColumnsInOrder().Where(Function(col) cells.Any(Function(c) c.ColumnIndex = col.Index)).ToList()
            Dim chosen As New HashSet(Of DataGridViewCell)(cells)
            Dim sb As New System.Text.StringBuilder()
            If (mLayout.Override.AllowMultiCellOperations And AllowMultiCellOperation.CopyWithHeaders) <> 0 Then
                sb.Append(String.Join(vbTab, cols.Select(Function(c) If(c.Header.Caption, c.Key)))).Append(vbCrLf)
            End If
            For Each r In rowIdx
                Dim fields As New List(Of String)
                For Each col In cols
                    Dim cell = CellAt(r, col.Index)
                    fields.Add(If(cell IsNot Nothing AndAlso chosen.Contains(MyBase.Rows(r).Cells(col.Index)), CellText(cell), String.Empty))
                Next
                sb.Append(String.Join(vbTab, fields)).Append(vbCrLf)
            Next
            If sb.Length > 0 Then Clipboard.SetDataObject(sb.ToString(), True)
            mCopyWithHeaders = If((mLayout.Override.AllowMultiCellOperations And AllowMultiCellOperation.CopyWithHeaders) <> 0, sb.ToString(), Nothing)
        End Sub

        ''' <summary>Pastes tab-separated clipboard text from the selected column, row or cell onwards into the bound rows.</summary>
        Private Sub PasteFromClipboard()
            Dim text = Clipboard.GetText()
            If String.IsNullOrEmpty(text) Then Return
            EndEditSafe()
            Dim lines = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf)).ToList()
            If lines.Count > 0 AndAlso lines(lines.Count - 1).Length = 0 Then lines.RemoveAt(lines.Count - 1)
            If text = mCopyWithHeaders AndAlso lines.Count > 0 Then lines.RemoveAt(0)
            Dim cols = VisibleColumnsInOrder()
            Dim startRow As Integer, startCol As UltraGridColumn = Nothing
            If mSelectedHeaders.Count > 0 Then
                startRow = 0
                startCol = mSelectedHeaders.OrderBy(Function(h) h.VisiblePosition).First().Column
            Else
                Dim sel = MyBase.SelectedCells.Cast(Of DataGridViewCell)().ToList()
                If sel.Count = 0 AndAlso CurrentCell IsNot Nothing Then sel.Add(CurrentCell)
                If sel.Count = 0 Then Return
                startRow = sel.Min(Function(c) c.RowIndex)
                Dim colSet = sel.Select(Function(c) c.ColumnIndex).ToList()
                startCol = cols.FirstOrDefault(Function(c) colSet.Contains(c.Index))
            End If
            If startCol Is Nothing Then Return
            Dim c0 = cols.IndexOf(startCol)
            For i = 0 To lines.Count - 1
                Dim r = startRow + i
                If r >= mRows.Count Then Exit For
                Dim fields = lines(i).Split(CChar(vbTab))
                For j = 0 To fields.Length - 1
                    If c0 + j >= cols.Count Then Exit For
                    Dim cell = mRows(r).Cells(cols(c0 + j))
                    Dim err As Exception = Nothing
                    If Not cell.CanEnterEditMode Then
                        err = New InvalidOperationException("The cell can't be edited.")
                    Else
                        Try
                            Dim v = ValueFromText(cell, fields(j))
                            Dim vl = cell.ValueListResolved
                            If vl IsNot Nothing AndAlso (cell.StyleResolved = ColumnStyle.DropDownList OrElse cell.StyleResolved = ColumnStyle.DropDownValidate) _
                                    AndAlso fields(j).Length > 0 AndAlso vl.FindByValue(v) Is Nothing Then
                                Throw New ArgumentException("'" & fields(j) & "' is not in the list of values.")
                            End If
                            If Not SameValue(cell.Value, v) Then WriteCell(cell, v)
                        Catch ex As Exception
                            err = ex
                        End Try
                    End If
                    If err IsNot Nothing Then
                        Dim info As New MultiCellOperationErrorInfo(MultiCellOperation.Paste, cell, err)
                        Dim ee As New ErrorEventArgs(ErrorType.MultiCellOperation, info)
                        RaiseEvent [Error](Me, ee)
                        If info.Action = MultiCellOperationErrorInfo.ErrorAction.Stop Then
                            If Not ee.Cancel Then MessageBox.Show(Me, "Paste stopped: " & err.Message, "Paste", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Invalidate()
                            Return
                        End If
                    End If
                Next
            Next
            Invalidate()
        End Sub

#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mView IsNot Nothing Then RemoveHandler mView.ListChanged, AddressOf View_ListChanged
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
