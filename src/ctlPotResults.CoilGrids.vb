' Builds the two coil results grids for a pot, one for heating and one for cooling, from the
' option currently selected in the pot's heat transfer settings. Each method clears its grid,
' sizes it to two header rows plus one data row per reported quantity, then fills every data row
' with a label, an empty value cell and a units cell. A cell's relative variable path sits in its
' Tag, and the full path built from the context path sits in its CBText. All units cells in one
' grid share a single units control, and both grids send unit changes to UpdateCoilsUnits.
Imports SourceGrid2
Imports SourceLibrary.Extensions
Imports SourceLibrary.BatchTools.Extensions
Imports System.Math
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports SourceLibrary.Infragistics
Imports SourceLibrary.Infragistics.Cells
Partial Friend Class ctlPotResults
    Inherits ctlABSForm
#Region "Variables"
    'Truth is, i should redo this entire file and do this a lot better!
    'This next bit is helper control to control the units access method

#End Region
#Region "Form Functions"
    ''' <summary>
    ''' Grid layout is rows by columns: row 0 is the title, row 1 the column headers, and rows 2 up
    ''' are data, with columns for label, value and units.
    ''' </summary>
    Private Sub InitialiseCoilsHeatingGrid()
        Dim row As Integer
        Dim tmpColHeader As CellColHeaderResultsGrid
        Dim tmpRowHeader As CellRowHeaderResultsGrid
        Dim tmpCell As CellDataResultsGrid
        Dim tmpUnitsCell As CellUnitsResultsGrid
        Dim tmpLabel As String = String.Empty
        Dim tmpVOI As String = String.Empty
        Dim tmpVOIValue As String = String.Empty
        Dim tmpTemplate As String = String.Empty
        Dim tmpSteamType As String = String.Empty
        Dim tmpCell_Path As String = String.Empty
        Dim ParentPath As String = String.Empty

        ' Shrinking to 0 by 0 first drops every cell left over from a previously selected option
        ' before the grid is resized.
        grdCoilsHeat.Redim(0, 0)

        'I am lumping coils heat with coils cool as I am changing the option list
        'This next bit defines the option list to display (note not reflected in list!)
        tmpTemplate = ControlContext.Pot.HeatTransfer.CoilsHeatOpt.value
        ' Each row count is 2 header rows plus the data rows for that option, so LMTD with 10 rows
        ' gives data rows 2 to 9, matching the eight cases in the loop below.
        Select Case tmpTemplate
            Case "Specified duty", "Mass boilup rate", "Mole boilup rate"
                grdCoilsHeat.Redim(3, 3)
            Case "Specified medium temperature"
                grdCoilsHeat.Redim(7, 3)
            Case "LMTD"
                grdCoilsHeat.Redim(10, 3)
            Case "Steam heating"
                ' The steam limit is read only for steam heating; for other options tmpSteamType
                ' stays empty and is never consulted.
                tmpSteamType = ControlContext.Pot.HeatTransfer.CoilsSteamLimit.value
                If tmpSteamType = "Latent heat" Then
                    ' Latent heat shows six data rows (latent heat and steam mass flow, no maximum
                    ' duty) against five for the other steam limit.
                    grdCoilsHeat.Redim(8, 3)
                Else
                    grdCoilsHeat.Redim(7, 3)
                End If
        End Select

        'set fixed columns and rows
        grdCoilsHeat.FixedColumns = 3
        ' Reads RowsCount, so it must follow the Redim; with all three columns also fixed, every
        ' cell in the grid is fixed.
        grdCoilsHeat.FixedRows = grdCoilsHeat.RowsCount
        'Header Row (0) cells
        grdCoilsHeat(0, 0) = New CellColTLHeaderResultsGrid("Heating")
        grdCoilsHeat(0, 0).Value = "Heating"
        ' The title spans the label, value and units columns.
        grdCoilsHeat(0, 0).ColumnSpan = 3
        Dim VM As SourceGrid2.VisualModels.Common
        ' Works on a clone so the centring and light blue background stay off the shared
        ' Utilities.cellVisuals model.
        VM = CType(Utilities.cellVisuals.Clone, SourceGrid2.VisualModels.Common)
        VM.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleCenter
        VM.BackColor = Color.LightBlue
        grdCoilsHeat(0, 0).VisualModel = VM

        ' Row 1 has a blank top-left cell, then the Value and Units headers; the Units header
        ' cannot be selected.
        grdCoilsHeat(1, 0) = New CellColTLHeaderResultsGrid
        tmpColHeader = New CellColHeaderResultsGrid("Value")
        grdCoilsHeat(1, 1) = tmpColHeader
        tmpColHeader = New CellColHeaderResultsGrid("Units")
        tmpColHeader.IsSelectable = False
        grdCoilsHeat(1, 2) = tmpColHeader

        ' Points tmpColHeader back at the Value header so the loop can append each row's full path
        ' to its CBText.
        tmpColHeader = grdCoilsHeat(1, 1)

        'Set the parent path for tmpVOI generation
        ParentPath = ControlContext.GetPath

        ' Runs once per data row; for the three duty-type options that is only row 2.
        For row = 2 To grdCoilsHeat.RowsCount - 1
            ' Select Case True takes the first matching option; the row number then picks the
            ' label and relative path within that option.
            Select Case True
                ' Specified duty and both boilup rates all show just the single duty row.
                Case tmpTemplate = "Specified duty", tmpTemplate = "Mass boilup rate", tmpTemplate = "Mole boilup rate"
                    tmpLabel = "Duty"
                    tmpVOI = "Pot.HeatTransfer.QCoils"
                Case tmpTemplate = "Specified medium temperature"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QCoils"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.ACoils"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.ACoilsAct"
                        Case 5
                            tmpLabel = "Medium temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedHeatCoils_calc"
                        Case 6
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCHeatCoils"
                    End Select
                Case tmpTemplate = "LMTD"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QCoils"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.ACoils"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.ACoilsAct"
                        Case 5
                            tmpLabel = "Medium mass flow rate"
                            tmpVOI = "Pot.HeatTransfer.FmMedHeatCoils_calc"
                        Case 6
                            tmpLabel = "Medium inlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedInHeatCoils_calc"
                        Case 7
                            tmpLabel = "Medium outlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedOutHeatCoils"
                        Case 8
                            tmpLabel = "LMTD"
                            tmpVOI = "Pot.HeatTransfer.LMTDHeatCoils"
                        Case 9
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCHeatCoils"
                    End Select
                ' Branches on the steam limit read earlier, matching the 8 or 7 row sizes chosen
                ' above.
                Case tmpTemplate = "Steam heating"
                    If tmpSteamType = "Latent heat" Then
                        Select Case row
                            Case 2
                                tmpLabel = "Duty"
                                tmpVOI = "Pot.HeatTransfer.QCoils"
                            Case 3
                                tmpLabel = "Steam temperature"
                                tmpVOI = "Pot.HeatTransfer.TSteamHeatCoils_calc"
                            Case 4
                                tmpLabel = "Steam pressure"
                                tmpVOI = "Pot.HeatTransfer.PSteamHeatCoils_calc"
                            Case 5
                                tmpLabel = "Steam latent heat"
                                tmpVOI = "Pot.HeatTransfer.CoilsSteamLatentHeat(1).Lambda"
                            Case 6
                                tmpLabel = "Steam mass flow rate"
                                tmpVOI = "Pot.HeatTransfer.FmSteamHeatCoils_calc"
                            Case 7
                                tmpLabel = "Heat transfer coefficient"
                                tmpVOI = "Pot.HeatTransfer.HTCHeatCoils"
                        End Select
                    Else
                        Select Case row
                            Case 2
                                tmpLabel = "Duty"
                                tmpVOI = "Pot.HeatTransfer.QCoils"
                            Case 3
                                tmpLabel = "Maximum duty"
                                tmpVOI = "Pot.HeatTransfer.MaxDutyHeatCoils"
                            Case 4
                                tmpLabel = "Steam temperature"
                                tmpVOI = "Pot.HeatTransfer.TSteamHeatCoils_calc"
                            Case 5
                                tmpLabel = "Steam pressure"
                                tmpVOI = "Pot.HeatTransfer.PSteamHeatCoils_calc"
                            Case 6
                                tmpLabel = "Heat transfer coefficient"
                                tmpVOI = "Pot.HeatTransfer.HTCHeatCoils"
                        End Select
                    End If
            End Select
            ' For a context path of P1 and relative path Pot.HeatTransfer.QCoils this gives
            ' P1.Pot.HeatTransfer.QCoils.
            tmpCell_Path = ParentPath + "." + tmpVOI

            ' After the loop the Value header's CBText holds its starting text followed by every
            ' row's full path, one per line.
            tmpColHeader.CBText = tmpColHeader.CBText + vbNewLine + tmpCell_Path

            tmpRowHeader = New CellRowHeaderResultsGrid(tmpLabel)
            tmpRowHeader.CBText = tmpCell_Path
            grdCoilsHeat(row, 0) = tmpRowHeader

            ' The value cell starts with empty text; its Tag keeps the relative path while CBText
            ' keeps the full one.
            tmpCell = New CellDataResultsGrid("")
            tmpCell.CBText = tmpCell_Path
            tmpCell.Tag = tmpVOI
            grdCoilsHeat(row, 1) = tmpCell

            'Resolve the templates on the VOI
            Dim tmpTemplateControl As Object = ControlContext.resolve(tmpVOI)
            ' Units text comes from the resolved object's CurrentUnits entry; a path that resolves
            ' to Nothing gives blank units instead of a failed member call.
            If tmpTemplateControl IsNot Nothing Then
                tmpVOIValue = ControlContext.resolve(tmpVOI).units("CurrentUnits")
            Else
                tmpVOIValue = "" 'Hack to cope with RxnFastFlash!
            End If
            tmpUnitsCell = New CellUnitsResultsGrid(tmpVOIValue)
            ' Every units cell here points to the same CoilsHeatUnits control, and the Tag tells
            ' which variable a change belongs to.
            tmpUnitsCell.Units = CoilsHeatUnits
            tmpUnitsCell.Tag = tmpVOI
            ' Heating and cooling units cells hand changes to the same UpdateCoilsUnits method.
            tmpUnitsCell.UUDelegate = AddressOf UpdateCoilsUnits
            grdCoilsHeat(row, 2) = tmpUnitsCell
        Next
        ' The check stops repeated calls from adding the shared units control to the grid more
        ' than once.
        If grdCoilsHeat.Controls.Contains(CoilsHeatUnits) = False Then
            grdCoilsHeat.Controls.Add(CoilsHeatUnits)
        End If

    End Sub


    ''' <summary>
    ''' Mirrors the heating grid but only handles specified duty, specified medium temperature and
    ''' LMTD, with no boilup or steam options.
    ''' </summary>
    Private Sub InitialiseCoilsCoolingGrid()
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

        ' Clears old cells first so rows from an earlier option do not survive the resize.
        grdCoilsCool.Redim(0, 0)

        'I am lumping coils heat with coils cool as I am changing the option list
        'This next bit defines the option list to display (note not reflected in list!)
        tmpTemplate = ControlContext.Pot.HeatTransfer.coilsCoolOpt.value
        ' Sizes match the heating grid: 3 rows for one duty row, 7 for five medium temperature
        ' rows, 10 for eight LMTD rows.
        Select Case tmpTemplate
            Case "Specified duty"
                grdCoilsCool.Redim(3, 3)
            Case "Specified medium temperature"
                grdCoilsCool.Redim(7, 3)
            Case "LMTD"
                grdCoilsCool.Redim(10, 3)

        End Select

        'set fixed columns and rows
        grdCoilsCool.FixedColumns = 3
        ' Must come after the Redim because it reads RowsCount, so every row ends up fixed.
        grdCoilsCool.FixedRows = grdCoilsCool.RowsCount
        'Header Row (0) cells
        grdCoilsCool(0, 0) = New CellColTLHeaderResultsGrid("Cooling")
        ' Unlike the heating grid, the title text is set only through the constructor.
        grdCoilsCool(0, 0).ColumnSpan = 3
        Dim VM As SourceGrid2.VisualModels.Common
        ' Cloned so the shared visual model keeps its own alignment and colour.
        VM = CType(Utilities.cellVisuals.Clone, SourceGrid2.VisualModels.Common)
        VM.TextAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleCenter
        VM.BackColor = Color.LightBlue
        grdCoilsCool(0, 0).VisualModel = VM

        grdCoilsCool(1, 0) = New CellColTLHeaderResultsGrid
        tmpColHeader = New CellColHeaderResultsGrid("Value")
        grdCoilsCool(1, 1) = tmpColHeader
        tmpColHeader = New CellColHeaderResultsGrid("Units")
        tmpColHeader.IsSelectable = False
        grdCoilsCool(1, 2) = tmpColHeader

        ' Re-points tmpColHeader at the Value header, whose CBText collects all row paths in the
        ' loop.
        tmpColHeader = grdCoilsCool(1, 1)

        'Set the parent path for tmpVOI generation
        ParentPath = ControlContext.GetPath

        ' Covers data rows 2 to RowsCount - 1, one per quantity for the selected option.
        For row = 2 To grdCoilsCool.RowsCount - 1
            Select Case True
                ' The specified duty option has only row 2, so it always shows the coil duty.
                Case tmpTemplate = "Specified duty"
                    tmpLabel = "Duty"
                    tmpVOI = "Pot.HeatTransfer.QCoils"
                ' Duty and both area rows use the same paths as in the heating grid, while medium
                ' temperature and coefficient use the cooling variables.
                Case tmpTemplate = "Specified medium temperature"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QCoils"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.ACoils"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.ACoilsAct"
                        Case 5
                            tmpLabel = "Medium temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedCoolCoils_calc"
                        Case 6
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCCoolCoils"
                    End Select
                Case tmpTemplate = "LMTD"
                    Select Case row
                        Case 2
                            tmpLabel = "Duty"
                            tmpVOI = "Pot.HeatTransfer.QCoils"
                        Case 3
                            tmpLabel = "Heat transfer area"
                            tmpVOI = "Pot.HeatTransfer.ACoils"
                        Case 4
                            tmpLabel = "Heat transfer area in contact with liquid"
                            tmpVOI = "Pot.HeatTransfer.ACoilsAct"
                        Case 5
                            tmpLabel = "Medium mass flow rate"
                            tmpVOI = "Pot.HeatTransfer.FmMedCoolCoils_calc"
                        Case 6
                            tmpLabel = "Medium inlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedInCoolCoils_calc"
                        Case 7
                            tmpLabel = "Medium outlet temperature"
                            tmpVOI = "Pot.HeatTransfer.TMedOutCoolCoils"
                        Case 8
                            tmpLabel = "LMTD"
                            tmpVOI = "Pot.HeatTransfer.LMTDCoolCoils"
                        Case 9
                            tmpLabel = "Heat transfer coefficient"
                            tmpVOI = "Pot.HeatTransfer.HTCCoolCoils"
                    End Select

            End Select
            ' The full path is the context path, a dot and the relative path held in tmpVOI.
            tmpCell_Path = ParentPath + "." + tmpVOI

            tmpColHeader.CBText = tmpColHeader.CBText + vbNewLine + tmpCell_Path

            tmpRowHeader = New CellRowHeaderResultsGrid(tmpLabel)
            tmpRowHeader.CBText = tmpCell_Path
            grdCoilsCool(row, 0) = tmpRowHeader

            tmpCell = New CellDataResultsGrid("")
            tmpCell.CBText = tmpCell_Path
            tmpCell.Tag = tmpVOI
            grdCoilsCool(row, 1) = tmpCell

            'Resolve the templates on the VOI
            Dim tmpTemplateControl As Object = ControlContext.resolve(tmpVOI)
            ' An unresolved path leaves the units text blank; otherwise the resolved object's
            ' CurrentUnits entry is used.
            If tmpTemplateControl IsNot Nothing Then
                tmpVOIValue = ControlContext.resolve(tmpVOI).units("CurrentUnits")
            Else
                tmpVOIValue = "" 'Hack to cope with RxnFastFlash!
            End If
            tmpUnitsCell = New CellUnitsResultsGrid(tmpVOIValue)
            ' All cooling units cells share CoilsCoolUnits, told apart only by their Tag.
            tmpUnitsCell.Units = CoilsCoolUnits
            tmpUnitsCell.Tag = tmpVOI
            tmpUnitsCell.UUDelegate = AddressOf UpdateCoilsUnits
            grdCoilsCool(row, 2) = tmpUnitsCell
        Next
        ' Adds the shared cooling units control only if the grid does not already hold it, so
        ' rebuilding the grid adds no duplicate.
        If grdCoilsCool.Controls.Contains(CoilsCoolUnits) = False Then
            grdCoilsCool.Controls.Add(CoilsCoolUnits)
        End If
    End Sub

#End Region


End Class
