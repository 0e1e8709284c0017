' Builds the per-phase variable lists behind the pot results grids, lays out the
' holdup/composition and holdup summary columns from those lists, and fills the unit drop-downs
' for whichever grid cell has focus. Each Initialise routine calls SaveVarForColumns three times,
' in a fixed order: total holdup, per-component holdup, composition. The column builders read each
' list by index 0, 1 and 2, so that order must not change. Columns start at 2 and move right only
' for phase lists that are not Nothing, always in the order totals, vapor, liquid, solid, liquid
' 1, liquid 2. The unit routines resolve a variable, list its valid units in a combo and select
' its current unit while isNavigating is held True.
Imports SourceGrid2
Imports SourceGrid2.Cells.Real
Imports SourceGrid2.Cells.Virtual
Imports SourceGrid2.Cells.Visual
Imports SourceGrid2.Cells.Controllers
Imports SourceGrid2.Selection
Imports SourceGrid2.Cells
Imports System.Collections.Generic
Imports SourceLibrary.modABSolids
Imports SourceLibrary.modMain
Imports SourceLibrary.CoolProp
Imports System.Linq
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Partial Friend Class ctlPotResults
    Inherits ctlABSForm

    ''' <summary>
    ''' Rebuilds the liquid list from scratch. Paths containing {0} are filled later with a
    ''' component id through String.Format, and the doubled quotes give literal quotes, so
    ''' "Pot.Mlc(""{0}"")" with component A becomes Pot.Mlc("A").
    ''' </summary>
    Private Sub InitialiseLiquid()
        listLiquids = New List(Of displayInfo)
        'holdup
        SaveVarForColumns(listLiquids, "Total holdup", "Pot.Ml", "Pot.Mml")
        'holdup by components
        SaveVarForColumns(listLiquids, "Holdup", "Pot.Mlc(""{0}"")", "Pot.Mmlc(""{0}"")")
        'composition
        SaveVarForColumns(listLiquids, "Composition", "Pot.x(""{0}"")", "Pot.xm(""{0}"")")
    End Sub

    ''' <summary>
    ''' Same three entries as the liquid list, but for the first liquid phase; the mole/mass choice
    ''' is read at build time, so a basis change needs this rebuilt.
    ''' </summary>
    Private Sub InitialiseLiquid1()
        listLiquid1s = New List(Of displayInfo)
        'holdup
        SaveVarForColumns(listLiquid1s, "Total holdup", "Pot.Ml1", "Pot.Mml1")
        'holdup by components
        SaveVarForColumns(listLiquid1s, "Holdup", "Pot.Ml1c(""{0}"")", "Pot.Mml1c(""{0}"")")
        'composition
        SaveVarForColumns(listLiquid1s, "Composition", "Pot.x1(""{0}"")", "Pot.xm1(""{0}"")")
    End Sub

    ''' <summary>
    ''' Same three entries for the second liquid phase, in the same order the column builders
    ''' expect.
    ''' </summary>
    Private Sub InitialiseLiquid2()
        listLiquid2s = New List(Of displayInfo)
        'holdup
        SaveVarForColumns(listLiquid2s, "Total holdup", "Pot.Ml2", "Pot.Mml2")
        'holdup by components
        SaveVarForColumns(listLiquid2s, "Holdup", "Pot.Ml2c(""{0}"")", "Pot.Mml2c(""{0}"")")
        'composition
        SaveVarForColumns(listLiquid2s, "Composition", "Pot.x2(""{0}"")", "Pot.xm2(""{0}"")")
    End Sub

    ''' <summary>
    ''' Appends one entry whose path depends on the current basis selection: only an exact "Mole"
    ''' picks the mole path, and any other selection, including none, picks the mass path.
    ''' </summary>
    Private Sub SaveVarForColumns(ByVal list As List(Of displayInfo), ByVal strDisplayName As String, ByVal strM As String, ByVal strMm As String)
        Dim var As displayInfo
        Dim cmb As ComboBox
        var = New displayInfo

        ' A Pot configuration with the Shortcut model takes its basis from cmbBasis; every other
        ' case uses cmbHldCompositionBasis.
        If ControlContext.configuration.value = "Pot" And ControlContext.Pot.ModelDetail.value = "Shortcut" Then
            cmb = cmbBasis
        Else
            cmb = cmbHldCompositionBasis
        End If
        var.DisplayName = strDisplayName
        If cmb.SelectedItem = "Mole" Then
            var.VarPath = strM
        Else
            var.VarPath = strMm
        End If
        list.Add(var)
    End Sub

    ''' <summary>
    ''' Column 2 always holds the totals, so listTotals must already be built. With vapor absent and
    ''' liquid present, liquid lands in column 3 and solid, if present, in column 4.
    ''' </summary>
    Private Sub CreateHldCompositionTableColumns()
        Dim c As Integer = 2 'column index
        CreateHldCompositionTableColumn(listTotals, c)
        If Not listVapors Is Nothing Then
            c += 1
            CreateHldCompositionTableColumn(listVapors, c)
        End If
        If Not listLiquids Is Nothing Then
            c += 1
            CreateHldCompositionTableColumn(listLiquids, c)
        End If
        If Not listSolids Is Nothing Then
            c += 1
            CreateHldCompositionTableColumn(listSolids, c)
        End If
        If Not listLiquid1s Is Nothing Then
            c += 1
            CreateHldCompositionTableColumn(listLiquid1s, c)
        End If
        If Not listLiquid2s Is Nothing Then
            c += 1
            CreateHldCompositionTableColumn(listLiquid2s, c)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same column numbering as the holdup/composition table, so a phase sits in the same
    ''' column in both grids.
    ''' </summary>
    Private Sub CreateSummaryTableColumns()
        Dim c As Integer = 2 'column index
        CreateSummaryTableColumn(listTotals, c)
        If Not listVapors Is Nothing Then
            c += 1
            CreateSummaryTableColumn(listVapors, c)
        End If
        If Not listLiquids Is Nothing Then
            c += 1
            CreateSummaryTableColumn(listLiquids, c)
        End If
        If Not listSolids Is Nothing Then
            c += 1
            CreateSummaryTableColumn(listSolids, c)
        End If
        If Not listLiquid1s Is Nothing Then
            c += 1
            CreateSummaryTableColumn(listLiquid1s, c)
        End If
        If Not listLiquid2s Is Nothing Then
            c += 1
            CreateSummaryTableColumn(listLiquid2s, c)
        End If
    End Sub
    ''' <summary>
    ''' Fills one column: row 1 is the total, row 2 is blank, then one holdup row per component,
    ''' another blank, then one composition row per component. With three components, holdup fills
    ''' rows 3-5, the separator is row 6 and composition fills rows 7-9. The grid must already have
    ''' these rows and CellRowHeaderResultsGrid cells in column 0, or the CType casts fail. The list
    ''' needs at least three entries.
    ''' </summary>
    Private Sub CreateHldCompositionTableColumn(ByVal list As List(Of displayInfo), ByVal col As Integer)
        Dim components As Object = ControlContext.ComponentList.components 'get the components
        Dim ICHeader As CellColHeaderResultsGrid 'the column header
        Dim IC As CellDataResultsGrid 'the cell element
        Dim row As Integer
        Dim compid As String 'the component
        Dim path As String
        Dim var As displayInfo

        'Set the column header
        ICHeader = grdHldComposition.Item(0, col)
        ' The full path prefix is used only for the copy text; resolve is given the relative
        ' variable path.
        path = ControlContext.GetPath

        'total holdup
        var = list(0)
        IC = New CellDataResultsGrid
        IC.ACMObject = ControlContext.resolve(var.VarPath)
        IC.CBText = path & "." & var.VarPath
        grdHldComposition.Item(1, col) = IC
        ' The header's copy text is reset here and then extended with every cell path below it.
        ' The column-0 row headers are only appended to, so they collect paths from every column
        ' built.
        ICHeader.CBText = IC.CBText & vbCrLf
        CType(grdHldComposition.Item(1, 0), CellRowHeaderResultsGrid).CBText &= IC.CBText & vbCrLf

        'seperator
        grdHldComposition.Item(2, col) = New CellDataResultsGrid("")

        'component
        row = 3
        var = list(1)
        ' Components are enumerated in the same order for both blocks, so holdup and composition
        ' rows for a component sit at matching offsets.
        For Each compid In components
            IC = New CellDataResultsGrid
            IC.ACMObject = ControlContext.resolve(String.Format(var.VarPath, compid))
            IC.CBText = path & "." & String.Format(var.VarPath, compid)
            grdHldComposition.Item(row, col) = IC
            ICHeader.CBText &= IC.CBText & vbCrLf
            CType(grdHldComposition.Item(row, 0), CellRowHeaderResultsGrid).CBText &= IC.CBText & vbCrLf
            row += 1
        Next

        'seperator
        grdHldComposition.Item(row, col) = New CellDataResultsGrid("")
        ' Skips past the separator so the composition block starts one row below it.
        row += 1

        'composition
        var = list(2)
        For Each compid In components
            IC = New CellDataResultsGrid
            IC.ACMObject = ControlContext.resolve(String.Format(var.VarPath, compid))
            IC.CBText = path & "." & String.Format(var.VarPath, compid)
            grdHldComposition.Item(row, col) = IC
            ICHeader.CBText &= IC.CBText & vbCrLf
            CType(grdHldComposition.Item(row, 0), CellRowHeaderResultsGrid).CBText &= IC.CBText & vbCrLf
            row += 1
        Next
    End Sub
    ''' <summary>
    ''' Builds the holdup summary grid with the same row layout and copy-text rules as
    ''' CreateHldCompositionTableColumn. Changes to one layout need matching changes in the other.
    ''' </summary>
    Private Sub CreateSummaryTableColumn(ByVal list As List(Of displayInfo), ByVal col As Integer)
        Dim components As Object = ControlContext.ComponentList.components 'get the components
        Dim ICHeader As CellColHeaderResultsGrid 'the column header
        Dim IC As CellDataResultsGrid 'the cell element
        Dim row As Integer
        Dim compid As String 'the component
        Dim path As String
        Dim var As displayInfo

        'Set the column header
        ICHeader = grdHoldupSummary.Item(0, col)
        path = ControlContext.GetPath

        'total holdup
        var = list(0)
        IC = New CellDataResultsGrid
        IC.ACMObject = ControlContext.resolve(var.VarPath)
        IC.CBText = path & "." & var.VarPath
        grdHoldupSummary.Item(1, col) = IC
        ICHeader.CBText = IC.CBText & vbCrLf
        CType(grdHoldupSummary.Item(1, 0), CellRowHeaderResultsGrid).CBText &= IC.CBText & vbCrLf

        'seperator
        grdHoldupSummary.Item(2, col) = New CellDataResultsGrid("")

        'component
        row = 3
        var = list(1)
        For Each compid In components
            IC = New CellDataResultsGrid
            IC.ACMObject = ControlContext.resolve(String.Format(var.VarPath, compid))
            IC.CBText = path & "." & String.Format(var.VarPath, compid)
            grdHoldupSummary.Item(row, col) = IC
            ICHeader.CBText &= IC.CBText & vbCrLf
            CType(grdHoldupSummary.Item(row, 0), CellRowHeaderResultsGrid).CBText &= IC.CBText & vbCrLf
            row += 1
        Next

        'seperator
        grdHoldupSummary.Item(row, col) = New CellDataResultsGrid("")
        row += 1

        'composition
        var = list(2)
        For Each compid In components
            IC = New CellDataResultsGrid
            IC.ACMObject = ControlContext.resolve(String.Format(var.VarPath, compid))
            IC.CBText = path & "." & String.Format(var.VarPath, compid)
            grdHoldupSummary.Item(row, col) = IC
            ICHeader.CBText &= IC.CBText & vbCrLf
            CType(grdHoldupSummary.Item(row, 0), CellRowHeaderResultsGrid).CBText &= IC.CBText & vbCrLf
            row += 1
        Next
    End Sub

    ''' <summary>
    ''' Always empties the combo first. It is refilled only when the focused cell is a units cell,
    ''' so other cells leave it blank.
    ''' </summary>
    Private Sub UpdateHldCompositionUnits()
        If HldCompositionUnits.Items.Count <> 0 Then HldCompositionUnits.Items.Clear()

        If TypeOf grdHldComposition.FocusCell Is CellUnitsResultsGrid Then
            Dim cell As CellUnitsResultsGrid = grdHldComposition.FocusCell
            Dim unitlist As Object = cell.ACMObject.ValidValues("units")
            Dim unitAbbrev As String
            Dim currentUnit As String = cell.ACMObject.units("CurrentUnits")

            For Each unitAbbrev In unitlist
                HldCompositionUnits.Items.Add(unitAbbrev)
            Next

            ' The flag is True only while the current unit is selected by code, and is cleared
            ' straight after.
            isNavigating = True
            HldCompositionUnits.SelectedItem = currentUnit
            isNavigating = False
        End If
    End Sub
    ''' <summary>
    ''' Works like UpdateHldCompositionUnits, but for the holdup summary grid and its combo.
    ''' </summary>
    Private Sub UpdateHoldupSummaryUnits()
        If HoldupSummaryUnits.Items.Count <> 0 Then HoldupSummaryUnits.Items.Clear()

        If TypeOf grdHoldupSummary.FocusCell Is CellUnitsResultsGrid Then
            Dim cell As CellUnitsResultsGrid = grdHoldupSummary.FocusCell
            Dim unitlist As Object = cell.ACMObject.ValidValues("units")
            Dim unitAbbrev As String
            Dim currentUnit As String = cell.ACMObject.units("CurrentUnits")

            For Each unitAbbrev In unitlist
                HoldupSummaryUnits.Items.Add(unitAbbrev)
            Next

            isNavigating = True
            HoldupSummaryUnits.SelectedItem = currentUnit
            isNavigating = False
        End If
    End Sub
    ''' <summary>
    ''' Maps the focused Conditions row to a variable. Rows 1-3 are fixed as Duty, T and P, and the
    ''' optional rows are numbered from 4 in the order the checks below run. Markers for rows that
    ''' do not exist stay 0.
    ''' </summary>
    Private Sub UpdateConditionsUnits()
        Dim unitAbbrev As String
        Dim varPath As String
        Dim currentUnit As String
        Dim unitlist As Object
        Dim font As System.Drawing.Font = grdConditions.Font
        Dim gfx As System.Drawing.Graphics = grdConditions.CreateGraphics
        Dim width As Integer = 0

        Dim msummary As String = ControlContext.Pot.ModelDetail.value
        Dim phases As String = ControlContext.ValidPhases.value

        Dim mstatevf As Integer = 0
        Dim mstatelf1 As Integer = 0
        Dim mstatelf2 As Integer = 0
        Dim mstateLevel As Integer = 0
        Dim mstateLevelL2 As Integer = 0
        Dim mstateVl As Integer = 0
        Dim mstateVl1 As Integer = 0
        Dim mstateVl2 As Integer = 0

        If ConditionsUnits.Items.Count <> 0 Then ConditionsUnits.Items.Clear()

        ' Example: with Vapor and Liquid-Liquid phases and the Detailed model, vf is row 4, lf1 5,
        ' lf2 6, Level 7, Vl 8, LevelL2 9, Vl1 10, Vl2 11. Without Vapor, everything moves up one
        ' and lf1 is row 4.
        Dim row As Integer = 4
        If phases.Contains("Vapor") Then
            mstatevf = row
            row += 1
        End If
        If phases.Contains("Liquid-Liquid") Or phases.Contains("Liquid-FreeWater") Then
            mstatelf1 = row
            row += 1
            mstatelf2 = row
            row += 1
        End If
        If msummary = "Detailed" Then
            mstateLevel = row
            row += 1
            mstateVl = row
            row += 1
            ' The second-liquid level and the volume rows exist only when the model is Detailed
            ' and the phases include two liquids.
            If phases.Contains("Liquid-Liquid") Or phases.Contains("Liquid-FreeWater") Then
                mstateLevelL2 = row
                row += 1
                mstateVl1 = row
                row += 1
                mstateVl2 = row
                row += 1
            End If
        End If

        Select Case grdConditions.FocusCellPosition.Row
            Case 1 : varPath = "Pot.Duty"
            Case 2 : varPath = "Pot.T"
            Case 3 : varPath = "Pot.P"
            Case mstatevf : varPath = "Pot.vf"
            Case mstatelf1 : varPath = "Pot.lf1"
            Case mstatelf2 : varPath = "Pot.lf2"
            Case mstateLevel : varPath = "Pot.Level"
            Case mstateLevelL2 : varPath = "Pot.LevelL2"
            Case mstateVl : varPath = "Pot.Vl"
            Case mstateVl1 : varPath = "Pot.Vl1"
            Case mstateVl2 : varPath = "Pot.Vl2"
        End Select
        ' The variable is resolved twice, once for its valid units and once for its current unit.
        unitlist = ControlContext.resolve(varPath).ValidValues("units")
        currentUnit = ControlContext.resolve(varPath).units("CurrentUnits")

        For Each unitAbbrev In unitlist
            ConditionsUnits.Items.Add(unitAbbrev)
            ' Each unit is measured with "XXX" appended as padding, and the widest result is kept.
            ' The Single from MeasureString is stored in an Integer, so it is rounded.
            width = Math.Max(width, gfx.MeasureString(unitAbbrev & "XXX", font).Width)
        Next
        ' CreateGraphics returns a new Graphics each call, so it is disposed once measuring is
        ' done.
        gfx.Dispose()

        isNavigating = True
        ConditionsUnits.SelectedItem = currentUnit
        isNavigating = False

        ' The combo is at least as wide as the focused grid column, even when every unit name is
        ' shorter.
        width = Math.Max(width, grdConditions.Columns(grdConditions.FocusCell.Column).Width)
        ConditionsUnits.Width = width
        ' The Tag records which variable the combo's units belong to.
        ConditionsUnits.Tag = varPath
    End Sub
    ''' <summary>
    ''' Rows 1-6 of grdSummary each map to a fixed variable. Any other row leaves the combo empty
    ''' and returns early, after disposing the Graphics it created.
    ''' </summary>
    Private Sub UpdateSummaryUnits()
        Dim unitAbbrev As String
        Dim varPath As String
        Dim currentUnit As String
        Dim unitlist As Object
        Dim font As System.Drawing.Font = grdHoldupSummary.Font
        Dim gfx As System.Drawing.Graphics = grdHoldupSummary.CreateGraphics
        Dim width As Integer = 0

        If SummaryUnits.Items.Count <> 0 Then SummaryUnits.Items.Clear()

        Select Case grdSummary.FocusCellPosition.Row
            Case 1 : varPath = "Pot.T"
            Case 2 : varPath = "Pot.HeatTransfer.QJacket"
            Case 3 : varPath = "Pot.HeatTransfer.QCoils"
            Case 4 : varPath = "Pot.HeatTransfer.QExtHX"
            Case 5 : varPath = "Pot.HeatTransfer.QEnv"
            Case 6 : varPath = "Pot.HeatTransfer.QNet"
            Case Else : gfx.Dispose() : Exit Sub
        End Select
        unitlist = ControlContext.resolve(varPath).ValidValues("units")
        currentUnit = ControlContext.resolve(varPath).units("CurrentUnits")

        For Each unitAbbrev In unitlist
            SummaryUnits.Items.Add(unitAbbrev)
            width = Math.Max(width, gfx.MeasureString(unitAbbrev & "XXX", font).Width)
        Next
        gfx.Dispose()

        isNavigating = True
        SummaryUnits.SelectedItem = currentUnit
        isNavigating = False

        width = Math.Max(width, grdSummary.Columns(grdSummary.FocusCell.Column).Width)
        SummaryUnits.Width = width
        SummaryUnits.Tag = varPath
    End Sub
    ''' <summary>
    ''' Handles whichever jacket grid is current. The heat grid drives JacketHeatUnits, and any
    ''' other grid drives JacketCoolUnits.
    ''' </summary>
    Private Sub UpdateJacketUnits()
        Dim unitAbbrev As String
        Dim varPath As String
        Dim currentUnit As String
        Dim unitlist As Object
        Dim font As System.Drawing.Font = grdHoldupSummary.Font
        Dim gfx As System.Drawing.Graphics = JacketGrid.CreateGraphics
        Dim width As Integer = 0
        Dim combo As ComboBox

        If JacketGrid Is grdJacketHeat Then
            combo = JacketHeatUnits
        Else
            combo = JacketCoolUnits
        End If

        If combo.Items.Count <> 0 Then combo.Items.Clear()

        ' The variable path comes from the focused cell's Tag rather than a row mapping, so every
        ' focusable jacket cell must carry its path there.
        varPath = JacketGrid.FocusCell.Tag
        unitlist = ControlContext.resolve(varPath).ValidValues("units")
        currentUnit = ControlContext.resolve(varPath).units("CurrentUnits")

        For Each unitAbbrev In unitlist
            combo.Items.Add(unitAbbrev)
            width = Math.Max(width, gfx.MeasureString(unitAbbrev & "XXX", font).Width)
        Next
        gfx.Dispose()

        isNavigating = True
        combo.SelectedItem = currentUnit
        isNavigating = False

        ' Sizing follows the same rule as the other unit combos: the widest padded unit name or
        ' the focused column's width, whichever is larger.
        width = Math.Max(width, JacketGrid.Columns(JacketGrid.FocusCell.Column).Width)
        combo.Width = width
        combo.Tag = varPath
    End Sub

End Class
