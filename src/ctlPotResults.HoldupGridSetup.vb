' Sets up the pot results grids. It builds the holdup summary and holdup composition tables, the
' conditions grid, and the unit drop-down for the focused holdup row. Each composition-style grid
' is built in a fixed order: clear the class-level displayInfo lists, size the table from the
' phase set and component count, then write the column headers. Writing the headers also rebuilds
' the lists for each phase shown. Last come the row headers and the units column, which reads
' listTotals. Both composition-style grids fill the same displayInfo lists, so the lists always
' match whichever grid was set up most recently.
Imports System.Math
Imports System.Drawing.Graphics
Imports SourceGrid2
Imports SourceLibrary.BatchDistillation
Imports SourceLibrary.BatchDistillation.Column
Imports Infragistics.Documents.Excel

Imports BatchSepOutput = SourceLibrary.BatchDistillation.Output
Imports SourceLibrary.BatchDistillation.ColumnOutput
Imports BatchSepACM = SourceLibrary.BatchDistillation

Imports SourceLibrary.COMObjects
Imports System.Windows.Forms

Partial Friend Class ctlPotResults
    Inherits ctlABSForm

#Region "   Class Level Variables "
    'Used later to perform totals calcs:

#End Region

#Region " Units "

    ''' <summary>
    ''' Maps the focused row of grdHoldup to one pot variable path, fills HoldupUnits with that
    ''' variable's valid units, and sizes the combo to fit. The path is stored in Tag for later
    ''' refreshes.
    ''' </summary>
    Private Sub UpdateHoldupUnits()
        Dim aUnit As String = ""
        Dim currentUnit As String = ""
        Dim units As Object
        Dim varPath As String = ""
        Dim grdFont As Font = grdHoldup.Font
        Dim grdGraphics As Drawing.Graphics = Nothing
        Dim maxWidth As Integer = 0

        ' Clearing first stops the units of an earlier row from building up in the combo.
        If HoldupUnits.Items.Count <> 0 Then
            HoldupUnits.Items.Clear()
        End If

        ' Only the two phase sets with two liquids use the HoldupRowsLLV layout, which adds a
        ' second liquid level and a liquid fraction row. Every other phase set uses HoldupRows.
        If ControlContext.ValidPhases.value <> "Vapor-Liquid-Liquid" And _
            ControlContext.ValidPhases.value <> "Vapor-Liquid-FreeWater" Then

            Select Case grdHoldup.FocusCellPosition.Row
                Case HoldupRows.Level
                    varPath = "Pot.Level"
                Case HoldupRows.TotalCompoundHoldup
                    varPath = "Pot.M"
                Case HoldupRows.TotalAtomicHoldup
                    varPath = "Pot.Mm"
                Case HoldupRows.LiquidVolume
                    varPath = "Pot.Vl"
                Case HoldupRows.VaporFlow
                    varPath = "Pot.Fv_out"
                Case HoldupRows.VaporMolarFlow
                    varPath = "Pot.Fmv_out"
                ' A focused row with no unit-bearing variable hides the combo and returns before
                ' any resolve call, so the Tag and item list keep no stale path.
                Case Else 'Not holdup
                    HoldupUnits.Visible = False
                    Exit Sub
            End Select
        Else
            Select Case grdHoldup.FocusCellPosition.Row
                Case HoldupRowsLLV.Level
                    varPath = "Pot.Level"
                Case HoldupRowsLLV.Level_L2
                    varPath = "Pot.Level_L2"
                Case HoldupRowsLLV.TotalCompoundHoldup
                    varPath = "Pot.M"
                Case HoldupRowsLLV.TotalAtomicHoldup
                    varPath = "Pot.Mm"
                Case HoldupRowsLLV.LiquidVolume
                    varPath = "Pot.Vl"
                Case HoldupRowsLLV.LiquidFraction
                    varPath = "Pot.beta"
                Case HoldupRowsLLV.VaporFlow
                    varPath = "Pot.Fv_out"
                Case HoldupRowsLLV.VaporMolarFlow
                    varPath = "Pot.Fmv_out"
                Case Else 'Not holdup
                    HoldupUnits.Visible = False
                    Exit Sub
            End Select
        End If
        ' Resolves the same path twice: once for the list of valid units and once for the unit now
        ' in force.
        units = ControlContext.resolve(varPath).ValidValues("units")
        currentUnit = ControlContext.resolve(varPath).units("CurrentUnits")

        ' Each unit name is measured with three extra characters of padding, which leaves room for
        ' the drop-down arrow. The graphics object is disposed once the loop ends.
        grdGraphics = grdHoldup.CreateGraphics()
        For Each aUnit In units
            HoldupUnits.Items.Add(aUnit)
            maxWidth = Max(maxWidth, grdGraphics.MeasureString(aUnit + "XXX", grdFont).Width)
        Next
        grdGraphics.Dispose()

        'retain the same unit as before
        isNavigating = True
        ' isNavigating is true only around this assignment, so code that checks the flag can tell
        ' this programmatic selection from a user's choice.
        HoldupUnits.SelectedItem = currentUnit
        isNavigating = False

        ' The combo is never narrower than the focused column, even when every unit name is short.
        maxWidth = Max(maxWidth, grdHoldup.Columns(grdHoldup.FocusCell.Column).Width)
        HoldupUnits.Width = maxWidth

        'store the path so that we can loop through the paths when refreshing the data if nec.
        HoldupUnits.Tag = varPath

    End Sub

    ''' <summary>
    ''' Setting the lists to Nothing before sizing guarantees that each Initialise* call made from
    ''' the column headers starts from fresh lists. InitialiseHldCompositionUnitsColumn reads
    ''' listTotals, so it must run after InitialiseHldCompositionColumnHeaders.
    ''' </summary>
    Private Sub InitialiseHldCompositionGrid()
        Dim comps As Object = ControlContext.ComponentList.components
        'Reset these to force a rebuild of the list
        listTotals = Nothing : listVapors = Nothing : listLiquids = Nothing
        listLiquid1s = Nothing : listLiquid2s = Nothing : listSolids = Nothing

        CreateHldCompositionTable(comps.count)

        InitialiseHldCompositionColumnHeaders()
        InitialiseHldCompositionRowHeaders(comps)
        InitialiseHldCompositionUnitsColumn(comps)
        ' The shared units combo is added to the grid's controls only once, however many times the
        ' grid is rebuilt.
        If Not grdHldComposition.Controls.Contains(HldCompositionUnits) Then
            grdHldComposition.Controls.Add(HldCompositionUnits)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as InitialiseHldCompositionGrid, but targets grdHoldupSummary and
    ''' its own units combo and handler.
    ''' </summary>
    Private Sub InitialiseHoldupSummaryGrid()
        Dim comps As Object = ControlContext.ComponentList.components
        'Reset these to force a rebuild of the list
        listTotals = Nothing : listVapors = Nothing : listLiquids = Nothing
        listLiquid1s = Nothing : listLiquid2s = Nothing : listSolids = Nothing

        CreateHoldupSummaryTable(comps.count)

        InitialiseColumnHeaders()
        InitialiseRowHeaders(comps)
        InitialiseUnitsColumn(comps)
        If Not grdHoldupSummary.Controls.Contains(HoldupSummaryUnits) Then
            grdHoldupSummary.Controls.Add(HoldupSummaryUnits)
        End If
    End Sub
    ''' <summary>
    ''' Builds two parallel lists, display labels and pot variable paths, that grow together so that
    ''' index i in one always matches index i in the other. BuildVarGrid then turns them into rows.
    ''' For example, "Vapor-Liquid-Liquid" with the Detailed model gives 11 rows: Duty, T, P, vapor
    ''' fraction, two liquid fractions, level, liquid volume, then the liquid 2 level and both
    ''' liquid volumes.
    ''' </summary>
    Private Sub InitialiseConditions()
        ' The rows follow UpdateConditionsUnits: Duty, T and P, then the optional rows in its order.
        Dim phases As String = ControlContext.ValidPhases.value
        ' Contains is used here, so "Vapor-Liquid-Liquid" and "Vapor-Liquid-FreeWater" both count
        ' as two-liquid phase sets.
        Dim twoLiquids As Boolean = phases.Contains("Liquid-Liquid") Or phases.Contains("Liquid-FreeWater")
        Dim labels As New List(Of String)(New String() {"Duty", "Temperature", "Pressure"})
        Dim vois As New List(Of String)(New String() {"Pot.Duty", "Pot.T", "Pot.P"})
        If phases.Contains("Vapor") Then labels.Add("Vapor fraction") : vois.Add("Pot.vf")
        If twoLiquids Then labels.AddRange(New String() {"Liquid 1 fraction", "Liquid 2 fraction"}) : vois.AddRange(New String() {"Pot.lf1", "Pot.lf2"})
        ' Level and volume rows appear only for the Detailed pot model. The extra second-liquid
        ' rows need both Detailed and two liquids.
        If ControlContext.Pot.ModelDetail.value = "Detailed" Then
            labels.AddRange(New String() {"Level", "Liquid volume"}) : vois.AddRange(New String() {"Pot.Level", "Pot.Vl"})
            If twoLiquids Then labels.AddRange(New String() {"Liquid 2 level", "Liquid 1 volume", "Liquid 2 volume"}) : vois.AddRange(New String() {"Pot.LevelL2", "Pot.Vl1", "Pot.Vl2"})
        End If
        ' UpdateConditionsUnits is passed as a delegate so the grid can fill ConditionsUnits for
        ' whichever row is focused.
        BuildVarGrid(grdConditions, labels.ToArray, vois.ToArray, ConditionsUnits, AddressOf UpdateConditionsUnits)
    End Sub
#End Region

#Region "    Grid Sizing "

    ''' <summary>
    ''' Sizes grdHldComposition from the phase set and component count. Redim(0, 0) first drops
    ''' every existing cell, so no cell from an earlier layout survives.
    ''' </summary>
    Private Sub CreateHldCompositionTable(ByVal iComps As Integer)
        grdHldComposition.Redim(0, 0)

        ' There are 4 + 2n rows: the column header, Total holdup, the Holdup heading, n component
        ' rows, Composition, then n more component rows. With 3 components that is 10 rows,
        ' indices 0 to 9.
        Dim iRows As Integer = (4 + iComps + iComps)
        Dim iCols As Integer = 3

        ' The three base columns hold the row header, Units and Total. Vapor is added for every
        ' phase set except "Liquid-Only" and "Solid-Liquid".
        If mValidPhases <> "Liquid-Only" AndAlso mValidPhases <> "Solid-Liquid" Then
            iCols += 1
        End If

        ' The Liquid column is always present.
        iCols += 1

        If mValidPhases = "Vapor-Liquid-Liquid" Or mValidPhases = "Vapor-Liquid-FreeWater" Then
            iCols += 2
        End If

        If mValidPhases = "Solid-Liquid" Or mValidPhases = "Vapor-Liquid-Solid" Then
            iCols += 1
        End If

        ' Worked counts: "Vapor-Liquid-Liquid" gives 3+1+1+2 = 7 columns, and "Solid-Liquid" gives
        ' 3+1+1 = 5. These counts must match the headers written in
        ' InitialiseHldCompositionColumnHeaders.
        grdHldComposition.Redim(iRows, iCols)

        ' The first two columns (row header and units) and the header row stay fixed while the
        ' grid scrolls.
        grdHldComposition.FixedColumns = 2
        grdHldComposition.FixedRows = 1
    End Sub

    ''' <summary>
    ''' Uses the same row and column arithmetic as CreateHldCompositionTable, applied to
    ''' grdHoldupSummary.
    ''' </summary>
    Private Sub CreateHoldupSummaryTable(ByVal iComps As Integer)
        grdHoldupSummary.Redim(0, 0)

        Dim iRows As Integer = (4 + iComps + iComps)
        Dim iCols As Integer = 3

        If mValidPhases <> "Liquid-Only" AndAlso mValidPhases <> "Solid-Liquid" Then
            iCols += 1
        End If

        iCols += 1

        If mValidPhases = "Vapor-Liquid-Liquid" Or mValidPhases = "Vapor-Liquid-FreeWater" Then
            iCols += 2
        End If

        If mValidPhases = "Solid-Liquid" Or mValidPhases = "Vapor-Liquid-Solid" Then
            iCols += 1
        End If

        grdHoldupSummary.Redim(iRows, iCols)

        grdHoldupSummary.FixedColumns = 2
        grdHoldupSummary.FixedRows = 1
    End Sub

#End Region

#Region "    Initialisation "

    ''' <summary>
    ''' Writes the phase headers left to right in the fixed order Total, Vapor, Liquid, Solid,
    ''' Liquid1, Liquid2. The same phase tests are used as in CreateHldCompositionTable, so col
    ''' never passes the column count given to Redim. Each header also rebuilds the displayInfo list
    ''' for its phase.
    ''' </summary>
    Private Sub InitialiseHldCompositionColumnHeaders()
        'Phase headers:
        grdHldComposition(ColumnHeaders.Top, 0) = New CellColTLHeaderResultsGrid
        grdHldComposition(ColumnHeaders.Top, UnitsColumn) = New CellColHeaderResultsGrid("Units")
        CType(grdHldComposition(ColumnHeaders.Top, UnitsColumn), CellColHeaderResultsGrid).IsSelectable = False

        grdHldComposition(ColumnHeaders.Top, TotalColumn) = New CellColHeaderResultsGrid("Total")
        InitialiseTotals()

        ' col starts at TotalColumn and is raised before each later header, so the optional
        ' columns close up with no gaps.
        Dim col As Integer = TotalColumn

        If mValidPhases <> "Liquid-Only" AndAlso mValidPhases <> "Solid-Liquid" Then
            col += 1
            grdHldComposition(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Vapor")
            InitialiseVapor()
        End If

        col += 1
        grdHldComposition(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Liquid")
        InitialiseLiquid()

        If mValidPhases = "Solid-Liquid" Or mValidPhases = "Vapor-Liquid-Solid" Then
            col += 1
            grdHldComposition(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Solid")
            InitialiseSolid()
        End If

        ' Both liquid headers are placed before their lists are built. Liquid1 always sits just
        ' left of Liquid2.
        If mValidPhases = "Vapor-Liquid-Liquid" Or mValidPhases = "Vapor-Liquid-FreeWater" Then
            col += 1
            grdHldComposition(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Liquid1")
            col += 1
            grdHldComposition(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Liquid2")
            InitialiseLiquid1()
            InitialiseLiquid2()
        End If

    End Sub

    ''' <summary>
    ''' Uses the same column order and list rebuilding as InitialiseHldCompositionColumnHeaders,
    ''' applied to grdHoldupSummary.
    ''' </summary>
    Private Sub InitialiseColumnHeaders()
        'Phase headers:
        grdHoldupSummary(ColumnHeaders.Top, 0) = New CellColTLHeaderResultsGrid
        grdHoldupSummary(ColumnHeaders.Top, UnitsColumn) = New CellColHeaderResultsGrid("Units")
        CType(grdHoldupSummary(ColumnHeaders.Top, UnitsColumn), CellColHeaderResultsGrid).IsSelectable = False

        grdHoldupSummary(ColumnHeaders.Top, TotalColumn) = New CellColHeaderResultsGrid("Total")
        InitialiseTotals()

        Dim col As Integer = TotalColumn

        If mValidPhases <> "Liquid-Only" AndAlso mValidPhases <> "Solid-Liquid" Then
            col += 1
            grdHoldupSummary(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Vapor")
            InitialiseVapor()
        End If

        col += 1
        grdHoldupSummary(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Liquid")
        InitialiseLiquid()

        If mValidPhases = "Solid-Liquid" Or mValidPhases = "Vapor-Liquid-Solid" Then
            col += 1
            grdHoldupSummary(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Solid")
            InitialiseSolid()
        End If

        If mValidPhases = "Vapor-Liquid-Liquid" Or mValidPhases = "Vapor-Liquid-FreeWater" Then
            col += 1
            grdHoldupSummary(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Liquid1")
            col += 1
            grdHoldupSummary(ColumnHeaders.Top, col) = New CellColHeaderResultsGrid("Liquid2")
            InitialiseLiquid1()
            InitialiseLiquid2()
        End If

    End Sub

    ''' <summary>
    ''' Row 1 carries the total, row 2 is the Holdup heading, and rows 3 to 2+n list the components
    ''' indented by four spaces. The same components then repeat under Composition, in the same
    ''' enumeration order.
    ''' </summary>
    Private Sub InitialiseHldCompositionRowHeaders(ByVal comps As Object)
        grdHldComposition(1, FirstHeaderColumn) = New CellRowHeaderResultsGrid("Total holdup")
        grdHldComposition(2, FirstHeaderColumn) = New CellRowHeaderResultsGrid("Holdup")

        Dim comp As String
        Dim j As Integer = 3
        For Each comp In comps
            grdHldComposition(j, FirstHeaderColumn) = New CellRowHeaderResultsGrid("    " + comp)

            j += 1
        Next

        ' j now equals 3 + n, the row just after the last holdup component.
        grdHldComposition(j, FirstHeaderColumn) = New CellRowHeaderResultsGrid("Composition")
        j += 1
        For Each comp In comps
            grdHldComposition(j, FirstHeaderColumn) = New CellRowHeaderResultsGrid("    " + comp)
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Builds the same row layout as InitialiseHldCompositionRowHeaders, in grdHoldupSummary.
    ''' </summary>
    Private Sub InitialiseRowHeaders(ByVal comps As Object)
        grdHoldupSummary(1, FirstHeaderColumn) = New CellRowHeaderResultsGrid("Total holdup")
        grdHoldupSummary(2, FirstHeaderColumn) = New CellRowHeaderResultsGrid("Holdup")

        Dim comp As String
        Dim j As Integer = 3
        For Each comp In comps
            grdHoldupSummary(j, FirstHeaderColumn) = New CellRowHeaderResultsGrid("    " + comp)

            j += 1
        Next

        grdHoldupSummary(j, FirstHeaderColumn) = New CellRowHeaderResultsGrid("Composition")
        j += 1
        For Each comp In comps
            grdHoldupSummary(j, FirstHeaderColumn) = New CellRowHeaderResultsGrid("    " + comp)
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Only rows 1 and 2 get live unit cells. Row 2's single cell sets the unit for the whole
    ''' per-component holdup block, and every other row gets an empty data cell.
    ''' </summary>
    Private Sub InitialiseHldCompositionUnitsColumn(ByVal comps As Object)
        Dim comp As String = String.Empty
        ' listTotals(0) is the "Total holdup" entry and listTotals(1) is the "Holdup" entry,
        ' because InitialiseTotals saves them in that order.
        Dim displayInfoTotals As displayInfo = listTotals(0)
        Dim unitsCell As CellUnitsResultsGrid

        unitsCell = New CellUnitsResultsGrid()
        grdHldComposition(1, UnitsColumn) = unitsCell
        unitsCell.Units = HldCompositionUnits
        unitsCell.ACMObject = ControlContext.resolve(displayInfoTotals.VarPath)
        unitsCell.Value = unitsCell.ACMObject.units
        unitsCell.UUDelegate = AddressOf UpdateHldCompositionUnits
        'Total is a special case

        displayInfoTotals = listTotals(1)
        'Holdup
        If comps.count <> 0 Then
            ' The holdup unit is read from one sample component by filling the {0} placeholder in
            ' the path. For example, a component WATER turns Pot.Mc("{0}") into Pot.Mc("WATER").
            unitsCell = New CellUnitsResultsGrid()
            grdHldComposition(2, UnitsColumn) = unitsCell
            unitsCell.Units = HldCompositionUnits

            'MethodCall is a special case for ACM, and we are using special scripting
            'To get around its limitations:
            If ControlContext.application.appname <> "Aspen Plus" Then
                ' Outside Aspen Plus, the sample component is taken by indexing the component
                ' collection.
                unitsCell.ACMObject = ControlContext.resolve(String.Format(displayInfoTotals.VarPath, comps(1)))
            Else
                ' Under Aspen Plus, the first component the enumeration yields is used instead,
                ' and Exit For stops after that one.
                For Each comp In comps
                    unitsCell.ACMObject = ControlContext.resolve(String.Format(displayInfoTotals.VarPath, comp))
                    Exit For
                Next
            End If

            unitsCell.Value = unitsCell.ACMObject.units
            unitsCell.UUDelegate = AddressOf UpdateHldCompositionUnits
        Else
            ' With no components there is nothing to resolve, so the Holdup row gets a blank cell.
            grdHldComposition(2, UnitsColumn) = New CellDataResultsGrid("")
        End If

        ' The walk from row 3 mirrors the row header layout: n component rows, the Composition
        ' row, then n more.
        Dim j As Integer = 3
        For Each comp In comps
            grdHldComposition(j, UnitsColumn) = New CellDataResultsGrid("")
            j += 1
        Next

        'Total
        grdHldComposition(j, UnitsColumn) = New CellDataResultsGrid("")
        j += 1

        'Composition
        For Each comp In comps
            grdHldComposition(j, UnitsColumn) = New CellDataResultsGrid("")
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Fills the units column of grdHoldupSummary in the same way as
    ''' InitialiseHldCompositionUnitsColumn, but uses HoldupSummaryUnits and its own update handler.
    ''' </summary>
    Private Sub InitialiseUnitsColumn(ByVal comps As Object)
        Dim comp As String = String.Empty
        Dim displayInfoTotals As displayInfo = listTotals(0)
        Dim unitsCell As CellUnitsResultsGrid

        unitsCell = New CellUnitsResultsGrid()
        grdHoldupSummary(1, UnitsColumn) = unitsCell
        unitsCell.Units = HoldupSummaryUnits
        unitsCell.ACMObject = ControlContext.resolve(displayInfoTotals.VarPath)
        unitsCell.Value = unitsCell.ACMObject.units
        unitsCell.UUDelegate = AddressOf UpdateHoldupSummaryUnits
        'Total is a special case

        displayInfoTotals = listTotals(1)
        'Holdup
        If comps.count <> 0 Then
            unitsCell = New CellUnitsResultsGrid()
            grdHoldupSummary(2, UnitsColumn) = unitsCell
            unitsCell.Units = HoldupSummaryUnits

            'MethodCall is a special case for ACM, and we are using special scripting
            'To get around its limitations:
            If ControlContext.application.appname <> "Aspen Plus" Then
                unitsCell.ACMObject = ControlContext.resolve(String.Format(displayInfoTotals.VarPath, comps(1)))
            Else
                For Each comp In comps
                    unitsCell.ACMObject = ControlContext.resolve(String.Format(displayInfoTotals.VarPath, comp))
                    Exit For
                Next
            End If

            unitsCell.Value = unitsCell.ACMObject.units
            unitsCell.UUDelegate = AddressOf UpdateHoldupSummaryUnits
        Else
            grdHoldupSummary(2, UnitsColumn) = New CellDataResultsGrid("")
        End If

        Dim j As Integer = 3
        For Each comp In comps
            grdHoldupSummary(j, UnitsColumn) = New CellDataResultsGrid("")
            j += 1
        Next

        'Total
        grdHoldupSummary(j, UnitsColumn) = New CellDataResultsGrid("")
        j += 1

        'Composition
        For Each comp In comps
            grdHoldupSummary(j, UnitsColumn) = New CellDataResultsGrid("")
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Each phase list gets three entries in the fixed order Total holdup, Holdup, Composition.
    ''' Each entry holds two pot variable paths. The units column relies on the first two indices.
    ''' </summary>
    Private Sub InitialiseTotals()
        listTotals = New List(Of displayInfo)
        SaveVarForColumns(listTotals, "Total holdup", "Pot.M", "Pot.Mm")
        ' The doubled quotes make the literal Pot.Mc("{0}"), a format string that String.Format
        ' later fills with a component name.
        SaveVarForColumns(listTotals, "Holdup", "Pot.Mc(""{0}"")", "Pot.Mmc(""{0}"")")
        SaveVarForColumns(listTotals, "Composition", "Pot.z(""{0}"")", "Pot.zm(""{0}"")")
    End Sub

    ''' <summary>
    ''' Holds the vapor-phase counterparts of the total paths, with y and ym giving the composition.
    ''' </summary>
    Private Sub InitialiseVapor()
        listVapors = New List(Of displayInfo)
        SaveVarForColumns(listVapors, "Total holdup", "Pot.Mv", "Pot.Mmv")
        SaveVarForColumns(listVapors, "Holdup", "Pot.Mvc(""{0}"")", "Pot.Mmvc(""{0}"")")
        SaveVarForColumns(listVapors, "Composition", "Pot.y(""{0}"")", "Pot.ym(""{0}"")")
    End Sub

    ''' <summary>
    ''' Holds the solid-phase paths. The list is built only when the Solid column is shown.
    ''' </summary>
    Private Sub InitialiseSolid()
        listSolids = New List(Of displayInfo)
        SaveVarForColumns(listSolids, "Total holdup", "Pot.MSol", "Pot.MmSol")
        SaveVarForColumns(listSolids, "Holdup", "Pot.McSol(""{0}"")", "Pot.MmcSol(""{0}"")")
        SaveVarForColumns(listSolids, "Composition", "Pot.zs(""{0}"")", "Pot.zms(""{0}"")")
    End Sub

#End Region

End Class
