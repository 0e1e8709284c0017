Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

    ' Layout of mTable and grdMeasurements, as the sibling pieces build it: column 0 Key (hidden),
    ' 1 Measurement (row labels), 2 Time, 3.. one column per measurement, and the "New measurement"
    ' placeholder. Rows 0 to 5 are the header rows (measurement, component, phase, feed/product,
    ' units, standard error), data rows follow, and the last row is the blank entry row.

#Region "Measurement table rows and columns"

    ''' <summary>
    ''' Appends the blank entry row at the bottom of the table.
    ''' </summary>
    Private Sub AddANullRowToUnderlyingTable()
        mTable.Rows.Add(mTable.NewRow())
        mTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' True when the new time differs, within 1e-6, from every other data row's time.
    ''' </summary>
    Private Function CheckTimeUniqueness(ByVal iRow As Integer, ByVal strOldTime As String, ByVal strNewTime As String) As Boolean
        Dim dNew As Double
        Dim dOther As Double
        If strNewTime = strOldTime Then Return True
        If Not Double.TryParse(strNewTime, dNew) Then Return False
        For i As Integer = 6 To mTable.Rows.Count - 1
            If i <> iRow AndAlso Double.TryParse(mTable.Rows(i)(2).ToString.Trim, dOther) Then
                If Math.Abs(dOther - dNew) < 0.000001 Then
                    Utils.ABMMsgBox("Time value should be unique")
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Clears the data cells of column j, leaving the header rows and the blank last row alone.
    ''' </summary>
    Private Sub DeleteAllDataInOneColumnFromTable(ByVal j As Integer)
        For i As Integer = 6 To mTable.Rows.Count - 2
            mTable.Rows(i)(j) = DBNull.Value
        Next
        mTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Delete key on the measurement grid: removes the selected data rows or measurement columns,
    ''' or clears the selected data cells.
    ''' </summary>
    Private Sub DeleteItems()
        Try
            With grdMeasurements.Selected
                If .Rows.Count > 0 Then
                    Dim rowsToDelete As New List(Of DataRow)
                    For Each r As UltraGridRow In .Rows
                        ' Header rows and the blank last row are kept, as in BeforeRowsDeleted.
                        If r.Index >= 6 AndAlso r.Index < mTable.Rows.Count - 1 Then
                            rowsToDelete.Add(mTable.Rows(r.Index))
                        End If
                    Next
                    For Each dr As DataRow In rowsToDelete
                        Dim dTime As Double
                        If Double.TryParse(dr(2).ToString, dTime) Then arrRowSel.Remove(Math.Round(dTime, 5))
                        dr.Delete()
                    Next
                ElseIf .Columns.Count > 0 Then
                    Dim keys As New List(Of String)
                    For Each c As ColumnHeader In .Columns
                        ' Key, Measurement, Time and the placeholder column cannot be deleted.
                        If c.Column.Index > 2 AndAlso c.Column.Key <> "New measurement" Then keys.Add(c.Column.Key)
                    Next
                    For Each key As String In keys
                        DeleteArrayNewMeasurement(mTable.Rows(0)(key).ToString)
                        If htMeasurementSet.ContainsKey(key) Then htMeasurementSet.Remove(key)
                        arrColumnSel.Remove(key)
                        mTable.Columns.Remove(key)
                    Next
                    UpdateAllMeasurementSetDropDownList()
                ElseIf .Cells.Count > 0 Then
                    For Each cell As UltraGridCell In .Cells
                        If cell.Row.Index >= 6 AndAlso cell.Row.Index < mTable.Rows.Count - 1 AndAlso cell.Column.Index >= 2 Then
                            mTable.Rows(cell.Row.Index)(cell.Column.Index) = DBNull.Value
                        End If
                    Next
                End If
            End With
            mTable.AcceptChanges()
            bExperimentChanged = True
            Validate()
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub

    ''' <summary>
    ''' Shades an excluded row.
    ''' </summary>
    Private Sub DyeExcludeRow(ByVal row As UltraGridRow)
        row.Appearance.BackColor = Color.LightGray
        row.Appearance.ForeColor = Color.Gray
    End Sub

    ''' <summary>
    ''' Shades an excluded measurement column.
    ''' </summary>
    Private Sub DyeExcludeColumn(ByVal col As UltraGridColumn)
        col.CellAppearance.BackColor = Color.LightGray
        col.CellAppearance.ForeColor = Color.Gray
    End Sub

    ''' <summary>
    ''' A freshly chosen measurement (bNew True) gets its applicable header cells opened and its data
    ''' cells locked until the header is complete; bNew False opens the data cells.
    ''' </summary>
    Private Sub EnableNewMeas(ByVal iCol As Integer, ByVal bNew As Boolean)
        EnableNewMeas(grdMeasurements.DisplayLayout.Bands(0).Columns(iCol), bNew)
    End Sub

    Private Sub EnableNewMeas(ByVal strCol As String, ByVal bNew As Boolean)
        EnableNewMeas(grdMeasurements.DisplayLayout.Bands(0).Columns(strCol), bNew)
    End Sub

    Private Sub EnableNewMeas(ByVal col As UltraGridColumn, ByVal bNew As Boolean)
        Dim ud As ARMGridColInfo = CType(col.Tag, ARMGridColInfo)
        If ud Is Nothing Then Exit Sub
        Dim applies() As Boolean = {True, ud.HasComponent, ud.HasPhase, ud.HasStream, ud.HasUnits Or ud.CustomUnitRoute <> "", ud.HasStandardError}
        If bNew Then
            For i As Integer = 1 To 5
                With grdMeasurements.Rows(i).Cells(col)
                    If applies(i) Then
                        .Activation = Activation.AllowEdit
                        .Appearance.BackColor = SystemColors.Window
                    Else
                        .Activation = Activation.Disabled
                        .Appearance.BackColor = SystemColors.Control
                        .Appearance.ForeColor = SystemColors.ControlText
                    End If
                End With
            Next
        End If
        For i As Integer = 6 To grdMeasurements.Rows.Count - 1
            grdMeasurements.Rows(i).Cells(col).Activation = If(bNew, Activation.Disabled, Activation.AllowEdit)
        Next
    End Sub

    ''' <summary>
    ''' Writes the model value at theRoute into header row indexRow of column indexCol.
    ''' </summary>
    Private Sub PopulateDefaultValue(ByVal indexRow As Integer, ByVal indexCol As Integer, ByVal theRoute As String)
        Dim row As DataRow = mTable.Rows(indexRow)
        row(indexCol) = ControlContext.resolve(theRoute).value
    End Sub

    ''' <summary>
    ''' Row 0 shows each column's measurement type, so the column headers are blanked.
    ''' </summary>
    Private Sub RefreshMeasAndClearCaption()
        With grdMeasurements.DisplayLayout.Bands(0)
            For i As Integer = 1 To .Columns.Count - 1
                Dim key As String = .Columns(i).Key
                If htMeasurementSet IsNot Nothing AndAlso htMeasurementSet.ContainsKey(key) Then
                    mTable.Rows(0)(i) = htMeasurementSet(key)
                End If
                .Columns(i).Header.Caption = ""
            Next
        End With
    End Sub

    ''' <summary>
    ''' The Time column has only a label and a units cell among the header rows.
    ''' </summary>
    Private Sub RefreshTimeColumn()
        mTable.Rows(0)("Time") = "Time"
        mTable.Rows(4)("Time") = Tunit
        For i As Integer = 0 To 5
            If i <> 4 Then
                With grdMeasurements.Rows(i).Cells("Time")
                    .Activation = Activation.Disabled
                    .Appearance.BackColor = SystemColors.Control
                    .Appearance.ForeColor = SystemColors.ControlText
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' The placeholder column offers new measurement types in row 0 only.
    ''' </summary>
    Private Sub RefreshNewMeas()
        If Not mTable.Columns.Contains("New measurement") Then Exit Sub
        mTable.Rows(0)("New measurement") = "New measurement"
        grdMeasurements.DisplayLayout.Bands(0).Columns("New measurement").Header.Caption = ""
        For i As Integer = 1 To grdMeasurements.Rows.Count - 1
            With grdMeasurements.Rows(i).Cells("New measurement")
                .Activation = Activation.Disabled
                .Appearance.BackColor = SystemColors.Control
                .Appearance.ForeColor = SystemColors.ControlText
            End With
        Next
    End Sub

#End Region

#Region "Header changes"

    ''' <summary>
    ''' False, with a message, when the header value just picked would make this column describe
    ''' the same measurement as another column.
    ''' </summary>
    Private Function CheckRepeatHeader(ByVal e As CellEventArgs, ByVal iHeaderRow As Integer) As Boolean
        Dim iCol As Integer = e.Cell.Column.Index
        For c As Integer = 3 To mTable.Columns.Count - 1
            If c <> iCol AndAlso mTable.Columns(c).ColumnName <> "New measurement" Then
                Dim same As Boolean = True
                For r As Integer = 0 To 3
                    Dim mine As String = If(r = iHeaderRow, e.Cell.Text, grdMeasurements.Rows(r).Cells(iCol).Text)
                    If String.Compare(mine.Trim, grdMeasurements.Rows(r).Cells(c).Text.Trim, True) <> 0 Then
                        same = False
                        Exit For
                    End If
                Next
                If same Then
                    Utils.ABMMsgBox("This measurement is already specified in another column")
                    e.Cell.Value = e.Cell.OriginalValue
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' After a header cell changes, the column's data are checked against the range of the
    ''' measurement now chosen (bCheckData); a value out of range clears the column.
    ''' </summary>
    Private Sub UpdatingAllDataInOneColumnWhenSelectHeaders(ByVal ud As ARMGridColInfo, ByVal iCol As Integer, ByVal strColName As String, ByVal bCheckData As Boolean)
        Dim low, high, defaultValue As Double
        Dim strValue As String = String.Empty
        Try
            mTable.AcceptChanges()
            If Not bCheckData Or ud Is Nothing Then Exit Sub
            Dim strMeas As String = mTable.Rows(0)(iCol).ToString
            If strMeas = "" Or strMeas = "New measurement" Then Exit Sub
            If GetLowAndHighValue(strMeas.ToLower, low, high, defaultValue, strValue) Then
                CheckMeasValidation(iCol, high, low, strMeas)
            End If
        Catch ex As Exception
            Dim err As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & err)
        End Try
    End Sub

    ''' <summary>
    ''' Row 4 holds the units. The chosen unit is matched against the column's valid units; for
    ''' the Time column it also becomes the experiment's time unit.
    ''' </summary>
    Private Sub UpdatingUnitCell(ByVal ud As ARMGridColInfo, ByVal e As CellEventArgs, ByVal strUnit As String)
        If ud Is Nothing Then Exit Sub
        Dim bMatch As Boolean = False
        CreateUnitsSet(ud, strUnit, bMatch)
        If bMatch Then
            mTable.Rows(4)(e.Cell.Column.Index) = strUnit
            If e.Cell.Column.Index = 2 Then Tunit = strUnit
        Else
            e.Cell.Value = e.Cell.OriginalValue
        End If
    End Sub

    ''' <summary>
    ''' Renames the table column; the grid column follows the table column.
    ''' </summary>
    Private Sub ChangingColumnName(ByVal ud As ARMGridColInfo, ByVal strOldColName As String, ByVal strColName As String)
        mTable.Columns(strOldColName).ColumnName = strColName
        If arrColumnSel.Remove(strOldColName) Then arrColumnSel.Add(strColName)
    End Sub

    ''' <summary>
    ''' Puts the tag and value lists read by GetObjectBeforeChangeColumnName back on the renamed
    ''' column.
    ''' </summary>
    Private Sub SetObjectAfterChangeColumnName(ByVal ud As ARMGridColInfo, ByVal strColName As String, ByVal colTag As Object, ByVal measurementList As Object, _
                                               ByVal componentList As Object, ByVal phaseList As Object, ByVal streamList As Object, ByVal unitsList As Object)
        Try
            Dim col As UltraGridColumn = grdMeasurements.DisplayLayout.Bands(0).Columns(strColName)
            ' The tag carries the column name, so it follows the rename.
            If TypeOf colTag Is ARMGridColInfo Then CType(colTag, ARMGridColInfo).Name = strColName
            col.Tag = colTag
            col.Header.Caption = ""
            grdMeasurements.Rows(0).Cells(strColName).ValueList = measurementList
            If ud.HasComponent Then grdMeasurements.Rows(1).Cells(strColName).ValueList = componentList
            If ud.HasPhase Then grdMeasurements.Rows(2).Cells(strColName).ValueList = phaseList
            If ud.HasStream Then grdMeasurements.Rows(3).Cells(strColName).ValueList = streamList
            If ud.HasUnits Then grdMeasurements.Rows(4).Cells(strColName).ValueList = unitsList
        Catch ex As Exception
            Dim strTemp As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + strTemp)
        End Try
    End Sub

#End Region

#Region "Writing to the model"

    ''' <summary>
    ''' Writes the measurement names to MeasurementSet and each one's type to its Measurement.
    ''' </summary>
    Private Sub UpdatingMeasurementTypeSet()
        Dim newSet As Object = ControlContext.NewStringSet
        For Each key As String In htMeasurementSet.Keys
            newSet.addvalues(key)
        Next
        ControlContext.Resolve(Route & ".MeasurementSet").value = newSet
        For Each key As String In htMeasurementSet.Keys
            ControlContext.Resolve(Route & ".Measurements(" & Chr(34) & key & Chr(34) & ").Measurement").value = htMeasurementSet(key)
        Next
    End Sub

    ''' <summary>
    ''' iNpts is the table row count without the blank last row; the rows after the six header rows
    ''' become the experiment's time points, with their exclusion flags.
    ''' </summary>
    Private Sub UpdatingExpeNptsAndInitialValue(ByVal iNpts As Integer)
        Dim n As Integer = 0
        Dim dTime As Double
        ControlContext.DisableIncrementalUpdate()
        For i As Integer = 6 To iNpts - 1
            If Double.TryParse(mTable.Rows(i)(2).ToString.Trim, dTime) Then
                n += 1
                If oExperiment.Npts.value < n Then oExperiment.Npts.value = n
                UpdateExpeTimeUnit(n, dTime.ToString)
                oExperiment.ExcludeFromExperiment(n).value = arrRowSel.Contains(Math.Round(dTime, 5))
            End If
        Next
        oExperiment.Npts.value = n
        ControlContext.EnableIncrementalUpdate()
    End Sub

    ''' <summary>
    ''' Writes the non-blank values of one measurement column, with their times, into the model
    ''' measurement; non-numeric values are reported and the column is not written.
    ''' </summary>
    Private Sub CheckAndUpdateAllDataInOneColumnInACM(ByVal oMeasurement As Object, ByVal strMeasurement As String, ByVal strType As String, _
                                                      ByVal strUnit As String, ByVal iNpts As Integer)
        Dim strPath As String = Route & ".Measurements(" & Chr(34) & strMeasurement & Chr(34) & ")." & strType
        Dim dTime, dValue As Double
        Dim k As Integer = 0
        For i As Integer = 6 To iNpts - 1
            Dim strCell As String = mTable.Rows(i)(strMeasurement).ToString.Trim
            If strCell <> "" AndAlso Not Double.TryParse(strCell, dValue) Then
                Utils.ABMMsgBox("Value for " & strMeasurement & " is not a number")
                Exit Sub
            End If
        Next
        oMeasurement.Npts.value = 0
        For i As Integer = 6 To iNpts - 1
            Dim strCell As String = mTable.Rows(i)(strMeasurement).ToString.Trim
            If strCell <> "" AndAlso Double.TryParse(mTable.Rows(i)(2).ToString.Trim, dTime) Then
                k += 1
                If strUnit <> "" Then ControlContext.Resolve(strPath & "(" & k & ")").units("CurrentUnits") = strUnit
                UpdateMeasTimeAndValue(oMeasurement, k, strPath & "(" & k & ")", CStr(dTime), strCell)
            End If
        Next
        oMeasurement.Npts.value = k
        oMeasurement.ExcludeFromExperiment.value = arrColumnSel.Contains(strMeasurement)
    End Sub

    ''' <summary>
    ''' Sets point k of a measurement: its time (in Tunit) and its value at strOnePath (in current
    ''' units), growing Npts to cover k.
    ''' </summary>
    Private Sub UpdateMeasTimeAndValue(ByVal oMeasurement As Object, ByVal k As Integer, ByVal strOnePath As String, ByVal strTime As String, ByVal strValue As String)
        Try
            If oMeasurement.Npts.value < k Then oMeasurement.Npts.value = k
            oMeasurement.Times(k).units("CurrentUnits") = Tunit
            oMeasurement.Times(k).value("CurrentUnits") = CDbl(strTime)
            ControlContext.Resolve(strOnePath).value("CurrentUnits") = CDbl(strValue)
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

    ''' <summary>
    ''' Moves point m - 1 of a measurement up into point m (strRoute has no index), growing Npts to
    ''' cover m; callers walk m downwards to open a slot.
    ''' </summary>
    Private Sub UpdateMeasTimeAndValueByAdd(ByVal oMeasurement As Object, ByVal m As Integer, ByVal strRoute As String)
        Try
            If oMeasurement.Npts.value < m Then oMeasurement.Npts.value = m
            oMeasurement.Times(m).units("CurrentUnits") = Tunit
            oMeasurement.Times(m).value("CurrentUnits") = oMeasurement.Times(m - 1).value(Tunit)
            ControlContext.Resolve(strRoute & "(" & m & ")").value("CurrentUnits") = ControlContext.Resolve(strRoute & "(" & m - 1 & ")").value("CurrentUnits")
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a slot at point i of the experiment: points i to Npts move up by one and Npts grows;
    ''' the caller then writes the new time into point i. The reverse of UpdateMultiExpeTimeByDelete.
    ''' </summary>
    Private Sub UpdateMultiExpeTimeByAdd(ByVal i As Integer)
        Try
            ControlContext.DisableIncrementalUpdate()
            Dim n As Integer = oExperiment.Npts.value
            oExperiment.Npts.value = n + 1
            For k As Integer = n + 1 To i + 1 Step -1
                oExperiment.Times(k).units("CurrentUnits") = Tunit
                oExperiment.Times(k).value("CurrentUnits") = oExperiment.Times(k - 1).value(Tunit)
                oExperiment.ExcludeFromExperiment(k).value = oExperiment.ExcludeFromExperiment(k - 1).value
            Next
            ControlContext.EnableIncrementalUpdate()
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

#End Region

End Class
