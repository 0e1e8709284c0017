' Builds the pot's external heat exchanger result grids, one for heating and one for cooling, and
' handles the units drop-downs on the holdup and holdup composition grids. Each heat exchanger
' grid is first sized from the selected calculation option. It is then filled row by row with a
' description, an empty value cell tagged with the variable path, and a units cell bound to a
' shared combo box that reports changes to UpdateExtHXUnits. The holdup and composition handlers
' write a chosen unit or basis back to the resolved model variables and then refresh the grids.
' Each combo box is hidden when it loses focus or when a non-units cell is clicked. The
' isNavigating and isInitialising flags stop most of these handlers from acting while they are
' set.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports SourceGrid2.VisualModels
Imports SourceGrid2.KeyModels
Imports SourceGrid2.Cells
Imports SourceGrid2.SortableModels
Imports SourceGrid2.Cells.Real
Imports SourceLibrary.BatchTree

Partial Friend Class ctlPotResults
    Inherits BatchSep.ctlABSForm

    'Application variables

    'Pot units

#Region "Extensive Heat Exchanger Procedures"
	'************************************************************************************************************
	'* Initialise grids for Pot external heat exchangers
	'************************************************************************************************************

    Private Sub InitialiseExtHXHeatingGrid()
		'Initialise the Extensive heat exchanger grids
        Dim rowCtr As Integer

		'Temporary variables
        Dim rowDescription As String = String.Empty
        ' rowDescription and rowVariable are reassigned on every loop pass; rowVariable is a path
        ' relative to the control context, and the full path is built from it later.
        Dim rowVariable As String = String.Empty
        Dim option0Value As String = String.Empty
        ' Read only for "Steam heating"; the steam limit option decides both the row count and
        ' which row layout the loop uses.
        Dim row7Variable As String = String.Empty

        ' Clearing to zero first means no cell from an earlier option's layout survives the resize
        ' below.
        grdExtHXHeat.Redim(0, 0)

        option0Value = ControlContext.Pot.HeatTransfer.ExtHXHeatOpt.value

        ' Row count is two heading rows plus one row per variable. For example, "Specified duty"
        ' gives 4 rows (heading, column headers, Duty, Mass flow from pot), and "LMTD" gives 2 + 8
        ' = 10.
        Select Case option0Value
            Case "Specified duty", "Fraction vaporized", "Mass boilup rate", "Mole boilup rate"
                grdExtHXHeat.Redim(4, 3)
            Case "Specified medium temperature"
                grdExtHXHeat.Redim(7, 3)
            Case "LMTD"
                grdExtHXHeat.Redim(10, 3)
            Case "Steam heating"
                row7Variable = ControlContext.Pot.HeatTransfer.ExtHXSteamLimit.value
                If (row7Variable = "Latent heat") Then
                    grdExtHXHeat.Redim(9, 3)
                Else
                    grdExtHXHeat.Redim(8, 3)
                End If
        End Select

        ' All three columns are fixed, and FixedRows equals RowsCount, so every cell of the grid
        ' is in the fixed area.
        grdExtHXHeat.FixedColumns = 3
        grdExtHXHeat.FixedRows = grdExtHXHeat.RowsCount
        ' Row 0 holds one heading cell spanning all three columns.
        grdExtHXHeat(0, 0) = New CellColTLHeaderResultsGrid("Heating")
        grdExtHXHeat(0, 0).Value = "Heating"
        grdExtHXHeat(0, 0).ColumnSpan = 3
        ' The shared visual model is cloned, so the centred alignment and light blue background
        ' apply only to this heading cell.
        Dim mdlHldNameGroup As Common = cellVisuals.Clone
        mdlHldNameGroup.TextAlignment = Drawing.ContentAlignment.MiddleCenter
        mdlHldNameGroup.BackColor = Color.LightBlue
        grdExtHXHeat(0, 0).VisualModel = mdlHldNameGroup


        ' Row 1 holds the column headers: an empty corner, "Value", and a non-selectable "Units".
        grdExtHXHeat(1, 0) = New CellColTLHeaderResultsGrid
        Dim cTemp As CellColHeaderResultsGrid = New CellColHeaderResultsGrid("Value")
        grdExtHXHeat(1, 1) = cTemp
        cTemp = New CellColHeaderResultsGrid("Units")
        cTemp.IsSelectable = False
        grdExtHXHeat(1, 2) = cTemp

        ' cTemp now points back at the "Value" header, and the loop appends each row's full
        ' variable path to its CBText on a new line, so this header collects the paths of the
        ' whole grid.
        cTemp = grdExtHXHeat(1, 1)
        Dim path As String = ControlContext.GetPath

        'Set the row descriptions depending on the method used to calculate the extensive heat exchanger duty
        For rowCtr = 2 To grdExtHXHeat.RowsCount - 1
            Select Case option0Value
                Case "Specified duty", "Fraction vaporized", "Mass boilup rate", "Mole boilup rate"

                    Select Case rowCtr
                        Case 2
                            rowDescription = "Duty"
                            rowVariable = "Pot.HeatTransfer.QExtHX"
                        Case 3
                            rowDescription = "Mass flow from pot"
                            rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                    End Select

                Case "Specified medium temperature"

                    Select Case rowCtr
                        Case 2
                            rowDescription = "Duty"
                            rowVariable = "Pot.HeatTransfer.QExtHX"
                        Case 3
                            rowDescription = "Heat transfer area"
                            rowVariable = "Pot.HeatTransfer.AExtHX"
                        Case 4
                            rowDescription = "Medium temperature"
                            rowVariable = "Pot.HeatTransfer.TMedHeatExtHX_calc"
                        Case 5
                            rowDescription = "Mass flow from pot"
                            rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                        Case 6
                            rowDescription = "Heat transfer coefficient"
                            rowVariable = "Pot.HeatTransfer.UHeatExtHX"
                    End Select

                Case "LMTD"

                    Select Case rowCtr
                        Case 2
                            rowDescription = "Duty"
                            rowVariable = "Pot.HeatTransfer.QExtHX"
                        Case 3
                            rowDescription = "Heat transfer area"
                            rowVariable = "Pot.HeatTransfer.AExtHX"

                        Case 4
                            rowDescription = "Medium mass flow rate"
                            rowVariable = "Pot.HeatTransfer.FmMedHeatExtHX_calc"
                        Case 5
                            rowDescription = "Medium inlet temperature"
                            rowVariable = "Pot.HeatTransfer.TMedInHeatExtHX_calc"
                        Case 6
                            rowDescription = "Medium outlet temperature"
                            rowVariable = "Pot.HeatTransfer.TMedOutHeatExtHX"
                        Case 7
                            rowDescription = "LMTD"
                            rowVariable = "Pot.HeatTransfer.LMTDHeatExtHX"
                        Case 8
                            rowDescription = "Mass flow from pot"
                            rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                        Case 9
                            rowDescription = "Heat transfer coefficient"
                            rowVariable = "Pot.HeatTransfer.UHeatExtHX"
                    End Select

                Case "Steam heating"
                    ' This repeats the sizing test, so the latent heat layout fills rows 2 to 8 of
                    ' its 9 rows, and the other layout fills rows 2 to 7 of 8.
                    If (row7Variable = "Latent heat") Then
                        Select Case rowCtr
                            Case 2
                                rowDescription = "Duty"
                                rowVariable = "Pot.HeatTransfer.QExtHX"
                            Case 3
                                rowDescription = "Steam temperature"
                                rowVariable = "Pot.HeatTransfer.TSteamHeatExtHX_calc"
                            Case 4
                                rowDescription = "Steam pressure"
                                rowVariable = "Pot.HeatTransfer.PSteamHeatExtHX_calc"
                            Case 5
                                rowDescription = "Steam latent heat"
                                rowVariable = "Pot.HeatTransfer.ExtHXSteamLatentHeat(1).Lambda"
                            Case 6
                                rowDescription = "Steam mass flow rate"
                                rowVariable = "Pot.HeatTransfer.FmSteamHeatExtHX_calc"
                            Case 7
                                rowDescription = "Mass flow from pot"
                                rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                            Case 8
                                rowDescription = "Heat transfer coefficient"
                                rowVariable = "Pot.HeatTransfer.UHeatExtHX"
                        End Select
                    Else
                        Select Case rowCtr
                            Case 2
                                rowDescription = "Duty"
                                rowVariable = "Pot.HeatTransfer.QExtHX"
                            Case 3
                                rowDescription = "Maximum duty"
                                rowVariable = "Pot.HeatTransfer.MaxDutyHeatExtHX"
                            Case 4
                                rowDescription = "Steam temperature"
                                rowVariable = "Pot.HeatTransfer.TSteamHeatExtHX_calc"
                            Case 5
                                rowDescription = "Steam pressure"
                                rowVariable = "Pot.HeatTransfer.PSteamHeatExtHX_calc"
                            Case 6
                                rowDescription = "Mass flow from pot"
                                rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                            Case 7
                                rowDescription = "Heat transfer coefficient"
                                rowVariable = "Pot.HeatTransfer.UHeatExtHX"
                        End Select
                    End If
            End Select

            ' The full path is the context path, a dot, and the relative variable. It is stored on
            ' the row header, the value cell and the "Value" header text.
            Dim VariableFullPath As String = path + "." + rowVariable
            cTemp.CBText += vbCrLf + VariableFullPath

            'Initialise the row header cells
            Dim cellRowHeader As CellRowHeaderResultsGrid = New CellRowHeaderResultsGrid(rowDescription)
            cellRowHeader.CBText = VariableFullPath
            grdExtHXHeat(rowCtr, 0) = cellRowHeader

            'Initialise the data cells
            Dim cEntry As CellDataResultsGrid = New CellDataResultsGrid("")
            cEntry.CBText = VariableFullPath
            cEntry.Tag = rowVariable
            grdExtHXHeat(rowCtr, 1) = cEntry

            'Initialise the unit column cells
            Dim units As String
            ' resolve is called with the relative path. When it finds no variable, the units cell
            ' is created with empty text rather than failing.
            If (ControlContext.resolve(rowVariable) IsNot Nothing) Then
                units = ControlContext.resolve(rowVariable).units("CurrentUnits")
            Else
                units = ""
            End If

            Dim cUnitsTemp As CellUnitsResultsGrid = New CellUnitsResultsGrid(units)
            ' Every units cell in this grid shares the one ExtHXHeatUnits combo box. Unit changes
            ' go through UpdateExtHXUnits, the same delegate the cooling grid uses.
            cUnitsTemp.Units = ExtHXHeatUnits
            cUnitsTemp.Tag = rowVariable
            cUnitsTemp.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateExtHXUnits)
            grdExtHXHeat(rowCtr, 2) = cUnitsTemp

        Next


        'Add the controls used for selecting units
        If Not grdExtHXHeat.Controls.Contains(ExtHXHeatUnits) Then
            grdExtHXHeat.Controls.Add(ExtHXHeatUnits)
        End If

    End Sub

    ''' <summary>
    ''' Builds the cooling grid the same way as the heating one, but from ExtHXCoolOpt. Only three
    ''' option groups are handled here: no boilup or steam options. The medium temperature, medium
    ''' flow and coefficient rows use the cooling variables.
    ''' </summary>
    Private Sub InitialiseExtHXCoolingGrid()
        'Initialise the Extensive heat exchanger grids
        Dim rowCtr As Integer

        'Temporary variables
        Dim rowDescription As String = String.Empty
        Dim rowVariable As String = String.Empty
        Dim option1Value As String = String.Empty
        Dim path As String = String.Empty

        grdExtHXCool.Redim(0, 0)
        ' Sizes follow the heating rule: 4 rows for specified duty or fraction vaporized, 7 for
        ' medium temperature, and 10 for LMTD.
        option1Value = ControlContext.Pot.HeatTransfer.ExtHXCoolOpt.value
        Select Case option1Value
            Case "Specified duty", "Fraction vaporized"
                grdExtHXCool.Redim(4, 3)
            Case "Specified medium temperature"
                grdExtHXCool.Redim(7, 3)
            Case "LMTD"
                grdExtHXCool.Redim(10, 3)
        End Select

        grdExtHXCool.FixedColumns = 3
        ' As in the heating grid, every row and all three columns are fixed.
        grdExtHXCool.FixedRows = grdExtHXCool.RowsCount
        ' Unlike the heating grid, the heading's Value is not set again after construction; only
        ' the constructor argument supplies "Cooling".
        grdExtHXCool(0, 0) = New CellColTLHeaderResultsGrid("Cooling")
        grdExtHXCool(0, 0).ColumnSpan = 3
        Dim mdlHldNameGroup As Common = cellVisuals.Clone
        mdlHldNameGroup.TextAlignment = Drawing.ContentAlignment.MiddleCenter
        mdlHldNameGroup.BackColor = Color.LightBlue
        grdExtHXCool(0, 0).VisualModel = mdlHldNameGroup


        grdExtHXCool(1, 0) = New CellColTLHeaderResultsGrid
        Dim cTemp As CellColHeaderResultsGrid = New CellColHeaderResultsGrid("Value")
        grdExtHXCool(1, 1) = cTemp
        cTemp = New CellColHeaderResultsGrid("Units")
        cTemp.IsSelectable = False
        grdExtHXCool(1, 2) = cTemp

        ' cTemp is pointed at the "Value" header again so the loop can append each full path to
        ' its CBText.
        cTemp = grdExtHXCool(1, 1)
        path = ControlContext.GetPath


        'Set the row descriptions depending on the method used to calculate the extensive heat exchanger duty
        For rowCtr = 2 To grdExtHXCool.RowsCount - 1
            Select Case option1Value
                Case "Specified duty", "Fraction vaporized"
                    Select Case rowCtr
                        Case 2
                            rowDescription = "Duty"
                            rowVariable = "Pot.HeatTransfer.QExtHX"
                        Case 3
                            rowDescription = "Mass flow from pot"
                            rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                    End Select

                Case "Specified medium temperature"
                    Select Case rowCtr
                        Case 2
                            rowDescription = "Duty"
                            rowVariable = "Pot.HeatTransfer.QExtHX"
                        Case 3
                            rowDescription = "Heat transfer area"
                            rowVariable = "Pot.HeatTransfer.AExtHX"
                        Case 4
                            rowDescription = "Medium temperature"
                            ' The medium temperature and heat transfer coefficient rows read the
                            ' cooling variables, while duty, area and mass flow from pot share the
                            ' heating grid's variables.
                            rowVariable = "Pot.HeatTransfer.TMedCoolExtHX_calc"
                        Case 5
                            rowDescription = "Mass flow from pot"
                            rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                        Case 6
                            rowDescription = "Heat transfer coefficient"
                            rowVariable = "Pot.HeatTransfer.UCoolExtHX"
                    End Select

                Case "LMTD"
                    Select Case rowCtr
                        Case 2
                            rowDescription = "Duty"
                            rowVariable = "Pot.HeatTransfer.QExtHX"
                        Case 3
                            rowDescription = "Heat transfer area"
                            rowVariable = "Pot.HeatTransfer.AExtHX"
                        Case 4
                            rowDescription = "Medium mass flow rate"
                            rowVariable = "Pot.HeatTransfer.FmMedCoolExtHX_calc"
                        Case 5
                            rowDescription = "Medium inlet temperature"
                            rowVariable = "Pot.HeatTransfer.TMedInCoolExtHX_calc"
                        Case 6
                            rowDescription = "Medium outlet temperature"
                            rowVariable = "Pot.HeatTransfer.TMedOutCoolExtHX"
                        Case 7
                            rowDescription = "LMTD"
                            rowVariable = "Pot.HeatTransfer.LMTDCoolExtHX"
                        Case 8
                            rowDescription = "Mass flow from pot"
                            ' Mass flow from pot is the same FmExtHX_calc variable in every layout
                            ' of both grids.
                            rowVariable = "Pot.HeatTransfer.FmExtHX_calc"
                        Case 9
                            rowDescription = "Heat transfer coefficient"
                            rowVariable = "Pot.HeatTransfer.UCoolExtHX"
                    End Select
            End Select

            Dim VariableFullPath As String = path + "." + rowVariable
            cTemp.CBText += vbCrLf + VariableFullPath

            'Initialise the row header cells
            Dim cellRowHeader As CellRowHeaderResultsGrid = New CellRowHeaderResultsGrid(rowDescription)
            cellRowHeader.CBText = VariableFullPath
            grdExtHXCool(rowCtr, 0) = cellRowHeader

            'Initialise the data cells
            Dim cEntry As CellDataResultsGrid = New CellDataResultsGrid("")
            cEntry.CBText = VariableFullPath
            cEntry.Tag = rowVariable
            grdExtHXCool(rowCtr, 1) = cEntry

            'Initialise the unit column cells
            Dim units As String
            ' When the variable cannot be resolved, the units text is left empty.
            If (ControlContext.resolve(rowVariable) IsNot Nothing) Then
                units = ControlContext.resolve(rowVariable).units("CurrentUnits")
            Else
                units = ""
            End If

            Dim cUnitsTemp As CellUnitsResultsGrid = New CellUnitsResultsGrid(units)
            cUnitsTemp.Units = ExtHXCoolUnits
            cUnitsTemp.Tag = rowVariable
            ' The same UpdateExtHXUnits handler serves both grids; the cell Tag carries the
            ' relative variable path.
            cUnitsTemp.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateExtHXUnits)
            grdExtHXCool(rowCtr, 2) = cUnitsTemp

        Next

        'Add the controls used for selecting units
        If Not grdExtHXCool.Controls.Contains(ExtHXCoolUnits) Then
            grdExtHXCool.Controls.Add(ExtHXCoolUnits)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Put removed tab pages back first and then apply the removal, so the removal acts on the
    ''' pages restored by the first call.
    ''' </summary>
    Private Sub EnableTab()
        RestoreRemovedTabPages()
        RemoveTabPages()
    End Sub

    ''' <summary>
    ''' Runs only while not navigating. It writes the chosen units to the variable named in the
    ''' combo box's Tag, then hides the combo box and redraws the holdup grid.
    ''' </summary>
    Private Sub HoldupUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HoldupUnits.SelectedValueChanged
        'Update the results when the holdup units has changed
        Dim CVar As String

        If Not isNavigating Then
            'Save the units selected for the variable before updating
            If HoldupUnits.Tag Is Nothing Then
                HoldupUnits.Visible = False
                Return
            Else
                CVar = HoldupUnits.Tag
            End If

            ' resolve uses the Tag string as the variable path; the assignment changes that
            ' variable's units before UpdateHoldupGrid redraws.
            ControlContext.resolve(CVar).units = HoldupUnits.SelectedItem

            HoldupUnits.Visible = False

            'Update the grid
            UpdateHoldupGrid()
        End If

    End Sub

    ''' <summary>
    ''' A click on the grid hides the holdup units combo box unless the click lands on a units cell,
    ''' so clicking a units cell leaves it visible.
    ''' </summary>
    Private Sub grdHoldup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHoldup.Click
        'Deal with loss of focus when mouse moves (and clicks due to a grid process) on to the grid
        Dim tempGrid As ResultsGrid = sender

        'Close the holdup units when the cell selected changes
        If HoldupUnits.Visible Then
            If Not TypeOf (tempGrid.MouseCell) Is CellUnitsResultsGrid Then HoldupUnits.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Hides the combo box whenever focus moves away from it, for example to another cell.
    ''' </summary>
    Private Sub HoldupUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles HoldupUnits.Leave
        'Deal with loss of focus on to another cell
        Dim tempUnits As ComboBox = sender
        If tempUnits.Visible Then tempUnits.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the composition grid for a new results basis, refreshes the units list when the
    ''' basis changes, and updates linked results.
    ''' </summary>
    Private Sub cmbHldCompositionBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbHldCompositionBasis.SelectedValueChanged
        'Update the results formats and redisplay the composition results, volume and inventory results, if necessary
        Dim tempBox As ComboBox = sender

        ' The rebuild is skipped while initialising. The order matters: the basis is stored first,
        ' then the grid is set up, its columns are created, values are filled and the grid is
        ' resized to the new content.
        If Not isInitialising Then
            ControlContext.Resolve("ResultsBasis").Value = cmbHldCompositionBasis.SelectedItem

            InitialiseHldCompositionGrid()
            CreateHldCompositionTableColumns()
            UpdateHldCompositionGrid()
            ResizeGrid(grdHldComposition)

        End If

        ' The composition units combo box's Tag remembers the last basis, so
        ' UpdateHldCompositionUnits runs only on a real change. This runs even while initialising.
        If tempBox.SelectedItem <> HldCompositionUnits.Tag Then
            HldCompositionUnits.Tag = tempBox.SelectedItem
            UpdateHldCompositionUnits()
        End If

        ' Linked results are refreshed whenever the control is not stand-alone, including during
        ' initialisation.
        If Not IsStandAlone Then
            UpdateResults()
        End If

    End Sub

    ''' <summary>
    ''' Applies a unit chosen in the composition units combo box to the variables behind the focused
    ''' units row, then shows the unit in that cell.
    ''' </summary>
    Private Sub HldCompositionUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HldCompositionUnits.SelectedValueChanged
        Dim tempBox As ComboBox = sender
        Dim i As Integer, j As Integer

        ' Only the count of components is used, to work out how many component rows the grid
        ' holds.
        Dim components As Object = ControlContext.ComponentList.components
        'Save the units selected for the variable before updating
        If (Not isInitialising And Not isNavigating) Then
            'Process the results grid
            Select Case grdHldComposition.FocusCellPosition.Row()
                ' Row 1 holds the total line: each data column from 2 onward in row 1 gets the new
                ' units.
                Case 1
                    For j = 2 To grdHldComposition.Columns.Count - 1
                        CType(grdHldComposition(1, j), CellDataResultsGrid).ACMObject.units = tempBox.SelectedItem
                    Next
                ' Row 2 holds the units for the component rows, which start at row 3. For example,
                ' with 3 components, rows 3, 4 and 5 are updated in every data column from 2
                ' onward.
                Case 2
                    For i = 1 To components.count
                        For j = 2 To grdHldComposition.Columns.Count - 1
                            CType(grdHldComposition(i + 2, j), CellDataResultsGrid).ACMObject.units = tempBox.SelectedItem
                        Next
                    Next
            End Select

            ' The focused cell shows the chosen units even when the focused row is neither 1 nor 2
            ' and no variable was changed.
            grdHldComposition.FocusCell.Value = tempBox.SelectedItem
            HldCompositionUnits.Visible = False

            'Update the grid and the other units in any linked tabs
            If Not IsStandAlone Then UpdateResults()

        End If

    End Sub

    ''' <summary>
    ''' As with the holdup grid, a click hides the composition units combo box unless the mouse is
    ''' over a units cell.
    ''' </summary>
    Private Sub grdHldComposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHldComposition.Click
        'Deal with loss of focus when mouse moves (and clicks due to a grid process) on to the grid
        Dim tempGrid As ResultsGrid = sender

        'Close the Products units when the cell selected changes
        If HldCompositionUnits.Visible Then
            If Not TypeOf (tempGrid.MouseCell) Is CellUnitsResultsGrid Then HldCompositionUnits.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Hides the composition units combo box when focus leaves it, so it does not stay open over
    ''' the grid.
    ''' </summary>
    Private Sub HldCompositionUnits_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles HldCompositionUnits.Leave
        'Deal with loss of focus on to another cell
        Dim tempUnits As ComboBox = sender
        If tempUnits.Visible Then tempUnits.Visible = False
    End Sub

End Class
