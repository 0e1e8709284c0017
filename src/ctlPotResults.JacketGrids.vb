Imports SourceGrid2
Partial Friend Class ctlPotResults
    Inherits ctlABSForm
#Region "Jacket Grids"
    ''' <summary>
    ''' Rebuilds the jacket heating grid from the current JacketHeatOpt choice, as
    ''' InitialiseCoilsHeatingGrid does for the coils. Row 0 is the title, row 1 the column headers,
    ''' and every row from 2 on shows one value with its units.
    ''' </summary>
    Private Sub InitialiseJacketHeatingGrid()
        ' Each data row needs a label and a VOI. tmpLabel and tmpVOI are declared outside the
        ' loop, so a row with no matching Case keeps the values set for the row above it.
        Dim row As Integer
        Dim tmpColHeader As CellColHeaderResultsGrid
        Dim tmpRowHeader As CellRowHeaderResultsGrid
        Dim tmpCell As CellDataResultsGrid
        Dim tmpUnitsCell As CellUnitsResultsGrid
        Dim tmpLabel As String = String.Empty
        Dim tmpVOI As String = String.Empty
        Dim tmpVOIValue As String = String.Empty
        Dim tmpTemplate As String = String.Empty
        ' tmpSteamType stays empty unless the option is "Steam heating". It must be read before
        ' the loop, which checks it again to choose between the two steam layouts.
        Dim tmpSteamType As String = String.Empty
        Dim tmpCell_Path As String = String.Empty
        Dim ParentPath As String = String.Empty

        ' Sizing down to 0 by 0 first discards every cell of the previous layout before the grid
        ' is sized for the current option.
        grdJacketHeat.Redim(0, 0)

        tmpTemplate = ControlContext.Pot.HeatTransfer.JacketHeatOpt.value
        ' Each row count is two header rows plus the data rows filled by the loop: 7 gives five
        ' values (rows 2 to 6) and 10 gives eight (rows 2 to 9). A count must match the Cases
        ' below, or an extra row repeats the previous row's label and VOI.
        Select Case tmpTemplate
            Case "Specified duty", "Mass boilup rate", "Mole boilup rate"
                ' Two header rows plus the data rows of the loop below.
                grdJacketHeat.Redim(3, 3)
            Case "Specified medium temperature"
                grdJacketHeat.Redim(7, 3)
            Case "LMTD"
                grdJacketHeat.Redim(10, 3)
            Case "Steam heating"
                tmpSteamType = ControlContext.Pot.HeatTransfer.JacketSteamLimit.value
                ' The latent heat layout adds the latent heat and steam mass flow rows and drops
                ' maximum duty. It needs 8 rows (six values), against 7 rows (five values) for any
                ' other steam limit.
                If tmpSteamType = "Latent heat" Then
                    grdJacketHeat.Redim(8, 3)
                Else
                    grdJacketHeat.Redim(7, 3)
                End If
        End Select

        'set fixed columns and rows
        grdJacketHeat.FixedColumns = 3
        ' Fixing all three columns and every row makes the whole grid fixed, so no part scrolls
        ' away from its headers.
        grdJacketHeat.FixedRows = grdJacketHeat.RowsCount
        'Header Row (0) cells
        grdJacketHeat(0, 0) = New CellColTLHeaderResultsGrid("Heating")
        grdJacketHeat(0, 0).Value = "Heating"
        grdJacketHeat(0, 0).ColumnSpan = 3
        Dim VM As SourceGrid2.VisualModels.Common
        ' The style change is made on a clone, so the centred light-blue look applies to this
        ' title cell and not to the shared Utilities.cellVisuals model.
        VM = CType(Utilities.cellVisuals.Clone, SourceGrid2.VisualModels.Common)
        VM.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleCenter
        VM.BackColor = Color.LightBlue
        grdJacketHeat(0, 0).VisualModel = VM

        ' An empty top-left header sits over the label column, beside the Value and Units headers
        ' of row 1.
        grdJacketHeat(1, 0) = New CellColTLHeaderResultsGrid
        tmpColHeader = New CellColHeaderResultsGrid("Value")
        grdJacketHeat(1, 1) = tmpColHeader
        tmpColHeader = New CellColHeaderResultsGrid("Units")
        tmpColHeader.IsSelectable = False
        grdJacketHeat(1, 2) = tmpColHeader

        ' tmpColHeader is pointed back at the Value header so the loop appends each row's full
        ' path to its CBText. The Units header built just before is not touched again.
        tmpColHeader = grdJacketHeat(1, 1)

        'Set the parent path for tmpVOI generation
        ParentPath = ControlContext.GetPath

        ' Row 2 is the first data row. The bound follows RowsCount, so the size chosen above
        ' decides how many row Cases are visited.
        For row = 2 To grdJacketHeat.RowsCount - 1
            Select Case True
                ' Select Case True takes the first Case whose comparison is True. The three
                ' options listed here show only the jacket duty, in row 2.
                Case tmpTemplate = "Specified duty", tmpTemplate = "Mass boilup rate", tmpTemplate = "Mole boilup rate"
                    tmpLabel = "Duty"
                    tmpVOI = "Pot.HeatTransfer.QJacket"
                Case tmpTemplate = "Specified medium temperature"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QJacket"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.AJacket"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.AJacketAct"
                        Case 5
                            tmpLabel = "Medium temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedHeatJacket_calc"
                        Case 6
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCHeatJacket"
                    End Select
                Case tmpTemplate = "LMTD"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QJacket"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.AJacket"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.AJacketAct"
                        Case 5
                            tmpLabel = "Medium mass flow rate"
                            tmpVOI = "Pot.HeatTransfer.FmMedHeatJacket_calc"
                        Case 6
                            tmpLabel = "Medium inlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedInHeatJacket_calc"
                        Case 7
                            tmpLabel = "Medium outlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedOutHeatJacket"
                        Case 8
                            tmpLabel = "LMTD"
                            tmpVOI = "Pot.HeatTransfer.LMTDHeatJacket"
                        Case 9
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCHeatJacket"
                    End Select
                Case tmpTemplate = "Steam heating"
                    ' This reuses the tmpSteamType read when the grid was sized, so the layout
                    ' chosen here matches the row count set above.
                    If tmpSteamType = "Latent heat" Then
                        Select Case row
                            Case 2
                                tmpLabel = "Duty"
                                tmpVOI = "Pot.HeatTransfer.QJacket"
                            Case 3
                                tmpLabel = "Steam temperature"
                                tmpVOI = "Pot.HeatTransfer.TSteamHeatJacket_calc"
                            Case 4
                                tmpLabel = "Steam pressure"
                                tmpVOI = "Pot.HeatTransfer.PSteamHeatJacket_calc"
                            Case 5
                                tmpLabel = "Steam latent heat"
                                ' Unlike the other rows, this VOI indexes JacketSteamLatentHeat at
                                ' 1 before taking Lambda.
                                tmpVOI = "Pot.HeatTransfer.JacketSteamLatentHeat(1).Lambda"
                            Case 6
                                tmpLabel = "Steam mass flow rate"
                                tmpVOI = "Pot.HeatTransfer.FmSteamHeatJacket_calc"
                            Case 7
                                tmpLabel = "Heat transfer coefficient"
                                tmpVOI = "Pot.HeatTransfer.HTCHeatJacket"
                        End Select
                    Else
                        Select Case row
                            Case 2
                                tmpLabel = "Duty"
                                tmpVOI = "Pot.HeatTransfer.QJacket"
                            Case 3
                                tmpLabel = "Maximum duty"
                                tmpVOI = "Pot.HeatTransfer.MaxDutyHeatJacket"
                            Case 4
                                tmpLabel = "Steam temperature"
                                tmpVOI = "Pot.HeatTransfer.TSteamHeatJacket_calc"
                            Case 5
                                tmpLabel = "Steam pressure"
                                tmpVOI = "Pot.HeatTransfer.PSteamHeatJacket_calc"
                            Case 6
                                tmpLabel = "Heat transfer coefficient"
                                tmpVOI = "Pot.HeatTransfer.HTCHeatJacket"
                        End Select
                    End If
            End Select
            ' The full path is the context path joined to the relative VOI. For a context path P,
            ' row 2 gives P.Pot.HeatTransfer.QJacket.
            tmpCell_Path = ParentPath + "." + tmpVOI

            ' CBText grows by one line per row. After the LMTD layout, the Value header holds its
            ' own text followed by eight paths, one per line.
            tmpColHeader.CBText = tmpColHeader.CBText + vbNewLine + tmpCell_Path

            tmpRowHeader = New CellRowHeaderResultsGrid(tmpLabel)
            tmpRowHeader.CBText = tmpCell_Path
            grdJacketHeat(row, 0) = tmpRowHeader

            ' UpdateJacketUnits and UpdateVarGrid read the relative VOI from the Tag.
            tmpCell = New CellDataResultsGrid("")
            ' The data cell starts with empty text. The full path goes into CBText, while the Tag
            ' keeps the relative VOI.
            tmpCell.CBText = tmpCell_Path
            tmpCell.Tag = tmpVOI
            grdJacketHeat(row, 1) = tmpCell

            'Resolve the templates on the VOI
            Dim tmpTemplateControl As Object = ControlContext.resolve(tmpVOI)
            ' When the VOI resolves to Nothing, the units cell gets empty text instead of a call
            ' to units. Otherwise it shows the resolved object's CurrentUnits entry.
            If tmpTemplateControl IsNot Nothing Then
                tmpVOIValue = ControlContext.resolve(tmpVOI).units("CurrentUnits")
            Else
                tmpVOIValue = ""
            End If
            tmpUnitsCell = New CellUnitsResultsGrid(tmpVOIValue)
            ' All units cells of this grid share the one JacketHeatUnits control rather than each
            ' holding its own.
            tmpUnitsCell.Units = JacketHeatUnits
            tmpUnitsCell.Tag = tmpVOI
            ' The cooling grid uses the same UpdateJacketUnits handler, so a change to that
            ' handler affects both grids.
            tmpUnitsCell.UUDelegate = AddressOf UpdateJacketUnits
            grdJacketHeat(row, 2) = tmpUnitsCell
        Next
        ' The shared units control is added to the grid's controls only when it is not already
        ' there, so repeated rebuilds do not add it twice.
        If grdJacketHeat.Controls.Contains(JacketHeatUnits) = False Then
            grdJacketHeat.Controls.Add(JacketHeatUnits)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the jacket cooling grid from JacketCoolOpt, as InitialiseCoilsCoolingGrid does for
    ''' the coils: no boilup-rate or steam options.
    ''' </summary>
    Private Sub InitialiseJacketCoolingGrid()
        ' This follows the same steps as InitialiseJacketHeatingGrid, so a change to the layout or
        ' row handling usually has to be made in both methods.
        Dim row As Integer
        Dim tmpColHeader As CellColHeaderResultsGrid
        Dim tmpRowHeader As CellRowHeaderResultsGrid
        Dim tmpCell As CellDataResultsGrid
        Dim tmpUnitsCell As CellUnitsResultsGrid
        Dim tmpLabel As String = String.Empty
        Dim tmpVOI As String = String.Empty
        Dim tmpVOIValue As String = String.Empty
        Dim tmpTemplate As String = String.Empty
        Dim tmpCell_Path As String = String.Empty
        Dim ParentPath As String = String.Empty

        ' Sizing down to 0 by 0 first discards every cell of the previous cooling layout.
        grdJacketCool.Redim(0, 0)

        tmpTemplate = ControlContext.Pot.HeatTransfer.JacketCoolOpt.value
        ' The counts work as for heating: 3 rows give one value, 7 give five and 10 give eight.
        ' Only these three options size the grid.
        Select Case tmpTemplate
            Case "Specified duty"
                grdJacketCool.Redim(3, 3)
            Case "Specified medium temperature"
                grdJacketCool.Redim(7, 3)
            Case "LMTD"
                grdJacketCool.Redim(10, 3)
        End Select

        'set fixed columns and rows
        grdJacketCool.FixedColumns = 3
        ' With every row and all columns fixed, the whole cooling grid stays in place.
        grdJacketCool.FixedRows = grdJacketCool.RowsCount
        'Header Row (0) cells
        grdJacketCool(0, 0) = New CellColTLHeaderResultsGrid("Cooling")
        grdJacketCool(0, 0).ColumnSpan = 3
        Dim VM As SourceGrid2.VisualModels.Common
        ' The clone keeps the centred light-blue title style off the shared Utilities.cellVisuals
        ' model.
        VM = CType(Utilities.cellVisuals.Clone, SourceGrid2.VisualModels.Common)
        VM.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleCenter
        VM.BackColor = Color.LightBlue
        grdJacketCool(0, 0).VisualModel = VM

        grdJacketCool(1, 0) = New CellColTLHeaderResultsGrid
        tmpColHeader = New CellColHeaderResultsGrid("Value")
        grdJacketCool(1, 1) = tmpColHeader
        tmpColHeader = New CellColHeaderResultsGrid("Units")
        tmpColHeader.IsSelectable = False
        grdJacketCool(1, 2) = tmpColHeader

        ' The loop appends each row's path to the Value header's CBText, not to the Units
        ' header's.
        tmpColHeader = grdJacketCool(1, 1)

        'Set the parent path for tmpVOI generation
        ParentPath = ControlContext.GetPath

        ' The data rows run from 2 to the last row, so their number follows the Redim chosen
        ' above.
        For row = 2 To grdJacketCool.RowsCount - 1
            Select Case True
                ' Specified duty is the only cooling option with a single data row, the jacket
                ' duty.
                Case tmpTemplate = "Specified duty"
                    tmpLabel = "Duty"
                    tmpVOI = "Pot.HeatTransfer.QJacket"
                Case tmpTemplate = "Specified medium temperature"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QJacket"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.AJacket"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.AJacketAct"
                        Case 5
                            tmpLabel = "Medium temperature"
                            ' Cooling rows read the Cool variants of the medium and coefficient
                            ' VOIs. Duty and both areas use the same VOIs as the heating grid.
                            tmpVOI = "Pot.HeatTransfer.TMedCoolJacket_calc"
                        Case 6
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCCoolJacket"
                    End Select
                Case tmpTemplate = "LMTD"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QJacket"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.AJacket"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.AJacketAct"
                        Case 5
                            tmpLabel = "Medium mass flow rate"
                            tmpVOI = "Pot.HeatTransfer.FmMedCoolJacket_calc"
                        Case 6
                            tmpLabel = "Medium inlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedInCoolJacket_calc"
                        Case 7
                            tmpLabel = "Medium outlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedOutCoolJacket"
                        Case 8
                            tmpLabel = "LMTD"
                            tmpVOI = "Pot.HeatTransfer.LMTDCoolJacket"
                        Case 9
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCCoolJacket"
                    End Select
            End Select
            ' The full path is the context path, a dot, then the relative VOI, as in the heating
            ' grid.
            tmpCell_Path = ParentPath + "." + tmpVOI

            ' One path line is added per data row, so the Value header ends up listing every row's
            ' path.
            tmpColHeader.CBText = tmpColHeader.CBText + vbNewLine + tmpCell_Path

            tmpRowHeader = New CellRowHeaderResultsGrid(tmpLabel)
            tmpRowHeader.CBText = tmpCell_Path
            grdJacketCool(row, 0) = tmpRowHeader

            tmpCell = New CellDataResultsGrid("")
            tmpCell.CBText = tmpCell_Path
            ' The Tag keeps the relative VOI for the cell; CBText holds the full path.
            tmpCell.Tag = tmpVOI
            grdJacketCool(row, 1) = tmpCell

            'Resolve the templates on the VOI
            Dim tmpTemplateControl As Object = ControlContext.resolve(tmpVOI)
            ' An unresolved VOI leaves the units cell with empty text instead of a units lookup.
            If tmpTemplateControl IsNot Nothing Then
                tmpVOIValue = ControlContext.resolve(tmpVOI).units("CurrentUnits")
            Else
                tmpVOIValue = ""
            End If
            tmpUnitsCell = New CellUnitsResultsGrid(tmpVOIValue)
            ' Every units cell here shares the single JacketCoolUnits control.
            tmpUnitsCell.Units = JacketCoolUnits
            tmpUnitsCell.Tag = tmpVOI
            ' The cooling rows use the same UpdateJacketUnits handler as the heating rows.
            tmpUnitsCell.UUDelegate = AddressOf UpdateJacketUnits
            grdJacketCool(row, 2) = tmpUnitsCell
        Next
        ' JacketCoolUnits is added only when the grid does not already contain it, so repeated
        ' rebuilds keep one copy.
        If grdJacketCool.Controls.Contains(JacketCoolUnits) = False Then
            grdJacketCool.Controls.Add(JacketCoolUnits)
        End If
    End Sub

#End Region

End Class
