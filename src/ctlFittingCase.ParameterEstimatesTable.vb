' Builds and maintains the parameter estimates grid of the fitting case control from the selected
' variables set held in ControlContext. PopulateParameterEstimatesTable defines the columns
' through InitialiseParameterEstimatesTable. It then fills one column at a time with
' PopulateParameterEstimatesColumn, which resolves each cell's route per parameter and greys
' values equal to their defaults through grdParamterEstimates_setcellcolour. Edits raise
' ColumnChanged, which recolours the edited cell, marks the case modified and validates; a Spec
' edit also rebuilds the base parameters set. The grid's IsInitialising flag is raised while
' loading so that ColumnChanged ignores changes made by population.
Option Strict Off
Option Explicit On

Imports System.Collections.ObjectModel
Imports Infragistics.Win.UltraWinGrid
Imports System.Collections.Generic
Imports SharedComboControl
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading.Thread
Imports System.Math

Partial Friend Class ctlFittingCase
	Inherits BatchSep.ATNodeControl

	''' <summary>
	''' Order matters here: the table and its columns must exist before any column is populated, and
	''' widths and the "Value" caption for "Initial value" are applied only after
	''' FinishInitialisation.
	''' </summary>
	Private Sub PopulateParameterEstimatesTable()

		Try
			grdParameterEstimates.ControlContext = ControlContext

			''Initialises table. 
			InitialiseParameterEstimatesTable("ParameterEstimates", grdParameterEstimates)
			grdParameterEstimates.HasUnitsRow = False
			' UpdateBaseParametersSet resolves the selected set through ACMSetName, so this must
			' be assigned before that call.
			grdParameterEstimates.ACMSetName = Route() & ".SelectedVarsSet"
			grdParameterEstimates.IndexColumnName = "Parameter"

			'' Adds a list of parameters to table.
			grdParameterEstimates.ParentRoute = Route
			grdParameterEstimates.AllowDeleteRow = False
			' The first call creates a row for each selected parameter; later calls find those
			' rows by the Parameter key and fill only their own column.
			PopulateParameterEstimatesColumn("Initial value", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Units", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Spec", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Lower", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Upper", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Scale", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Multiplier", grdParameterEstimates)
			PopulateParameterEstimatesColumn("Base param", grdParameterEstimates)
			'' Populate the Base Parameters Set with all unfixed parameters until this has data
			'' Or, if the base parameters set does not contain at least all unfixed parameters
			UpdateBaseParametersSet()

			grdParameterEstimates.FinishInitialisation()
			' DisableBaseParam is also run after every Spec edit in ColumnChanged, so both paths
			' leave the Base param column in the same state.
			DisableBaseParam()

			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Parameter").Width = 150
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Initial value").Width = 160
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Initial value").Header.Caption = "Value"
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Units").Width = 100
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Spec").Width = 120
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Lower").Width = 100
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Upper").Width = 100
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Scale").Width = 100
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Multiplier").Width = 100
			grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns("Base param").Width = 120

		Catch ex As System.Runtime.InteropServices.COMException
			Dim msg As String
			msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
		Catch ex As System.Exception
			Dim msg As String
			msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
		End Try


	End Sub

	''' <summary>
	''' Discards any previous table and defines every column; the ninth ARMDataStyle argument is a
	''' route pattern in which {0} stands for a parameter name.
	''' </summary>
	Private Sub InitialiseParameterEstimatesTable(ByVal TableName As String, ByVal grd As BatchSep.ctlARMGridInf)

		Dim ColCollection As New Collection
		Dim DataStyle As ARMDataStyle
		grd.Table = Nothing
		grd.Table = New DataTable

		grd.TableName = TableName

		'' Sets up the Parameters column with the list of parameter names.    
		DataStyle = New ARMDataStyle("Parameter", "String", "", "Parameter", "FixedText", "", False, False, "", "", False)
		ColCollection.Add(DataStyle, "Parameter")

		DataStyle = New ARMDataStyle("Initial value", "Single", CStr(0.0), "Initial value", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").InitialVal", "", True)
		ColCollection.Add(DataStyle, "Initial value")

		DataStyle = New ARMDataStyle("Units", "String", "", "Units", "CellCombo", "", False, False, "AvailableVars(""{0}"").Unit", "", True)
		ColCollection.Add(DataStyle, "Units")

		DataStyle = New ARMDataStyle("Spec", "String", "", "Spec", "Combo", "", False, False, "AvailableVars(""{0}"").SpecV", "", True)
		ColCollection.Add(DataStyle, "Spec")

		DataStyle = New ARMDataStyle("Lower", "Single", CStr(0.0), "Lower", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").LowerBound", "", True)
		ColCollection.Add(DataStyle, "Lower")

		DataStyle = New ARMDataStyle("Upper", "Single", CStr(0.0), "Upper", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").UpperBound", "", True)
		ColCollection.Add(DataStyle, "Upper")

		DataStyle = New ARMDataStyle("Scale", "Single", CStr(0.0), "Scale", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").ScaleV", "", True)
		ColCollection.Add(DataStyle, "Scale")

		DataStyle = New ARMDataStyle("Multiplier", "Single", CStr(0.0), "Multiplier", "Number", "######0.#######", False, False, "AvailableVars(""{0}"").Multiplier", "", True)
		ColCollection.Add(DataStyle, "Multiplier")

		DataStyle = New ARMDataStyle("Base param", "String", "", "Base param", "CellCombo", "", False, False, "AvailableVars(""{0}"").BaseParameter", "", True)
		ColCollection.Add(DataStyle, "Base param")

		grd.CreateTableColumns(ColCollection)
		' The key lets PopulateParameterEstimatesColumn use Rows.Contains and Rows.Find by
		' parameter name, and it makes the DataTable reject a second row with the same name.
		grd.SetPrimaryKey("Parameter")

	End Sub

	''' <summary>
	''' Fills column key for every parameter in the selected set, adding missing rows and reading
	''' each value from the route built from the column's route pattern.
	''' </summary>
	Private Sub PopulateParameterEstimatesColumn(ByVal key As String, ByVal grd As BatchSep.ctlARMGridInf)
		Dim Value As Object
		Dim aParameter As String
		Dim dr As DataRow
		Dim dblValue As Double
		Dim colG As UltraGridColumn
		Dim colInfo As ARMGridColInfo
		Dim tempRoute, tooltip As String
		Dim tempValue As Object
		Dim tempRow As Integer

		Try
			grd.IsInitialising = True
			' Value is the collection of selected parameter names and is indexed from 1 below.
			Value = ControlContext.Resolve(Route() & ".SelectedVarsSet").value
			colG = grd.Grid.DisplayLayout.Bands(0).Columns(key)
			Dim dt As DataTable = grd.Table
			colInfo = colG.Tag
			colInfo.Route = Route

			' For Combo columns, one list of choices is taken from the first parameter's route and
			' used for the whole column.
			If Value.count > 0 And colInfo.ColumnType = "Combo" Then
				aParameter = Value.Item(1)
				tempRoute = String.Format(colInfo.Route, aParameter)
				grd.SetColumnComboList(colG, tempRoute)

			End If

			' tempRow is the grid row index used for colouring; it advances once per parameter, in
			' the order of the selected set.
			tempRow = 0
			If Value.count > 0 Then
				''Adds database values to table.
				For Each aParameter In Value

					If grd.Table.Rows.Contains(aParameter) Then
						dr = grd.Table.Rows.Find(aParameter)
					Else
						dr = grd.Table.NewRow
						dr.Item("Parameter") = aParameter
						grd.Table.Rows.Add(dr)
					End If

					dr.BeginEdit()

					tempRoute = String.Format(colInfo.Route, aParameter)
					tempValue = ControlContext.Resolve(tempRoute)
					' Single columns pass through Utilities.FormatValue, reading the value in
					' "CurrentUnits" when the column has units.
					If colInfo.DataType Is GetType(Single) Then
						If colInfo.HasUnits Then
							dblValue = Utilities.FormatValue(tempValue.value("CurrentUnits"))
						Else
							dblValue = Utilities.FormatValue(tempValue.value)
						End If
						dr.Item(key) = dblValue
					Else
						dr.Item(key) = tempValue.value
					End If
					dr.EndEdit()
					'Set cell backcolor to gray if equals default values
					grdParamterEstimates_setcellcolour(grd.Grid.DisplayLayout.Rows(tempRow).Cells(key), grd.Table.Columns(key).ColumnName, aParameter)
					tempRow = tempRow + 1

					' Each pass overwrites the column tooltip, so the column keeps the description
					' of the last parameter in the set.
					tooltip = tempValue.description
					colInfo.ToolTip = tooltip
				Next
			End If

			' Marks the loaded values as unchanged, so population does not count as user edits in
			' the DataTable.
			grd.Table.AcceptChanges()
			grd.Grid.Update()
			grd.IsInitialising = False


		Catch ex As System.Runtime.InteropServices.COMException
			Dim msg As String
			msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
		Catch ex As System.Exception
			Dim msg As String
			msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
		Finally
			' Clears the flag even after an error, so later edits still reach ColumnChanged.
			grd.IsInitialising = False
		End Try
	End Sub

	Private Sub grdParameterEstimates_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdParameterEstimates.TableColumnChanged
		Dim colInfo As ARMGridColInfo
		Dim theParameter As String
		Dim uCell As UltraGridCell = Nothing

		' Both the control's flag and the grid's flag must be clear; otherwise changes made while
		' loading would mark the case modified.
		If Not isInitialising AndAlso Not grdParameterEstimates.IsInitialising Then

			Try
				colInfo = CType(grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns.Item(e.Column.ColumnName).Tag, ARMGridColInfo)
				' A Spec change can add or remove a parameter from the base set, because
				' parameters whose spec is "Ratio" are excluded there.
				If e.Column.ColumnName = "Spec" Then '' Do the base parameters need to update?
					UpdateBaseParametersSet()
					grdParameterEstimates.SetCellComboList() '' Update the combo list for the base parameter column.
					DisableBaseParam()
				End If

				theParameter = e.Row.Item("Parameter")

				' The grid row is taken at the same index as the matching table row, so this
				' relies on both having the same order.
				For i As Integer = 0 To grdParameterEstimates.Table.Rows.Count - 1
					If grdParameterEstimates.Table.Rows(i).Item("Parameter") = theParameter Then
						uCell = grdParameterEstimates.Grid.Rows(i).Cells(e.Column.ColumnName)
						Exit For
					End If
				Next
				If Not colInfo Is Nothing AndAlso Not uCell Is Nothing Then
					grdParamterEstimates_setcellcolour(uCell, e.Column.ColumnName, theParameter)
				End If
				' Any user edit flags the case as changed since the last fit, then Validate runs.
				ModifiedSinceLastFit.value = True
				Validate()

			Catch ex As System.Runtime.InteropServices.COMException
				Dim msg As String
				msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
				Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
			Catch ex As System.Exception
				Dim msg As String
				msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
				Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
			End Try
		End If
	End Sub
	''' <summary>
	''' Sets a cell's text to gray when the parameter's current value for that column equals its
	''' default, and to the normal window text colour otherwise.
	''' </summary>
	Private Sub grdParamterEstimates_setcellcolour(ByVal uCell As UltraGridCell, ByVal colname As String, ByVal theParameter As String)
		''Set cell backcolor to gray if equals default values
		Dim someValue As Double
		Dim someValue2 As Double
		Dim varBool As Boolean = False

		Dim availvars As Object = Nothing
		Dim varAvail As String = String.Empty

		Try

			varAvail = String.Format(Route & ".AvailableVars(""{0}"")", theParameter)


			availvars = ControlContext.resolve(varAvail)

			' Columns not listed here, such as Multiplier and Base param, leave varBool False and
			' are always shown in normal text colour.
			Select Case colname
				Case "Initial value"
					someValue = availvars.InitialVal.value
					someValue2 = availvars.DefaultVal.value
					' Relative test against the current value, with 0.000001 added to avoid
					' dividing by zero. Example: value 2.0, default 2.000001 gives about 5e-7,
					' below the limit, so gray; value 0, default 0 gives 0, so gray; value 0,
					' default 1e-9 gives 0.001, so not gray.
					If Abs(someValue - someValue2) / (Abs(someValue) + 0.000001) < 0.000001 Then
						varBool = True
					End If
				Case "Units"
					' Units and Spec are compared exactly, not with a tolerance.
					If availvars.Unit.value = availvars.DefaultUOM.value Then
						varBool = True
					End If
				Case "Spec"
					If availvars.SpecV.value = availvars.SpecV.defaultvalue Then
						varBool = True
					End If
				Case "Lower"
					someValue = availvars.LowerBound.value
					someValue2 = availvars.DefaultLower.value
					If Abs(someValue - someValue2) / (Abs(someValue) + 0.000001) < 0.000001 Then
						varBool = True
					End If
				Case "Upper"
					someValue = availvars.UpperBound.value
					someValue2 = availvars.DefaultUpper.value
					If Abs(someValue - someValue2) / (Abs(someValue) + 0.000001) < 0.000001 Then
						varBool = True
					End If
				Case "Scale"
					someValue = availvars.ScaleV.value
					someValue2 = availvars.ScaleV.defaultValue
					If Abs(someValue - someValue2) / (Abs(someValue) + 0.000001) < 0.000001 Then
						varBool = True
					End If
			End Select

			If varBool Then
				uCell.Appearance.ForeColor = Color.Gray
			Else
				uCell.Appearance.ForeColor = SystemColors.WindowText
			End If

		Catch ex As System.Runtime.InteropServices.COMException
			Dim msg As String
			msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
		Catch ex As System.Exception
			Dim msg As String
			msg = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
		End Try

	End Sub

	''' <summary>
	''' Makes the base parameters set equal the selected parameters whose spec is not "Ratio",
	''' rewriting it only when it differs.
	''' </summary>
	Public Sub UpdateBaseParametersSet()
		'' If all parameters in the selected set are not in the Base Parameter set then they should be.
		Dim aBaseParameter, selectedParams As Object
		Dim aParameter As String
		Dim newParams As Object
		Dim noOfParameters As Integer
		Dim noOfBaseParams As Integer

		noOfParameters = 0
		noOfBaseParams = 0
		aBaseParameter = ControlContext.resolve(Route() & ".BaseParametersSet")
		selectedParams = ControlContext.Resolve(grdParameterEstimates.ACMSetName()).value

		' newParams collects the qualifying names in the selected set's order; noOfParameters
		' counts them.
		newParams = ControlContext.newstringset
		For Each aParameter In selectedParams
			If CStr(ControlContext.Resolve(Route & ".AvailableVars(""" & aParameter & """).specv").value) <> "Ratio" Then
				newParams.AddValues(aParameter)
				noOfParameters += 1
			End If
		Next

		Dim refreshBaseSet, baseParamFound As Boolean
		Dim aCase As String

		refreshBaseSet = False
		baseParamFound = False

		For Each aCase In aBaseParameter.value
			noOfBaseParams = noOfBaseParams + 1
		Next

		' Different counts force a refresh. With equal counts, every new name must appear in the
		' base set; for example, selected {A, B} against base {A, C} has count 2 on both sides,
		' but B is not found, so the set is refreshed.
		If noOfParameters <> noOfBaseParams Then
			refreshBaseSet = True
		Else
			For Each aParameter In newParams
				baseParamFound = False
				For Each aCase In aBaseParameter.value
					If aParameter = aCase Then
						baseParamFound = True
						Exit For
					End If
				Next
				If baseParamFound = False Then
					refreshBaseSet = True
				End If
			Next
		End If

		'' This will refresh the base parameter list whenever a new variable is selected.
		If refreshBaseSet = True Then
			' Replaces the whole set, so any base parameter that is no longer selected, or whose
			' spec is now "Ratio", is dropped.
			aBaseParameter.value = newParams
		End If
	End Sub

End Class
