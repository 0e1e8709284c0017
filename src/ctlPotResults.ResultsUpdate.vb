Partial Friend Class ctlPotResults
    Inherits ctlABSForm

    Private Const FirstHeaderColumn As Integer = 0
    Private Const UnitsColumn As Integer = 1
    Private Const TotalColumn As Integer = 2

    ''' <summary>
    ''' Rows of grdHoldup below its header row, for one liquid phase and for two.
    ''' </summary>
    Private Enum HoldupRows
        Level = 1
        TotalCompoundHoldup
        TotalAtomicHoldup
        LiquidVolume
        VaporFlow
        VaporMolarFlow
    End Enum

    Private Enum HoldupRowsLLV
        Level = 1
        Level_L2
        TotalCompoundHoldup
        TotalAtomicHoldup
        LiquidVolume
        LiquidFraction
        VaporFlow
        VaporMolarFlow
    End Enum

    ''' <summary>
    ''' Every tab page in designer order, captured the first time the pages are restored, so that
    ''' removed pages go back in their own places.
    ''' </summary>
    Private mAllTabPages() As TabPage

    ''' <summary>
    ''' Builds the page from the model: the basis combos first (the holdup lists read them), then
    ''' the tab pages that apply and their grids, then the values.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        MyBase.InitialiseFields()
        HelpProviderPotResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        isInitialising = True
        mValidPhases = ControlContext.ValidPhases.value
        For Each cmb As ComboBox In New ComboBox() {cmbBasis, cmbHldCompositionBasis}
            cmb.Items.Clear()
            cmb.Items.Add("Mass")
            cmb.Items.Add("Mole")
            cmb.SelectedIndex = cmb.FindString(ControlContext.Resolve("ResultsBasis").Value)
        Next
        EnableTab()

        Dim ht As Object = ControlContext.Pot.HeatTransfer
        If tabPotResults.TabPages.Contains(tpgMain) Then
            InitialiseConditions()
            InitialiseHoldupSummaryGrid()
            CreateSummaryTableColumns()
        Else
            InitialiseHldCompositionGrid()
            CreateHldCompositionTableColumns()
        End If
        InitialiseSummaryGrid()
        If ht.JacketHeating.value Then InitialiseJacketHeatingGrid()
        If ht.JacketCooling.value Then InitialiseJacketCoolingGrid()
        If ht.CoilsHeating.value Then InitialiseCoilsHeatingGrid()
        If ht.CoilsCooling.value Then InitialiseCoilsCoolingGrid()
        If ht.ExtHXHeating.value Then InitialiseExtHXHeatingGrid()
        If ht.ExtHXCooling.value Then InitialiseExtHXCoolingGrid()
        ArrangeDeviceGrids(grdJacketHeat, grdJacketCool, ht.JacketHeating.value, ht.JacketCooling.value)
        ArrangeDeviceGrids(grdCoilsHeat, grdCoilsCool, ht.CoilsHeating.value, ht.CoilsCooling.value)
        ArrangeDeviceGrids(grdExtHXHeat, grdExtHXCool, ht.ExtHXHeating.value, ht.ExtHXCooling.value)
        isInitialising = False

        UpdateResults()
    End Sub

    ''' <summary>
    ''' Shows only the device's grids that are switched on; with both, heating sits above, sized to
    ''' its rows, and cooling fills the rest of the page.
    ''' </summary>
    Private Sub ArrangeDeviceGrids(ByVal heat As ResultsGrid, ByVal cool As ResultsGrid, ByVal heatOn As Boolean, ByVal coolOn As Boolean)
        heat.Visible = heatOn
        cool.Visible = coolOn
        heat.Dock = If(coolOn, DockStyle.Top, DockStyle.Fill)
        heat.Height = heat.Rows.Sum(Function(r) r.Height) + heat.Height - heat.ClientSize.Height
        heat.SendToBack()
    End Sub

    ''' <summary>
    ''' Refills every grid of the tab pages shown with the current values in their current units.
    ''' </summary>
    Public Overrides Sub UpdateResults()
        If tabPotResults.TabPages.Contains(tpgHoldup) Then
            UpdateHoldupGrid()
            UpdateHldCompositionGrid()
        End If
        If tabPotResults.TabPages.Contains(tpgMain) Then
            UpdateVarGrid(grdConditions)
            UpdateObjectGrid(grdHoldupSummary)
        End If
        For Each grid As ResultsGrid In New ResultsGrid() {grdSummary, grdJacketHeat, grdJacketCool, grdCoilsHeat, grdCoilsCool, grdExtHXHeat, grdExtHXCool}
            UpdateVarGrid(grid)
        Next
    End Sub

    ''' <summary>
    ''' The shortcut pot model shows the Main page (conditions and holdup summary, cmbBasis), any
    ''' other model the Holdup page (cmbHldCompositionBasis), as SaveVarForColumns chooses; a
    ''' device page shows only when its device heats or cools.
    ''' </summary>
    Private Sub RemoveTabPages()
        Dim ht As Object = ControlContext.Pot.HeatTransfer
        If ControlContext.configuration.value = "Pot" And ControlContext.Pot.ModelDetail.value = "Shortcut" Then
            tabPotResults.TabPages.Remove(tpgHoldup)
            If Utilities.IsMono Then tabPotResults.SelectedIndex = -1 : tabPotResults.SelectedIndex = 0
        Else
            tabPotResults.TabPages.Remove(tpgMain)
        End If
        If Not (CBool(ht.JacketHeating.value) Or CBool(ht.JacketCooling.value)) Then tabPotResults.TabPages.Remove(tpgJacket)
        If Not (CBool(ht.CoilsHeating.value) Or CBool(ht.CoilsCooling.value)) Then tabPotResults.TabPages.Remove(tpgCoils)
        If Not (CBool(ht.ExtHXHeating.value) Or CBool(ht.ExtHXCooling.value)) Then tabPotResults.TabPages.Remove(tpgExtHX)
    End Sub

    Private Sub RestoreRemovedTabPages()
        If mAllTabPages Is Nothing Then
            ReDim mAllTabPages(tabPotResults.TabPages.Count - 1)
            CType(tabPotResults.TabPages, ICollection).CopyTo(mAllTabPages, 0)
        End If
        For i As Integer = 0 To mAllTabPages.Length - 1
            If Not tabPotResults.TabPages.Contains(mAllTabPages(i)) Then tabPotResults.TabPages.Insert(i, mAllTabPages(i))
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds grdHoldup (name, value, units; row n is HoldupRows or HoldupRowsLLV n, as
    ''' UpdateHoldupUnits reads it) and fills it with the current values in their current units.
    ''' </summary>
    Private Sub UpdateHoldupGrid()
        Dim labels() As String
        Dim vois() As String
        If mValidPhases = "Vapor-Liquid-Liquid" Or mValidPhases = "Vapor-Liquid-FreeWater" Then
            labels = New String() {"Liquid level", "Liquid 2 level", "Total mole holdup", "Total mass holdup", "Liquid volume", "Liquid fraction", "Vapor mole flow", "Vapor mass flow"}
            vois = New String() {"Pot.Level", "Pot.Level_L2", "Pot.M", "Pot.Mm", "Pot.Vl", "Pot.beta", "Pot.Fv_out", "Pot.Fmv_out"}
        Else
            labels = New String() {"Liquid level", "Total mole holdup", "Total mass holdup", "Liquid volume", "Vapor mole flow", "Vapor mass flow"}
            vois = New String() {"Pot.Level", "Pot.M", "Pot.Mm", "Pot.Vl", "Pot.Fv_out", "Pot.Fmv_out"}
        End If
        BuildVarGrid(grdHoldup, labels, vois, HoldupUnits, AddressOf UpdateHoldupUnits)
        UpdateVarGrid(grdHoldup)
    End Sub

    Private Sub UpdateHldCompositionGrid()
        UpdateObjectGrid(grdHldComposition)
    End Sub

    ''' <summary>
    ''' Heat transfer summary: the rows UpdateSummaryUnits reads (rows 1 to 6).
    ''' </summary>
    Private Sub InitialiseSummaryGrid()
        BuildVarGrid(grdSummary, _
            New String() {"Pot temperature", "Jacket duty", "Coils duty", "External exchanger duty", "Heat loss to environment", "Net duty"}, _
            New String() {"Pot.T", "Pot.HeatTransfer.QJacket", "Pot.HeatTransfer.QCoils", "Pot.HeatTransfer.QExtHX", "Pot.HeatTransfer.QEnv", "Pot.HeatTransfer.QNet"}, _
            SummaryUnits, AddressOf UpdateSummaryUnits)
    End Sub

    ''' <summary>
    ''' Grid of one value per row: row 0 the headers, then name, value and units columns. The value
    ''' cell's Tag holds the variable path relative to the block, as on the coils grids.
    ''' </summary>
    Private Sub BuildVarGrid(ByVal grid As ResultsGrid, ByVal labels() As String, ByVal vois() As String, ByVal units As ComboBox, ByVal uu As CellUnitsResultsGrid.UpdateUnits)
        Dim path As String = ControlContext.GetPath
        grid.Redim(0, 0)
        grid.Redim(labels.Length + 1, 3)
        grid.FixedRows = 1
        grid.FixedColumns = 1
        grid(0, 0) = New CellColTLHeaderResultsGrid
        Dim valueHeader As New CellColHeaderResultsGrid("Value")
        valueHeader.CBText = ""
        grid(0, 1) = valueHeader
        Dim unitsHeader As New CellColHeaderResultsGrid("Units")
        unitsHeader.IsSelectable = False
        grid(0, 2) = unitsHeader
        For i As Integer = 0 To labels.Length - 1
            Dim fullPath As String = path & "." & vois(i)
            valueHeader.CBText &= fullPath & vbCrLf
            Dim rowHeader As New CellRowHeaderResultsGrid(labels(i))
            rowHeader.CBText = fullPath
            grid(i + 1, 0) = rowHeader
            Dim cell As New CellDataResultsGrid("")
            cell.CBText = fullPath
            cell.Tag = vois(i)
            grid(i + 1, 1) = cell
            Dim unitsCell As New CellUnitsResultsGrid("")
            unitsCell.Units = units
            unitsCell.Tag = vois(i)
            unitsCell.UUDelegate = uu
            grid(i + 1, 2) = unitsCell
        Next
        If Not grid.Controls.Contains(units) Then grid.Controls.Add(units)
    End Sub

    ''' <summary>
    ''' Fills the value and units cells of a grid whose value cells carry their variable path in
    ''' Tag (the holdup, conditions, summary, jacket, coils and exchanger grids).
    ''' </summary>
    Private Sub UpdateVarGrid(ByVal grid As ResultsGrid)
        If grid.ColumnsCount < 3 Then Exit Sub
        For row As Integer = 1 To grid.RowsCount - 1
            If Not TypeOf grid(row, 1) Is CellDataResultsGrid OrElse grid(row, 1).Tag Is Nothing Then Continue For
            Dim var As Object = ControlContext.resolve(CStr(grid(row, 1).Tag))
            If var Is Nothing Then Continue For
            grid(row, 1).Value = Utilities.FormatValue(CType(var.value("CurrentUnits"), Double))
            grid(row, 2).Value = var.units("CurrentUnits")
        Next
        Utilities.ResizeGrid(grid)
    End Sub

    ''' <summary>
    ''' Fills the data cells of the holdup summary and holdup composition grids from the variables
    ''' they hold (ACMObject); their units cells show those variables' current units.
    ''' </summary>
    Private Sub UpdateObjectGrid(ByVal grid As ResultsGrid)
        If grid.RowsCount = 0 Then Exit Sub
        For row As Integer = 1 To grid.RowsCount - 1
            For col As Integer = UnitsColumn To grid.ColumnsCount - 1
                Dim cell As Object = grid(row, col)
                If TypeOf cell Is CellUnitsResultsGrid OrElse TypeOf cell Is CellDataResultsGrid Then
                    If cell.ACMObject Is Nothing Then Continue For
                    If col = UnitsColumn Then
                        cell.Value = cell.ACMObject.units("CurrentUnits")
                    Else
                        cell.Value = Utilities.FormatValue(CType(cell.ACMObject.value("CurrentUnits"), Double))
                    End If
                End If
            Next
        Next
        Utilities.ResizeGrid(grid)
    End Sub

#Region " Units, basis and grid clicks "

    ''' <summary>
    ''' The grid whose units cell is clicked next: set on the mouse press, before the cell's click
    ''' runs UpdateCoilsUnits, UpdateExtHXUnits or UpdateJacketUnits, which read it.
    ''' </summary>
    Private Sub DeviceGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles grdCoilsHeat.MouseDown, grdCoilsCool.MouseDown, grdExtHXHeat.MouseDown, grdExtHXCool.MouseDown, grdJacketHeat.MouseDown, grdJacketCool.MouseDown
        If sender Is grdCoilsHeat Or sender Is grdCoilsCool Then CoilsGrid = sender
        If sender Is grdExtHXHeat Or sender Is grdExtHXCool Then ExtHXGrid = sender
        If sender Is grdJacketHeat Or sender Is grdJacketCool Then JacketGrid = sender
    End Sub

    ''' <summary>
    ''' A unit picked for one row: each of these combos holds that row's variable path in Tag. The
    ''' unit is stored on the variable and the values are shown again in it.
    ''' </summary>
    Private Sub VarUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CoilsCoolUnits.SelectedValueChanged, CoilsHeatUnits.SelectedValueChanged, ConditionsUnits.SelectedValueChanged, ExtHXCoolUnits.SelectedValueChanged, ExtHXHeatUnits.SelectedValueChanged, JacketCoolUnits.SelectedValueChanged, JacketHeatUnits.SelectedValueChanged, SummaryUnits.SelectedValueChanged
        Dim combo As ComboBox = sender
        If isNavigating Or isInitialising Then Return
        combo.Visible = False
        If combo.Tag Is Nothing Then Return
        ControlContext.resolve(CStr(combo.Tag)).units = combo.SelectedItem
        UpdateResults()
    End Sub

    ''' <summary>
    ''' As HldCompositionUnits: row 1 sets the total holdups' unit, row 2 every component holdup's.
    ''' </summary>
    Private Sub HoldupSummaryUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HoldupSummaryUnits.SelectedValueChanged
        Dim lastRow As Integer
        If isInitialising Or isNavigating Then Return
        Select Case grdHoldupSummary.FocusCellPosition.Row
            Case 1 : lastRow = 1
            Case 2 : lastRow = 2 + ControlContext.ComponentList.components.count
            Case Else : Return
        End Select
        For row As Integer = grdHoldupSummary.FocusCellPosition.Row To lastRow
            For col As Integer = TotalColumn To grdHoldupSummary.Columns.Count - 1
                Dim cell As CellDataResultsGrid = TryCast(grdHoldupSummary(row, col), CellDataResultsGrid)
                If cell IsNot Nothing AndAlso cell.ACMObject IsNot Nothing Then cell.ACMObject.units = HoldupSummaryUnits.SelectedItem
            Next
        Next
        HoldupSummaryUnits.Visible = False
        UpdateResults()
    End Sub

    Private Sub Units_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles ConditionsUnits.Leave, HoldupSummaryUnits.Leave
        CType(sender, ComboBox).Visible = False
    End Sub

    ''' <summary>
    ''' As cmbHldCompositionBasis for the Main page: the basis is stored and the holdup summary is
    ''' built again on it.
    ''' </summary>
    Private Sub cmbBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBasis.SelectedValueChanged
        If isInitialising Then Return
        ControlContext.Resolve("ResultsBasis").Value = cmbBasis.SelectedItem
        InitialiseHoldupSummaryGrid()
        CreateSummaryTableColumns()
        UpdateObjectGrid(grdHoldupSummary)
    End Sub

    ''' <summary>
    ''' A click anywhere but on a units cell closes the grid's units combo, as on grdHoldup.
    ''' </summary>
    Private Sub Grid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles grdCoilsCool.Click, grdCoilsHeat.Click, grdExtHXCool.Click, grdExtHXHeat.Click, grdHoldupSummary.Click, grdJacketCool.Click, grdJacketHeat.Click, grdSummary.Click
        Dim grid As ResultsGrid = sender
        If TypeOf grid.MouseCell Is CellUnitsResultsGrid Then Return
        For Each combo As ComboBox In grid.Controls.OfType(Of ComboBox)()
            combo.Visible = False
        Next
    End Sub

#End Region

End Class
