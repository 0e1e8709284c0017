' Builds and refreshes a tabbed view of holdup results with three grids: the column or pot, the
' distillate receivers and the side-draw receivers. For each grid, an Initialise method picks
' displayInfo path templates for the current basis, and an Update*Table method lays out the grid
' and binds each data cell to a variable resolved through ControlContext. The Update*Results
' methods then read each bound variable's value into its cell. A units combo per grid changes the
' units of a whole row group at once. The flags isInitialising and isNavigating stop the combo and
' tab handlers from rebuilding tables or reapplying units while the form is setting those controls
' itself.
Imports SourceGrid2.Cells.Real
Imports SourceLibrary.ValueConversion
Imports System.Text.RegularExpressions
Partial Class HoldupSummaryResults

    ''' <summary>
    ''' Units drop-downs, one per grid. Each is added to its grid's controls and handed to that
    ''' grid's units cells. Its Tag remembers the basis for which its item list was last filled.
    ''' </summary>
    Private WithEvents ColumnUnits As ComboBox = New ComboBox
    Private WithEvents DistillateUnits As ComboBox = New ComboBox
    Private WithEvents SDUnits As ComboBox = New ComboBox

    ''' <summary>
    ''' Each of these lists holds three displayInfo entries in a fixed order: total holdup,
    ''' per-component holdup, composition. CreateTableColumn reads them by index 0, 1 and 2.
    ''' </summary>
    Private listTotals As ArrayList
    Private listPotL As ArrayList
    ''' <summary>
    ''' listPotV, listIntL, listIntV and listDrum are Nothing when their column is not shown.
    ''' UpdateColumnTable and UpdateColumnResults test for Nothing to size the grid and decide which
    ''' columns and variables to use.
    ''' </summary>
    Private listPotV As ArrayList
    Private listIntL As ArrayList
    Private listIntV As ArrayList
    Private listDrum As ArrayList
    ''' <summary>
    ''' listDistillate and listSideDraw each hold four entries, read by index: inlet flow, total
    ''' holdup, per-component holdup, composition.
    ''' </summary>
    Private listDistillate As ArrayList
    Private listSideDraw As ArrayList

    ''' <summary>
    ''' Raised while code sets a combo selection or the tab pages itself. The tab handler and the
    ''' three units-combo handlers then ignore the events this raises.
    ''' </summary>
    Private isNavigating As Boolean = False
    ''' <summary>
    ''' True only inside ACMUnitChanged. While it is set, UpdateDistillateResults reads every value
    ''' in current units instead of using the units column's strings.
    ''' </summary>
    Private InACMUnitsChanged As Boolean = False

    ''' <summary>
    ''' Block path prefixed to each variable path to form clipboard text. It must be set before any
    ''' table is built.
    ''' </summary>
    Private rootPath As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Overrides Sub InitialiseFields()
        MyBase.InitialiseFields()

        ' Help lookups on this form use the shared help namespace.
        HelpProviderHoldupSummaryResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        ' Held true for the whole build so that the three basis-combo handlers skip their rebuild
        ' while the combos are being filled.
        isInitialising = True
        'Establish columnwise or sectionwise
        Dim configPot As String = ControlContext.configuration.value
        ' Tabs are filtered before the tables are built. In Pot configuration the distillate tab
        ' is not added and its table is not built. The column tab is relabelled Pot, and
        ' UpdateResults matches that label.
        FilterTabPages()
        grdColumn.HidePlot()
        If configPot <> "Pot" Then grdDistillate.HidePlot()
        grdSideDraw.HidePlot()

        ' rootPath must be known before the Build calls, because every cell's clipboard text is
        ' rootPath, a dot, and the variable path.
        rootPath = ControlContext.GetPath()

        BuildColumnTable()
        If configPot <> "Pot" Then BuildDistillateTable()
        BuildSideDrawTable()

        ' Fills values only for the tab that is selected now. Other tabs are filled when the user
        ' switches to them.
        UpdateResults()

        isInitialising = False
    End Sub


#Region " Column Holdup Tables "


    ''' <summary>
    ''' Initialises the basis combo with isNavigating raised, lays out the table, then adds the
    ''' units combo to the grid so the units cells can show it over the grid.
    ''' </summary>
    Private Sub BuildColumnTable()

        isNavigating = True
        Utils.InitialiseCombo(cmbColumnBasis, "", Nothing)
        isNavigating = False
        UpdateColumnTable()
        grdColumn.Controls.Add(ColumnUnits)

    End Sub


    ''' <summary>
    ''' Rebuilds the column or pot grid from scratch. The four Initialise methods choose path
    ''' templates for the current basis. The grid is then emptied and resized, and headers and the
    ''' units column are written. Finally CreateTableColumn fills one data column per present list.
    ''' It runs on build and on every basis change, since the variable names differ by basis.
    ''' </summary>
    Private Sub UpdateColumnTable()

        Dim comps As Object = ControlContext.ComponentList.components
        Dim column As Integer
        Dim columnNames As Integer
        Dim comp As String

        Dim info As displayInfo

        InitialiseTotals()
        InitialisePot()
        InitialiseInternals()
        InitialiseReflux()

        ' Resizing to zero first discards every old cell. This includes the row headers whose
        ' clipboard text CreateTableColumn appends to, so that text starts fresh on each rebuild.
        grdColumn.Redim(0, 0)
        ' Four columns always exist: names, units, total and pot liquid. Each optional list adds
        ' one more. With pot vapor, stage liquid, stage vapor and a drum present, the grid has 8
        ' columns.
        columnNames = 4
        If listPotV IsNot Nothing Then columnNames += 1
        If listIntL IsNot Nothing Then columnNames += 1
        If listIntV IsNot Nothing Then columnNames += 1
        If listDrum IsNot Nothing Then columnNames += 1
        ' Despite its name, this holds the row count. The rows are the header, total, the holdup
        ' label, one row per component, the composition label, and one row per component. With 3
        ' components that is 4 + 3 + 3 = 10.
        column = 4 + comps.count + comps.count

        'Redim grid to accomodate variables and compounds separately
        grdColumn.Redim(column, columnNames)
        ' The names and units columns and the header row stay fixed when the grid scrolls.
        grdColumn.FixedColumns = 2
        grdColumn.FixedRows = 1
        grdColumn(0, 0) = New CellColTLHeaderResultsGrid
        grdColumn(0, 1) = New CellColHeaderResultsGrid("Units")
        ' The Units header cannot be selected, so clicks there do not focus a cell for the units
        ' combo.
        CType(grdColumn(0, 1), CellColHeaderResultsGrid).IsSelectable = False

        grdColumn(0, 2) = New CellColHeaderResultsGrid("Total")

        ' Headers are written in the same order in which the data columns are filled below, so
        ' each header sits over its own list's column.
        Dim iColNames As Integer = 3
        grdColumn(0, iColNames) = New CellColHeaderResultsGrid("Pot Liquid")
        If listPotV IsNot Nothing Then
            iColNames += 1
            grdColumn(0, iColNames) = New CellColHeaderResultsGrid("Pot Vapor")
        End If
        If listIntL IsNot Nothing Then
            iColNames += 1
            grdColumn(0, iColNames) = New CellColHeaderResultsGrid("Tray/Pack Liq.")
        End If
        If listIntV IsNot Nothing Then
            iColNames += 1
            grdColumn(0, iColNames) = New CellColHeaderResultsGrid("Tray/Pack Vap.")
        End If
        If listDrum IsNot Nothing Then
            iColNames += 1
            grdColumn(0, iColNames) = New CellColHeaderResultsGrid("Reflux drum")
        End If

        grdColumn(1, 0) = New CellRowHeaderResultsGrid("Total holdup")
        grdColumn(2, 0) = New CellRowHeaderResultsGrid("Holdup")
        Dim row As Integer = 3

        ' Component rows start at 3. After this loop, row points at the composition label row, 3 +
        ' n.
        For Each comp In comps
            grdColumn(row, 0) = New CellRowHeaderResultsGrid("    " & comp)
            row += 1
        Next
        grdColumn(row, 0) = New CellRowHeaderResultsGrid("Composition")
        row += 1
        For Each comp In comps
            grdColumn(row, 0) = New CellRowHeaderResultsGrid("    " & comp)
            row += 1
        Next
        Dim cell As CellUnitsResultsGrid

        ' The total row's units cell is bound to the total variable. It shows that variable's
        ' units and calls UpdateColumnUnits through its delegate.
        info = listTotals(0)
        cell = New CellUnitsResultsGrid
        grdColumn(1, 1) = cell
        cell.Units = ColumnUnits
        cell.ACMObject = ControlContext.resolve(info.VarPath)
        cell.Value = cell.ACMObject.units
        cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateColumnUnits)

        info = listTotals(1)
        ' One units cell serves all component holdup rows and is bound to a single component's
        ' variable. With no components, this row gets a plain data cell.
        If comps.count <> 0 Then
            cell = New CellUnitsResultsGrid
            grdColumn(2, 1) = cell
            cell.Units = ColumnUnits
            ' Outside the host application named in this comparison, the component at index 1
            ' supplies the path. In that host, comp is used as the preceding For Each loops left
            ' it.
            If ControlContext.Application.appname <> "Aspen Plus" Then
                cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, comps(1)))
            Else
                cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, comp))
            End If
            cell.Value = cell.ACMObject.units
        Else
            grdColumn(2, 1) = New CellDataResultsGrid("")
        End If

        cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateColumnUnits)

        ' Every remaining row of the units column gets an empty data cell, so each row in column 1
        ' holds a cell.
        row = 3
        For Each comp In comps
            grdColumn(row, 1) = New CellDataResultsGrid("")
            row += 1
        Next

        ' This is the composition label row, 3 + n. It gets no units cell, so composition units
        ' are never offered here.
        grdColumn(row, 1) = New CellDataResultsGrid("")
        row += 1
        For Each comp In comps
            grdColumn(row, 1) = New CellDataResultsGrid("")
            row += 1
        Next

        ' Data columns start at 2 and follow the header order. The column index advances past an
        ' optional list only when that list is present.
        column = 2
        CreateTableColumn(listTotals, comps, column)
        column += 1

        CreateTableColumn(listPotL, comps, column)
        column += 1
        If listPotV IsNot Nothing Then
            CreateTableColumn(listPotV, comps, column)
            column += 1
        End If
        If listIntL IsNot Nothing Then
            CreateTableColumn(listIntL, comps, column)
            column += 1
        End If
        If listIntV IsNot Nothing Then
            CreateTableColumn(listIntV, comps, column)
            column += 1
        End If
        If listDrum IsNot Nothing Then
            CreateTableColumn(listDrum, comps, column)
            column += 1
        End If

    End Sub


    ''' <summary>
    ''' Builds the three total entries. A Mole basis picks the M, Mc and Z names, and any other
    ''' basis picks the Mm-prefixed names. The {0} placeholder takes a component name, so
    ''' McTotal("{0}") with component A becomes McTotal("A").
    ''' </summary>
    Private Sub InitialiseTotals()
        listTotals = New ArrayList

        Dim info As displayInfo

        info = New displayInfo
        info.DisplayName = "Total holdup"
        ' Every Initialise method reads the column combo's basis. UpdateComboBasis keeps all three
        ' basis combos on the same item.
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "MTotal"
            info.UOMPath = "MTotal"
        Else
            info.VarPath = "MmTotal"
            info.UOMPath = "MmTotal"
        End If
        listTotals.Add(info)

        info = New displayInfo
        info.DisplayName = "Holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "McTotal(""{0}"")"
        Else
            info.VarPath = "MmcTotal(""{0}"")"
        End If
        listTotals.Add(info)

        info = New displayInfo
        info.DisplayName = "Composition"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "ZTotal(""{0}"")"
        Else
            info.VarPath = "ZmTotal(""{0}"")"
        End If
        listTotals.Add(info)

    End Sub


    ''' <summary>
    ''' Pot liquid entries are always built. Pot vapor entries are built only when PressureHoldups
    ''' is Calculated. Otherwise listPotV is Nothing and the Pot Vapor column is left out.
    ''' </summary>
    Private Sub InitialisePot()
        listPotL = New ArrayList

        Dim info As displayInfo

        info = New displayInfo
        info.DisplayName = "Total holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "Pot.Ml"
        Else
            info.VarPath = "Pot.Mml"
        End If
        listPotL.Add(info)

        info = New displayInfo
        info.DisplayName = "Holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "Pot.Mlc(""{0}"")"
        Else
            info.VarPath = "Pot.Mmlc(""{0}"")"
        End If
        listPotL.Add(info)

        info = New displayInfo
        info.DisplayName = "Composition"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "Pot.x(""{0}"")"
        Else
            info.VarPath = "Pot.xm(""{0}"")"
        End If
        listPotL.Add(info)


        If ControlContext.PressureHoldups.value = "Calculated" Then
            listPotV = New ArrayList

            info = New displayInfo
            info.DisplayName = "Total holdup"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "Pot.Mv"
            Else
                info.VarPath = "Pot.Mmv"
            End If
            listPotV.Add(info)

            info = New displayInfo
            info.DisplayName = "Holdup"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "Pot.Mvc(""{0}"")"
            Else
                info.VarPath = "Pot.Mmvc(""{0}"")"
            End If
            listPotV.Add(info)

            info = New displayInfo
            info.DisplayName = "Composition"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "Pot.y(""{0}"")"
            Else
                info.VarPath = "Pot.ym(""{0}"")"
            End If
            listPotV.Add(info)

        Else
            listPotV = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Stage liquid entries exist only when NStageAct is greater than 2. Stage vapor entries also
    ''' need PressureHoldups to be Calculated. When either condition fails, the matching lists are
    ''' set to Nothing.
    ''' </summary>
    Private Sub InitialiseInternals()
        If ControlContext.NStageAct.value > 2 Then

            listIntL = New ArrayList

            Dim info As displayInfo

            info = New displayInfo
            info.DisplayName = "Total holdup"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "MlStages"
            Else
                info.VarPath = "MmlStages"
            End If
            listIntL.Add(info)

            info = New displayInfo
            info.DisplayName = "Holdup"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "MlcStages(""{0}"")"
            Else
                info.VarPath = "MmlcStages(""{0}"")"
            End If
            listIntL.Add(info)

            info = New displayInfo
            info.DisplayName = "Composition"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "xStages(""{0}"")"
            Else
                info.VarPath = "xmStages(""{0}"")"
            End If
            listIntL.Add(info)


            If ControlContext.PressureHoldups.value = "Calculated" Then
                listIntV = New ArrayList

                info = New displayInfo
                info.DisplayName = "Total holdup"
                If cmbColumnBasis.SelectedItem = "Mole" Then
                    info.VarPath = "MvStages"
                Else
                    info.VarPath = "MmvStages"
                End If
                listIntV.Add(info)

                info = New displayInfo
                info.DisplayName = "Holdup"
                If cmbColumnBasis.SelectedItem = "Mole" Then
                    info.VarPath = "MvcStages(""{0}"")"
                Else
                    info.VarPath = "MmvcStages(""{0}"")"
                End If
                listIntV.Add(info)

                info = New displayInfo
                info.DisplayName = "Composition"
                If cmbColumnBasis.SelectedItem = "Mole" Then
                    info.VarPath = "yStages(""{0}"")"
                Else
                    info.VarPath = "ymStages(""{0}"")"
                End If
                listIntV.Add(info)

            Else
                listIntV = Nothing
            End If

        Else
            listIntL = Nothing
            listIntV = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The drum column is left out when RefluxDrum is No or the configuration is Pot. Only the
    ''' variables of Drum(1) are read.
    ''' </summary>
    Private Sub InitialiseReflux()
        If ControlContext.RefluxDrum.value = "No" Or ControlContext.Configuration.value = "Pot" Then
            listDrum = Nothing

        Else
            listDrum = New ArrayList

            Dim info As displayInfo

            info = New displayInfo
            info.DisplayName = "Total holdup"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "Drum(1).Ml"
            Else
                info.VarPath = "Drum(1).Mml"
            End If
            listDrum.Add(info)

            info = New displayInfo
            info.DisplayName = "Holdup"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "Drum(1).Mc(""{0}"")"
            Else
                info.VarPath = "Drum(1).Mmc(""{0}"")"
            End If
            listDrum.Add(info)

            info = New displayInfo
            info.DisplayName = "Composition"
            If cmbColumnBasis.SelectedItem = "Mole" Then
                info.VarPath = "Drum(1).x(""{0}"")"
            Else
                info.VarPath = "Drum(1).xm(""{0}"")"
            End If
            listDrum.Add(info)
        End If
    End Sub


    ''' <summary>
    ''' Fills one data column from a three-entry list. Row 1 comes from entry 0. Rows 3 to 2 + n
    ''' come from entry 1, one per component, and rows 4 + n to 3 + 2n come from entry 2. Rows 2 and
    ''' 3 + n sit under the label rows and stay blank. The row headers in column 0 must already
    ''' exist, because their clipboard text is appended to.
    ''' </summary>
    Private Sub CreateTableColumn(ByVal list As ArrayList, ByVal comps As Object, ByVal col As Integer)

        Dim info As displayInfo
        Dim rowIndex As Integer
        Dim comp As String
        Dim cell As CellDataResultsGrid
        ' The column header's clipboard text is reset by the first assignment below. It then
        ' collects every variable path in this column, one per line.
        Dim colNameCell As CellColHeaderResultsGrid = CType(grdColumn(0, col), CellColHeaderResultsGrid)

        info = CType(list(0), displayInfo)
        cell = New CellDataResultsGrid("")
        cell.ACMObject = ControlContext.resolve(info.VarPath)
        ' Clipboard text is the full path. With rootPath B1 and VarPath Pot.Ml, it becomes
        ' B1.Pot.Ml.
        cell.CBText = rootPath & "." & info.VarPath
        grdColumn(1, col) = cell
        colNameCell.CBText = cell.CBText & vbCrLf       'add variable to column name cell clipboard text
        ' Row header clipboard text grows with each call. After all columns are filled, each row
        ' header lists that row's variable from every column.
        CType(grdColumn(1, 0), CellRowHeaderResultsGrid).CBText &= cell.CBText & vbCrLf   'add variable to row name cell clipboard text

        ' Row 2 is the Holdup label row and holds no variable.
        grdColumn(2, col) = New CellDataResultsGrid("")

        rowIndex = 3

        info = CType(list(1), displayInfo)

        For Each comp In comps
            cell = New CellDataResultsGrid("")
            cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, comp))
            cell.CBText = rootPath & "." & String.Format(info.VarPath, comp)
            grdColumn(rowIndex, col) = cell
            colNameCell.CBText &= cell.CBText & vbCrLf      'add variable to column name cell clipboard text
            CType(grdColumn(rowIndex, 0), CellRowHeaderResultsGrid).CBText &= cell.CBText & vbCrLf  'add variable to row name cell clipboard text
            rowIndex += 1
        Next

        'a blank cell to push out the composition row
        grdColumn(rowIndex, col) = New CellDataResultsGrid("")
        rowIndex += 1

        ' Composition rows start one row below the composition label, at 4 + n.
        info = CType(list(2), displayInfo)

        For Each comp In comps
            cell = New CellDataResultsGrid("")
            cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, comp))
            cell.CBText = rootPath & "." & String.Format(info.VarPath, comp)
            grdColumn(rowIndex, col) = cell
            colNameCell.CBText &= cell.CBText & vbCrLf      'add variable to column name cell clipboard text
            CType(grdColumn(rowIndex, 0), CellRowHeaderResultsGrid).CBText &= cell.CBText & vbCrLf  'add variable to row name cell clipboard text
            rowIndex += 1
        Next

    End Sub


#End Region


#Region " Distillate Holdup Tables "


    ''' <summary>
    ''' Same pattern as BuildColumnTable, for the distillate basis combo, grid and units combo.
    ''' </summary>
    Private Sub BuildDistillateTable()

        isNavigating = True
        Utils.InitialiseCombo(cmbDistillateBasis, "", Nothing)
        isNavigating = False
        UpdateDistillateTable()
        grdDistillate.Controls.Add(DistillateUnits)

    End Sub


    ''' <summary>
    ''' Lays out one column per distillate receiver, counted by NDistRecv. The rows are the header,
    ''' inlet flow, total holdup, the holdup label, n component holdups, the composition label and n
    ''' compositions, which gives 5 + 2n rows. The columns are names, units, then one per receiver.
    ''' </summary>
    Private Sub UpdateDistillateTable()

        Dim comps As Object = ControlContext.ComponentList.components
        Dim comp As String

        Dim column As Integer
        Dim row As Integer
        Dim baseRow As Integer

        Dim numReceivers As Integer = ControlContext.NDistRecv.value

        Dim info As displayInfo
        Dim cell As CellUnitsResultsGrid

        InitialiseReceivers()

        grdDistillate.Redim(0, 0)
        ' With 3 components and 2 receivers, this gives 11 rows and 4 columns.
        row = 5 + (2 * comps.count)
        column = 2 + numReceivers
        grdDistillate.Redim(row, column)
        grdDistillate.FixedColumns = 2
        grdDistillate.FixedRows = 1
        grdDistillate(0, 0) = New CellColTLHeaderResultsGrid
        grdDistillate(0, 1) = New CellColHeaderResultsGrid("Units")

        ' row is reused here as the receiver number. Receiver k's header goes in column k + 1.
        For row = 1 To numReceivers
            grdDistillate(0, row + 1) = New CellColHeaderResultsGrid("Receiver " & row)
        Next

        ' Unlike the column grid, this grid has an inlet flow row. Every later row is therefore
        ' one lower: total holdup is row 2 and the holdup label is row 3.
        grdDistillate(1, 0) = New CellRowHeaderResultsGrid("Inlet flow")
        grdDistillate(2, 0) = New CellRowHeaderResultsGrid("Total holdup")
        grdDistillate(3, 0) = New CellRowHeaderResultsGrid("Holdup")

        baseRow = 4
        For Each comp In comps
            grdDistillate(baseRow, 0) = New CellRowHeaderResultsGrid("    " & comp)
            baseRow += 1
        Next

        grdDistillate(baseRow, 0) = New CellRowHeaderResultsGrid("Composition")
        baseRow += 1
        For Each comp In comps
            grdDistillate(baseRow, 0) = New CellRowHeaderResultsGrid("    " & comp)
            baseRow += 1
        Next

        ' The units cells are bound to receiver 1's variables, with 1 formatted into {0}. Changing
        ' units from here affects the whole row through DistillateUnits_SelectedValueChanged.
        info = CType(listDistillate(0), displayInfo)
        cell = New CellUnitsResultsGrid
        grdDistillate(1, 1) = cell
        cell.Units = DistillateUnits
        cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, 1))     'all units are in the same block so ask for the first one
        cell.Value = cell.ACMObject.units
        cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateDistillateUnits)

        info = CType(listDistillate(1), displayInfo)
        cell = New CellUnitsResultsGrid
        grdDistillate(2, 1) = cell
        cell.Units = DistillateUnits
        cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, 1))     'all units are in the same block so ask for the first one
        cell.Value = cell.ACMObject.units
        cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateDistillateUnits)

        info = CType(listDistillate(2), displayInfo)
        ' With no components, the holdup units row gets a plain data cell. In the host application
        ' named in the comparison, comp is the value left by the preceding For Each loops;
        ' elsewhere, index 1 of the component list is used.
        If comps.count <> 0 Then
            cell = New CellUnitsResultsGrid
            grdDistillate(3, 1) = cell
            cell.Units = DistillateUnits
            If ControlContext.Application.Appname <> "Aspen Plus" Then
                cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, 1, comps(1)))
            Else
                cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, 1, comp))
            End If
            cell.Value = cell.ACMObject.units
        Else
            grdDistillate(3, 1) = New CellDataResultsGrid("")
        End If
        cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateDistillateUnits)

        baseRow = 4
        For Each comp In comps
            grdDistillate(baseRow, 1) = New CellDataResultsGrid("")
            baseRow += 1
        Next

        grdDistillate(baseRow, 1) = New CellDataResultsGrid("")
        baseRow += 1

        For Each comp In comps
            grdDistillate(baseRow, 1) = New CellDataResultsGrid("")
            baseRow += 1
        Next

        Dim cellCol As CellColHeaderResultsGrid
        Dim colCell As CellDataResultsGrid

        ' For each receiver, {0} takes the receiver number and {1} takes the component. On a Mole
        ' basis, receiver 2 and component A give DistRecv(2).Mc("A").
        For column = 1 To numReceivers
            cellCol = CType(grdDistillate(0, column + 1), CellColHeaderResultsGrid)
            info = CType(listDistillate(0), displayInfo)
            colCell = New CellDataResultsGrid("")
            colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, column))
            colCell.CBText = rootPath & "." & String.Format(info.VarPath, column)
            grdDistillate(1, column + 1) = colCell
            cellCol.CBText = colCell.CBText & vbCrLf        'add variable name to column name cell clipboard text
            CType(grdDistillate(1, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf   'add variable to row name cell clipboard text

            info = CType(listDistillate(1), displayInfo)
            colCell = New CellDataResultsGrid("")
            colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, column))
            colCell.CBText = rootPath & "." & String.Format(info.VarPath, column)
            grdDistillate(2, column + 1) = colCell
            cellCol.CBText &= colCell.CBText & vbCrLf        'add variable name to column name cell clipboard text
            CType(grdDistillate(2, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf  'add variable to row name cell clipboard text

            'a blank cell to push out the composition row
            grdDistillate(3, column + 1) = New CellDataResultsGrid("")
            ' Component holdup rows start at 4, one below the Holdup label. After them, row sits
            ' on the composition label row, 4 + n, which is left blank.
            row = 4

            info = CType(listDistillate(2), displayInfo)
            For Each comp In comps
                colCell = New CellDataResultsGrid("")
                colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, column, comp))
                colCell.CBText = rootPath & "." & String.Format(info.VarPath, column, comp)
                grdDistillate(row, column + 1) = colCell
                cellCol.CBText = cellCol.CBText & colCell.CBText & vbCrLf    'add variable name to column name cell clipboard text
                CType(grdDistillate(row, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf    'add variable to row name cell clipboard text
                row += 1
            Next

            'a blank cell to push out the composition row
            grdDistillate(row, column + 1) = New CellDataResultsGrid("")
            row += 1

            ' Entry 3 fills the composition rows 5 + n to 4 + 2n. Composition is the fourth entry
            ' here, while it is the third in the column lists.
            info = CType(listDistillate(3), displayInfo)
            For Each comp In comps
                colCell = New CellDataResultsGrid("")
                colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, column, comp))
                colCell.CBText = rootPath & "." & String.Format(info.VarPath, column, comp)
                grdDistillate(row, column + 1) = colCell
                cellCol.CBText = cellCol.CBText & colCell.CBText & vbCrLf    'add variable name to column name cell clipboard text
                CType(grdDistillate(row, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf    'add variable to row name cell clipboard text
                row += 1
            Next
        Next


    End Sub


    ''' <summary>
    ''' Builds four entries in the order UpdateDistillateTable reads them: inlet flow, total holdup,
    ''' per-component holdup, composition. Paths carry {0} for the receiver number and {1} for the
    ''' component. The scalar entries also get a UOMPath that fixes receiver 1.
    ''' </summary>
    Private Sub InitialiseReceivers()
        listDistillate = New ArrayList

        Dim info As displayInfo

        info = New displayInfo
        info.DisplayName = "Inlet flow"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "DistRecv({0}).Fin"
            info.UOMPath = "DistRecv(1).Fin"
        Else
            info.VarPath = "DistRecv({0}).Fmin"
            info.UOMPath = "DistRecv(1).Fmin"
        End If
        listDistillate.Add(info)

        info = New displayInfo
        info.DisplayName = "Total holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "DistRecv({0}).M"
            info.UOMPath = "DistRecv(1).M"
        Else
            info.VarPath = "DistRecv({0}).Mm"
            info.UOMPath = "DistRecv(1).Mm"
        End If
        listDistillate.Add(info)

        info = New displayInfo
        info.DisplayName = "Holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "DistRecv({0}).Mc(""{1}"")"
        Else
            info.VarPath = "DistRecv({0}).Mmc(""{1}"")"
        End If
        listDistillate.Add(info)

        info = New displayInfo
        info.DisplayName = "Composition"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "DistRecv({0}).Z(""{1}"")"
        Else
            info.VarPath = "DistRecv({0}).Zm(""{1}"")"
        End If
        listDistillate.Add(info)

    End Sub

#End Region


#Region " Side Draw Holdup Table "


    ''' <summary>
    ''' Same pattern as BuildColumnTable, for the side-draw basis combo, grid and units combo.
    ''' </summary>
    Private Sub BuildSideDrawTable()

        isNavigating = True
        Utils.InitialiseCombo(cmbSDBasis, "", Nothing)
        isNavigating = False
        UpdateSideDrawTable()
        grdSideDraw.Controls.Add(SDUnits)

    End Sub


    ''' <summary>
    ''' Lays out one column per side-draw name in SDRec. When there are no names, nothing is done
    ''' and the grid keeps whatever it held. The row layout matches the distillate grid, 5 + 2n
    ''' rows, and {0} takes the side-draw name, which the path template puts inside quotes.
    ''' </summary>
    Private Sub UpdateSideDrawTable()

        Dim comps As Object = ControlContext.ComponentList.components
        Dim sdNames As Object = ControlContext.SDRec.value
        Dim comp As String

        Dim column As Integer
        Dim row As Integer
        Dim columnNames As Integer
        Dim rowNames As Integer

        Dim info As displayInfo
        Dim cell As CellUnitsResultsGrid

        Dim sideDrawName As String

        If sdNames.count <> 0 Then

            InitialiseSideDraws()

            grdSideDraw.Redim(0, 0)
            columnNames = sdNames.count
            rowNames = 5 + (2 * comps.count)
            column = 2 + columnNames
            grdSideDraw.Redim(rowNames, column)
            grdSideDraw.FixedColumns = 2
            grdSideDraw.FixedRows = 1
            grdSideDraw(0, 0) = New CellColTLHeaderResultsGrid
            grdSideDraw(0, 1) = New CellColHeaderResultsGrid("Units")

            column = 2
            For Each sideDrawName In sdNames
                ' Each side-draw name becomes its own column header, starting at column 2.
                grdSideDraw(0, column) = New CellColHeaderResultsGrid(sideDrawName)
                column += 1
            Next
            grdSideDraw(1, 0) = New CellRowHeaderResultsGrid("Inlet flow")
            grdSideDraw(2, 0) = New CellRowHeaderResultsGrid("Total holdup")
            grdSideDraw(3, 0) = New CellRowHeaderResultsGrid("Holdup")

            row = 4
            For Each comp In comps
                grdSideDraw(row, 0) = New CellRowHeaderResultsGrid("    " & comp)
                row += 1
            Next

            grdSideDraw(row, 0) = New CellRowHeaderResultsGrid("Composition")
            row += 1
            For Each comp In comps
                grdSideDraw(row, 0) = New CellRowHeaderResultsGrid("    " & comp)
                row += 1
            Next

            info = CType(listSideDraw(0), displayInfo)
            cell = New CellUnitsResultsGrid
            grdSideDraw(1, 1) = cell
            cell.Units = SDUnits
            ' The units cells are bound to the variables of the side draw at index 1 of the name
            ' list.
            cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sdNames(1)))  'all units are in the same block
            cell.Value = cell.ACMObject.units
            cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateSideDrawUnits)

            info = CType(listSideDraw(1), displayInfo)
            cell = New CellUnitsResultsGrid
            grdSideDraw(2, 1) = cell
            cell.Units = SDUnits
            cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sdNames(1))) 'all units are in the same block 
            cell.Value = cell.ACMObject.units
            cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateSideDrawUnits)

            info = CType(listSideDraw(2), displayInfo)
            If comps.count <> 0 Then
                cell = New CellUnitsResultsGrid
                grdSideDraw(3, 1) = cell
                cell.Units = SDUnits
                cell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sdNames(1), comp)) 'all units are in the same block
                cell.Value = cell.ACMObject.units
            Else
                grdSideDraw(3, 1) = New CellDataResultsGrid("")
            End If
            cell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateSideDrawUnits)

            row = 4
            For Each comp In comps
                grdSideDraw(row, 1) = New CellDataResultsGrid("")
                row += 1
            Next

            'a blank cell to push out the composition row
            grdSideDraw(row, 1) = New CellDataResultsGrid("")
            row += 1

            For Each comp In comps
                grdSideDraw(row, 1) = New CellDataResultsGrid("")
                row += 1
            Next

            Dim cellCol As CellColHeaderResultsGrid
            Dim colCell As CellDataResultsGrid

            ' column starts at 1 so that column + 1 addresses data column 2 for the first side
            ' draw. It is advanced at the end of each pass.
            column = 1
            For Each sideDrawName In sdNames
                cellCol = CType(grdSideDraw(0, column + 1), CellColHeaderResultsGrid)
                info = CType(listSideDraw(0), displayInfo)
                colCell = New CellDataResultsGrid("")
                colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sideDrawName))
                colCell.CBText = rootPath & "." & String.Format(info.VarPath, sideDrawName)
                grdSideDraw(1, column + 1) = colCell
                cellCol.CBText = colCell.CBText & vbCrLf    'add variable to column name cell clipboard text
                CType(grdSideDraw(1, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf    'add variable to row name cell clipboard text

                info = CType(listSideDraw(1), displayInfo)
                colCell = New CellDataResultsGrid("")
                colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sideDrawName))
                colCell.CBText = rootPath & "." & String.Format(info.VarPath, sideDrawName)
                grdSideDraw(2, column + 1) = colCell
                cellCol.CBText &= colCell.CBText & vbCrLf    'add variable to column name cell clipboard text
                CType(grdSideDraw(2, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf    'add variable to row name cell clipboard text

                'a blank cell to push out the composition row
                grdSideDraw(3, column + 1) = New CellDataResultsGrid("")
                row = 4

                info = CType(listSideDraw(2), displayInfo)
                For Each comp In comps
                    colCell = New CellDataResultsGrid("")
                    colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sideDrawName, comp))
                    colCell.CBText = rootPath & "." & String.Format(info.VarPath, sideDrawName, comp)
                    grdSideDraw(row, column + 1) = colCell
                    cellCol.CBText = cellCol.CBText & colCell.CBText & vbCrLf
                    CType(grdSideDraw(row, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf
                    row += 1
                Next

                'a blank cell to push out the composition row
                grdSideDraw(row, column + 1) = New CellDataResultsGrid("")
                row += 1

                info = CType(listSideDraw(3), displayInfo)
                For Each comp In comps
                    colCell = New CellDataResultsGrid("")
                    colCell.ACMObject = ControlContext.resolve(String.Format(info.VarPath, sideDrawName, comp))
                    colCell.CBText = rootPath & "." & String.Format(info.VarPath, sideDrawName, comp)
                    grdSideDraw(row, column + 1) = colCell
                    cellCol.CBText = cellCol.CBText & colCell.CBText & vbCrLf
                    CType(grdSideDraw(row, 0), CellRowHeaderResultsGrid).CBText &= colCell.CBText & vbCrLf
                    row += 1
                Next
                column += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds four entries in the order UpdateSideDrawTable reads them. {0} is the side-draw name,
    ''' already wrapped in quotes by the template, and {1} is the component. With side draw S1 on a
    ''' Mole basis, the first entry becomes SDReceivers("S1").Fin.
    ''' </summary>
    Private Sub InitialiseSideDraws()
        listSideDraw = New ArrayList

        Dim info As displayInfo

        info = New displayInfo
        info.DisplayName = "Inlet flow"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "SDReceivers(""{0}"").Fin"
        Else
            info.VarPath = "SDReceivers(""{0}"").Fmin"
        End If
        listSideDraw.Add(info)

        info = New displayInfo
        info.DisplayName = "Total holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "SDReceivers(""{0}"").M"
        Else
            info.VarPath = "SDReceivers(""{0}"").Mm"
        End If
        listSideDraw.Add(info)

        info = New displayInfo
        info.DisplayName = "Holdup"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "SDReceivers(""{0}"").Mc(""{1}"")"
        Else
            info.VarPath = "SDReceivers(""{0}"").Mmc(""{1}"")"
        End If
        listSideDraw.Add(info)

        info = New displayInfo
        info.DisplayName = "Composition"
        If cmbColumnBasis.SelectedItem = "Mole" Then
            info.VarPath = "SDReceivers(""{0}"").Z(""{1}"")"
        Else
            info.VarPath = "SDReceivers(""{0}"").Zm(""{1}"")"
        End If
        listSideDraw.Add(info)

    End Sub

#End Region


#Region " Control "


    ''' <summary>
    ''' Switching tabs refreshes the newly selected tab's values. Nothing happens while isNavigating
    ''' is raised, as during FilterTabPages, which clears and re-adds the pages.
    ''' </summary>
    Private Sub tabHoldupSummary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabHoldupSummary.SelectedIndexChanged
        If Not isNavigating Then
            UpdateResults()
        End If
    End Sub

#Region " Column "


    ''' <summary>
    ''' Outside initialisation, a basis change stores the new basis and mirrors it onto the other
    ''' two combos. It then rebuilds this table for the new variable names and reloads the values.
    ''' Setting the other combos can raise their own handlers, which rebuild their tables in the
    ''' same way.
    ''' </summary>
    Private Sub cmbColumnBasis_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnBasis.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)

        If Not isInitialising Then
            UpdateComboBasis(cmb)
            UpdateColumnTable()
            UpdateColumnResults()
        End If

        ' Tag holds the basis for which the units combo was last filled, so the item list is
        ' refilled only when the basis really differs. This check runs even during initialisation.
        If cmb.SelectedItem <> ColumnUnits.Tag Then
            ColumnUnits.Tag = cmb.SelectedItem
            UpdateColumnUnits()
        End If
    End Sub


    ''' <summary>
    ''' Applies the chosen units to a whole row group, decided by the focused row. Row 1 sets every
    ''' data cell in row 1. Row 2 sets every component holdup row, 3 to 2 + n, in all data columns.
    ''' Composition rows are never changed here. The handler is ignored while initialising or while
    ''' UpdateColumnUnits sets the selection.
    ''' </summary>
    Private Sub ColumnUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnUnits.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim comps As Object = ControlContext.ComponentList.components
        Dim col As Integer
        Dim i As Integer

        If Not (isInitialising = True Or isNavigating = True) Then
            'update relevent grades in grid
            Select Case grdColumn.FocusCellPosition.Row
                Case 1
                    For col = 2 To grdColumn.Columns.Count - 1
                        CType(grdColumn(1, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                    Next
                Case 2
                    For i = 1 To comps.count
                        For col = 2 To grdColumn.Columns.Count - 1
                            CType(grdColumn(i + 2, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                        Next
                    Next
            End Select

            ' The units cell shows the new choice and the combo is hidden. Unless running
            ' stand-alone, the values are re-read in their new units.
            grdColumn.FocusCell.Value = cmb.SelectedItem
            ColumnUnits.Visible = False
            If Not Utilities.IsStandAlone Then UpdateColumnResults()
        End If
    End Sub


    ''' <summary>
    ''' Clicking anywhere except a units cell hides the units combo. This includes clicks outside
    ''' any cell, where MouseCell is Nothing.
    ''' </summary>
    Private Sub grdColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdColumn.Click
        Dim grid As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        If grid.MouseCell Is Nothing OrElse Not TypeOf grid.MouseCell Is CellUnitsResultsGrid Then
            If ColumnUnits.Visible Then
                ColumnUnits.Visible = False
            End If
        End If
    End Sub


#End Region


#Region " Distillate "


    ''' <summary>
    ''' Same flow as the column basis handler: store and mirror the basis, rebuild the distillate
    ''' table, reload the values, then refill the units combo if the basis changed.
    ''' </summary>
    Private Sub cmbDistillateBasis_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDistillateBasis.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)

        If Not isInitialising Then
            UpdateComboBasis(cmb)
            UpdateDistillateTable()
            UpdateDistillateResults()
        End If

        If cmb.SelectedItem <> DistillateUnits.Tag Then
            DistillateUnits.Tag = cmb.SelectedItem
            UpdateDistillateUnits()
        End If
    End Sub


    ''' <summary>
    ''' Focused row 1 sets the inlet flow row and row 2 sets the total holdup row. Row 3, the holdup
    ''' label, sets component rows 4 to 3 + n in every receiver column. Composition rows are not
    ''' changed.
    ''' </summary>
    Private Sub DistillateUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistillateUnits.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim comps As Object = ControlContext.ComponentList.components
        Dim col As Integer
        Dim i As Integer

        If Not (isInitialising = True Or isNavigating = True) Then
            'update relevent grades in grid
            Select Case grdDistillate.FocusCellPosition.Row
                Case 1
                    For col = 2 To grdDistillate.Columns.Count - 1
                        CType(grdDistillate(1, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                    Next
                Case 2
                    For col = 2 To grdDistillate.Columns.Count - 1
                        CType(grdDistillate(2, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                    Next
                Case 3
                    For i = 1 To comps.count
                        For col = 2 To grdDistillate.Columns.Count - 1
                            CType(grdDistillate(i + 3, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                        Next
                    Next
            End Select

            grdDistillate.FocusCell.Value = cmb.SelectedItem
            DistillateUnits.Visible = False
            If Not Utilities.IsStandAlone Then UpdateDistillateResults()
        End If
    End Sub


    ''' <summary>
    ''' Hides the distillate units combo when a click lands on anything other than a units cell.
    ''' </summary>
    Private Sub grdDistillate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDistillate.Click
        Dim grid As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        If grid.MouseCell Is Nothing OrElse Not TypeOf grid.MouseCell Is CellUnitsResultsGrid Then
            If DistillateUnits.Visible Then
                DistillateUnits.Visible = False
            End If
        End If
    End Sub


#End Region


#Region " Side Draw "

    ''' <summary>
    ''' Same flow as the column basis handler, for the side-draw grid.
    ''' </summary>
    Private Sub cmbSDBasis_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSDBasis.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)

        If Not isInitialising Then
            UpdateComboBasis(cmb)
            UpdateSideDrawTable()
            UpdateSideDrawResults()
        End If

        If cmb.SelectedItem <> SDUnits.Tag Then
            SDUnits.Tag = cmb.SelectedItem
            UpdateSideDrawUnits()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same row mapping as the distillate handler, because the side-draw grid has the same
    ''' layout: row 1 is flow, row 2 is total holdup, and row 3 maps to component rows 4 to 3 + n.
    ''' </summary>
    Private Sub SDUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SDUnits.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim comps As Object = ControlContext.ComponentList.components
        Dim col As Integer
        Dim i As Integer

        If Not (isInitialising = True Or isNavigating = True) Then
            'update relevent grades in grid
            Select Case grdSideDraw.FocusCellPosition.Row
                Case 1
                    For col = 2 To grdSideDraw.Columns.Count - 1
                        CType(grdSideDraw(1, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                    Next
                Case 2
                    For col = 2 To grdSideDraw.Columns.Count - 1
                        CType(grdSideDraw(2, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                    Next
                Case 3
                    For i = 1 To comps.count
                        For col = 2 To grdSideDraw.Columns.Count - 1
                            CType(grdSideDraw(i + 3, col), CellDataResultsGrid).ACMObject.units = cmb.SelectedItem
                        Next
                    Next
            End Select

            grdSideDraw.FocusCell.Value = cmb.SelectedItem
            SDUnits.Visible = False
            If Not Utilities.IsStandAlone Then UpdateSideDrawResults()
        End If
    End Sub

    ''' <summary>
    ''' Hides the side-draw units combo when a click lands on anything other than a units cell.
    ''' </summary>
    Private Sub grdSideDraw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSideDraw.Click
        Dim grid As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        If grid.MouseCell Is Nothing OrElse Not TypeOf grid.MouseCell Is CellUnitsResultsGrid Then
            If SDUnits.Visible Then
                SDUnits.Visible = False
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Called with the path of a variable whose units changed. Each pattern sends the path to the
    ''' grid that shows it. InACMUnitsChanged is raised around the refreshes so that the distillate
    ''' refresh reads current units and ignores the units column's strings.
    ''' </summary>
    Public Overrides Sub ACMUnitChanged(ByVal var As String)
        InACMUnitsChanged = True
        ' Anchored only at the start. It matches MTotal, MmTotal, McTotal and MmcTotal, followed
        ' by anything.
        If Regex.IsMatch(var, "^Mm?c?Total(\w*)?") Then UpdateColumnResults()
        ' Matches Pot.Ml, Pot.Mv, Pot.Mml and Pot.Mmv, with or without a trailing component part
        ' such as Pot.Mlc.
        If Regex.IsMatch(var, "^(Pot)\.Mm?[lv](c\w*)?") Then UpdateColumnResults()
        If Regex.IsMatch(var, "^Mm?[lv]c?Stages(\w*)?") Then UpdateColumnResults()
        ' Matches the Ml, Mc, Mml and Mmc names of Drum(1).
        If Regex.IsMatch(var, "^(Drum\(1\))\.Mm?[lc]\w*?") Then UpdateColumnResults()
        ' \d matches a single digit, so these two patterns match receiver indices 0 to 9 only.
        If Regex.IsMatch(var, "^(DistRecv)\(\d\)\.M\w*") Then UpdateDistillateResults()
        If Regex.IsMatch(var, "^(DistRecv)\(\d\)\.F\w*") Then UpdateDistillateResults()
        ' To match, the side-draw name inside the quotes must consist of word characters only.
        If Regex.IsMatch(var, "^(SDReceivers)\(""\w+""\)\.M\w*") Then UpdateSideDrawResults()
        If Regex.IsMatch(var, "^(SDReceivers)\(""\w+""\)\.F\w*") Then UpdateSideDrawResults()
        InACMUnitsChanged = False
    End Sub

#End Region


#Region " Grid "


    ''' <summary>
    ''' Copies the stored ResultsBasis onto all three combos with isInitialising raised. Their
    ''' handlers therefore skip the rebuild and do not write the basis back. Their units-tag check,
    ''' which sits outside that test, still runs.
    ''' </summary>
    Private Sub UpdateResultsBasis()

        Dim basis As String = ControlContext.ResultsBasis.value

        isInitialising = True
        cmbColumnBasis.SelectedItem = basis
        cmbDistillateBasis.SelectedItem = basis
        cmbSDBasis.SelectedItem = basis
        isInitialising = False

    End Sub


    ''' <summary>
    ''' Refreshes only the visible tab, matched by its text. Pot is the label FilterTabPages gives
    ''' the column tab. Any other text does nothing.
    ''' </summary>
    Public Overrides Sub UpdateResults()
        Select Case tabHoldupSummary.SelectedTab.Text
            Case "Column", "Pot"
                UpdateColumnResults()
            Case "Distillate"
                UpdateDistillateResults()
            Case "Side Draw"
                UpdateSideDrawResults()
        End Select
    End Sub


    ''' <summary>
    ''' rows is the last data row index, 3 + 2n, so every row from 1 onward is visited; with 3
    ''' components, that is rows 1 to 9. Each bound cell shows its variable's value in current
    ''' units, formatted by Utilities.FormatValue, and unbound cells are left alone. The grid is
    ''' resized last to fit the new text.
    ''' </summary>
    Private Sub UpdateColumnResults()

        Dim comps As Object = ControlContext.ComponentList.components

        Dim column As Integer
        Dim row As Integer
        Dim rows As Integer

        Dim cell As CellDataResultsGrid

        rows = 3 + (2 * comps.count)

        ' Outside the named host application, the variables are first refreshed by name, using
        ' both basis spellings. Stage and drum names are requested only when those columns exist.
        If ControlContext.Application.Appname <> "Aspen Plus" Then
            ControlContext.UpdateVariables("MTotal", "McTotal", "ZTotal", "MmTotal", "MmcTotal", "ZmTotal")
            ControlContext.UpdateVariables("Pot.Ml", "Pot.Mlc", "Pot.x", "Pot.Mv", "Pot.Mvc", "Pot.y", "Pot.Mml", "Pot.Mmlc", "Pot.xm", "Pot.Mmv", "Pot.Mmvc", "Pot.ym")
            If listIntL IsNot Nothing Then ControlContext.UpdateVariables("MlStages", "MlcStages", "xStages", "MvStages", "MvcStages", "yStages", "MmlStages", "MmlcStages", "xmStages", "MmvStages", "MmvcStages", "ymStages")
            If listDrum IsNot Nothing Then ControlContext.UpdateVariables("Drum(1).Ml", "Drum(1).Mlc", "Drum(1).x", "Drum(1).Mml", "Drum(1).Mmlc", "Drum(1).xm")
        End If

        For column = 2 To grdColumn.Columns.Count - 1
            For row = 1 To rows
                cell = CType(grdColumn(row, column), CellDataResultsGrid)
                If cell.ACMObject IsNot Nothing Then
                    ' The value is read in the variable's current units, which the units combo may
                    ' have just changed.
                    cell.Value = Utilities.FormatValue(CType(cell.ACMObject.value("CurrentUnits"), Double))
                End If
            Next
        Next

        Utilities.ResizeGrid(grdColumn)

    End Sub


    ''' <summary>
    ''' Reads receiver values into the grid. It uses the unit strings shown in the units column
    ''' rather than each variable's current units, except during ACMUnitChanged.
    ''' </summary>
    Private Sub UpdateDistillateResults()

        Dim comps As Object = ControlContext.ComponentList.components

        Dim column As Integer
        Dim row As Integer
        Dim rows As Integer

        Dim cell As CellDataResultsGrid
        Dim cellUnit As CellUnitsResultsGrid

        ' This is the last data row index, 4 + 2n. With 3 components, rows 1 to 10 are visited.
        rows = 4 + (2 * comps.count)
        Dim NDistRecv As Integer = ControlContext.NDistRecv.value
        Dim receiver As String
        Dim cbTextValue As String

        Dim unit1 As String
        Dim unit2 As String
        Dim unit3 As String

        Dim ncomps As Integer = ControlContext.componentlist.components.count

        If ControlContext.application.appname <> "Aspen Plus" Then
            For column = 1 To NDistRecv
                receiver = "DistRecv(" & column & ")"
                ControlContext.UpdateVariables(receiver & ".Fin", receiver & ".Fmin", receiver & ".M", receiver & ".Mm", receiver & ".Mc", receiver & ".Mmc", receiver & ".Z", receiver & ".Zm")
            Next
        End If

        ' rows is always at least 4, so this test depends only on InACMUnitsChanged. Each unit
        ' string stays empty when its units cell is a plain data cell, as the holdup units cell is
        ' when there are no components.
        If rows > 0 And Not InACMUnitsChanged Then
            unit1 = ""
            If TypeOf grdDistillate(1, 1) Is CellUnitsResultsGrid Then
                cellUnit = CType(grdDistillate(1, 1), CellUnitsResultsGrid)
                If cellUnit IsNot Nothing Then unit1 = cellUnit.Value
            End If

            unit2 = ""
            If TypeOf grdDistillate(2, 1) Is CellUnitsResultsGrid Then
                cellUnit = CType(grdDistillate(2, 1), CellUnitsResultsGrid)
                If cellUnit IsNot Nothing Then unit2 = cellUnit.Value
            End If

            unit3 = ""
            If TypeOf grdDistillate(3, 1) Is CellUnitsResultsGrid Then
                cellUnit = CType(grdDistillate(3, 1), CellUnitsResultsGrid)
                If cellUnit IsNot Nothing Then unit3 = cellUnit.Value
            End If

        End If

        ' Row 1 uses the inlet flow units, row 2 the total holdup units, and rows 4 to 3 + n the
        ' holdup units. The label rows and composition rows fall back to current units. With 3
        ' components, rows 4, 5 and 6 use unit3, and rows 7 to 10 use current units.
        For column = 2 To grdDistillate.Columns.Count - 1
            For row = 1 To rows
                cbTextValue = ""
                If Not InACMUnitsChanged Then
                    If row = 1 Then
                        cbTextValue = unit1
                    ElseIf row = 2 Then
                        cbTextValue = unit2
                    ElseIf row > 3 And row <= 3 + ncomps Then
                        cbTextValue = unit3
                    Else
                        cbTextValue = ""
                    End If
                End If

                cell = CType(grdDistillate(row, column), CellDataResultsGrid)
                If cell.ACMObject IsNot Nothing Then
                    ' A non-empty unit string is passed to value as the units to read in. An empty
                    ' string means current units.
                    If cbTextValue <> "" Then
                        cell.Value = Utilities.FormatValue(CType(cell.ACMObject.value(cbTextValue), Double))
                    Else
                        cell.Value = Utilities.FormatValue(CType(cell.ACMObject.value("CurrentUnits"), Double))
                    End If
                End If
            Next
        Next

        Utilities.ResizeGrid(grdDistillate)

    End Sub


    ''' <summary>
    ''' Follows the same pattern as UpdateColumnResults over rows 1 to 4 + 2n and always reads
    ''' current units. Outside the named host application, each side draw's variables are first
    ''' refreshed under its quoted name.
    ''' </summary>
    Private Sub UpdateSideDrawResults()

        Dim comps As Object = ControlContext.ComponentList.components

        Dim column As Integer
        Dim row As Integer
        Dim rows As Integer

        Dim cell As CellDataResultsGrid

        rows = 4 + (2 * comps.count)

        Dim sdNames As Object = ControlContext.SDRec.value
        Dim sideDrawName As String

        Dim sideDraw As String

        If ControlContext.application.appname <> "Aspen Plus" Then
            For Each sideDrawName In sdNames
                sideDraw = "SDReceivers(""" & sideDrawName & """)"
                ControlContext.UpdateVariables(sideDraw & ".Fin", sideDraw & ".Fmin", sideDraw & ".M", sideDraw & ".Mm", sideDraw & ".Mc", sideDraw & ".Mmc", sideDraw & ".Z", sideDraw & ".Zm")
            Next
        End If

        For column = 2 To grdSideDraw.Columns.Count - 1
            For row = 1 To rows
                cell = CType(grdSideDraw(row, column), CellDataResultsGrid)
                If cell.ACMObject IsNot Nothing Then
                    cell.Value = Utilities.FormatValue(CType(cell.ACMObject.value("CurrentUnits"), Double))
                End If
            Next
        Next

        Utilities.ResizeGrid(grdSideDraw)

    End Sub


    ''' <summary>
    ''' Stores the basis in ResultsBasis through ControlContext, then copies it onto the two combos
    ''' other than the sender. The sender is skipped, so its own selection is not set again.
    ''' </summary>
    Private Sub UpdateComboBasis(ByVal theCombo As ComboBox)

        ControlContext.Resolve("ResultsBasis").Value = theCombo.SelectedItem
        If cmbColumnBasis IsNot theCombo Then cmbColumnBasis.SelectedItem = theCombo.SelectedItem
        If cmbDistillateBasis IsNot theCombo Then cmbDistillateBasis.SelectedItem = theCombo.SelectedItem
        If cmbSDBasis IsNot theCombo Then cmbSDBasis.SelectedItem = theCombo.SelectedItem

    End Sub


    ''' <summary>
    ''' Refills the units combo from the focused cell's list of valid units and selects that cell's
    ''' current units. When the focus cell is not a units cell, the combo is left empty.
    ''' isNavigating is raised around the selection so that ColumnUnits_SelectedValueChanged does
    ''' not treat it as a user choice and reapply units.
    ''' </summary>
    Private Sub UpdateColumnUnits()
        Dim units As Object
        Dim unit As String
        Dim unitValue As String
        Dim cell As CellUnitsResultsGrid

        ' The item list is cleared before anything else, so a stale list never survives a focus or
        ' basis change.
        If ColumnUnits.Items.Count <> 0 Then ColumnUnits.Items.Clear()

        If TypeOf (grdColumn.FocusCell) Is CellUnitsResultsGrid Then

            cell = CType(grdColumn.FocusCell, CellUnitsResultsGrid)
            units = cell.ACMObject.ValidValues("units")
            unitValue = cell.ACMObject.units("CurrentUnits")

            For Each unit In units
                ColumnUnits.Items.Add(unit)
            Next
            isNavigating = True
            ColumnUnits.SelectedItem = unitValue
            isNavigating = False
        End If
    End Sub

    ''' <summary>
    ''' Same steps as UpdateColumnUnits, using the distillate grid's focus cell.
    ''' </summary>
    Private Sub UpdateDistillateUnits()

        Dim units As Object
        Dim unit As String
        Dim unitValue As String
        Dim cell As CellUnitsResultsGrid

        If DistillateUnits.Items.Count <> 0 Then DistillateUnits.Items.Clear()

        If TypeOf (grdDistillate.FocusCell) Is CellUnitsResultsGrid Then

            cell = CType(grdDistillate.FocusCell, CellUnitsResultsGrid)
            units = cell.ACMObject.ValidValues("units")
            unitValue = cell.ACMObject.units("CurrentUnits")

            For Each unit In units
                DistillateUnits.Items.Add(unit)
            Next

            isNavigating = True
            DistillateUnits.SelectedItem = unitValue
            isNavigating = False

        End If

    End Sub

    ''' <summary>
    ''' Same steps as UpdateColumnUnits, using the side-draw grid's focus cell.
    ''' </summary>
    Private Sub UpdateSideDrawUnits()
        Dim units As Object
        Dim unit As String
        Dim unitValue As String
        Dim cell As CellUnitsResultsGrid

        If SDUnits.Items.Count <> 0 Then SDUnits.Items.Clear()

        If TypeOf (grdSideDraw.FocusCell) Is CellUnitsResultsGrid Then

            cell = CType(grdSideDraw.FocusCell, CellUnitsResultsGrid)
            units = cell.ACMObject.ValidValues("units")
            unitValue = cell.ACMObject.units("CurrentUnits")

            For Each unit In units
                SDUnits.Items.Add(unit)
            Next

            isNavigating = True
            SDUnits.SelectedItem = unitValue
            isNavigating = False

        End If

    End Sub

    ''' <summary>
    ''' Clears and re-adds the tab pages with isNavigating raised, so the tab-change events from
    ''' clearing and adding do not refresh results. Pot configuration shows the column tab, labelled
    ''' Pot, and the side-draw tab. Any other configuration shows column, distillate and side draw,
    ''' in that order.
    ''' </summary>
    Private Sub FilterTabPages()
        isNavigating = True
        tabHoldupSummary.TabPages.Clear()
        If ControlContext.Configuration.value = "Pot" Then
            tabHoldupSummary.TabPages.Add(tpgColumn)
            tpgColumn.Text = "Pot"
            tabHoldupSummary.TabPages.Add(tpgSideDraw)
        Else
            tabHoldupSummary.TabPages.Add(tpgColumn)
            tabHoldupSummary.TabPages.Add(tpgDistillate)
            tpgColumn.Text = "Column"
            tabHoldupSummary.TabPages.Add(tpgSideDraw)
        End If
        isNavigating = False
    End Sub

    ''' <summary>
    ''' Pressing help on the tab control opens help through Utilities.callHTMLHelp, using this
    ''' form's help provider.
    ''' </summary>
    Private Sub HH_tabHoldupSummary(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabHoldupSummary.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tabHoldupSummary, HelpProviderHoldupSummaryResults)
    End Sub

    ''' <summary>
    ''' One table entry: a label, a variable path template, and a units path. The template has a {0}
    ''' placeholder and, for receivers, also {1}, both filled by String.Format. Only VarPath is read
    ''' when cells are bound.
    ''' </summary>
    Private Structure displayInfo

        Public DisplayName As String
        Public VarPath As String
        Public UOMPath As String

    End Structure

#End Region

End Class
