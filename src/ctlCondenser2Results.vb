' Shows the computed results of a second condenser in three grids (main values, cooling duties and
' flows, per-component compositions), but only when the condenser type matches "2nd condenser" and
' the configuration is not "Pot". Setup runs in a fixed order: fill the basis combos, build the
' row descriptor lists, lay out each grid from its list, then fill in the values. Each grid cell
' keeps the full variable path as clipboard text, while values are resolved from the same relative
' paths at refresh time. The isNavigating flag is shared by all the event handlers so that combo
' changes made in code do not trigger rebuilds or unit changes. A floating units combo per grid is
' filled for the focused row; its Tag carries the target path until ChangeUnits applies the chosen
' unit and refreshes.
Imports System.Text.RegularExpressions

Friend Class ctlCondenser2Results
    Inherits ctlABSForm
    ''' <summary>
    ''' One units combo is shared by every unit cell of the main grid. It is added once as a child
    ''' control of the grid and handed to each CellUnitsResultsGrid, which shows it on demand.
    ''' </summary>
    Private WithEvents mainUnits As New ComboBox
    Private WithEvents coolingUnits As New ComboBox
    ''' <summary>
    ''' Each of listMain, listCooling and listComp holds boxed displayInfo rows in grid order, so
    ''' entry i is drawn on grid row i+1 below the header row.
    ''' </summary>
    Private listMain As ArrayList
    Private listCooling As ArrayList
    Private listComp As ArrayList
    ''' <summary>
    ''' listComps holds the component objects themselves, not descriptors. Their string form becomes
    ''' the composition column headers and the quoted index substituted into "{0}" paths.
    ''' </summary>
    Private listComps As ArrayList
    ''' <summary>
    ''' Set to True around any selection change made in code, so the SelectedIndexChanged and
    ''' SelectedValueChanged handlers return without acting.
    ''' </summary>
    Private isNavigating As Boolean = False
    Private rootPath As String

    ''' <summary>
    ''' Describes one result row. VarPath is resolved for the value and may hold "{0}" for a
    ''' component index. DisplayName is the row header and is also matched by text in
    ''' UpdateCompTable. An empty UOMPath marks a row with no units.
    ''' </summary>
    Private Structure displayInfo
        Dim VarPath As String
        Dim DisplayName As String
        Dim UOMPath As String
        Dim Tag As Object
    End Structure

    Public Overrides Sub InitialiseFields()

        grdComp.HidePlot()
        grdCooling.HidePlot()
        grdMain.HidePlot()

        MyBase.InitialiseFields()

        Me.HelpProviderCondenser2Results.HelpNamespace = ABDHelpProvider.HelpNamespace

        ' Both conditions are evaluated because of the non-short-circuit And. If they fail, the
        ' three tab pages are hidden and no lists or grids are built.
        If Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") And ControlContext.Configuration.value <> "Pot" Then
            tpgMain.Visible = True
            tpgCooling.Visible = True
            tpgComposition.Visible = True

            cmbCoolBasis.Enabled = True
            cmbCompBasis.Enabled = True

            'build the grids
            BuildBasisCombos()
            BuildLists()
            ' The tables are laid out only after the lists exist, and UpdateResults can write
            ' values only into cells created here.
            BuildMainTable()
            BuildCoolingTable()
            BuildCompTable()

            UpdateResults()
        Else
            tpgMain.Visible = False
            tpgCooling.Visible = False
            tpgComposition.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Fills both basis combos and selects the item that matches the stored ResultsBasis. If
    ''' FindString finds no match it returns -1, which leaves nothing selected.
    ''' </summary>
    Private Sub BuildBasisCombos()
        ' Keeps the SelectedIndex assignments below from firing the basis handlers, which would
        ' rebuild grids that do not exist yet.
        isNavigating = True

        cmbCoolBasis.Items.Clear()
        cmbCoolBasis.Items.Add("Mass")
        cmbCoolBasis.Items.Add("Mole")
        cmbCoolBasis.SelectedIndex = cmbCoolBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)


        cmbCompBasis.Items.Clear()
        cmbCompBasis.Items.Add("Mass")
        cmbCompBasis.Items.Add("Mole")
        cmbCompBasis.SelectedIndex = cmbCompBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)
        isNavigating = False
    End Sub

    Private Sub BuildLists()
        ' Captured once here and used only as the prefix of the clipboard text. Values are
        ' resolved through the relative VarPath.
        rootPath = ControlContext.GetPath

        'create a list of displayInfo structures
        'add a displayInfo for each item required
        listComps = New ArrayList

        ' The component list is copied into listComps so that the column count and the "{0}"
        ' substitutions use one snapshot for the lifetime of the grids.
        For Each obj As Object In ControlContext.ComponentList.Components
            listComps.Add(obj)
        Next

        BuildMainList()
        BuildCoolingList()
        BuildCompList()

    End Sub

    Private Sub BuildMainList()
        Dim dinfo5 As New displayInfo

        ' Two liquid phases are possible only for these four phase settings. Each one adds the
        ' liquid 1 and liquid 2 rows.
        Dim bShowLiquid1 As Boolean = (ControlContext.ValidPhases.Value = "Vapor-Liquid-Liquid" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-LiquidCondenser" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWater" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWaterCondenser")

        Dim CondensationType As String = ControlContext.Condenser2(1).CondenserType.value
        Dim SubCoolType As String = ControlContext.Condenser2(1).SubCSpec.value

        listMain = New ArrayList

        ' displayInfo is a Structure, so Add boxes a copy. Assigning a fresh instance before each
        ' row keeps earlier rows unchanged.
        dinfo5 = New displayInfo
        'Stream 1 info
        dinfo5.DisplayName = "Inlet temperature"
        dinfo5.VarPath = "Condenser2(1).Tin"
        dinfo5.UOMPath = "Condenser2(1).Tin"
        listMain.Add(dinfo5)

        'Outlet temperature
        'Stream 5 info
        If CondensationType = "Partial" And SubCoolType <> "None" Then
            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Outlet vapor temperature"
            dinfo5.VarPath = "Condenser2(1).T"
            dinfo5.UOMPath = "Condenser2(1).T"
            listMain.Add(dinfo5)
        End If

        dinfo5 = New displayInfo
        ' The same condition renames the T_calc row so it reads as the liquid side when a vapor
        ' row sits above it.
        If CondensationType = "Partial" And SubCoolType <> "None" Then
            dinfo5.DisplayName = "Outlet liquid temperature"
        Else
            dinfo5.DisplayName = "Outlet temperature"
        End If
        dinfo5.VarPath = "Condenser2(1).T_calc"
        dinfo5.UOMPath = "Condenser2(1).T_calc"
        listMain.Add(dinfo5)

        ' The bubble point row appears for any subcooling specification other than "None".
        If Not SubCoolType = "None" Then
            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Bubble point temperature"
            dinfo5.VarPath = "Condenser2(1).Tbub"
            dinfo5.UOMPath = "Condenser2(1).Tbub"
            listMain.Add(dinfo5)
        End If

        'Outlet pressure
        dinfo5 = New displayInfo
        dinfo5.DisplayName = "Outlet pressure"
        dinfo5.VarPath = "Condenser2(1).P_calc"
        dinfo5.UOMPath = "Condenser2(1).P_calc"
        listMain.Add(dinfo5)

        'vapor fractions (since ther may be a return stream, we need to do all these)
        dinfo5 = New displayInfo
        dinfo5.DisplayName = "Outlet vapor fraction"
        dinfo5.VarPath = "Condenser2(1).vf"
        ' An empty UOMPath makes BuildMainTable put a plain empty cell in the units column and
        ' makes UpdateMainTable skip the units refresh.
        dinfo5.UOMPath = ""
        listMain.Add(dinfo5)

        dinfo5 = New displayInfo
        dinfo5.DisplayName = "Outlet liquid fraction"
        dinfo5.VarPath = "Condenser2(1).lf"
        dinfo5.UOMPath = ""
        listMain.Add(dinfo5)

        If bShowLiquid1 Then
            'liquid condenser fractions
            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Outlet liquid 1 fraction"
            dinfo5.VarPath = "Condenser2(1).lf1"
            dinfo5.UOMPath = ""
            listMain.Add(dinfo5)

            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Outlet liquid 2 fraction"
            dinfo5.VarPath = "Condenser2(1).lf2"
            dinfo5.UOMPath = ""
            listMain.Add(dinfo5)
        End If

    End Sub

    ''' <summary>
    ''' Builds the cooling rows: total duty, the condensing and subcooling split when subcooled, and
    ''' coolant temperatures when they are computed. It then adds liquid, liquid 1/2 and vapor flows
    ''' whose paths depend on the cooling basis combo.
    ''' </summary>
    Private Sub BuildCoolingList()
        Dim dinfo5 As New displayInfo

        Dim bShowLiquid1 As Boolean = (ControlContext.ValidPhases.Value = "Vapor-Liquid-Liquid" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-LiquidCondenser" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWater" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWaterCondenser")
        Dim bShowVapor As Boolean = (ControlContext.Condenser2(1).CondenserType.Value = "Partial")
        Dim bShowSubcool As Boolean = (ControlContext.Condenser2(1).SubCSpec.Value <> "None")
        ' When the partial condenser is specified by temperature, the coolant temperature rows are
        ' left out; they are shown only for a partial condenser with another partial
        ' specification.
        Dim bShowCoolantTemps As Boolean = (ControlContext.Condenser2(1).PartialSpec.Value = "Temperature")

        ' Any selection other than "Mole" leads to the mass flow paths (Fml..., Fmv...).
        Dim bShowMole As Boolean = (cmbCoolBasis.SelectedItem = "Mole")

        listCooling = New ArrayList

        dinfo5 = New displayInfo
        dinfo5.DisplayName = "Duty"
        dinfo5.VarPath = "Condenser2(1).Q"
        dinfo5.UOMPath = "Condenser2(1).Q"
        listCooling.Add(dinfo5)

        If bShowSubcool Then
            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Condensing duty"
            dinfo5.VarPath = "Condenser2(1).QCond"
            dinfo5.UOMPath = "Condenser2(1).QCond"
            listCooling.Add(dinfo5)

            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Subcooling duty"
            dinfo5.VarPath = "Condenser2(1).QSub"
            dinfo5.UOMPath = "Condenser2(1).QSub"
            listCooling.Add(dinfo5)
        End If

        ' These rows reuse the current dinfo5 instead of a new instance. Because each Add stores a
        ' boxed copy, the rows already in the list are not changed by the reassignment.
        If bShowVapor And Not bShowCoolantTemps Then
            dinfo5.DisplayName = "Coolant inlet temperature"
            dinfo5.VarPath = "Condenser2(1).TCoolIn"
            dinfo5.UOMPath = "Condenser2(1).TCoolIn"
            listCooling.Add(dinfo5)

            dinfo5.DisplayName = "Coolant outlet temperature"
            dinfo5.VarPath = "Condenser2(1).TCoolOut"
            dinfo5.UOMPath = "Condenser2(1).TCoolOut"
            listCooling.Add(dinfo5)
        End If

        'Outlet liquid
        If bShowMole Then
            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Liquid flow rate"
            dinfo5.VarPath = "Condenser2(1).Flout"
            dinfo5.UOMPath = "Condenser2(1).Flout"
            listCooling.Add(dinfo5)
        Else
            dinfo5 = New displayInfo
            dinfo5.DisplayName = "Liquid flow rate"
            dinfo5.VarPath = "Condenser2(1).Fmlout"
            dinfo5.UOMPath = "Condenser2(1).Fmlout"
            listCooling.Add(dinfo5)
        End If

        'liquid 1 and two for the liquid 2
        If bShowLiquid1 Then
            If bShowMole Then
                dinfo5 = New displayInfo
                dinfo5.DisplayName = "Liquid 1 flow rate"
                dinfo5.VarPath = "Condenser2(1).Fl1out"
                dinfo5.UOMPath = "Condenser2(1).Fl1out"
                listCooling.Add(dinfo5)

                dinfo5 = New displayInfo
                dinfo5.DisplayName = "Liquid 2 flow rate"
                dinfo5.VarPath = "Condenser2(1).Fl2out"
                dinfo5.UOMPath = "Condenser2(1).Fl2out"
                listCooling.Add(dinfo5)

            Else
                dinfo5 = New displayInfo
                dinfo5.DisplayName = "Liquid 1 flow rate"
                dinfo5.VarPath = "Condenser2(1).Fml1out"
                dinfo5.UOMPath = "Condenser2(1).Fml1out"
                listCooling.Add(dinfo5)

                dinfo5 = New displayInfo
                dinfo5.DisplayName = "Liquid 2 flow rate"
                dinfo5.VarPath = "Condenser2(1).Fml2out"
                dinfo5.UOMPath = "Condenser2(1).Fml2out"
                listCooling.Add(dinfo5)


            End If
        End If

        'Outlet vapor
        If bShowVapor Then
            If bShowMole Then
                dinfo5 = New displayInfo
                dinfo5.DisplayName = "Vapor flow rate"
                dinfo5.VarPath = "Condenser2(1).Fvout"
                dinfo5.UOMPath = "Condenser2(1).Fvout"
                listCooling.Add(dinfo5)
            Else
                dinfo5 = New displayInfo
                dinfo5.DisplayName = "Vapor flow rate"
                dinfo5.VarPath = "Condenser2(1).Fmvout"
                dinfo5.UOMPath = "Condenser2(1).Fmvout"
                listCooling.Add(dinfo5)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Composition rows carry "{0}" in VarPath so one row describes every component. The grid
    ''' expands it to one cell per entry in listComps.
    ''' </summary>
    Private Sub BuildCompList()
        Dim dinfo As New displayInfo

        Dim bShowLiquid1 As Boolean = (ControlContext.ValidPhases.Value = "Vapor-Liquid-Liquid" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-LiquidCondenser" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWater" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWaterCondenser")
        Dim bShowVapor As Boolean = (ControlContext.Condenser2(1).CondenserType.Value = "Partial")
        ' This reads the combo at build time. UpdateCompTable reads ResultsBasis instead, and
        ' UpdateComboBasis keeps the two in step.
        Dim bShowMole As Boolean = (cmbCompBasis.SelectedItem = "Mole")

        listComp = New ArrayList
        'Composition
        If bShowMole Then
            dinfo = New displayInfo
            dinfo.DisplayName = "Inlet composition"
            dinfo.VarPath = "Condenser2(1).Zin({0})"
            dinfo.UOMPath = ""
            listComp.Add(dinfo)

            dinfo = New displayInfo
            dinfo.DisplayName = "Liquid composition"
            dinfo.VarPath = "Condenser2(1).x({0})"
            dinfo.UOMPath = ""
            listComp.Add(dinfo)
        Else
            dinfo = New displayInfo
            dinfo.DisplayName = "Inlet composition"
            dinfo.VarPath = "Condenser2(1).Zmin({0})"
            dinfo.UOMPath = ""
            listComp.Add(dinfo)

            dinfo = New displayInfo
            dinfo.DisplayName = "Liquid composition"
            dinfo.VarPath = "Condenser2(1).xm({0})"
            dinfo.UOMPath = ""
            listComp.Add(dinfo)
        End If

        If bShowLiquid1 Then
            If bShowMole Then
                dinfo = New displayInfo
                dinfo.DisplayName = "Liquid 1 composition"
                dinfo.VarPath = "Condenser2(1).x1({0})"
                dinfo.UOMPath = ""
                listComp.Add(dinfo)

                dinfo = New displayInfo
                dinfo.DisplayName = "Liquid 2 composition"
                dinfo.VarPath = "Condenser2(1).x2({0})"
                dinfo.UOMPath = ""
                listComp.Add(dinfo)
            Else
                dinfo = New displayInfo
                dinfo.DisplayName = "Liquid 1 composition"
                dinfo.VarPath = "Condenser2(1).xm1({0})"
                dinfo.UOMPath = ""
                listComp.Add(dinfo)

                dinfo = New displayInfo
                dinfo.DisplayName = "Liquid 2 composition"
                dinfo.VarPath = "Condenser2(1).xm2({0})"
                dinfo.UOMPath = ""
                listComp.Add(dinfo)

            End If
        End If

        If bShowVapor Then
            If bShowMole Then
                dinfo = New displayInfo
                dinfo.DisplayName = "Vapor composition"
                dinfo.VarPath = "Condenser2(1).y({0})"
                dinfo.UOMPath = ""
                listComp.Add(dinfo)
            Else
                dinfo = New displayInfo
                dinfo.DisplayName = "Vapor composition"
                dinfo.VarPath = "Condenser2(1).ym({0})"
                dinfo.UOMPath = ""
                listComp.Add(dinfo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out a header row plus one row per listMain entry, with columns for name, value and
    ''' units. Cells are created empty here and filled by UpdateMainTable.
    ''' </summary>
    Private Sub BuildMainTable()

        ' With no rows, the grid is collapsed to 0x0 so no header is drawn for empty data.
        If listMain.Count = 0 Then
            grdMain.Redim(0, 0)
            Exit Sub
        End If

        ' For example, seven entries give 8 rows by 3 columns. Row 0 and column 0 are fixed
        ' headers.
        grdMain.Redim(listMain.Count + 1, 3)
        grdMain.FixedRows = 1
        grdMain.FixedColumns = 1

        'now put the data into the cells
        'top left
        grdMain(0, 0) = New CellColTLHeaderResultsGrid

        'value column
        Dim c1 As New CellColHeaderResultsGrid("Value")
        With c1
            .IsSelectable = True
            .CBText = ""
            For i = 0 To listMain.Count - 1
                Dim dinfo As displayInfo = CType(listMain(i), displayInfo)
                ' The Value header's clipboard text lists the full path of every row, joined by
                ' CRLF with no trailing break, so copying the header copies every variable
                ' reference.
                .CBText &= rootPath & "." & dinfo.VarPath
                If i <> listMain.Count - 1 Then
                    .CBText &= vbCrLf
                End If
            Next
        End With
        grdMain(0, 1) = c1

        'units column
        Dim c2 As New CellColHeaderResultsGrid("Units")
        With c2
            .IsSelectable = False
        End With
        grdMain(0, 2) = c2

        'row headers
        For i As Integer = 0 To listMain.Count - 1
            Dim dinfo As displayInfo = CType(listMain(i), displayInfo)
            Dim c As New CellRowHeaderResultsGrid(dinfo.DisplayName)
            c.CBText = rootPath & "." & dinfo.VarPath
            grdMain(i + 1, 0) = c
        Next

        ' The table is rebuilt whenever the layout changes, so the shared combo is added only if
        ' it is not already a child of the grid.
        If Not grdMain.Controls.Contains(mainUnits) Then
            grdMain.Controls.Add(mainUnits)
        End If

        'data
        For i As Integer = 0 To listMain.Count - 1
            Dim dinfo As displayInfo = CType(listMain(i), displayInfo)
            If dinfo.UOMPath <> "" Then
                Dim cell As New CellUnitsResultsGrid(ControlContext.Resolve(dinfo.UOMPath).Units)
                cell.Units = mainUnits
                mainUnits.DropDownStyle = ComboBoxStyle.DropDownList
                ' Clicking a unit cell runs UpdateComboUnits through this delegate, which fills
                ' the shared combo with the valid units of the focused row.
                cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
                grdMain(i + 1, 2) = cell
            Else
                Dim cell As New CellDataResultsGrid("")
                grdMain(i + 1, 2) = cell
            End If
        Next

        'value column
        For i As Integer = 0 To listMain.Count - 1
            Dim dinfo As displayInfo = CType(listMain(i), displayInfo)
            ' Value cells start blank and carry their path as clipboard text. The displayed number
            ' is written later by UpdateMainTable.
            Dim cell As New CellDataResultsGrid("")
            cell.CBText = rootPath & "." & dinfo.VarPath
            grdMain(i + 1, 1) = cell
        Next

    End Sub

    ''' <summary>
    ''' Same layout as BuildMainTable, applied to listCooling and grdCooling with the coolingUnits
    ''' combo. It is also called again when the cooling basis changes.
    ''' </summary>
    Private Sub BuildCoolingTable()

        If listCooling.Count = 0 Then
            grdCooling.Redim(0, 0)
            Exit Sub
        End If

        ' Header row plus one row per cooling entry; three columns for name, value and units.
        grdCooling.Redim(listCooling.Count + 1, 3)
        grdCooling.FixedRows = 1
        grdCooling.FixedColumns = 1

        'now put the data into the cells
        'top left
        grdCooling(0, 0) = New CellColTLHeaderResultsGrid

        'value column
        Dim c1 As New CellColHeaderResultsGrid("Value")
        With c1
            .IsSelectable = True
            .CBText = ""
            For i = 0 To listCooling.Count - 1
                Dim dinfo As displayInfo = CType(listCooling(i), displayInfo)
                .CBText &= rootPath & "." & dinfo.VarPath
                If i <> listCooling.Count - 1 Then
                    .CBText &= vbCrLf
                End If
            Next
        End With
        grdCooling(0, 1) = c1

        'units column
        Dim c2 As New CellColHeaderResultsGrid("Units")
        With c2
            .IsSelectable = False
        End With
        grdCooling(0, 2) = c2

        'row headers
        For i As Integer = 0 To listCooling.Count - 1
            Dim dinfo As displayInfo = CType(listCooling(i), displayInfo)
            Dim c As New CellRowHeaderResultsGrid(dinfo.DisplayName)
            c.CBText = rootPath & "." & dinfo.VarPath
            grdCooling(i + 1, 0) = c
        Next

        ' Guards against adding the combo a second time when the basis handler rebuilds this
        ' table.
        If Not grdCooling.Controls.Contains(coolingUnits) Then
            grdCooling.Controls.Add(coolingUnits)
        End If

        'data
        For i As Integer = 0 To listCooling.Count - 1
            Dim dinfo As displayInfo = CType(listCooling(i), displayInfo)
            If dinfo.UOMPath <> "" Then
                Dim cell As New CellUnitsResultsGrid(ControlContext.Resolve(dinfo.UOMPath).Units)
                cell.Units = coolingUnits
                coolingUnits.DropDownStyle = ComboBoxStyle.DropDownList
                cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
                grdCooling(i + 1, 2) = cell
            Else
                Dim cell As New CellDataResultsGrid("")
                grdCooling(i + 1, 2) = cell
            End If
        Next

        'value column
        For i As Integer = 0 To listCooling.Count - 1
            Dim dinfo As displayInfo = CType(listCooling(i), displayInfo)
            Dim cell As New CellDataResultsGrid("")
            cell.CBText = rootPath & "." & dinfo.VarPath
            grdCooling(i + 1, 1) = cell
        Next

    End Sub

    ''' <summary>
    ''' Lays out one row per composition descriptor and one column per component. Every header and
    ''' data cell gets clipboard text with "{0}" replaced by the quoted component.
    ''' </summary>
    Private Sub BuildCompTable()

        If listComp.Count = 0 Then
            grdComp.Redim(0, 0)
            Exit Sub
        End If

        ' For example, 3 components in mole basis with two liquids and vapor give 5 descriptors,
        ' so the grid is 6 rows by 4 columns.
        grdComp.Redim(listComp.Count + 1, listComps.Count + 1)
        grdComp.FixedRows = 1
        grdComp.FixedColumns = 1

        'now put the data into the cells
        'top left
        grdComp(0, 0) = New CellColTLHeaderResultsGrid

        For col = 0 To listComps.Count - 1
            'column header
            Dim c As New CellColHeaderResultsGrid(listComps(col))
            With c
                .IsSelectable = True
                .CBText = ""
                For i = 0 To listComp.Count - 1
                    Dim dinfo As displayInfo = CType(listComp(i), displayInfo)
                    ' String.Format puts the component, wrapped in double quotes, into the index
                    ' slot. A component A turns "Condenser2(1).x({0})" into Condenser2(1).x("A").
                    .CBText &= rootPath & "." & String.Format(dinfo.VarPath, """" & listComps(col) & """")
                    If i <> listComp.Count - 1 Then
                        .CBText &= vbCrLf
                    End If
                Next
            End With
            grdComp(0, col + 1) = c
        Next

        For row = 0 To listComp.Count - 1
            'row header
            Dim dinfo As displayInfo = CType(listComp(row), displayInfo)
            Dim r As New CellRowHeaderResultsGrid(dinfo.DisplayName)
            With r
                .CBText = ""
                For i = 0 To listComps.Count - 1
                    ' A row header's clipboard text holds that property for every component, one
                    ' path per line.
                    .CBText &= rootPath & "." & String.Format(dinfo.VarPath, """" & listComps(i) & """")
                    If i <> listComps.Count - 1 Then
                        .CBText &= vbCrLf
                    End If
                Next
            End With
            grdComp(row + 1, 0) = r
        Next

        'data cells
        For col = 0 To listComps.Count - 1
            For row = 0 To listComp.Count - 1
                Dim dinfo As displayInfo = CType(listComp(row), displayInfo)
                Dim c As New CellDataResultsGrid("")
                ' Each data cell's clipboard text is the single path for its row descriptor and
                ' column component.
                c.CBText = rootPath & "." & String.Format(dinfo.VarPath, """" & listComps(col) & """")
                grdComp(row + 1, col + 1) = c
            Next
        Next

    End Sub

    ''' <summary>
    ''' Refreshes only the tab that is currently selected. Switching tabs calls this again through
    ''' tabCondenserresults_SelectedIndexChanged, so hidden tabs are filled when they are shown.
    ''' </summary>
    Public Overrides Sub UpdateResults()
        If Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") = True And ControlContext.Configuration.value <> "Pot" Then
            cmbCoolBasis.Enabled = True
            cmbCompBasis.Enabled = True

            ' Cases are matched on the tab page text, so renaming a tab page would stop its grid
            ' from refreshing.
            Select Case tabCondenserResults.SelectedTab.Text
                Case "Main"
                    UpdateMainTable()
                Case "Cooling"
                    UpdateCoolingTable()
                Case "Composition"
                    UpdateCompTable()
            End Select
        Else
            cmbCoolBasis.Enabled = False
            cmbCompBasis.Enabled = False
        End If
    End Sub

    Private Sub UpdateMainTable()
        'data
        For i As Integer = 0 To listMain.Count - 1
            Dim dinfo As displayInfo = CType(listMain(i), displayInfo)
            ' The value is formatted in its current units. Row i+1 maps back to list index i
            ' because of the header row.
            grdMain(i + 1, 1).Value = FormatValue(ControlContext.Resolve(dinfo.VarPath).Value("CurrentUnits"))
            ' Rows with an empty UOMPath keep the blank cell created by BuildMainTable.
            If Not String.Equals(dinfo.UOMPath, "") Then
                grdMain(i + 1, 2).Value = ControlContext.Resolve(dinfo.UOMPath).Units
            End If
        Next

        ' Resized after the values are written, so column widths fit the new text.
        ResizeGrid(grdMain)

    End Sub

    Private Sub UpdateCoolingTable()
        'data
        For i As Integer = 0 To listCooling.Count - 1
            Dim dinfo As displayInfo = CType(listCooling(i), displayInfo)
            grdCooling(i + 1, 1).Value = FormatValue(ControlContext.Resolve(dinfo.VarPath).Value("CurrentUnits"))
            If Not String.Equals(dinfo.UOMPath, "") Then
                grdCooling(i + 1, 2).Value = ControlContext.Resolve(dinfo.UOMPath).Units
            End If
        Next

        ResizeGrid(grdCooling)

    End Sub

    ''' <summary>
    ''' Refreshes the composition cells. In stand-alone mode it first asks ControlContext to update
    ''' only the composition variables that the current rows show, then blanks the rows whose liquid
    ''' phase is essentially absent.
    ''' </summary>
    Private Sub UpdateCompTable()
        Dim bShowLiquid1 As Boolean = (ControlContext.ValidPhases.Value = "Vapor-Liquid-Liquid" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-LiquidCondenser" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWater" OrElse ControlContext.ValidPhases.Value = "Vapor-Liquid-FreeWaterCondenser")
        Dim bShowVapor As Boolean = (ControlContext.Condenser2(1).CondenserType.Value = "Partial")
        ' Reads the stored basis, which UpdateComboBasis writes before BuildCompList runs, so the
        ' variables refreshed here match the paths in listComp.
        Dim bShowMole As Boolean = ControlContext.ResultsBasis.value = "Mole"

        ' The four branches request exactly the variable names used by listComp for the current
        ' phase and vapor settings: inlet and liquid always, liquid 1/2 only with two liquids,
        ' vapor only for a partial condenser.
        If Utilities.IsStandAlone Then
            If bShowMole Then
                If bShowLiquid1 And bShowVapor Then
                    ControlContext.UpdateVariables("Zin", "x", "x1", "x2", "y")
                ElseIf bShowLiquid1 Then
                    ControlContext.UpdateVariables("Zin", "x", "x1", "x2")
                ElseIf bShowVapor Then
                    ControlContext.UpdateVariables("Zin", "x", "y")
                Else
                    ControlContext.UpdateVariables("Zin", "x")
                End If
            Else
                If bShowLiquid1 And bShowVapor Then
                    ControlContext.UpdateVariables("Zmin", "xm", "xm1", "xm2", "ym")
                ElseIf bShowLiquid1 Then
                    ControlContext.UpdateVariables("Zmin", "xm", "xm1", "xm2")
                ElseIf bShowVapor Then
                    ControlContext.UpdateVariables("Zmin", "xm", "ym")
                Else
                    ControlContext.UpdateVariables("Zmin", "xm")
                End If
            End If
        End If


        For row = 0 To listComp.Count - 1
            Dim dinfo As displayInfo = CType(listComp(row), displayInfo)

            For col = 0 To listComps.Count - 1
                Dim bShouldBlank As Boolean = False
                ' Blanking is decided by matching DisplayName. Changing a display name in
                ' BuildCompList without changing it here would stop that row from being blanked.
                Select Case dinfo.DisplayName
                    Case "Liquid composition"
                        ' A fraction below 1e-9 is treated as no liquid. For example, lf = 0 shows
                        ' an empty liquid composition row instead of values for a phase that is
                        ' not there. Inlet and vapor rows are never blanked.
                        If ControlContext.Condenser2(1).lf.value < 1.0E-9 Then
                            bShouldBlank = True
                        End If
                    Case "Liquid 1 composition"
                        If ControlContext.Condenser2(1).lf1.value < 1.0E-9 Then
                            bShouldBlank = True
                        End If
                    Case "Liquid 2 composition"
                        If ControlContext.Condenser2(1).lf2.value < 1.0E-9 Then
                            bShouldBlank = True
                        End If
                End Select
                If bShouldBlank Then
                    grdComp(row + 1, col + 1).Value = ""
                    bShouldBlank = False
                Else
                    ' Each cell resolves its own path with the column's quoted component
                    ' substituted, then formats it in current units.
                    grdComp(row + 1, col + 1).Value = FormatValue(ControlContext.Resolve(String.Format(dinfo.VarPath, """" & listComps(col) & """")).Value("CurrentUnits"))
                End If
            Next
        Next
        ResizeGrid(grdComp)

    End Sub

    ''' <summary>
    ''' Fills the units combo of the selected tab for the focused row, selects the current unit and
    ''' records the row's path in Tag so ChangeUnits knows which variable to change.
    ''' </summary>
    Private Sub UpdateComboUnits()
        Dim grd As ResultsGrid
        Dim uUnits As ComboBox
        Dim uList As ArrayList

        ' The Composition tab, or any other tab text, sets uUnits to Nothing, so nothing else in
        ' this method runs.
        Select Case tabCondenserResults.SelectedTab.Text
            Case "Main"
                uUnits = mainUnits
                grd = grdMain
                uList = listMain
            Case "Cooling"
                uUnits = coolingUnits
                grd = grdCooling
                uList = listCooling
            Case Else
                uUnits = Nothing
        End Select

        'get the list of units for this variable
        If Not uUnits Is Nothing Then
            If Not uUnits.Items.Count = 0 Then
                ' Clearing the items can raise SelectedValueChanged. The flag keeps ChangeUnits
                ' from acting on that event.
                isNavigating = True
                uUnits.Items.Clear()
                isNavigating = False
            End If

            ' The focused grid row minus the header row gives the list index. For example, grid
            ' row 3 maps to uList(2).
            Dim oneDInfo As displayInfo = CType(uList(grd.FocusCell.Row - 1), displayInfo)

            Dim unitOptions As Object
            Dim currentSelectedUnit As String

            ' A component path is resolved with the first component in place of "{0}", and its
            ' unit options and current unit stand in for the whole row.
            If oneDInfo.UOMPath.IndexOf("{0}") < 0 Then
                unitOptions = ControlContext.Resolve(oneDInfo.UOMPath).ValidValues("units")
                currentSelectedUnit = ControlContext.Resolve(oneDInfo.UOMPath).Units("CurrentUnits")
            Else
                unitOptions = ControlContext.Resolve(String.Format(oneDInfo.UOMPath, """" & listComps(0) & """")).ValidValues("units")
                currentSelectedUnit = ControlContext.Resolve(String.Format(oneDInfo.UOMPath, """" & listComps(0) & """")).Units("CurrentUnits")
            End If

            'add the items to the list
            For Each s As String In unitOptions
                uUnits.Items.Add(s)
            Next
            ' Selecting the current unit in code must not be mistaken for a user choice, which
            ' would call ChangeUnits.
            isNavigating = True
            uUnits.SelectedItem = currentSelectedUnit
            isNavigating = False

            ' The combo is at least as wide as the focused column, and wider if its longest item
            ' needs it.
            uUnits.Width = Math.Max(MaxUnitsComboContentWidth(uUnits, grd), grd.Columns(grd.FocusCell.Column).Width)

            ' ChangeUnits resolves this Tag, so it must hold the path of the row whose units are
            ' being edited.
            uUnits.Tag = oneDInfo.VarPath
        End If

    End Sub

    Private Sub coolingUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles coolingUnits.Leave
        coolingUnits.Visible = False
    End Sub

    Private Sub mainUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainUnits.Leave
        mainUnits.Visible = False
    End Sub

    ''' <summary>
    ''' A basis change alters which variables the cooling rows read, so the list, table and values
    ''' are all rebuilt in that order.
    ''' </summary>
    Private Sub cmbcoolbasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolBasis.SelectedIndexChanged
        If Not isNavigating Then
            UpdateComboBasis(cmbCoolBasis)
            BuildCoolingList()
            BuildCoolingTable()
            UpdateCoolingTable()
        End If
    End Sub

    Private Sub cmbcompbasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompBasis.SelectedIndexChanged
        If Not isNavigating Then
            UpdateComboBasis(cmbCompBasis)
            ' BuildCompList must follow UpdateComboBasis: it reads the combo, and UpdateCompTable
            ' reads the ResultsBasis value written there.
            BuildCompList()
            BuildCompTable()
            UpdateCompTable()
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs refreshes the newly selected grid, unless the change comes from code under
    ''' isNavigating.
    ''' </summary>
    Private Sub tabCondenserresults_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCondenserResults.SelectedIndexChanged
        If Not isNavigating Then
            UpdateResults()
        End If
    End Sub

    Private Sub mainUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainUnits.SelectedValueChanged
        ChangeUnits(mainUnits)
    End Sub

    Private Sub grdMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMain.Click
        ' Column 2 is the units column of the main grid.
        CancelUnitsCombo(sender, mainUnits, 2)
    End Sub

    Private Sub coolingUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coolingUnits.SelectedValueChanged
        ChangeUnits(coolingUnits)
    End Sub

    Private Sub grdCooling_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCooling.Click
        CancelUnitsCombo(sender, coolingUnits, 2)

    End Sub

    ''' <summary>
    ''' Stores the chosen basis and mirrors it on the other combo. With isNavigating False, the
    ''' mirror assignment raises that combo's SelectedIndexChanged, so its grid is rebuilt too. Its
    ''' own call back here finds the first combo already on that item, so the exchange stops after
    ''' one round.
    ''' </summary>
    Private Sub UpdateComboBasis(ByVal theCombo As ComboBox)
        ControlContext.Resolve("ResultsBasis").Value = theCombo.SelectedItem
        If Not cmbCoolBasis Is theCombo Then
            cmbCoolBasis.SelectedItem = theCombo.SelectedItem
        End If

        If Not cmbCompBasis Is theCombo Then
            cmbCompBasis.SelectedItem = theCombo.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Hides a visible units combo when the click lands outside the units column, or inside it on a
    ''' focused cell with no units text. Any exception while reading the mouse or focus cell also
    ''' hides it.
    ''' </summary>
    Private Sub CancelUnitsCombo(ByVal sender As Object, ByVal combo As ComboBox, ByVal unitcol As Integer)
        Dim g As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        Try
            'does the user want to put a combo back anywhere?
            If combo.Visible AndAlso (g.MouseCell.Column <> unitcol OrElse (g.MouseCell.Column = unitcol And g(g.FocusCell.Row, g.FocusCell.Column).Value = "")) Then
                combo.Visible = False
                ' Clearing Tag means the hidden combo no longer points at any variable.
                combo.Tag = Nothing
            End If
        Catch ex As System.Exception
            combo.Visible = False
            combo.Tag = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Applies the chosen unit to the variable in Tag, then hides the combo and refreshes. A path
    ''' with "{0}" is applied to that property for every component, so one choice changes a whole
    ''' composition row.
    ''' </summary>
    Private Sub ChangeUnits(ByVal combo As ComboBox)
        If Not isNavigating Then
            If combo.Tag.ToString.IndexOf("{0}") < 0 Then
                ControlContext.Resolve(combo.Tag).Units = combo.SelectedItem
            Else
                For i As Integer = 0 To listComps.Count - 1
                    ControlContext.Resolve(String.Format(combo.Tag, """" & listComps(i) & """")).Units = combo.SelectedItem
                Next
            End If
            ' Tag is cleared after use so a later selection does not apply units to a row that is
            ' no longer focused.
            combo.Tag = Nothing
            combo.Visible = False
            ' Refreshing redraws the visible grid, so the values and units column show the new
            ' unit.
            UpdateResults()
        End If
    End Sub

    ''' <summary>
    ''' F1 on the tab control opens the HTML help topic through the shared help provider.
    ''' </summary>
    Private Sub HH_tabCondenserResults(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tabCondenserResults.HelpRequested
        Utilities.callHTMLHelp(ControlContext, Me.tabCondenserResults, Me.HelpProviderCondenser2Results)
    End Sub

End Class
