' Builds the comparison grid that sets measured against predicted values for one experiment
' measurement, plus a grid of estimated parameters. SetMeasurementColumns turns a measurement name
' into seven column definitions whose route templates carry a {0} placeholder, and stores them in
' htColumns. CreateTableColumns and SetPrimaryKey then shape the DataTable and tag each grid
' column with its route information. The Populate methods resolve each route through
' ControlContext, point by point or parameter by parameter, to fill the rows. Every fill sets
' grd.IsInitialising for its duration, resets it in Finally, and shows failures in a message box
' instead of rethrowing them.
Imports Infragistics.Win.UltraWinGrid
Partial Class ctlFittingCase
    Inherits ATNodeControl

#Region " Chart and grid utility routines "

    ''' <summary>
    ''' Chooses the value, prediction and residual route prefixes by substring match on the
    ''' measurement name. The first match wins, so a name containing both "Temperature" and
    ''' "Pressure" maps to the temperature routes. If no branch matches, the prefixes stay empty, so
    ''' the templates become just "({0})" and AllowEdit stays True.
    ''' </summary>
    Private Sub SetMeasurementColumns(ByVal CurrentMeasurement As String, ByRef columns As Collection)
		Dim colInfo As ARMDataStyle
		Dim ExpValueString As String = String.Empty
		Dim CalcValueString As String = String.Empty
		Dim ResidualString As String = String.Empty
        ' Mole and mass fraction measurements turn this off, which makes their Measured, Predicted
        ' and Abs. residual columns read-only. Both of them also share the plain "AbsResiduals"
        ' route.
        Dim AllowEdit As Boolean = True

		If CurrentMeasurement.Contains("Duty") Then
			ExpValueString = "DutyValues"
            CalcValueString = "DutyValuesCalc"
            ResidualString = "AbsResidualsDuty"
            AllowEdit = True
		ElseIf CurrentMeasurement.Contains("Temperature") Then
			ExpValueString = "TemperatureValues"
            CalcValueString = "TemperatureValuesCalc"
            ResidualString = "AbsResidualsTemperature"
            AllowEdit = True
		ElseIf CurrentMeasurement.Contains("Pressure") Then
			ExpValueString = "PressureValues"
            CalcValueString = "PressureValuesCalc"
            ResidualString = "AbsResidualsPressure"
            AllowEdit = True
		ElseIf CurrentMeasurement.Contains("Mole frac") Then
			ExpValueString = "MoleFracValues"
			CalcValueString = "MoleFracValuesCalc"
			ResidualString = "AbsResiduals"
            AllowEdit = False
		ElseIf CurrentMeasurement.Contains("Mass frac") Then
			ExpValueString = "MassFracValues"
			CalcValueString = "MassFracValuesCalc"
			ResidualString = "AbsResiduals"
            AllowEdit = False
		ElseIf CurrentMeasurement.Contains("Molar conc") Then
			ExpValueString = "MolarConcValues"
			CalcValueString = "MolarConcValuesCalc"
			ResidualString = "AbsResidualsMolarConc"
            AllowEdit = True
		ElseIf CurrentMeasurement.Contains("Mass conc") Then
			ExpValueString = "MassConcValues"
			CalcValueString = "MassConcValuesCalc"
			ResidualString = "AbsResidualsMassConc"
            AllowEdit = True
		ElseIf CurrentMeasurement.Contains("Molar holdup") Then
			ExpValueString = "MolarHoldupValues"
			CalcValueString = "MolarHoldupValuesCalc"
			ResidualString = "AbsResidualsMolarHoldup"
            AllowEdit = True
		ElseIf CurrentMeasurement.Contains("Mass holdup") Then
			ExpValueString = "MassHoldupValues"
			CalcValueString = "MassHoldupValuesCalc"
			ResidualString = "AbsResidualsMassHoldup"
            AllowEdit = True
		End If

        ' Column "I" is a fixed-text row index with no route. It later becomes the primary key
        ' used to find each data point's row.
        colInfo = New ARMDataStyle("I", "String", "", "I", "FixedText", "", False, False, "", "", False)
        columns.Add(colInfo, "I")
		' In each route template, String.Format later replaces {0} with the point index. For
		' example, "Times({0})" becomes "Times(3)" for the third point.
		colInfo = New ARMDataStyle("Time", "Single", 0.000000, "Time", "Number", "######0.#######", False, True, "Times({0})", "", False)
		columns.Add(colInfo, "Time")
        colInfo = New ARMDataStyle("Measured", "Single", 0.000000, "Measured", "Number", "######0.#######", False, AllowEdit, ExpValueString & "({0})", "", False)
		columns.Add(colInfo, "Measured")
		colInfo = New ARMDataStyle("Predicted", "Single", 0.000000, "Predicted", "Number", "######0.#######", False, AllowEdit, CalcValueString & "({0})", "", False)
		columns.Add(colInfo, "Predicted")
        colInfo = New ARMDataStyle("% Error", "Single", 0.000000, "% Error", "Number", "######0.#######", False, False, "PercentError({0})", "", False)
		columns.Add(colInfo, "% Error")
		colInfo = New ARMDataStyle("Std. residual", "Single", 0.000000, "Std. residual", "Number", "######0.#######", False, False, "StdResiduals({0})", "", False)
		columns.Add(colInfo, "Std. residual")
		colInfo = New ARMDataStyle("Abs. residual", "Single", 0.000000, "Abs. residual", "Number", "######0.#######", False, AllowEdit, ResidualString & "({0})", "", False)
		columns.Add(colInfo, "Abs. residual")
        ' Hashtable.Add throws if this measurement name is already a key, so each measurement can
        ' be registered only once per htColumns instance. Collection.Add above likewise rejects a
        ' repeated key within one collection.
        htColumns.Add(CurrentMeasurement, columns)
	End Sub

    ''' <summary>
    ''' Replaces htColumns with a fresh table holding one column-definition set for every
    ''' measurement the experiment reports. The measurement list is found at the experiment route
    ''' plus the route fragment kept in cmbMeasurement.Tag.
    ''' </summary>
    Private Sub SetMeasurementColumnsForExperiment(ByVal CurrentExperiment As String)
        Dim strExperimentRoute As String = Route & ".ExperimentResults(""" & CurrentExperiment & """)"
        Dim objResolve As Object
        Dim objMeasurements As Object
        Dim strMeasurement As String
        Try
            objResolve = ControlContext.resolve(strExperimentRoute & "." & cmbMeasurement.Tag)
            If Not objResolve Is Nothing Then
                objMeasurements = objResolve.Value
                If Not objMeasurements Is Nothing Then
                    ' An empty or missing measurement list leaves the previous htColumns
                    ' untouched, because the new Hashtable is only created inside this check.
                    If objMeasurements.count > 0 Then
                        htColumns = New Hashtable
                        For Each strMeasurement In objMeasurements
                            ' A new Collection for each measurement keeps the stored definition
                            ' sets independent of one another.
                            Dim columns As New Collection()
                            SetMeasurementColumns(strMeasurement, columns)
                        Next
                    End If
                End If
            End If
        Catch ex As System.Runtime.InteropServices.COMException
            ' COM errors from ControlContext are reported with message, source and stack trace,
            ' and are then swallowed.
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & Msg)
        Catch ex As Exception
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & Msg)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares dtMeasurement for one measurement by defining its columns and keying it on "I".
    ''' This must run before PopulateComparisonColumn, which reads the grid column Tags set by
    ''' CreateTableColumns and relies on the "I" key to find rows. It also registers
    ''' CurrentMeasurement in htColumns through SetMeasurementColumns.
    ''' </summary>
    Private Sub InitialiseComparisonTable(ByVal CurrentMeasurement As String, ByVal grd As ctlARMGridInf, ByRef dtMeasurement As DataTable)
        Dim columns As New Collection()
        SetMeasurementColumns(CurrentMeasurement, columns)
        CreateTableColumns(columns, dtMeasurement)
        SetPrimaryKey("I", dtMeasurement)
    End Sub

    ''' <summary>
    ''' Fills one column (key) of the comparison table for every data point of the measurement. Rows
    ''' are reused by their "I" key, so calling it once per column builds up complete rows.
    ''' </summary>
    Private Sub PopulateComparisonColumn(ByVal key As String, ByVal grd As ctlARMGridInf, ByVal CurrentExperiment As String, ByVal CurrentMeasurement As String, ByRef dtMeasurement As DataTable)
        Dim row As DataRow
        Dim strMessage As String
        Dim objMeasurements As Object
        Dim dblValue As Double
        Dim ColInfoData As ARMGridColInfo
        Dim strUnits As String
        Try
            Dim strExperimentRoute As String = Route + ".ExperimentResults(""" & CurrentExperiment & """)"
            Dim strMeasurementValue As String
            Dim strMeasurementRoute As String

            ' The display name is first mapped to the internal measurement name, and that name is
            ' then used to address the Measurements collection.
            strMeasurementValue = ControlContext.Resolve(strExperimentRoute).MeasurementName(CurrentMeasurement).value
            strMeasurementRoute = strExperimentRoute & ".Measurements(""" & strMeasurementValue & """)"

            Dim objMeasurementsColl = ControlContext.Resolve(strExperimentRoute & ".Measurements(""" & strMeasurementValue & """)")

            grd.IsInitialising = True
            ' npts sets how many point rows are filled. If it is zero, the loop below adds no
            ' rows.
            Dim npts As Integer = CInt(objMeasurementsColl.npts.value)
            ColInfoData = DirectCast(grd.Grid.DisplayLayout.Bands(0).Columns(key).Tag, ARMGridColInfo)
            ' Time values hang off the experiment, while every other column hangs off the specific
            ' measurement.
            If key = "Time" Then
                ColInfoData.Route = strExperimentRoute
            Else
                ColInfoData.Route = strMeasurementRoute
            End If
            ' When the grid shows a units row, row 0 of the table carries unit text instead of
            ' numbers. It is created on first use if the table is empty.
            If grd.HasUnitsRow Then
                If dtMeasurement.Rows.Count = 0 Then
                    row = dtMeasurement.NewRow()
                    dtMeasurement.Rows.Add(row)
                End If
                row = dtMeasurement.Rows(0)
                If ColInfoData.HasUnits Then
                    ' Units are read from point 1 only and are assumed to apply to every point.
                    ' strUnits is then reused in the loop to request values in those units.
                    strMessage = String.Format(ColInfoData.Route, 1)
                    strUnits = ControlContext.resolve(strMessage).units("CurrentUnits")
                    row.Item(key) = strUnits
                Else
                    row.Item(key) = DBNull.Value
                End If
            End If
            ' Point indices run from 1 to npts inclusive. A missing row is created with its "I"
            ' key set, so a later call for another column finds the same row through Rows.Find.
            For i As Integer = 1 To npts
                If dtMeasurement.Rows.Contains(i) Then
                    row = dtMeasurement.Rows.Find(i)
                Else
                    row = dtMeasurement.NewRow()
                    row.Item("I") = i
                    dtMeasurement.Rows.Add(row)
                End If
                row.BeginEdit()

                strMessage = String.Format(ColInfoData.Route, i)
                objMeasurements = ControlContext.resolve(strMessage)

                ' Only Single-typed columns receive values here. Columns of any other type, such
                ' as the String "I" column, keep what they already hold.
                If ColInfoData.DataType Is GetType(System.Single) Then
                    If ColInfoData.HasUnits Then
                        dblValue = CDbl(Utilities.FormatValue(objMeasurements.value(strUnits)))
                    Else
                        dblValue = CDbl(Utilities.FormatValue(objMeasurements.value))
                    End If
                    row.Item(key) = dblValue
                End If
                row.EndEdit()
                strMessage = objMeasurements.description

                ' The tooltip is overwritten on every pass, so the column ends up showing the
                ' description of the last point.
                ColInfoData.ToolTip = strMessage
            Next
            ' AcceptChanges marks the freshly loaded rows as unchanged, so later user edits can be
            ' told apart from the initial fill.
            dtMeasurement.AcceptChanges()
            grd.Grid.Update()
            grd.IsInitialising = False
        Catch ex As System.Runtime.InteropServices.COMException
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & Msg)
        Catch ex As Exception
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & Msg)
        Finally
            grd.IsInitialising = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds any missing DataColumns described by columns to dtMeasurement. It then tags the
    ''' matching grdComparison column with an ARMGridColInfo and sets its visibility or caption. The
    ''' grid lookup by name assumes grdComparison's band 0 already exposes a column with each
    ''' MappingName.
    ''' </summary>
    Public Sub CreateTableColumns(ByVal columns As Collection, ByVal dtMeasurement As DataTable)
        Dim colInfo As ARMDataStyle
        Dim dcColumn As DataColumn
        Dim strColumnName As String
        Dim objGridColumn As UltraGridColumn
        For Each colInfo In columns
            strColumnName = colInfo.MappingName
            If Not dtMeasurement.Columns.Contains(strColumnName) Then
                dcColumn = New DataColumn(strColumnName)
                ' Columns that have units, or a custom unit route, are typed Object so one column
                ' can hold a unit string in the units row and numbers elsewhere. Other columns use
                ' the named System type, for example "Single" becomes System.Single.
                If colInfo.Units Or colInfo.CustomUnitRoute <> "" Then
                    dcColumn.DataType = GetType(Object)
                Else
                    dcColumn.DataType = System.Type.GetType("System." & colInfo.DataType)
                End If
                ' An empty default on a non-string column becomes DBNull, since an empty string
                ' cannot serve as a numeric default.
                If colInfo.DefaultValue = "" And colInfo.DataType <> "String" Then
                    dcColumn.DefaultValue = DBNull.Value
                Else
                    dcColumn.DefaultValue = colInfo.DefaultValue
                End If
                dtMeasurement.Columns.Add(dcColumn)
            End If
            objGridColumn = grdComparison.Grid.DisplayLayout.Bands(0).Columns(strColumnName)
            ' This Tag is the link PopulateComparisonColumn reads back to find the column's route,
            ' data type and units flag. It is reassigned even when the DataColumn already existed.
            objGridColumn.Tag = New ARMGridColInfo(colInfo.MappingName, colInfo.Tag, colInfo.Units, colInfo.CustomUnitRoute, System.Type.GetType("System." & colInfo.DataType), colInfo.AllowEdit, colInfo.ColumnType)
            If colInfo.Hidden Then
                grdComparison.Grid.DisplayLayout.Bands(0).Columns(strColumnName).Hidden = True
            Else
                objGridColumn.Header.Caption = colInfo.HeaderText
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes keyName the table's primary key, which Rows.Contains and Rows.Find depend on. If the
    ''' column does not exist, the key is left unchanged.
    ''' </summary>
    Public Sub SetPrimaryKey(ByVal keyName As String, ByVal dtMeasurement As DataTable)
        ' In VB, keys(1) declares a two-element array, with indices 0 and 1.
        Dim keys(1) As DataColumn
        Dim dcKey As DataColumn = dtMeasurement.Columns(keyName)
        If Not dcKey Is Nothing Then
            keys(0) = dcKey
            dtMeasurement.PrimaryKey = keys
        End If
    End Sub

#End Region

#Region " Chart events "

    Private Sub TSMICopyChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMICopyChart.Click

        chrtComparison.CopyToClipboard()

    End Sub

#End Region

#Region " Estimated parameters grid "

    ''' <summary>
    ''' Discards the grid's current table and defines six text columns for the estimated-parameter
    ''' view, keyed by "Parameter". In these route templates, {0} is replaced by the parameter name,
    ''' as in AvailableVars("X").EstimatedVal.
    ''' </summary>
    Private Sub InitialiseEstimatedParamTable(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        Dim columns As New Collection()
        Dim colInfo As ARMDataStyle

        grd.Table = Nothing
        grd.Table = New DataTable
        grd.TableName = TableName
        colInfo = New ARMDataStyle("Parameter", "String", "", "Parameter", "FixedText", "", False, False, "", "", False)
        columns.Add(colInfo, "Parameter")

        colInfo = New ARMDataStyle("Estimated value", "String", "", "Estimated value", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").EstimatedVal", "", False)
        columns.Add(colInfo, "Estimated value")

        ' Units is the only column defined with the CellCombo style and a final argument of True.
        ' The other five columns pass False.
        colInfo = New ARMDataStyle("Units", "String", "", "Units", "CellCombo", "", False, False, "AvailableVars(""{0}"").Unit", "", True)
        columns.Add(colInfo, "Units")

        colInfo = New ARMDataStyle("Std. error", "String", "", "Std. error", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").StdError", "", False)
        columns.Add(colInfo, "Std. error")

        colInfo = New ARMDataStyle("LConfInterval", "String", "", "LConfInterval", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").L95", "", False)
        columns.Add(colInfo, "LConfInterval")

        colInfo = New ARMDataStyle("UConfInterval", "String", "", "UConfInterval", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").U95", "", False)
        columns.Add(colInfo, "UConfInterval")

        grd.CreateTableColumns(columns)
        grd.SetPrimaryKey("Parameter")

    End Sub

    ''' <summary>
    ''' Walks the selected parameters and, for each one with a non-empty unit, hands its route and
    ''' unit to ConvertParameterValue. That call is meant to bring the value into line with the unit
    ''' on the grid's row.
    ''' </summary>
    Private Sub EnsureValueUOMConsistency(ByVal grd As ctlARMGridInf)
        Dim strMessage As String
        Dim strUnitMessage As String
        Dim objVarList As Object
        Dim strCurrentUnits As String
        Try
            grd.IsInitialising = True
            objVarList = ControlContext.Resolve(Route + ".SelectedVarsSet").value
            ' With no selected parameters, no conversion happens, but the table is still accepted
            ' and the grid refreshed.
            If objVarList.count > 0 Then
                For Each szItem As String In objVarList
                    If grd.Table.Rows.Contains(szItem) Then
                        Dim objRow As DataRow = grd.Table.Rows.Find(szItem)
                    End If
                    strUnitMessage = String.Format(Route + "AvailableVars(""{0}"").Unit", szItem)
                    strCurrentUnits = ControlContext.Resolve(strUnitMessage).value
                    If strCurrentUnits <> ("") Then
                        strMessage = String.Format(Route + "AvailableVars(""{0}"")", szItem)
                        ConvertParameterValue(szItem, strMessage, strCurrentUnits, grd)
                    End If
                Next
            End If
            grd.Table.AcceptChanges()
            grd.Grid.Update()
            grd.IsInitialising = False
        Catch ex As System.Runtime.InteropServices.COMException
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & Msg)
        Catch ex As Exception
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & Msg)
        Finally
            grd.IsInitialising = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills one column (key) of the estimated-parameter table for every selected parameter. A row
    ''' is created for a parameter when it is missing, and rows are matched by the "Parameter"
    ''' primary key.
    ''' </summary>
    Private Sub PopulateEstimatedParamColumn(ByVal key As String, ByVal grd As ctlARMGridInf)
        Dim objVarSet As Object
        Dim szMessage As String
        Dim dblValue As Double
        Dim ColInfoData As ARMGridColInfo
        Dim objGridColumn As UltraGridColumn
        Dim strMessage As String
        Dim objVariable As Object
        Dim objRoutePath As String
        Try
            grd.IsInitialising = True
            objVarSet = ControlContext.Resolve(Route + ".SelectedVarsSet").value
            objGridColumn = grd.Grid.DisplayLayout.Bands(0).Columns(key)
            Dim objTable As DataTable = grd.Table
            ColInfoData = DirectCast(objGridColumn.Tag, ARMGridColInfo)
            ColInfoData.Route = Route
            ' For a combo column, the drop-down list is built once from the first selected
            ' parameter's route, and that list is used for every row. Because this uses And rather
            ' than AndAlso, both conditions are always evaluated.
            If objVarSet.count > 0 And ColInfoData.ColumnType = "Combo" Then
                szMessage = objVarSet.Item(1)
                strMessage = String.Format(ColInfoData.Route, szMessage)
                grd.SetColumnComboList(objGridColumn, strMessage)
            End If
            If objVarSet.count > 0 Then
                For Each szItem As String In objVarSet
                    Dim objRow As DataRow
                    Dim booValue As Boolean
                    If grd.Table.Rows.Contains(szItem) Then
                        objRow = grd.Table.Rows.Find(szItem)
                    Else
                        objRow = grd.Table.NewRow
                        objRow.Item("Parameter") = szItem
                        grd.Table.Rows.Add(objRow)
                    End If
                    objRow.BeginEdit()
                    szMessage = String.Format(ColInfoData.Route, szItem)
                    ' SpecV decides whether statistics apply. Only parameters whose SpecV is
                    ' exactly "Estimate" get Std. error and confidence bounds, and all other
                    ' columns are filled regardless of SpecV.
                    objRoutePath = String.Format(Route + "AvailableVars(""{0}"").SpecV", szItem)
                    '  If SpecV is not Estimate, leave the Std. error/LConfidence/UConfidence columns empty
                    If CStr(ControlContext.Resolve(objRoutePath).value) <> "Estimate" AndAlso (key = "Std. error" Or key = "LConfInterval" Or key = "UConfInterval") Then
                        objRow.Item(key) = String.Empty
                    Else
                        objVariable = ControlContext.resolve(szMessage)
                        Dim varvalue As String = objVariable.value
                        Dim isdblValue As Single
                        ' Values that parse as Single are stored as formatted doubles, in current
                        ' units when the column has units. Anything non-numeric, such as a unit
                        ' name, is stored as returned.
                        booValue = Single.TryParse(varvalue, isdblValue)
                        If booValue = True Then
                            If ColInfoData.HasUnits Then
                                dblValue = CDbl(Utilities.FormatValue(objVariable.value("CurrentUnits")))
                            Else
                                dblValue = CDbl(Utilities.FormatValue(objVariable.value))
                            End If
                            objRow.Item(key) = dblValue
                        Else
                            objRow.Item(key) = objVariable.value
                        End If
                        strMessage = objVariable.description
                        ColInfoData.ToolTip = strMessage
                    End If

                    objRow.EndEdit()
                Next
            End If

            ' Accepting changes after the fill leaves every row in the Unchanged state before the
            ' grid is refreshed.
            grd.Table.AcceptChanges()
            grd.Grid.Update()
            grd.IsInitialising = False
        Catch ex As System.Runtime.InteropServices.COMException
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & Msg)
        Catch ex As Exception
            Dim Msg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & Msg)
        Finally
            grd.IsInitialising = False
        End Try
    End Sub

#End Region

End Class
