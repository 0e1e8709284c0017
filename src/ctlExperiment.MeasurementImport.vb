' Replaces the experiment's measurement table with the contents of an Excel sheet, configures the
' grid columns for it, and checks the grid's values before they are used. btnMeasImport_Click
' reads the first worksheet into a loose DataTable. UpdateColNameToStandard turns its header
' columns into measurement keys and fills htMeasurementSet. mTable is then rebuilt and filled,
' UpdateGridSource binds each grid column through PopulateCopyMeasurementColumnInf, and
' SaveMeasurementsData pushes the result on. CheckDataValidity and its helpers read the grid back:
' row 0 holds full names and rows 1 to 4 hold component, phase, stream and units, and values are
' checked against bounds resolved from ControlContext.
Imports SourceLibrary.clearProgress

Imports SourceGrid2
Imports SourceGrid2.Cells.Virtual
Imports SourceGrid2.Cells
Imports System.Collections.Generic

Imports System.ComponentModel
Imports Infragistics.Win.AppStyling
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Documents.Excel
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Imports System.Drawing.Printing
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinChart
Imports System.Runtime.InteropServices
Partial Friend Class ctlExperiment
    Inherits ATNodeControl



    'if the measurement is newly added, it is also updated. 
    'Otherwise do not update.
    'Besides, column names in the temporary data table is also updated.
    Private Sub UpdateColNameToStandard(ByRef dtTemp As System.Data.DataTable)


        ' tbWorking and dtTemp are the same table object, so removals through one and renames
        ' through the helpers act on the same columns.
        Dim tbWorking As System.Data.DataTable = dtTemp

        Dim nColsCount As Integer

        Dim strColName As String
        Dim strColNameFull As String

        'Check the first row (full column name) and modify each column name
        nColsCount = tbWorking.Columns.Count
        ' Row 0 holds each column's header text. Rows 1 and 2 give component and phase, and row 3
        ' gives the stream. The For bound is fixed from nColsCount before any column is removed.
        If nColsCount > 0 Then
            For c2 As Integer = 0 To nColsCount - 1
                ' Case Else removals shrink the table while the For bound stays at the original
                ' count, so the loop stops once c2 runs past the columns that remain.
                If c2 > tbWorking.Columns.Count - 1 Then
                    Exit For
                End If
                ' Lowercasing and the space removal below let "Mole Fraction", "mole fraction" and
                ' "molefraction" all reach the same case.
                strColName = tbWorking.Rows(0)(c2).ToString.ToLower

                'remove spaces '
                If strColName.IndexOf(" ") > -1 Then
                    strColName = strColName.Replace(" ", "")
                End If

                ' On a first Measurement column no column yet carries that name, so the helper
                ' does nothing and the column keeps its default name. The import later matches it
                ' by its row-0 text.
                If strColName = "measurement" Then
                    strColNameFull = "Measurement"
                    ' c2 steps back only when an earlier "Measurement" column is removed, because the
                    ' columns after it then move one place left.
                    If dtTemp.Columns.Contains(strColNameFull) Then c2 = c2 - 1
                    RemoveFromTempDataTable(dtTemp, strColNameFull, c2)
                End If

                If strColName = "time" Then
                    strColNameFull = "Time"
                    If dtTemp.Columns.Contains(strColNameFull) Then c2 = c2 - 1
                    RemoveFromTempDataTable(dtTemp, strColNameFull, c2)
                End If

                ' No step-back here. The column also falls through to Case Else below, where it is
                ' removed from the table.
                If strColName = "newmeasurement" Then
                    strColNameFull = "New measurement"
                    RemoveFromTempDataTable(dtTemp, strColNameFull, c2)
                End If

                ' Columns headed "0" or blank are left untouched. Measurement and Time columns are
                ' kept under their current names and never registered in htMeasurementSet.
                If strColName <> "0" _
                And strColName <> "" _
                And strColName <> "measurement" _
                And strColName <> "time" Then

                    Select Case strColName
                        Case "duty"
                            strColName = "q"
                            strColNameFull = "Duty"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "temperature"
                            strColName = "t"
                            strColNameFull = "Temperature"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "pressure"
                            strColName = "p"
                            strColNameFull = "Pressure"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "molefraction"
                            ' Key is built from header, component and phase. Example: header "Mole
                            ' Fraction", row 1 "Water", row 2 "Liquid" gives key
                            ' "molefraction_water_liquid" and full name "Mole fraction".
                            strColName = "molefraction" & "_" & tbWorking.Rows(1)(c2).ToString.ToLower.Replace(" ", "") & "_" & tbWorking.Rows(2)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Mole fraction"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "massfraction"
                            strColName = "massfraction" & "_" & tbWorking.Rows(1)(c2).ToString.ToLower.Replace(" ", "") & "_" & tbWorking.Rows(2)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Mass fraction"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "molarholdup"
                            strColName = "molarholdup" & "_" & tbWorking.Rows(1)(c2).ToString.ToLower.Replace(" ", "") & "_" & tbWorking.Rows(2)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Molar holdup"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "massholdup"
                            strColName = "massholdup" & "_" & tbWorking.Rows(1)(c2).ToString.ToLower.Replace(" ", "") & "_" & tbWorking.Rows(2)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Mass holdup"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "molarconcentration"
                            strColName = "molarconcentration" & "_" & tbWorking.Rows(1)(c2).ToString.ToLower.Replace(" ", "") & "_" & tbWorking.Rows(2)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Molar concentration"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "massconcentration"
                            strColName = "massconcentration" & "_" & tbWorking.Rows(1)(c2).ToString.ToLower.Replace(" ", "") & "_" & tbWorking.Rows(2)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Mass concentration"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "massflow"
                            ' Flow keys use only the stream text in row 3. Example: "Mass flow"
                            ' with stream "Feed 1" gives "massflow_feed1".
                            strColName = "massflow" & "_" & tbWorking.Rows(3)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Mass flow"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "volumeflow"
                            strColName = "volumeflow" & "_" & tbWorking.Rows(3)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Volume flow"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case "moleflow"
                            strColName = "moleflow" & "_" & tbWorking.Rows(3)(c2).ToString.ToLower.Replace(" ", "")
                            strColNameFull = "Mole flow"
                            AddToTempDataTable(dtTemp, strColName, strColNameFull, c2)
                        Case Else
                            ' Unrecognised headers drop their column. The step-back makes the next
                            ' pass revisit index c2, which now holds the column that followed.
                            tbWorking.Columns.RemoveAt(c2)
                            c2 = c2 - 1
                    End Select
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Acts only when a column already carries the full name. That column is deleted and the name
    ''' moves to column i. The caller's step-back assumes the deleted column lay before position i.
    ''' </summary>
    Private Sub RemoveFromTempDataTable(dtTemp As System.Data.DataTable, strFullColumnName As String, ByRef i As Integer)
        If dtTemp.Columns.Contains(strFullColumnName) = True Then
            dtTemp.Columns.Remove(strFullColumnName)
            dtTemp.Columns.Item(i).ColumnName = strFullColumnName
            dtTemp.Rows(0).Item(i) = strFullColumnName
        End If
    End Sub
    ''' <summary>
    ''' Only the first column for each key is renamed and registered. Later columns with the same
    ''' key keep their default name and original row-0 text, so htMeasurementSet holds one entry per
    ''' key.
    ''' </summary>
    Private Sub AddToTempDataTable(dtTemp As System.Data.DataTable, strColumnName As String, strFullColumnName As String, i As Integer)
        If htMeasurementSet.ContainsKey(strColumnName) = False Then
            htMeasurementSet.Add(strColumnName, strFullColumnName)
            dtTemp.Columns.Item(i).ColumnName = strColumnName
            dtTemp.Rows(0).Item(i) = strFullColumnName
        End If
    End Sub

    ''' <summary>
    ''' Rebinds grdMeasurements to the current htMeasurementSet. Returns False when Time units are
    ''' undefined or anything throws, so the import then skips saving.
    ''' </summary>
    Private Function UpdateGridSource() As Boolean
        Dim grd As Infragistics.Win.UltraWinGrid.UltraGrid

        UpdateGridSource = True

        Try
            grd = grdMeasurements


            InitialiseMeasurementTableInf(htMeasurementSet)

            ' Time binds to Route itself. An undefined Time unit stops the rebuild here, before
            ' any measurement column is touched.
            If PopulateCopyMeasurementColumnInf("Time", Route, grd) = False Then
                Return False
            End If


            If htMeasurementSet.Count > 0 Then

                For Each key As String In htMeasurementSet.Keys
                    ' Each key column is bound to a route such as Route & ".Measurements(""q"")".
                    ' The Boolean result is ignored, so undefined component, phase, stream or
                    ' units values do not stop the loop.
                    Call PopulateCopyMeasurementColumnInf(key, Route & ".Measurements(""" & key & """)", grd)
                    Call AddArrayNewMeasurement(htMeasurementSet(key))
                Next

            End If

            ' The refresh calls run only after every column is populated, and the sequence ends
            ' with FinishInitialisation and Validate.
            CreateNewMeasurementSet()
            RefreshMeasAndClearCaption()
            RefreshTimeColumn()
            RefreshNewMeas()
            FinishInitialisation()
            Validate()

            Return True

        Catch ex As Exception
            ' Any exception is shown to the user with its source and stack trace, and turned into
            ' False.
            Dim strTxt As String
            strTxt = ex.Message & vbCrLf &
              ex.Source & vbCrLf &
              ex.StackTrace

            Call Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strTxt)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Takes the measurements from the first sheet of a workbook the user names, laid out as the
    ''' export writes them (header rows, then one row per time), in place of the grid's. Blank
    ''' sheet rows are skipped.
    ''' </summary>
    Private Sub btnMeasImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMeasImport.Click
        ' The Using block disposes the dialog whether the import succeeds, is cancelled or throws.
        Using dlg As New OpenFileDialog()
            dlg.Filter = "Excel workbook (*.xlsx)|*.xlsx"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Try
                Dim dtTemp As New System.Data.DataTable
                ' Only the first worksheet is read. Sheet layout is positional, so row order in
                ' the sheet decides which row means what.
                For Each wsRow As WorksheetRow In Workbook.Load(dlg.FileName).Worksheets(0).Rows
                    ' values grows to the last non-blank cell's index. Example: cells only in A
                    ' and C give length 3, with index 1 left Nothing.
                    Dim values(-1) As Object
                    For Each wsCell As WorksheetCell In wsRow.Cells
                        If wsCell.Value IsNot Nothing AndAlso wsCell.Value.ToString.Trim <> "" Then
                            If values.Length <= wsCell.ColumnIndex Then ReDim Preserve values(wsCell.ColumnIndex)
                            values(wsCell.ColumnIndex) = wsCell.Value
                        End If
                    Next
                    ' Rows with no non-blank cell are dropped, so dtTemp rows 0 to 4 are the first
                    ' five non-blank sheet rows, not necessarily sheet rows 1 to 5.
                    If values.Length = 0 Then Continue For
                    Do While dtTemp.Columns.Count < values.Length
                        ' Columns are added only as wide as the widest row so far, with Nothing as
                        ' the name so DataTable assigns default names. Rows shorter than the table
                        ' get default values in the remaining columns.
                        dtTemp.Columns.Add(Nothing, GetType(Object))
                    Loop
                    dtTemp.Rows.Add(values)
                Next
                ' An empty sheet returns before htMeasurementSet or mTable is touched, so the
                ' current measurements stay.
                If dtTemp.Rows.Count = 0 Then Exit Sub

                ' Clearing first matters because AddToTempDataTable registers only keys not
                ' already present.
                htMeasurementSet.Clear()
                UpdateColNameToStandard(dtTemp)

                ' The grid keeps only its fixed columns; the sheet's columns go in by measurement key
                ' or, for the Measurement and Time columns, by their row-0 text.
                mTable.Clear()
                ' Removal runs from the last column down so RemoveAt never shifts a column still
                ' to be visited. Columns 0 to 2 and "New measurement" survive.
                For i As Integer = mTable.Columns.Count - 1 To 3 Step -1
                    If mTable.Columns(i).ColumnName <> "New measurement" Then mTable.Columns.RemoveAt(i)
                Next
                InitialiseMeasurementTableInf(htMeasurementSet)
                ' Every dtTemp row is copied, header rows included. mTable rows 1 to 4 therefore
                ' carry the component, phase, stream and units that
                ' PopulateCopyMeasurementColumnInf reads.
                For Each r As System.Data.DataRow In dtTemp.Rows
                    Dim row As System.Data.DataRow = mTable.NewRow()
                    For Each c As System.Data.DataColumn In dtTemp.Columns
                        ' A renamed key column such as "q" matches mTable by name. Other columns
                        ' fall back to their row-0 text, e.g. "Time". A cell with no matching
                        ' mTable column is dropped.
                        Dim strCol As String = If(mTable.Columns.Contains(c.ColumnName), c.ColumnName, dtTemp.Rows(0)(c).ToString.Trim)
                        If strCol <> "" AndAlso mTable.Columns.Contains(strCol) Then row(strCol) = r(c)
                    Next
                    mTable.Rows.Add(row)
                Next
                AddANullRowToUnderlyingTable()

                ' Data is saved only when the grid rebuild reports success.
                If UpdateGridSource() Then SaveMeasurementsData()
            Catch ex As Exception
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace)
            End Try
        End Using
    End Sub


    ''' <summary>
    ''' Configures one grid column from the header values stored in mTable. Time needs valid units
    ''' or the whole call fails. Other columns have each undefined attribute warned about and
    ''' blanked, and still return True.
    ''' </summary>
    Private Function PopulateCopyMeasurementColumnInf(key As String, theRoute As String, grd As Infragistics.Win.UltraWinGrid.UltraGrid) As Boolean
        Dim uCol As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Dim ud As ARMGridColInfo

        Dim str As String
        Dim bVal As Boolean


        bVal = False

        ' bIsInitialising stays set while cells are rewritten below.
        bIsInitialising = True

        If key = "Time" Then

            Call UpdateFirstSecColumnData()

            ' The grid column's Index also addresses mTable, so grid band columns and mTable
            ' columns must be in the same order.
            uCol = grd.DisplayLayout.Bands(0).Columns.Item(key)
            ud = uCol.Tag
            ud.Route = theRoute


            bVal = False
            str = mTable.Rows.Item(4).Item(uCol.Index).ToString
            ' CreateUnitsSet reports through bVal whether the units text is defined. The text in
            ' str is written back only on success.
            Call CreateUnitsSet(ud, str, bVal)

            If bVal = False Then
                MessageBox.Show("Units " & str & " has not been defined", My.Resources.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                mTable.Rows.Item(4).Item(uCol.Index) = str
            End If
        Else
            uCol = grd.DisplayLayout.Bands(0).Columns.Item(key)
            ud = uCol.Tag
            ' For measurement columns the Tag supplies which attributes apply: HasComponent,
            ' HasPhase, HasStream and HasUnits.
            CreateMeasurementSet(ud)
            If ud Is Nothing = False Then

                If ud.HasComponent = True Then
                    bVal = False
                    str = mTable.Rows.Item(1).Item(uCol.Index).ToString
                    Call CreateComponentSet(uCol, str, bVal)

                    If bVal = False Then
                        MessageBox.Show("Component " & str & " has not been defined", My.Resources.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' A blanked cell makes CheckPropertyValidtion skip this column during
                        ' validation.
                        mTable.Rows.Item(1).Item(uCol.Index) = ""
                    Else
                        mTable.Rows.Item(1).Item(uCol.Index) = str
                    End If
                End If
                If ud.HasPhase = True Then
                    bVal = False
                    str = mTable.Rows.Item(2).Item(uCol.Index).ToString
                    Call CreatePhaseSet(uCol, str, bVal)
                    If bVal = False Then
                        MessageBox.Show("Phase " & str & " has not been defined", My.Resources.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        mTable.Rows.Item(2).Item(uCol.Index) = ""
                    Else
                        mTable.Rows.Item(2).Item(uCol.Index) = str
                    End If
                End If

                If ud.HasStream = True Then
                    bVal = False
                    str = mTable.Rows.Item(3).Item(uCol.Index).ToString
                    Call CreateStreamIDSet(uCol, str, bVal)
                    If bVal = False Then
                        MessageBox.Show("Feed/Product " & str & " has not been defined", My.Resources.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        mTable.Rows.Item(3).Item(uCol.Index) = ""
                    Else
                        mTable.Rows.Item(3).Item(uCol.Index) = str
                    End If
                End If

                If ud.HasUnits = True Then
                    bVal = False
                    str = mTable.Rows.Item(4).Item(uCol.Index).ToString

                    Call CreateUnitsSet(ud, str, bVal)

                    If bVal = False Then
                        MessageBox.Show("Units " & str & " has not been defined", My.Resources.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        mTable.Rows.Item(4).Item(uCol.Index) = ""
                    Else
                        mTable.Rows.Item(4).Item(uCol.Index) = str
                    End If
                End If

                If ud.HasStandardError = True Then

                End If
            End If
            bIsInitialising = False
        End If

        ' Reached on every path except undefined Time units.
        Return True


    End Function


    ''' <summary>
    ''' The hash table and column names are updated before InputDataToACM sends the data. Only then
    ''' are the experiment and ControlContext reinit marked as changed.
    ''' </summary>
    Public Sub SaveMeasurementsData()

        UpdateHashTableAndNewColumnName()
        InputDataToACM()

        bExperimentChanged = True
        ControlContext.Reinit.value = True
    End Sub

    ''' <summary>
    ''' Walks grid columns from index 2 onward, resolves bounds for each complete measurement
    ''' column, and checks its values. Only a Time failure or an exception makes the result False.
    ''' </summary>
    Private Function CheckDataValidity() As Boolean
        Dim ud As ARMGridColInfo
        Dim strDestination As Object
        Dim dblLower As Double
        Dim dblUpper As Double
        Dim strCol As String
        Dim strUnits As String

        strDestination = Nothing
        strUnits = String.Empty
        strCol = String.Empty

        Try
            For j As Integer = 2 To Me.grdMeasurements.DisplayLayout.Bands(0).Columns.Count - 1
                ud = grdMeasurements.DisplayLayout.Bands(0).Columns(j).Tag
                ' Row 0 shows full names such as "Mole fraction". Lowercased, they match the
                ' Select cases, e.g. "mole fraction".
                strCol = grdMeasurements.Rows(0).Cells(j).Text.ToLower

                ' Columns with a missing tag or blank required attribute, and the New measurement
                ' column, are skipped rather than reported.
                If CheckPropertyValidtion(ud, j) = False Or CheckNewMeasurementValidation(strCol) = False Then
                    Continue For
                End If

                ' Each full name resolves to a bounds object under Route. Its lower and upper are
                ' late-bound calls on Object.
                Select Case strCol
                    Case "time" : strDestination = ControlContext.resolve(Route & "timevalue")
                    Case "duty" : strDestination = ControlContext.resolve(Route & "dutyvalues")
                    Case "temperature" : strDestination = ControlContext.resolve(Route & "temperaturevalues")
                    Case "pressure" : strDestination = ControlContext.resolve(Route & "pressurevalues")
                    Case "mole fraction" : strDestination = ControlContext.resolve(Route & "molefracvalues")
                    Case "mass fraction" : strDestination = ControlContext.resolve(Route & "massfracvalues")
                    Case "molar holdup" : strDestination = ControlContext.resolve(Route & "molarholdupvalues")
                    Case "mass holdup" : strDestination = ControlContext.resolve(Route & "massholdupvalues")
                    Case "molar concentration" : strDestination = ControlContext.resolve(Route & "molarconcvalues")
                    Case "mass concentration" : strDestination = ControlContext.resolve(Route & "massconcvalues")
                    Case "mass flow" : strDestination = ControlContext.resolve(Route & "massflowvalues")
                    Case "volume flow" : strDestination = ControlContext.resolve(Route & "volumeflowvalues")
                    Case "mole flow" : strDestination = ControlContext.resolve(Route & "moleflowvalues")
                End Select

                ' With units, the row-4 units text is passed so the bounds come back in the
                ' column's own units.
                If ud.HasUnits = True Then
                    strUnits = Me.grdMeasurements.Rows(4).Cells(j).Text

                    dblLower = CDbl(strDestination.lower(strUnits))
                    dblUpper = CDbl(strDestination.upper(strUnits))

                Else
                    dblLower = CDbl(strDestination.lower)
                    dblUpper = CDbl(strDestination.upper)
                End If

                ' A Time failure ends validation with False. CheckMeasValidation's result does not
                ' affect the return value.
                If strCol = "time" Then
                    If (CheckTimeValidation(j, dblUpper, dblLower, strCol) = False) Then
                        Return False
                    End If
                Else
                    CheckMeasValidation(j, dblUpper, dblLower, strCol)
                End If


            Next

            Return True

        Catch ex As Exception
            Dim strTxt As String
            strTxt = ex.Message & vbCrLf &
              ex.Source & vbCrLf &
              ex.StackTrace

            Call Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strTxt)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False for a column with no tag, or when any attribute its tag requires (rows 1 to 4)
    ''' is blank.
    ''' </summary>
    Private Function CheckPropertyValidtion(ud As ARMGridColInfo, j As Integer) As Boolean

        If ud Is Nothing Then
            Return False
        End If

        If ud.HasComponent = True Then
            If Me.grdMeasurements.Rows(1).Cells(j).Text = "" Then
                Return False
            End If
        End If

        If ud.HasPhase = True Then
            If Me.grdMeasurements.Rows(2).Cells(j).Text = "" Then
                Return False
            End If
        End If

        If ud.HasStream = True Then
            If Me.grdMeasurements.Rows(3).Cells(j).Text = "" Then
                Return False
            End If
        End If

        If ud.HasUnits = True Then
            If Me.grdMeasurements.Rows(4).Cells(j).Text = "" Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Excludes the placeholder column by its lowercased row-0 text.
    ''' </summary>
    Private Function CheckNewMeasurementValidation(strCol As String) As Boolean
        If strCol = "new measurement" Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks the Time column from grid row 6 up to, but not including, the last row. Every value
    ''' must parse, lie within low to high inclusive, and differ from every other value.
    ''' </summary>
    Private Function CheckTimeValidation(j As Integer, high As Double, low As Double, strCol As String) As Boolean
        Dim strDestination As String = String.Empty
        Dim strCom As String = String.Empty


        'if time is not a number, function cancels
        Dim v As Double
        ' A first pass checks every value parses before any range check, so the CDbl calls below
        ' cannot fail on text.
        For i As Integer = 6 To Me.grdMeasurements.Rows.Count - 1 - 1
            If Double.TryParse(Me.grdMeasurements.Rows(i).Cells(j).Text.Trim, v) = False Then
                Call Utils.ABMMsgBox("Value for Time is not a number")
                Return False
            End If
        Next

        For i As Integer = 6 To Me.grdMeasurements.Rows.Count - 1 - 1
            v = CDbl(Me.grdMeasurements.Rows(i).Cells(j).Text.Trim)

            ' Bounds are inclusive: a value equal to low or high passes.
            If v > high Then
                Call Utils.ABMMsgBox("Value for " & strCol & " is out of range." & vbCrLf & "It must be between " & low & " and " & high)
                Return False
            ElseIf v < low Then
                Call Utils.ABMMsgBox("Value for " & strCol & " is out of range." & vbCrLf & "It must be between " & low & " and " & high)
                Return False
            Else
                ' Each value is compared with every other row, so the work grows with the square
                ' of the row count.
                For k As Integer = 6 To Me.grdMeasurements.Rows.Count - 1 - 1
                    If (k <> i) Then
                        Dim test As Double = CDbl(CStr(CDbl(Me.grdMeasurements.Rows(k).Cells(j).Text.Trim)))

                        ' Values closer than 0.000001 count as the same time. Example: 2.0 and
                        ' 2.0000004 differ by 0.0000004 and are rejected, while 2.0 and 2.00001
                        ' pass.
                        If Math.Abs(test - v) < 0.000001 Then
                            Call Utils.ABMMsgBox("Time value should be unique")
                            Return False
                        End If
                    End If
                Next
            End If
        Next

        Return True

    End Function

End Class
