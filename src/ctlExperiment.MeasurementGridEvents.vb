' Handles the events of an experiment control, in two parts. The reactor fields (temperature,
' pressure, charge basis and amount, composition grid) write their values to the node path Route &
' ".Reactor" through Utils and then set bExperimentChanged. The measurement grid part enforces a
' fixed layout: rows 0–5 are header rows and later rows are timed data rows. The last row is an
' empty entry row, column 1 holds names, column 2 holds times and later columns hold measurements,
' with a "New measurement" column used to add more. Edits, pastes, deletions and exclusions end in
' SaveMeasurementsData, while isInitialising, bIsInitialising and bPasting suppress saving and
' change-marking. Excluded rows and columns are kept in arrRowSel and arrColumnSel.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinChart

Partial Friend Class ctlExperiment
    Inherits BatchSep.ATNodeControl

    ''' <summary>
    ''' Runs the units conversion for the reactor temperature whenever the unit changes, except
    ''' while the control is being populated, so that loading an experiment does not mark it
    ''' changed.
    ''' </summary>
    Private Sub cbTUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReactorTUnits.SelectedValueChanged
        ' the sender is the units combo box, its associated quantity is txtReactorT and TD is in the Reactor
        If Not isInitialising Then
            Dim TD As String = Route & ".Reactor"
            ' The sender is cast to ComboBox, so this handler must stay attached only to a combo
            ' box.
            Utils.UnitsUpdate(CType(sender, ComboBox), txtReactorT, TD, False)
            bExperimentChanged = True
        End If
    End Sub


    ''' <summary>
    ''' Commits the typed pressure when focus leaves the box; skipped during initialisation like the
    ''' other reactor handlers.
    ''' </summary>
    Private Sub txtReactorPressure_Leave(sender As Object, e As System.EventArgs) Handles txtReactorPressure.Leave
        ' address the reactor pressure updating code
        If Not isInitialising Then
            Dim TD As String = Route & ".Reactor"
            Utils.NumberUpdate(txtReactorPressure, TD, False)
            bExperimentChanged = True
        End If
    End Sub

    Private Sub txtReactorPressure_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtReactorPressure.KeyPress
        ' this is just to make sure that the enter key prompts a leave event
        If e.KeyChar = vbCr Then
            ' This path does not test isInitialising, unlike the Leave handler, because a key
            ' press only comes from the user.
            Dim TD As String = Route & ".Reactor"
            Utils.NumberUpdate(txtReactorPressure, TD, False)
            bExperimentChanged = True
            ' Marking the key handled keeps the carriage return out of the text box after the
            ' value has been committed.
            e.Handled = True
        End If
    End Sub

    Private Sub cbPUnits_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cboReactorPressureUnits.SelectedValueChanged
        ' the sender is the units combo box, its associated quantity is txtReactorPressure and TD is in the Reactor
        If Not isInitialising Then
            Dim TD As String = Route & ".Reactor"
            Utils.UnitsUpdate(CType(sender, ComboBox), txtReactorPressure, TD, False)
            bExperimentChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the total-amount field between two stored quantities depending on the basis: Mass
    ''' puts the Mm tag on the text box and its units combo, and Mole puts the M tag on them; any
    ''' other text leaves the tags as they were.
    ''' </summary>
    Private Sub cboReactorChargeBasis_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cboReactorChargeBasis.SelectedValueChanged
        If Not isInitialising Then
            Dim TD As String = Route & ".Reactor"
            If cboReactorChargeBasis.Text = ChangedTag.Mass.ToString Then
                txtReactorMmTotMTot.Tag = ChangedTag.Mm.ToString
                cboReactorMmTotMTotUnits.Tag = ChangedTag.Mm.ToString
            ElseIf cboReactorChargeBasis.Text = ChangedTag.Mole.ToString Then
                txtReactorMmTotMTot.Tag = ChangedTag.M.ToString
                cboReactorMmTotMTotUnits.Tag = ChangedTag.M.ToString
            End If
            ' The tags must be set before these two calls, because the text and units combo are
            ' reloaded from the node using whichever tag they now carry, so the field shows the
            ' other quantity.
            Utils.InitialiseText(txtReactorMmTotMTot, TD, ttToolTip)
            Utils.InitialiseUnitsCombo(cboReactorMmTotMTotUnits, TD)
            ' The basis itself is stored only after the dependent field has been reloaded.
            Utils.StringUpdate(cboReactorChargeBasis, TD, False, False)
            bExperimentChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Commits the total amount on focus loss, under whichever quantity the current tag selects.
    ''' </summary>
    Private Sub txtReactorMmTotMTot_Leave(sender As Object, e As System.EventArgs) Handles txtReactorMmTotMTot.Leave
        If Not isInitialising Then
            Dim TD As String = Route & ".Reactor"
            Utils.NumberUpdate(txtReactorMmTotMTot, TD, False)
            bExperimentChanged = True
        End If
    End Sub

    Private Sub txtReactorMmTotMTot_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtReactorMmTotMTot.KeyPress
        ' this is just to make sure that the enter key prompts a leave event
        If e.KeyChar = vbCr Then
            Dim TD As String = Route & ".Reactor"
            ' Enter commits the value the same way focus loss does, even before the text box loses
            ' focus.
            Utils.NumberUpdate(txtReactorMmTotMTot, TD, False)
            bExperimentChanged = True
            e.Handled = True
        End If
    End Sub

    Private Sub cbMmInitialMInitial_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cboReactorMmTotMTotUnits.SelectedValueChanged
        If Not isInitialising Then
            Dim TD As String = Route & ".Reactor"
            ' Converts the total amount to the newly chosen unit, using the tag the charge basis
            ' handler set.
            Utils.UnitsUpdate(CType(sender, ComboBox), txtReactorMmTotMTot, TD, False)
            bExperimentChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen composition basis, then shows only the composition columns whose header
    ''' caption equals it.
    ''' </summary>
    Private Sub cmbReactorCompChargeBasis_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbReactorCompChargeBasis.SelectedValueChanged
        Dim cmbBoxValue As ComboBox = CType(sender, ComboBox)
        Dim TD As String = Route & ".Reactor"
        If isInitialising = False Then
            ' The value is stored only outside initialisation, but the column filtering below runs
            ' in both cases so the grid matches the combo after loading.
            Utils.StringUpdate(cmbBoxValue, TD, False, False)
        End If

        ' Column 0 is never hidden; from column 1 on, every column whose caption differs is
        ' hidden. For example, with captions "Mass" and "Mole" and "Mole" selected, only the
        ' "Mole" column stays visible.
        For i As Integer = 1 To grdReactorComposition.Grid.DisplayLayout.Bands(0).Columns.Count - 1
            With grdReactorComposition.Grid.DisplayLayout.Bands(0).Columns(i)
                'Check for multiple instances where head name = cmbBoxValue.SelectedItem
                If .Header.Caption <> cmbBoxValue.SelectedItem Then
                    .Hidden = True
                Else
                    .Hidden = False
                End If
            End With

        Next
        bExperimentChanged = True
        ' Validate runs after the visibility change so any pending input in the focused control is
        ' validated.
        Validate()

    End Sub

    ''' <summary>
    ''' Any committed change to a value in the composition table validates the control and marks the
    ''' experiment changed.
    ''' </summary>
    Private Sub grdReactorComposition_TableColumnChanged(sender As Object, e As System.Data.DataColumnChangeEventArgs) Handles grdReactorComposition.TableColumnChanged
        If Not isInitialising Then
            Validate()
            bExperimentChanged = True
        End If
    End Sub

    Private Sub grdReactorComposition_GridClick(sender As Object, e As System.EventArgs) Handles grdReactorComposition.GridClick
        ' Called on every click on the composition grid, not only on a right click or through a
        ' menu.
        grdReactorComposition.PasteCellAndColumn()
    End Sub

#Region "Grid measurement"
    ''' <summary>
    ''' Determine whether the multiple row and column selection is enabled or not
    ''' </summary>
    Private Sub frmExperiment_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMeasurements.MouseMove, tpgMeasurements.MouseMove
        ' Called for every mouse move over the measurement grid or its tab page, so it runs very
        ' often and whatever it triggers should stay cheap.
        Validate()
    End Sub

    ''' <summary>
    ''' Forbid deleting the fixed rows and the last row
    ''' </summary>
    Private Sub grdMeasurements_BeforeRowsDeleted(ByVal sender As Object, ByVal e As BeforeRowsDeletedEventArgs) Handles grdMeasurements.BeforeRowsDeleted
        ' Cancels the whole deletion if any selected row is protected. For example, selecting rows
        ' 3 and 8 deletes neither, not just row 3.
        Dim iCount As Integer
        Dim i As Integer
        Dim sr As RowEnumerator
        Dim seRow As Selected
        '----- get last row index
        iCount = mTable.Rows.Count - 1
        seRow = grdMeasurements.Selected
        If seRow.Rows.Count > 0 Then
            sr = seRow.Rows.GetEnumerator
            While sr.MoveNext
                i = sr.Current.Index

                '----- skip row index <6 or last row
                If i < 6 Or i = iCount Then
                    e.Cancel = True
                    Exit Sub
                End If
            End While
        End If
        seRow = Nothing
    End Sub

    Private Sub grdMeasurements_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMeasurements.AfterRowsDeleted
        ' Commits the deletions so the rows leave the DataTable instead of staying in the Deleted
        ' state; mTable.Rows.Count is used elsewhere as the entry row position and must match the
        ' grid.
        mTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Forbid changing value in last row cell other than Time cell
    ''' </summary>
    Private Sub grdMeasurements_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles grdMeasurements.BeforeCellUpdate
        ' Loading writes cells directly and must not be blocked or add rows.
        If isInitialising Then
            Exit Sub
        End If
        Dim numberRow As Integer
        numberRow = e.Cell.Row.Index
        Dim numberColumn As Integer
        numberColumn = e.Cell.Column.Index
        Dim oldTime As String = e.Cell.Value.ToString().Trim()
        Dim time As String = e.NewValue.ToString().Trim()
        ' Only the entry row is guarded; other rows pass through to CheckEditableCells and the key
        ' handling.
        If numberRow = mTable.Rows.Count - 1 Then
            Dim result As Double
            ' In the entry row only the time cell accepts input. It must parse as a number, and
            ' CheckTimeUniqueness must accept it. For example, typing 12.5 into a free time slot
            ' is kept and a new empty row is appended. Typing "abc", a time already used, or
            ' anything in another column cancels the edit.
            If numberColumn = 2 Then  '时间列
                If Double.TryParse(time, result) Then
                    If CheckTimeUniqueness(numberRow, oldTime, time) Then
                        ' Appending a blank row keeps an empty entry row at the end once this one
                        ' becomes a data row.
                        AddANullRowToUnderlyingTable()
                        Exit Sub
                    End If
                End If
            End If
            ' Reached for every rejected case, so the old value stays in the cell.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' This function allows the orginal grid to let the beforeCellActive event to fire at second click on cell.
    ''' </summary>
    Private Sub grdMeasurements_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMeasurements.Click, grdMeasurements.BeforeCellActivate
        ' Also attached to BeforeCellActivate, so the menu state is recomputed on each activation
        ' and not only on a mouse click.
        Dim grid As UltraGrid = CType(sender, UltraGrid)
        ' All four menu items are enabled first and then selectively disabled, so the result
        ' depends only on the current selection.
        ExcludeToolStripMenuItem.Enabled = True
        IncludeToolStripMenuItem.Enabled = True
        PasteToolStripMenuItem.Enabled = True
        DeleteToolStripMenuItem.Enabled = True

        Try
            ' Disable functions on rows and after the maximum number of columns
            Dim selected As Selected = grid.Selected
            If selected.Cells.Count > 0 Then
                ' Pasting is refused into the first visible column or into header rows 0–4.
                If selected.Cells(0).Column.Header.VisiblePosition = 0 Then
                    PasteToolStripMenuItem.Enabled = False
                End If
                If selected.Cells(0).Row.Index = 0 Or _
                    selected.Cells(0).Row.Index = 1 Or _
                    selected.Cells(0).Row.Index = 2 Or _
                    selected.Cells(0).Row.Index = 3 Or _
                    selected.Cells(0).Row.Index = 4 Then
                    PasteToolStripMenuItem.Enabled = False
                End If
            End If
            If selected.Columns.Count > 0 Then
                ' The first visible column cannot take a paste or be deleted. The columns at
                ' visible position 1 and at the last table position (mTable.Columns.Count - 1)
                ' cannot be deleted either.
                If selected.Columns(0).VisiblePosition = 0 Then
                    PasteToolStripMenuItem.Enabled = False
                    DeleteToolStripMenuItem.Enabled = False
                End If
                If selected.Columns(0).VisiblePosition = 1 Then
                    DeleteToolStripMenuItem.Enabled = False
                End If
                If selected.Columns(0).VisiblePosition = mTable.Columns.Count - 1 Then
                    DeleteToolStripMenuItem.Enabled = False
                End If
            End If
            selected = Nothing

        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub

    ''' <summary>
    ''' When bPreTab is set, a tab move is undone by one opposite step and editing resumes there.
    ''' After NextCell the active cell goes back up one cell; after PrevCell it goes forward one
    ''' cell. Clearing the flag makes this happen once per setting.
    ''' </summary>
    Private Sub grdMeasurements_AfterPerformAction(sender As Object, e As AfterUltraGridPerformActionEventArgs) Handles grdMeasurements.AfterPerformAction
        If e.UltraGridAction = UltraGridAction.NextCell Then
            If bPreTab Then
                Me.grdMeasurements.PerformAction(UltraGridAction.AboveCell)
                Me.grdMeasurements.PerformAction(UltraGridAction.EnterEditMode)
                bPreTab = False
            End If
        ElseIf e.UltraGridAction = UltraGridAction.PrevCell Then
            If bPreTab Then
                Me.grdMeasurements.PerformAction(UltraGridAction.NextCell)
                Me.grdMeasurements.PerformAction(UltraGridAction.EnterEditMode)
                bPreTab = False
            End If
        End If
    End Sub

    Private Sub grdMeasurements_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdMeasurements.KeyDown
        Try
            ' Arrow keys are left to the grid's own navigation.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
                Exit Sub
            End If
            ' Tab in the "New measurement" column passes straight through, so it never triggers
            ' adding a column.
            If e.KeyCode = Keys.Tab AndAlso grdMeasurements.ActiveCell IsNot Nothing AndAlso grdMeasurements.ActiveCell.Column.Key = "New measurement" Then
                Exit Sub
            End If
            ' If the active cell's row or column is in the exclusion lists, the key is swallowed
            ' and a message is shown before any other handling.
            If ProcessExcludeItem() = False Then
                e.Handled = True
                Utils.ABMMsgBox("Enabled only when the row has been marked as excluded")
                Exit Sub
            End If
            If e.KeyCode = Keys.Enter Then
                ' Enter moves down and re-enters edit mode, and Delete removes the selection. Both
                ' still fall through to the checks below.
                MoveToBelowCell()
            ElseIf e.KeyCode = Keys.Delete Then
                If grdMeasurements.Selected.Rows.Count > 0 Or grdMeasurements.Selected.Columns.Count > 0 Or grdMeasurements.Selected.Cells.Count > 0 Then
                    DeleteItems()
                End If
            End If
            ' Not marking the key handled here lets the grid process it normally; only the
            ' start-editing behaviour is skipped.
            If Not CheckEditableCells() Then
                Exit Sub
            End If
            If grdMeasurements.ActiveCell IsNot Nothing Then
                If grdMeasurements.ActiveCell.Column.Key = "New measurement" Then
                    ' Typing in the "New measurement" column adds a column, and the active cell is
                    ' then moved up one row.
                    AddColumnAtSuitablePlace()
                    grdMeasurements.PerformAction(UltraGridAction.AboveCell)
                    Exit Sub
                End If
            End If
            'handle the case when pressing the key from the numpad
            'allow for the possibility to commence data entry using the numpad
            InputNumberIntoCellByKeyboard(sender, e)

        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when the active cell's row index equals an entry of arrRowSel, or when the
    ''' active column's table name is in arrColumnSel. With no active cell it returns True.
    ''' </summary>
    Private Function ProcessExcludeItem() As Boolean
        If grdMeasurements.ActiveCell Is Nothing Then
            Return True
        End If
        If arrRowSel.Count > 0 Then
            For Each row As Object In arrRowSel
                ' The comparison is made on Object values, so it depends on what types the lists
                ' hold.
                If row = grdMeasurements.ActiveCell.Row.Index Then
                    Return False
                End If
            Next
        End If
        If arrColumnSel.Count > 0 Then
            For Each row As Object In arrColumnSel
                If row = mTable.Columns(grdMeasurements.ActiveCell.Column.Index).ColumnName Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    Private Sub MoveToBelowCell()
        If grdMeasurements.ActiveCell Is Nothing Then
            Exit Sub
        End If
        Dim cell As UltraGridCell
        cell = grdMeasurements.ActiveCell
        ' Measurement columns (index above 2) stop at the row above the entry row, while the time
        ' column (index 2) may move into the entry row. With 10 rows, a cell in column 4 row 8
        ' stays put, but the time cell in row 8 moves to row 9.
        If (cell.Row.Index < mTable.Rows.Count - 1 AndAlso cell.Column.Index > 2) Or (cell.Row.Index < mTable.Rows.Count AndAlso cell.Column.Index = 2) Then
            grdMeasurements.PerformAction(UltraGridAction.BelowCell)
            ' CommitRow follows the move so the row just left is written to the table before
            ' editing resumes below.
            grdMeasurements.PerformAction(UltraGridAction.CommitRow)
            grdMeasurements.PerformAction(UltraGridAction.EnterEditMode)
        End If
        cell = Nothing
    End Sub

    Private Sub grdMeasurements_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles grdMeasurements.DoubleClickCell
        ' Double-click enters edit mode only where the keyboard rules would also allow it.
        If CheckEditableCells() Then
            grdMeasurements.PerformAction(UltraGridAction.EnterEditMode)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the active cell may be typed into; with no active cell nothing is blocked.
    ''' </summary>
    Private Function CheckEditableCells() As Boolean
        If grdMeasurements.ActiveCell Is Nothing Then
            Return True
        End If
        With grdMeasurements.ActiveCell
            ' Cannot change undeletable rows values
            If .Row.Index < 5 Or .Column.Index = 1 Then 'measurement names
                Return False
            End If
            ' In row 5 only the time column is blocked; other cells of that row remain editable.
            If .Row.Index = 5 AndAlso .Column.Index = 2 Then ' row of time
                Return False
            End If
            ' Cannot change date into undeletable columns
            If .Row.Index > 5 Then
                If .Column.Index <> 2 Then
                    ' A measurement cell in a data row needs a time first. For example, row 7
                    ' column 4 is refused while row 7 column 2 is empty.
                    If .Row.Cells(2).Text = String.Empty Then
                        Return False
                    End If
                End If
            End If
        End With
        Return True
    End Function

    Private Sub InputNumberIntoCellByKeyboard(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            'not sure there is a way to check for the numpad approach 
            'just add the option to the necessary conditional statement
            If ((e.KeyValue >= 48) AndAlso (e.KeyValue <= 57)) Or _
               ((e.KeyValue >= 96) AndAlso (e.KeyValue <= 105)) Or _
               (e.KeyValue = 190) Or (e.KeyValue = 110) Then
                If grdMeasurements.ActiveCell Is Nothing Then
                    Exit Sub
                End If
                ' If the cell is already editing, the key reaches it normally and must not be sent
                ' again.
                If grdMeasurements.ActiveCell.IsInEditMode Then
                    Exit Sub
                End If
                grdMeasurements.PerformAction(UltraGridAction.EnterEditMode)
                ' The key that started editing is sent again after EnterEditMode so it becomes the
                ' first character in the cell instead of being lost.
                PressKey(e.KeyCode)

            End If
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub


    ''' <summary>
    ''' The Keys value is narrowed to Byte; every key passed here (at most 190) fits.
    ''' </summary>
    Public Sub PressKey(ByVal keyCode As Byte)  'capital key avoid mistake to check key
        ' The same key code and scan code are sent twice, with flag values 1 and then 3.
        keybd_event(keyCode, &H45, 1, 0)
        keybd_event(keyCode, &H45, 3, 0)
    End Sub


    ''' <summary>
    ''' Update value into other cells in column header
    ''' </summary>
    Private Sub grdMeasurements_AfterCellListCloseUp(sender As Object, e As CellEventArgs) Handles grdMeasurements.AfterCellListCloseUp
        ' Reacts to a choice from a header dropdown; the row of the cell decides what is updated.
        Dim grid As UltraGrid = CType(sender, UltraGrid)
        Dim strMeasurementcbo As String = String.Empty
        Dim strOldMeasurementcbo As String = String.Empty
        Dim iHeaderCellIndex As Integer
        Dim iColumnCount As Integer
        Dim strOldMeasurement As String = String.Empty
        Dim strOldColumnName As String = String.Empty
        ' An empty choice changes nothing.
        If e.Cell.Text = "" Then
            Exit Sub
        End If
        Dim strText As String = e.Cell.Text

        Try
            'Take the number of columns in the grid.
            iColumnCount = grid.DisplayLayout.Bands(0).Columns.Count

            '---- check all header cells
            If Not CheckAllHeaderCells(e.Cell.Column.Header.VisiblePosition, iColumnCount) Then
                Exit Sub
            End If


            strMeasurementcbo = e.Cell.Text
            strOldMeasurementcbo = e.Cell.OriginalValue.ToString
            Select Case e.Cell.Row.Index
                ' Row 0 is the measurement name row.
                Case 0

                    iHeaderCellIndex = e.Cell.Column.Header.VisiblePosition
                    Dim iOldColumnIndex As Integer = e.Cell.Column.Index
                    ' A choice in the last visible column creates a measurement column at index
                    ' position + 1. The dropdown cell then goes back to "New measurement", so the
                    ' trailing column stays available for adding more.
                    If iHeaderCellIndex = iColumnCount - 1 Then
                        If strMeasurementcbo <> "New measurement" Then
                            Dim intNewLastColumn As Integer = iHeaderCellIndex + 1
                            UpdatingTheLastColumn(strMeasurementcbo, intNewLastColumn, grid) 'An extra column added
                            ' The next lines fully implement the header change list once a new header is clicked.
                            Dim ARMInfo As ARMGridColInfo = CType(grid.DisplayLayout.Bands(0).Columns(intNewLastColumn).Tag, ARMGridColInfo)
                            strOldColumnName = mTable.Columns(intNewLastColumn).ColumnName
                            UpdatingAllDataInOneColumnWhenSelectHeaders(ARMInfo, intNewLastColumn, strOldColumnName, False)
                            EnableNewMeas(intNewLastColumn, False)
                            e.Cell.Value = "New measurement"
                        End If
                    Else
                        ' For any other column a changed name gives the column a fresh numeric
                        ' name. strOldMeasurement receives that new name by reference and is
                        ' passed on as the column's name for the data update.
                        strOldColumnName = mTable.Columns(iOldColumnIndex).ColumnName
                        If strMeasurementcbo <> strOldMeasurementcbo Then
                            UpdatingTheOtherColumn(strMeasurementcbo, strOldMeasurementcbo, strOldColumnName, strOldMeasurement)
                            Dim ARMInfo As ARMGridColInfo = CType(grid.DisplayLayout.Bands(0).Columns(iOldColumnIndex).Tag, ARMGridColInfo)
                            UpdatingAllDataInOneColumnWhenSelectHeaders(ARMInfo, iOldColumnIndex, strOldMeasurement, True)
                            EnableNewMeas(iOldColumnIndex, False)
                        End If
                    End If
                ' Rows 1–3 are the other header rows; the chosen text is written back only when
                ' UpdatingOtherHeaderCells accepts the change.
                Case 1, 2, 3
                    If UpdatingOtherHeaderCells(e, strMeasurementcbo, strOldMeasurementcbo, e.Cell.Row.Index) Then
                        e.Cell.Value = strText
                    End If
                    ' Case 4 is the units row
                Case 4
                    ' Treat unit cell
                    ' Check whether user enters different measurement with different unit or not
                    Dim iColumnIndex As Integer = e.Cell.Column.Index
                    ' Despite its name, this holds the newly chosen text; it is what
                    ' UpdatingUnitCell receives.
                    Dim strOldUnit As String = strMeasurementcbo

                    UpdatingUnitCell(CType(grid.DisplayLayout.Bands(0).Columns(iColumnIndex).Tag, ARMGridColInfo), e, strOldUnit)
            End Select
            ' Set after every branch, including a row 0 choice that changed nothing.
            bExperimentChanged = True
            ControlContext.Reinit.value = True
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub

    ''' <summary>
    ''' Check all Header structure cell
    ''' </summary>
    ''' <param name="iColVisPosition"></param>
    ''' <param name="iColumnCount"></param>
    ''' <returns>False if a header cell of the last column is not finished yet.</returns>
    Private Function CheckAllHeaderCells(ByVal iColVisPosition As Integer, ByVal iColumnCount As Integer) As Boolean
        ' Only the last column's headers are checked. All columns from index 2 to the end must
        ' already carry an ARMGridColInfo tag, otherwise a warning is shown and False is returned.
        If iColVisPosition = iColumnCount - 1 Then
            ' checks if the header tag is filled completely for the just filled headers for one column.
            For i = 2 To grdMeasurements.DisplayLayout.Bands(0).Columns.Count - 1
                If (DirectCast(grdMeasurements.DisplayLayout.Bands(0).Columns(i).Tag, ARMGridColInfo)) Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("Please finish header cells first", My.Resources.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds a measurement column in four steps: register the new name under a fresh key, write the
    ''' name into header row 0, blank the caption, then fill the property cells and refresh every
    ''' dropdown and the cell styles.
    ''' </summary>
    Private Sub UpdatingTheLastColumn(ByVal strMeasurementcbo As String, ByVal indexCol As Integer, ByVal grid As UltraGrid)
        Dim iMeasurementset As SortedDictionary(Of String, String)
        iMeasurementset = New SortedDictionary(Of String, String)
        Try
            ' iColumnNumber only grows, so each new column gets a key not used before. For
            ' example, if it is 7, the new entry is keyed "8".
            iColumnNumber += 1
            iMeasurementset.Add(iColumnNumber.ToString, strMeasurementcbo)
            InitialiseMeasurementTableInf(iMeasurementset)
            mTable.Rows(0).Item(indexCol) = strMeasurementcbo
            ' Selecting a new empty column causes the header cell to lose all identifying features i.e. blank it
            grid.DisplayLayout.Bands(0).Columns(indexCol).Header.Caption = ""
            EnableNewMeas(indexCol, True)
            Dim col As UltraGridColumn = grid.DisplayLayout.Bands(0).Columns(indexCol)
            PopulatePropertyCells(col)
            AddArrayNewMeasurement(strMeasurementcbo)
            UpdateAllMeasurementSetDropDownList()
            SetCellStyleOfGrid(grid)
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub
    ''' <summary>
    ''' Reuses an existing column for a different measurement. The column is renamed to a fresh
    ''' number, which is handed back through strColumnName, and its header is rebuilt.
    ''' </summary>
    Private Sub UpdatingTheOtherColumn(ByVal strMeasurementcbo As String, ByVal strOldMeasurementcbo As String, ByVal strOldColumnName As String, _
                                       ByRef strColumnName As String)
        Dim iMeasurementset As SortedDictionary(Of String, String)
        iMeasurementset = New SortedDictionary(Of String, String)
        Try
            iColumnNumber += 1
            strColumnName = iColumnNumber.ToString
            'Update MeasurementSet list
            If htMeasurementSet.ContainsKey(strOldColumnName) Then
                htMeasurementSet.Remove(strOldColumnName)
            End If
            ' Renaming keeps the data rows of the column; only header rows 0–5 are reset.
            RenameColumnName(strOldColumnName, strColumnName, strMeasurementcbo)
            iMeasurementset.Add(iColumnNumber.ToString, strMeasurementcbo)
            InitialiseMeasurementTableInf(iMeasurementset)
            ' After the rename the grid column is looked up by the new name, so the rename must
            ' come before these lines.
            grdMeasurements.DisplayLayout.Bands(0).Columns(strColumnName).Header.Caption = ""
            EnableNewMeas(strColumnName, True)
            Dim col As UltraGridColumn = grdMeasurements.DisplayLayout.Bands(0).Columns(strColumnName)
            ' Make Property and Value column uneditable because its value is not configured yet
            PopulatePropertyCells(col)
            ' Removal of the old measurement comes before adding the new one, so choosing the same
            ' name again nets to one entry.
            DeleteArrayNewMeasurement(strOldMeasurementcbo)
            AddArrayNewMeasurement(strMeasurementcbo)
            UpdateAllMeasurementSetDropDownList()
            SetCellStyleOfGrid(grdMeasurements)
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub

    ''' <summary>
    ''' Renames a table column in place and resets its header rows: row 0 gets the measurement name
    ''' and rows 1–5 are blanked. For example, column "5" renamed to "8" for measurement X ends with
    ''' X in row 0 and empty rows 1–5.
    ''' </summary>
    Private Sub RenameColumnName(ByVal strOld As String, ByVal strNew As String, ByVal strMeas As String)
        mTable.Columns(strOld).ColumnName = strNew
        mTable.Rows(0).Item(strNew) = strMeas
        mTable.Rows(1).Item(strNew) = ""
        mTable.Rows(2).Item(strNew) = ""
        mTable.Rows(3).Item(strNew) = ""
        mTable.Rows(4).Item(strNew) = ""
        mTable.Rows(5).Item(strNew) = ""

    End Sub

    ''' <summary>
    ''' Returns True only when the chosen value differs from the original and CheckRepeatHeader
    ''' accepts it; then the column's data is updated under its unchanged table name.
    ''' </summary>
    Public Function UpdatingOtherHeaderCells(ByVal e As CellEventArgs, ByVal strMeasurementcbo As String, ByVal strOldMeasurementcbo As String, ByVal iHeaderCellIndex As Integer) As Boolean
        If strMeasurementcbo <> strOldMeasurementcbo Then
            If CheckRepeatHeader(e, iHeaderCellIndex) Then
                Dim iColumnIndex As Integer = e.Cell.Column.Index
                Dim strTempColumnName As String = mTable.Columns(iColumnIndex).ColumnName
                UpdatingAllDataInOneColumnWhenSelectHeaders(CType(grdMeasurements.DisplayLayout.Bands(0).Columns(iColumnIndex).Tag, ARMGridColInfo), iColumnIndex, strTempColumnName, True)
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' A committed cell of the measurement grid is sent to the model once the grid has finished
    ''' with the edit (the save rebuilds the table's last row and column names).
    ''' </summary>
    Private Sub grdMeasurements_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdMeasurements.AfterCellUpdate
        ' Initialisation and paste write many cells, and each would otherwise queue its own save.
        If isInitialising OrElse bIsInitialising OrElse bPasting Then Exit Sub
        ' BeginInvoke defers the save until after this event has returned. Each committed cell
        ' queues one save.
        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf SaveMeasurementsData))
    End Sub

    ''' <summary>
    ''' The column chooser is not shown. Its button instead selects every row for copying.
    ''' </summary>
    Private Sub grdMeasurements_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As BeforeColumnChooserDisplayedEventArgs) Handles grdMeasurements.BeforeColumnChooserDisplayed
        ' Cancelling stops the chooser from opening. Copy is enabled and paste disabled, because a
        ' whole-grid selection is only meant for copying.
        e.Cancel = True
        CopyToolStripMenuItem.Enabled = True
        PasteToolStripMenuItem.Enabled = False
        ' Only the grid's top-level rows are selected, which covers the header rows as well as the
        ' data rows.
        For Each r As UltraGridRow In grdMeasurements.Rows
            r.Selected = True
        Next
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        grdMeasurements.PerformAction(UltraGridAction.Copy)
    End Sub

    ''' <summary>
    ''' The pasted cells are saved once, after the whole paste.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        ' bPasting stops AfterCellUpdate from queueing a save for every pasted cell.
        bPasting = True
        Try
            grdMeasurements.PerformAction(UltraGridAction.Paste)
        Finally
            bPasting = False
        End Try
        SaveMeasurementsData()
    End Sub

    ''' <summary>
    ''' Removes the selected data rows or measurement columns, or clears the selected cells.
    ''' </summary>
    Private Sub btnRemoveRowOrCol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveRowOrCol.Click, DeleteToolStripMenuItem.Click
        DeleteItems()
        ' The save runs after the deletion whether or not anything was actually deleted.
        SaveMeasurementsData()
    End Sub

    ''' <summary>
    ''' Inserts a blank data row above the active data row (or above the entry row); its time is
    ''' typed in next.
    ''' </summary>
    Private Sub btnInsertOneRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertOneRow.Click
        ' Defaults to the entry row's index, so without a data row selected the blank row goes
        ' just above the entry row.
        Dim iRow As Integer = mTable.Rows.Count - 1
        If grdMeasurements.ActiveCell IsNot Nothing AndAlso grdMeasurements.ActiveCell.Row.Index >= 6 Then
            ' Math.Min caps the position at the entry row. With 10 rows and row 7 active, the new
            ' row is inserted at 7 and the old row 7 becomes row 8.
            iRow = Math.Min(grdMeasurements.ActiveCell.Row.Index, iRow)
        End If
        mTable.Rows.InsertAt(mTable.NewRow(), iRow)
        ' AcceptChanges leaves the new row unchanged rather than Added, consistent with how
        ' deletions are committed.
        mTable.AcceptChanges()
        ' The time cell of the new row is activated, because CheckEditableCells refuses
        ' measurement cells until a time is entered.
        grdMeasurements.Rows(iRow).Cells(2).Activate()
    End Sub

    ''' <summary>
    ''' Marks the selected data rows (by time) and measurement columns as excluded from the
    ''' experiment.
    ''' </summary>
    Private Sub btnMeasExclude_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMeasExclude.Click, ExcludeToolStripMenuItem.Click
        Dim dTime As Double
        For Each r As UltraGridRow In grdMeasurements.Selected.Rows
            ' Rows are recorded by their time value rounded to 5 decimals, not by position. For
            ' example, a time of 1.234567 is stored as 1.23457. Header rows and rows without a
            ' numeric time are skipped.
            If r.Index >= 6 AndAlso Double.TryParse(mTable.Rows(r.Index)(2).ToString, dTime) Then
                ' The Contains check keeps each time listed once.
                If Not arrRowSel.Contains(Math.Round(dTime, 5)) Then arrRowSel.Add(Math.Round(dTime, 5))
                DyeExcludeRow(r)
            End If
        Next
        For Each c As ColumnHeader In grdMeasurements.Selected.Columns
            ' Only measurement columns (index above 2) can be excluded, and not the "New
            ' measurement" column; they are listed by column key.
            If c.Column.Index > 2 AndAlso c.Column.Key <> "New measurement" AndAlso Not arrColumnSel.Contains(c.Column.Key) Then
                arrColumnSel.Add(c.Column.Key)
                DyeExcludeColumn(c.Column)
            End If
        Next
        ' Include is available exactly when something is excluded.
        btnMeasInclude.Enabled = arrRowSel.Count > 0 OrElse arrColumnSel.Count > 0
        SaveMeasurementsData()
    End Sub

    ''' <summary>
    ''' Takes the selected rows and columns back into the experiment.
    ''' </summary>
    Private Sub btnMeasInclude_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMeasInclude.Click, IncludeToolStripMenuItem.Click
        Dim dTime As Double
        For Each r As UltraGridRow In grdMeasurements.Selected.Rows
            If r.Index >= 6 AndAlso Double.TryParse(mTable.Rows(r.Index)(2).ToString, dTime) Then
                ' Rounding the same way as exclusion makes the removed value match the stored one.
                ' The row is recoloured even if it was not excluded.
                arrRowSel.Remove(Math.Round(dTime, 5))
                r.Appearance.BackColor = SystemColors.Window
                r.Appearance.ForeColor = SystemColors.WindowText
            End If
        Next
        For Each c As ColumnHeader In grdMeasurements.Selected.Columns
            ' A column's colours are reset only when it was actually in the exclusion list.
            If arrColumnSel.Remove(c.Column.Key) Then
                c.Column.CellAppearance.BackColor = SystemColors.Window
                c.Column.CellAppearance.ForeColor = SystemColors.WindowText
            End If
        Next
        btnMeasInclude.Enabled = arrRowSel.Count > 0 OrElse arrColumnSel.Count > 0
        SaveMeasurementsData()
    End Sub

    ''' <summary>
    ''' Writes the measurement grid, header rows included, to a workbook the user names.
    ''' </summary>
    Private Sub btnMeasExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMeasExport.Click
        Using dlg As New SaveFileDialog()
            dlg.Filter = "Excel workbook (*.xlsx)|*.xlsx"
            ' The suggested file name is Index followed by ".xlsx".
            dlg.FileName = Index & ".xlsx"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Try
                ' The header rows are rows of the grid, so they are exported along with the data;
                ' errors are reported and not rethrown.
                UltraGridExcelExporter1.Export(grdMeasurements, dlg.FileName)
            Catch ex As Exception
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace)
            End Try
        End Using
    End Sub

    Private Sub UpdateAllMeasurementSetDropDownList()
        Try
            ' Starts at column 3, the first measurement column. Tagged columns rebuild their set
            ' from their column info, except the "New measurement" one. Untagged columns use their
            ' key.
            For i As Integer = 3 To grdMeasurements.DisplayLayout.Bands(0).Columns.Count - 1
                Dim col As UltraGridColumn = grdMeasurements.DisplayLayout.Bands(0).Columns(i)
                Dim ARMInfo As ARMGridColInfo = CType(col.Tag, ARMGridColInfo)
                If Not ARMInfo Is Nothing Then
                    If ARMInfo.Name <> "New measurement" Then
                        CreateMeasurementSet(ARMInfo)
                    End If
                Else
                    CreateMeasurementSet(col.Key)
                End If
            Next
            ' The list for the new-measurement column is built once, after all existing columns.
            CreateNewMeasurementSet()
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub

#End Region

End Class
