' Builds and fills the experiment's doses grid from model variables resolved through
' ControlContext, and keeps helpers for the measurement table. PopulateDosesTable defines the
' columns through InitialiseDosesTable and then calls PopulateDosesColumn once per column. That
' call reads NDoses and fetches each dose's value by formatting the column's route template with
' the dose index, keeping table row 0 for units. grdDoses_ColumnChanged reacts when a Material is
' entered on a new row, and the measurement helpers map column names to route suffixes and build
' delimited text.
#Region " Imports "

Imports System.Drawing.Printing

Imports System.Data

Imports System.Runtime.InteropServices

Imports System.Windows.Forms
Imports SourceLibrary.XML
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinGrid.ExcelExport


#End Region

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

#Region " Declarations "

#End Region


#Region "Experiment Table"

    ''' <summary>
    ''' Writes the current units string of the resolved variable into mTable at the given row and
    ''' column, so indexRow must already exist in mTable.Rows.
    ''' </summary>
    Private Sub PopulateDefaultUnitValue(ByVal indexRow As Integer, ByVal indexCol As Integer, ByVal theRoute As String)
        Dim row As DataRow = mTable.Rows(indexRow)
        row(indexCol) = ControlContext.resolve(theRoute).units("CurrentUnits")
    End Sub

    ''' <summary>
    ''' Reads the ARMGridColInfo stored in the column's Tag and adds an editor set for each flag it
    ''' carries, after first creating the measurement set. Any exception is shown in a message box
    ''' and not rethrown, so callers continue after a failure.
    ''' </summary>
    Private Sub PopulatePropertyCells(ByVal grdCol As UltraGridColumn)
        Try
            Dim gridInfo As ARMGridColInfo
            gridInfo = CType(CType(grdCol, SubObjectBase).Tag, ARMGridColInfo)

            CreateMeasurementSet(gridInfo)

            ' If the property cell has a component property, then populate the cell with a combobox using a 
            ' dropdown list of components.
            If gridInfo.HasComponent Then
                CreateComponentSet(grdCol, "", False)
            End If

            ' If the property cell has a phase property, then populate the cell with an edit control with a 
            ' drop down list of valid phase indices.
            If gridInfo.HasPhase Then
                CreatePhaseSet(grdCol, "", False)
            End If

            If gridInfo.HasStream Then
                CreateStreamIDSet(grdCol, "", False)
            End If

            ' If the property cell has a units property, then populate the cell with a combobox with the
            ' first unit in the list of base valid values selected
            If gridInfo.HasUnits Then
                CreateUnitsSet(gridInfo, "", False)
                ' The default unit always goes into mTable row 4, resolved from the control route
                ' followed by the column info's Tag.
                PopulateDefaultUnitValue(4, grdCol.Index, Me.Route & gridInfo.Tag)
            End If

            If gridInfo.HasStandardError Then
            End If

        Catch ex As Exception
            Dim sMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + sMsg)
        End Try
    End Sub


    ''' <summary>
    ''' Only the exact, case-sensitive names Temperature, Pressure and Duty are tracked, and the
    ''' Contains check keeps arrNewMeasurement free of duplicates.
    ''' </summary>
    Private Sub AddArrayNewMeasurement(ByVal strMeas As String)

        If strMeas = "Temperature" Or strMeas = "Pressure" Or strMeas = "Duty" Then
            If Not arrNewMeasurement.Contains(strMeas) Then
                arrNewMeasurement.Add(strMeas)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddArrayNewMeasurement: any other name, or a name not in the list, is ignored
    ''' without error.
    ''' </summary>
    Private Sub DeleteArrayNewMeasurement(ByVal strMeas As String)
        If strMeas = "Temperature" Or strMeas = "Pressure" Or strMeas = "Duty" Then
            If arrNewMeasurement.Contains(strMeas) Then
                arrNewMeasurement.Remove(strMeas)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the incremented iColumnNumber as text for the column name in both mTable and the grid,
    ''' so the counter must stay ahead of existing column names or DataColumnCollection.Add raises a
    ''' duplicate-name error.
    ''' </summary>
    Private Sub AddColumnAtSuitablePlace()
        Dim i As Int32
        iColumnNumber += 1
        mTable.Columns.Add(iColumnNumber.ToString)

        CreateMeasurementSet(iColumnNumber.ToString)

        With grdMeasurements
            .DisplayLayout.Bands(0).Columns(iColumnNumber.ToString).Header.Caption = ""
            ' Grid rows 1 to 5 of the new column are greyed and disabled, leaving row 0 editable,
            ' so the grid needs at least six rows here.
            For i = 1 To 5
                .Rows(i).Cells(iColumnNumber.ToString).Appearance.BackColor = SystemColors.Control
                .Rows(i).Cells(iColumnNumber.ToString).Appearance.ForeColor = SystemColors.ControlText
                .Rows(i).Cells(iColumnNumber.ToString).Activation = Activation.Disabled
            Next

        End With
        RefreshNewMeas()
    End Sub

    ''' <summary>
    ''' Maps the column name to a route suffix, resolves Route plus that suffix, and returns its
    ''' bounds in current units and its default. For example, "pressure" resolves Route &amp;
    ''' ".pressurevalues". The function always returns True, and an unknown name leaves strValue
    ''' unchanged, which defaults to empty when omitted.
    ''' </summary>
    Private Function GetLowAndHighValue(ByVal strColName As String, ByRef low As Double, ByRef high As Double, ByRef defaultValue As Double, Optional ByRef strValue As String = "") As Boolean
        GetStringValue(strColName, strValue)

        Dim purecomponent = ControlContext.resolve(Me.Route & strValue)

        low = purecomponent.lower("CurrentUnits")
        high = purecomponent.upper("CurrentUnits")
        defaultValue = purecomponent.defaultvalue()
        Return True
    End Function

    ''' <summary>
    ''' Matching is exact and lower case, and with no Case Else an unmatched name leaves strValue as
    ''' the caller passed it.
    ''' </summary>
    Private Sub GetStringValue(ByVal strColName As String, ByRef strValue As String)
        Select Case strColName
            Case "time"
                strValue = ".timevalue"
            Case "duty"
                strValue = ".dutyvalues"
            Case "temperature"
                strValue = ".temperaturevalues"
            Case "pressure"
                strValue = ".pressurevalues"
            Case "mole fraction"
                strValue = ".molefracvalues"
            Case "mass fraction"
                strValue = ".massfracvalues"
            Case "molar holdup"
                strValue = ".molarholdupvalues"
            Case "mass holdup"
                strValue = ".massholdupvalues"
            Case "molar concentration"
                strValue = ".molarconcvalues"
            Case "mass concentration"
                strValue = ".massconcvalues"
            Case "mass flow"
                strValue = ".massflowvalues"
            Case "volume flow"
                strValue = ".volumeflowvalues"
            Case "mole flow"
                strValue = ".moleflowvalues"
        End Select
    End Sub

    Private Sub ActiveCell(ByVal cell As UltraGridCell)
        cell.Selected = True
        cell.Activate()
    End Sub

    ''' <summary>
    ''' Appends with no separator, so the caller's cell text must carry any delimiters itself.
    ''' </summary>
    Private Sub RebuildTimeString(ByVal strCell As String, ByRef strData As String)
        If strData <> String.Empty Then
            strData = strData + strCell
        Else
            strData = strCell
        End If
    End Sub

    ''' <summary>
    ''' Adds a tab before the new cell unless the text so far ends a line. For example, "a" plus "b"
    ''' gives "a&lt;tab&gt;b", while "a&lt;tab&gt;b" &amp; vbCrLf plus "c" gives a new line that
    ''' starts with "c" and no leading tab.
    ''' </summary>
    Private Sub RebuildMeasurementString(ByVal strCell As String, ByRef strData As String)
        If strData <> String.Empty Then
            If strData.EndsWith(vbCrLf) Then
                strData = strData + strCell
            Else
                strData = strData + vbTab + strCell
            End If
        Else
            strData = strCell
        End If
    End Sub

#End Region

#Region "Dosing Table"

    ''' <summary>
    ''' Replaces the grid's table with a new empty DataTable and describes six columns. The bound
    ''' route templates such as "DosesBS({0}).DosageTime" carry a {0} placeholder that
    ''' PopulateDosesColumn fills with the dose index.
    ''' </summary>
    Private Sub InitialiseDosesTable(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        Dim grdColInfo As Collection
        grdColInfo = New Collection

        grd.Table = Nothing
        grd.Table = New DataTable
        grd.TableName = TableName

        Dim gridStyle As ARMDataStyle

        ' INDEX COLUMN

        gridStyle = New ARMDataStyle("Dose Number", _
            "String", _
            "", _
            "Dose Number", _
            "FixedText", _
            "", _
            True, _
            False, _
            "", _
            "", _
            False)
        ' Each Collection key is the column name, so keys must be unique or Collection.Add throws.
        grdColInfo.Add(gridStyle, "Dose Number", Nothing, Nothing)

        gridStyle = New ARMDataStyle("Material", _
            "String", _
            "", _
            "Material", _
            "Combo", _
            "", _
            False, _
            False, _
            "DosesBS({0}).Material", _
            "", _
            True)
        grdColInfo.Add(gridStyle, "Material", Nothing, Nothing)

        gridStyle = New ARMDataStyle("Time", _
            "Single", _
            "", _
            "Time", _
            "Number", _
            "######0.#######", _
            False, _
            True, _
            "DosesBS({0}).DosageTime", _
            "", _
            True)
        grdColInfo.Add(gridStyle, "Time", Nothing, Nothing)

        gridStyle = New ARMDataStyle("Amount", _
            "Single", _
            "", _
            "Amount", _
            "Number", _
            "######0.#######", _
            False, _
            False, _
            "DosesBS({0}).DosageAmount", _
            "", _
            True)
        grdColInfo.Add(gridStyle, "Amount", Nothing, Nothing)

        gridStyle = New ARMDataStyle("Units", _
            "String", _
            "", _
            "Units", _
            "CellCombo", _
            "", _
            False, _
            False, _
            "DosesBS({0}).DosageUnits", _
            "", _
            True)
        grdColInfo.Add(gridStyle, "Units", Nothing, Nothing)

        gridStyle = New ARMDataStyle("Duration", _
            "Single", _
            "", _
            "Duration", _
            "Number", _
            "######0.#######", _
            False, _
            True, _
            "DosesBS({0}).DosageInterval", _
            "", _
            True)
        grdColInfo.Add(gridStyle, "Duration", Nothing, Nothing)
        grd.CreateTableColumns(grdColInfo)

        ' The primary key of this table is the dose number.
        grd.SetPrimaryKey("Dose Number")

    End Sub

    ''' <summary>
    ''' Fills one grid column from the model for every dose, with IsInitialising set during the fill
    ''' and cleared once it completes. Data rows 1 to NDoses hold doses 1 to NDoses, and row 0 is
    ''' the units row when HasUnitsRow is set. Both COM and other exceptions end in a message box.
    ''' </summary>
    Private Sub PopulateDosesColumn(ByVal key As String, ByVal grd As ctlARMGridInf)
        Try
            grd.IsInitialising = True
            Dim numDoses As Int32 = ControlContext.Resolve(Me.Route & ".NDoses").value
            Dim gridColumn As UltraGridColumn = grd.Grid.DisplayLayout.Bands(0).Columns(key)
            Dim unitsValue As String
            Dim ltable As DataTable = grd.Table

            With CType(CType(gridColumn, SubObjectBase).Tag, ARMGridColInfo)

                ' This one assigns the specific route.
                .Route = Me.Route
                Dim routeVeriable(3) As String
                Dim selectedRowRoute As String

                ' The code  handles the case when the thermosystem has no doses.
                If numDoses = 0 Then

                    ' With no doses there is no real dose route, so the second dotted segment is
                    ' swapped for DummyDose and the first three segments are rejoined. For
                    ' example, "B1.DosesBS({0}).Material" becomes "B1.DummyDose.Material". Fewer
                    ' than three segments would fail and end in the catch.
                    routeVeriable = .Route.Split("."c)
                    routeVeriable(1) = "DummyDose"
                    selectedRowRoute = routeVeriable(0) & "." & routeVeriable(1) & "." & routeVeriable(2)

                Else
                    ' Otherwise dose 1 serves as the representative route for the combo list and
                    ' the units.
                    selectedRowRoute = String.Format(.Route, 1)
                End If

                If .ColumnType = "Combo" Then
                    grd.SetColumnComboList(gridColumn, selectedRowRoute)
                End If

                Dim row As DataRow

                ' Add units for the unit row if units are present
                If grd.HasUnitsRow Then
                    ' The first column populated creates row 0 and later columns reuse it.
                    If ltable.Rows.Count = 0 Then
                        row = ltable.NewRow
                        ltable.Rows.Add(row)
                    End If
                    row = ltable.Rows(0)

                    If .HasUnits Then
                        grd.CreateUnitsSetFromRoute(gridColumn, selectedRowRoute)
                        unitsValue = ControlContext.resolve(selectedRowRoute).units("CurrentUnits")
                        row(key) = unitsValue
                    Else
                        ' Columns without units leave their units-row cell null.
                        row(key) = DBNull.Value
                    End If
                End If

                Dim numberOfRowsToPopulate As Int32
                Dim rowRoute As String

                ' ADDROWS CODE
                Dim routeObject As Object
                Dim cellValue As Double

                ' An extra row will be added, if there is a unit value so number of rows to populate will be less
                If grd.HasUnitsRow Then
                    ' The units row is excluded from the count so that dose i maps to table row i.
                    ' For example, 4 rows including the units row means 3 existing doses, and with
                    ' NDoses 5 rows 4 and 5 are appended with Dose Number set.
                    numberOfRowsToPopulate = ltable.Rows.Count - 1
                Else
                    numberOfRowsToPopulate = ltable.Rows.Count
                End If

                ' Rows beyond NDoses are left in place; only rows up to NDoses are added or
                ' overwritten.
                For i As Int32 = 1 To numDoses

                    If i > numberOfRowsToPopulate Then
                        row = ltable.NewRow()
                        row("Dose Number") = i
                        ltable.Rows.Add(row)
                    Else
                        row = ltable.Rows(i)
                    End If
                    row.BeginEdit()
                    rowRoute = String.Format(.Route, i)
                    routeObject = ControlContext.resolve(rowRoute)

                    ' Single columns take the value in current units when the column has units,
                    ' passed through Utilities.FormatValue; other types store the raw value.
                    If .DataType Is GetType(System.Single) Then
                        If .HasUnits Then
                            cellValue = Utilities.FormatValue(CDbl(routeObject.value("CurrentUnits")))
                        Else
                            cellValue = Utilities.FormatValue(CDbl(routeObject.value()))
                        End If
                        row(key) = cellValue
                    Else
                        row(key) = routeObject.value()
                    End If
                    row.EndEdit()
                    Dim cellToolTip As String
                    cellToolTip = routeObject.description()
                    ' The tooltip is overwritten on each pass, so the column keeps the last dose's
                    ' description.
                    .ToolTip = cellToolTip
                Next

                ' AcceptChanges marks the loaded rows unchanged so the fill does not count as user
                ' edits.
                grd.Table.AcceptChanges()
                grd.Grid.Update()
                grd.IsInitialising = False
            End With

        Catch oCom As COMException
            Dim sMsg As String = oCom.Message + vbCrLf + oCom.Source + vbCrLf + oCom.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + sMsg)

        Catch ex As Exception
            Dim sMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + sMsg)

        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: the context is set before initialisation, and HasUnitsRow must be True
    ''' before any PopulateDosesColumn call because those calls check it to reserve row 0.
    ''' </summary>
    Private Sub PopulateDosesTable()
        Try
            grdDoses.ControlContext = ControlContext
            InitialiseDosesTable("Doses", grdDoses)
            grdDoses.HasUnitsRow = True
            grdDoses.ACMIntParamName = Me.Route & ".NDoses"

            grdDoses.IndexColumnName = "Dose Number"
            grdDoses.ParentRoute = Me.Route

            PopulateDosesColumn("Material", grdDoses)
            PopulateDosesColumn("Time", grdDoses)
            PopulateDosesColumn("Duration", grdDoses)
            PopulateDosesColumn("Amount", grdDoses)
            PopulateDosesColumn("Units", grdDoses)
            grdDoses.AllowEdit = True
            grdDoses.AllowDeleteRow = True
            grdDoses.AllowAddnewRow = True
            grdDoses.FinishInitialisation()
            ' Widths and captions are applied after FinishInitialisation. Time is captioned "Start
            ' Time" and the Units header is left blank.
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Material").Width = 130
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Time").Width = 100
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Time").Header.Caption = "Start Time"
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Duration").Width = 100
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Amount").Width = 100
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Units").Width = 60
            grdDoses.Grid.DisplayLayout.Bands(0).Columns("Units").Header.Caption = ""


        Catch oCom As COMException
            Dim sMsg As String = oCom.Message + vbCrLf + oCom.Source + vbCrLf + oCom.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + sMsg)
        Catch ex As Exception
            Dim sMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + sMsg)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every column change in the doses table and always sets bExperimentChanged. Extra
    ''' work happens only when Material is set on a row not yet added to the table.
    ''' </summary>
    Private Sub grdDoses_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdDoses.TableColumnChanged
        Dim grdColInfo As ARMGridColInfo
        grdColInfo = CType(CType(grdDoses.Grid.DisplayLayout.Bands(0).Columns(e.Column.ColumnName), SubObjectBase).Tag, ARMGridColInfo)

        Dim selectedRowVariable As String

        ' Check if material has changed
        If grdColInfo.Name = "Material" Then
            ' If the changed row is detached then add a new row
            If e.Row.RowState = DataRowState.Detached Then
                ' The row count includes the units row, so it equals the new dose's index. For
                ' example, the units row plus 2 doses gives 3 rows, and the new dose becomes 3.
                Dim rowNumber As Int32 = grdDoses.Table.Rows.Count
                e.Row("Dose Number") = grdDoses.Table.Rows.Count
                grdDoses.Grid.PerformAction(CType(44, UltraGridAction))
                ' Commits pending grid edits so the new row reaches the table before the model
                ' dose is resolved.
                grdDoses.Grid.UpdateData()

                selectedRowVariable = String.Format(grdColInfo.Route, rowNumber)
                Dim rowRoute As String
                Dim dose
                Dim flowBasis As String
                Dim purecomponent

                dose = ControlContext.Resolve(Route).DosesBS(rowNumber)

                ' The proposed Material value is the charge name used to look up the flow basis.
                rowRoute = e.ProposedValue

                ' Mass and Volume choose the matching DummyDose dosage, and any other basis falls
                ' back to MoleDosage.
                flowBasis = ControlContext.charge(rowRoute).FlowBasis.Value
                If flowBasis = "Mass" Then
                    purecomponent = ControlContext.Resolve(Route).DummyDose.MassDosage
                ElseIf flowBasis = "Volume" Then
                    purecomponent = ControlContext.Resolve(Route).DummyDose.VolumeDosage
                Else
                    purecomponent = ControlContext.Resolve(Route).DummyDose.MoleDosage
                End If

                ' Copies the valid units from the chosen dosage onto this dose's DosageUnits and
                ' refreshes the cell combo list. The Units cell then defaults to that dosage's
                ' units.
                dose.DosageUnits.Valid = purecomponent.ValidValues("units")
                grdDoses.SetCellComboList()
                e.Row("Units") = purecomponent.units
            End If
        End If
        bExperimentChanged = True
    End Sub

End Class
