Imports System.Reflection
Imports BatchSep

' Results pages, per-row units and basis, copying a results grid, plots and reporting.
' Values are put into the block's result variables in base units, as a run leaves them, then the
' host's results event is raised; the pages' own code reads and converts them.
Public Class ResultsTests

    ''' <summary>The host's results notification (a block's user event), then the message loop.</summary>
    Private Shared Sub Update(ByVal s As Session)
        ' Pages show the block's values only after handling this user event, so each test writes
        ' its result variables first and then calls this. Pump lets the handlers, and any work
        ' they post, run before the grids are read.
        s.Host.Simulation.RaiseUserEvent("BSUpdateResults")
        s.Pump()
    End Sub

    ''' <summary>
    ''' Reads a cell through CDbl, so a cell holding non-numeric text fails the cast. A row index of
    ''' -1 from RowOf is passed to the grid unchanged.
    ''' </summary>
    Private Shared Function Num(ByVal g As SourceGrid2.Grid, ByVal r As Integer, ByVal c As Integer) As Double
        Return CDbl(g(r, c).Value)
    End Function

    ''' <summary>A left click on a cell as the mouse gives it (down, up, click).</summary>
    Private Shared Sub ClickCell(ByVal s As Session, ByVal g As SourceGrid2.Grid, ByVal r As Integer, ByVal c As Integer)
        ' The point lies two pixels inside the cell's top-left corner, so the hit falls in the
        ' wanted cell and not on a border. The event is one left click with no wheel delta.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, g.Columns(c).Left + 2, g.Rows(r).Top + 2, 0)
        ' OnMouseDown, OnMouseUp and OnClick are protected members of Control, so they are found
        ' by reflection on Control and invoked on the grid. Invocation reaches the grid's
        ' overrides, and the order matches a real click. OnClick takes plain EventArgs rather than
        ' the mouse arguments.
        For Each m As String In {"OnMouseDown", "OnMouseUp", "OnClick"}
            GetType(Control).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, New Object() {If(m = "OnClick", EventArgs.Empty, e)})
        Next
        ' Pump runs what the click posted, such as showing the units combo that PickUnit then
        ' looks for.
        s.Pump()
    End Sub

    ''' <summary>Clicks a units cell, then picks a unit in the combo the page shows over it.</summary>
    Private Shared Sub PickUnit(ByVal s As Session, ByVal g As SourceGrid2.Grid, ByVal r As Integer, ByVal c As Integer, ByVal unit As String)
        ClickCell(s, g, r, c)
        ' Single demands exactly one visible combo on the grid and throws on none or several, so
        ' this works only on rows that have units.
        Dim combo As ComboBox = g.Controls.OfType(Of ComboBox)().Single(Function(x) x.Visible)
        ' Setting SelectedItem raises the combo's selection change as a user pick would. Pump then
        ' lets the page convert the row and store the unit on the block variable.
        combo.SelectedItem = unit
        s.Pump()
    End Sub

    <Fact>
    Public Sub ChargeStreamResultsShowEachStreamInItsRowUnits()
        ' The setup callback fills the block before the page exists. Two charge stream names give
        ' the grid one value column per stream.
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.ChargeStreams.Value = New String() {"S1", "S2"}
                               End Sub)
            Dim b As Object = s.Block
            b.Charge("S1").T.Value = 50.0
            b.Charge("S2").P.Value = 2.0
            b.MCumCharge("S2").Value = 7.5
            Dim page = CType(s.Open("Charge Stream Results"), ctlChargeStreamResults)
            Update(s)
            Dim g = page.grdChargeStreamResults
            ' Column 0 holds row labels, column 1 the units, and columns 2 and 3 the streams S1
            ' and S2. As the asserts read them, row 4 is temperature, row 5 pressure and row 7 the
            ' cumulative charge.
            Assert.Equal("S1", g(0, 2).Value)
            Assert.Equal(50.0, Num(g, 4, 2), 6)
            Assert.Equal(2.0, Num(g, 5, 3), 6)
            Assert.Equal(7.5, Num(g, 7, 3), 6)
            ' Vapour fraction has no units cell: a click there shows no combo.
            ClickCell(s, g, 6, 1)
            Assert.False(g.Controls.OfType(Of ComboBox)().Any(Function(x) x.Visible))
            ' The unit belongs to the row, not the cell: picking K for the temperature row turns
            ' S1's 50 into 50 + 273.15 = 323.15, and also sets S2's temperature variable to K.
            PickUnit(s, g, 4, 1, "K")
            Assert.Equal("K", g(4, 1).Value)
            Assert.Equal(323.15, Num(g, 4, 2), 6)
            Assert.Equal("K", b.Charge("S2").T.Units)
        End Using
    End Sub

    ''' <summary>The row whose header (column 0) shows this text.</summary>
    Private Shared Function RowOf(ByVal g As SourceGrid2.Grid, ByVal text As String) As Integer
        ' Scans column 0 from the top and returns the first match. Object.Equals copes with empty
        ' header cells. The result -1 means no such row, which tests use to show that a row was
        ' dropped.
        For r As Integer = 0 To g.RowsCount - 1
            If Object.Equals(g(r, 0).Value, text) Then Return r
        Next
        Return -1
    End Function

    <Fact>
    Public Sub CondenserResultsShowMainAndCoolingAndFollowUnitsAndBasis()
        Using s As New Session()
            Dim b As Object = s.Block
            ' Flout and Fmlout hold the outlet liquid flow in molar and in mass terms. The cooling
            ' grid shows one or the other by the results basis.
            b.Condenser.Tin.Value = 80.0
            b.Condenser.P_calc.Value = 1.2
            b.Condenser.Flout.Value = 3.0
            b.Condenser.Fmlout.Value = 54.0
            Dim page = CType(s.Open("Condenser Results"), ctlCondenserResults)
            Update(s)
            Dim g = page.grdMain
            ' Here the rows are variables: column 1 holds the value and column 2 the units, unlike
            ' the charge grid.
            Assert.Equal(80.0, Num(g, RowOf(g, "Inlet temperature"), 1), 6)
            Assert.Equal(1.2, Num(g, RowOf(g, "Outlet pressure"), 1), 6)
            ' The vapour fraction row has no units: a click there shows no combo.
            ClickCell(s, g, RowOf(g, "Outlet vapor fraction"), 2)
            Assert.False(g.Controls.OfType(Of ComboBox)().Any(Function(x) x.Visible))
            ' 80 in the base unit reads 80 + 273.15 = 353.15 in K, and the choice is written to
            ' the condenser variable's Units.
            PickUnit(s, g, RowOf(g, "Inlet temperature"), 2, "K")
            Assert.Equal(353.15, Num(g, RowOf(g, "Inlet temperature"), 1), 6)
            Assert.Equal("K", b.Condenser.Tin.Units)
            page.tabCondenserResults.SelectedTab = page.tpgCooling
            s.Pump()
            Dim c = page.grdCooling
            Assert.Equal(3.0, Num(c, RowOf(c, "Liquid flow rate"), 1), 6)
            ' Choosing Mass writes the block's ResultsBasis, which the composition basis combo
            ' also follows. The flow row then switches from Flout (3) to Fmlout (54).
            page.cboCoolBasis.SelectedItem = "Mass"
            s.Pump()
            Assert.Equal("Mass", b.ResultsBasis.Value)
            Assert.Equal(54.0, Num(c, RowOf(c, "Liquid flow rate"), 1), 6)
            Assert.Equal("Mass", page.cboCompBasis.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub SecondCondenserResultsShowOnlyWithASecondCondenser()
        Using s As New Session()
            Dim b As Object = s.Block
            ' Values are set beforehand, but with the default condenser type the page builds no
            ' rows at all.
            b.Condenser2(1).Tin.Value = 40.0
            b.Condenser2(1).P_calc.Value = 0.9
            Dim page = CType(s.Open("Second Condenser Results"), ctlCondenser2Results)
            ' No second condenser: nothing is built.
            Assert.Equal(0, page.grdMain.RowsCount)
            ' After the type changes, opening another page and then this one makes the page
            ' rebuild. The reference taken before is read afterwards, so the reopen refills that
            ' same control.
            b.Condenser.CondenserType.Value = "Partial, with 2nd condenser"
            s.Open("Condenser Results")
            s.Open("Second Condenser Results")
            Update(s)
            Dim g = page.grdMain
            Assert.Equal(40.0, Num(g, RowOf(g, "Inlet temperature"), 1), 6)
            Assert.Equal(0.9, Num(g, RowOf(g, "Outlet pressure"), 1), 6)
            ' 0.9 in the base pressure unit shows as 0.9 × 100 = 90 in kPa.
            PickUnit(s, g, RowOf(g, "Outlet pressure"), 2, "kPa")
            Assert.Equal(90.0, Num(g, RowOf(g, "Outlet pressure"), 1), 6)
        End Using
    End Sub

    <Fact>
    Public Sub RefluxResultsFollowTheResultsBasis()
        Using s As New Session()
            Dim b As Object = s.Block
            b.Reflux(1).F.Value = 10.0
            b.Reflux(1).Fm.Value = 180.0
            b.Split.RefluxRatioC.Value = 2.5
            Dim page = CType(s.Open("Reflux Results"), ctlRefluxResults)
            Update(s)
            Dim g = page.grdReflux
            Assert.Equal(10.0, Num(g, RowOf(g, "Reflux flow rate"), 1), 6)
            Assert.Equal(2.5, Num(g, RowOf(g, "Reflux ratio"), 1), 6)
            ' The reflux ratio row has no units, so clicking its units cell must not bring up a
            ' combo.
            ClickCell(s, g, RowOf(g, "Reflux ratio"), 2)
            Assert.False(g.Controls.OfType(Of ComboBox)().Any(Function(x) x.Visible))
            ' Mass here also moves the holdup tab's basis through the shared ResultsBasis. The
            ' flow row then shows Fm (180) with kg/hr units.
            page.cboRefluxBasis.SelectedItem = "Mass"
            s.Pump()
            Assert.Equal("Mass", b.ResultsBasis.Value)
            Assert.Equal("Mass", page.cboHoldupBasis.SelectedItem)
            Assert.Equal(180.0, Num(g, RowOf(g, "Reflux flow rate"), 1), 6)
            Assert.Equal("kg/hr", g(RowOf(g, "Reflux flow rate"), 2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub DistillateResultsShowFlowInTheChosenBasisAndUnits()
        Using s As New Session()
            Dim b As Object = s.Block
            ' F is the molar and Fm the mass distillate flow. Which one the main grid shows
            ' depends on the basis combo.
            b.LiqDist(1).F.Value = 3.0
            b.LiqDist(1).Fm.Value = 54.0
            Dim page = CType(s.Open("Distillate Results"), ctlDistillateResults)
            Update(s)
            Dim g = page.grdMain
            Assert.Equal(3.0, Num(g, RowOf(g, "Liquid flow rate"), 1), 6)
            page.cboMainBasis.SelectedItem = "Mass"
            s.Pump()
            Assert.Equal("Mass", b.ResultsBasis.Value)
            Assert.Equal(54.0, Num(g, RowOf(g, "Liquid flow rate"), 1), 6)
            ' 54 kg/hr divided by 3600 gives 0.015 kg/s, compared to 9 decimals. The unit is
            ' written to Fm, the variable the mass basis shows.
            PickUnit(s, g, RowOf(g, "Liquid flow rate"), 2, "kg/s")
            Assert.Equal(0.015, Num(g, RowOf(g, "Liquid flow rate"), 1), 9)
            Assert.Equal("kg/s", b.LiqDist(1).Fm.Units)
        End Using
    End Sub

    <Fact>
    Public Sub HoldupSummaryShowsTotalAndPotHoldupsInTheChosenBasis()
        Using s As New Session()
            Dim b As Object = s.Block
            ' Molar totals (MTotal, Pot.Ml) and mass ones (MmTotal, Pot.Mml, Pot.Mmlc) are all
            ' filled so the basis switch can be checked. Row 1 is the total holdup, column 2 the
            ' whole column and column 3 the pot; row 3 reads the pot's WATER holdup.
            b.MTotal.Value = 5.0
            b.Pot.Ml.Value = 4.0
            b.MmTotal.Value = 120.0
            b.Pot.Mml.Value = 100.0
            b.Pot.Mmlc("WATER").Value = 60.0
            Dim page = CType(s.Open("Holdup Summary Results"), HoldupSummaryResults)
            Update(s)
            Dim g = page.grdColumn
            Assert.Equal(5.0, Num(g, 1, 2), 6)
            Assert.Equal(4.0, Num(g, 1, 3), 6)
            page.cmbColumnBasis.SelectedItem = "Mass"
            s.Pump()
            Assert.Equal("Mass", b.ResultsBasis.Value)
            Assert.Equal(120.0, Num(g, 1, 2), 6)
            Assert.Equal(100.0, Num(g, 1, 3), 6)
            Assert.Equal(60.0, Num(g, 3, 3), 6)
            ' The column's tray/packing columns go with a switch to a pot.
            Dim headers = Function() Enumerable.Range(0, g.ColumnsCount).Select(Function(c) CStr(g(0, c).Value)).ToArray()
            ' headers re-reads row 0 on each call, so after the configuration change it sees the
            ' rebuilt columns.
            Assert.Contains("Tray/Pack Liq.", headers())
            ' Picking the tank-with-overhead-condenser layout on the Configuration page, then
            ' reopening the summary, rebuilds the summary's columns.
            CType(s.Open("Configuration"), ctlSetup).rbTankOverheadCondenser.PerformClick()
            s.Pump()
            s.Open("Holdup Summary Results")
            Assert.DoesNotContain("Tray/Pack Liq.", headers())
            Assert.DoesNotContain("Tray/Pack Vap.", headers())
        End Using
    End Sub

    <Fact>
    Public Sub ControllerResultsShowSetPointProcessValueAndOutput()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim page = CType(s.Open("Controller Results"), ctlControllerResults)
            ' No controllers: an empty grid.
            Assert.Equal(0, page.grdControllerResults.RowsCount)
            b.UserControllers.Value = New String() {"TC1", "PC1"}
            b.Cont("TC1").SP.Value = 50.0
            b.Cont("TC1").PV.Value = 48.0
            b.Cont("PC1").OP.Value = 0.3
            ' Opening another page and coming back rebuilds the grid from the new UserControllers
            ' list.
            s.Open("Reporting")
            s.Open("Controller Results")
            Update(s)
            Dim g = page.grdControllerResults
            ' Row 0 is the header and the controllers follow in list order. SP is column 1, PV
            ' column 2 and OP column 4, so PC1's output of 0.3 sits in row 2, column 4.
            Assert.Equal("TC1", g(1, 0).Value)
            Assert.Equal(50.0, Num(g, 1, 1), 6)
            Assert.Equal(48.0, Num(g, 1, 2), 6)
            Assert.Equal(0.3, Num(g, 2, 4), 6)
        End Using
    End Sub

    <Fact>
    Public Sub OperatingStepResultsListActiveStepsWithEndTimesAndThresholds()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   ' Three steps get indices 1 to 3 and the elapsed-time end
                                   ' condition.
                                   b.OpSteps.Value = New String() {"Heat", "Boil", "Off"}
                                   Dim i As Integer = 1
                                   For Each st As String In {"Heat", "Boil", "Off"}
                                       ' One change that is valid in any setup, so each step page validates its step.
                                       b.OpStep(st).Vars.Value = New Integer() {1}
                                       b.OpStep(st).Change(1).Loc.Value = "Pot"
                                       b.OpStep(st).Change(1).Change.Value = "Heat transfer coefficient"
                                       ' Off is the only inactive step, so it should get no
                                       ' results row.
                                       b.OpStep(st).Active.Value = (st <> "Off")
                                       b.OpStep(st).Index.Value = i
                                       b.OpStep(st).EndCondition.Value = "Elapsed time"
                                       i += 1
                                   Next
                                   ' Heat ends at 1.5 and Boil runs 0.5 after it, while the
                                   ' current time of 1.7 falls inside Boil.
                                   b.OpStep("Heat").EndTime.Value = 1.5
                                   b.OpStep("Boil").Duration.Value = 0.5
                                   b.CurrentTime.Value = 1.7
                               End Sub)
            Dim b As Object = s.Block
            Dim page = CType(s.Open("Operating Step Results"), ctlOperatingStepsResults)
            Update(s)
            Dim g = page.grdOperatingStepResults
            ' The inactive step gets no row.
            Assert.Equal(3, g.RowsCount)
            ' The header plus the two active steps make three rows. Column 1 is the end time and
            ' column 2 its units.
            Assert.Equal("Heat", g(1, 0).Value)
            Assert.Equal(1.5, Num(g, 1, 1), 6)
            ' The running step: threshold is the previous end plus its duration, then the time now.
            Assert.Equal(2.0, Num(g, 2, 3), 6)
            Assert.Equal(1.7, Num(g, 2, 4), 6)
            ' 1.5 in the base time unit shows as 1.5 × 60 = 90 in minutes, and the unit is stored
            ' on Heat's EndTime.
            PickUnit(s, g, 1, 2, "min")
            Assert.Equal(90.0, Num(g, 1, 1), 6)
            Assert.Equal("min", b.OpStep("Heat").EndTime.Units)
        End Using
    End Sub

    <Fact>
    Public Sub MultipleBatchesResultsShowTheBatchReachedAgainstItsBound()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.NumberOfBatches.Value = 4
                                   b.MaxNumberOfBatches.Value = 9
                               End Sub)
            Dim b As Object = s.Block
            Dim page = CType(s.Open("Multiple Batches Results"), ctlMultipleBatchesResults)
            ' The batch number changes after the page opens, and the batch-end user event is
            ' raised to make the page show it.
            b.BatchNumber.Value = 2
            s.Host.Simulation.RaiseUserEvent("BSBatchEnd")
            s.Pump()
            Dim g = page.grdMultipleBatchesResults
            Assert.Equal(2, CInt(g(RowOf(g, "Batch number"), 1).Value))
            Assert.Equal("Fixed number of batches", g(RowOf(g, "End condition"), 1).Value)
            Assert.Equal(4, CInt(g(RowOf(g, "Number of batches"), 1).Value))
            ' Batches that end on a holdup change are bound by the maximum number instead.
            Dim m = CType(s.Open("Operating Steps"), ctlOpStepManager)
            m.tabNodeManager.SelectedTab = m.tpgMultipleBatches
            s.Pump()
            ' The end condition is changed on the Operating Steps manager's Multiple Batches tab.
            ' Reopening the results page rebuilds its rows, replacing the fixed count row with the
            ' maximum row.
            m.cmbEndCondition.SelectedItem = "Molar holdup changes"
            s.Pump()
            s.Open("Multiple Batches Results")
            Assert.Equal("Molar holdup changes", g(RowOf(g, "End condition"), 1).Value)
            Assert.Equal(-1, RowOf(g, "Number of batches"))
            Assert.Equal(9, CInt(g(RowOf(g, "Maximum number of batches"), 1).Value))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    Private Shared Function LastCall(ByVal s As Session) As String
        ' The host records each call it receives. Its string form shows the method and its
        ' arguments, which the plot tests compare as text.
        Return s.Host.Calls.Last().ToString()
    End Function

    <Fact>
    Public Sub PlotButtonsCreateThePotPlotsThenReopenThem()
        Using s As New Session()
            Dim page = CType(s.Open("Plots"), ctlPlotManager)
            ' No Pump after these clicks: a pot plot button opens no dialog, and the call has
            ' reached the host by the next line.
            page.btnTemperature.PerformClick()
            Assert.Contains("Create2DPlot(PotTemperature, Pot Temperature, B1.Pot.T, Temperature ($UOM))", s.Host.Calls.Select(Function(c) c.ToString()))
            page.btnPressure.PerformClick()
            Assert.Contains("Create2DPlot(PotPressure, Pot Pressure, B1.Pot.P, Pressure ($UOM))", s.Host.Calls.Select(Function(c) c.ToString()))
            ' A plot that exists already is reopened, not made twice.
            page.btnTemperature.PerformClick()
            ' The second click finds PotTemperature already made and launches its form, so the
            ' last call is LaunchFormView rather than a new Create2DPlot.
            Assert.Equal("LaunchFormView(PotTemperature)", LastCall(s))
            page.btnTProfile.PerformClick()
            ' The temperature profile button uses the host's profile plot call instead of
            ' Create2DPlot.
            Assert.StartsWith("Create2DProfilePlot(", LastCall(s))
        End Using
    End Sub

    <Fact>
    Public Sub CompositionDialogChoosesPhaseBasisAndComponentsOfThePlot()
        Using s As New Session()
            Dim page = CType(s.Open("Plots"), ctlPlotManager)
            ' Answer fills the modal dialog when it opens: vapour phase, mass basis, and item 1 of
            ' the component list unchecked. This leaves WATER and ETHANOL in the plot.
            s.Answer = Sub(f)
                           Dim d = CType(f, dlgPlotComposition)
                           d.cmbPhase.SelectedItem = "Vapor"
                           d.cmbBasis.SelectedItem = "Mass"
                           d.clbComponents.SetItemChecked(1, False)
                           d.btnOK.PerformClick()
                       End Sub
            page.btnComposition.PerformClick()
            s.Pump()
            ' The plot name joins kind, basis and phase (Composition_Mass_Vapor). The checked
            ' components supply the ym variables and the axis labels.
            Assert.Equal("Create2DPlot(Composition_Mass_Vapor, Pot Mass Fractions (Vapor), B1.Pot.ym(""WATER""),B1.Pot.ym(""ETHANOL""), WATER ($UOM),ETHANOL ($UOM), , , , )", LastCall(s))
            ' Cancel makes no plot.
            Dim count As Integer = s.Host.Calls.Count
            ' The whole call count is compared, so any host call at all on cancel would fail the
            ' check, not just a plot creation.
            s.Answer = Sub(f) CType(f, dlgPlotComposition).btnCancel.PerformClick()
            page.btnHoldup.PerformClick()
            s.Pump()
            Assert.Equal(count, s.Host.Calls.Count)
            ' The holdup dialog offers volume; the choices made before are kept.
            s.Answer = Sub(f)
                           Dim d = CType(f, dlgPlotComposition)
                           ' The holdup dialog opens with the phase chosen in the composition
                           ' dialog, Vapor.
                           Assert.Equal("Vapor", d.cmbPhase.SelectedItem)
                           d.cmbPhase.SelectedItem = "Liquid"
                           d.cmbBasis.SelectedItem = "Volume"
                           d.btnOK.PerformClick()
                       End Sub
            page.btnHoldup.PerformClick()
            s.Pump()
            ' Liquid with Volume gives the name Holdup_Volume_Liquid and the pot's Vl as the
            ' plotted variable.
            Assert.Contains(s.Host.Calls, Function(c) c.ToString().StartsWith("Create2DPlot(Holdup_Volume_Liquid, Pot Liquid Volume, B1.Pot.Vl, "))
        End Using
    End Sub

    <Fact>
    Public Sub CustomPlotsAreMadeViewedAndDeleted()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim page = CType(s.Open("Plots"), ctlPlotManager)
            Dim refused As String = Nothing
            ' The dialog stays open after the refused name. The same handler therefore reads the
            ' message, enters a valid name and presses OK again.
            s.Answer = Sub(f)
                           Dim d = CType(f, dlgCustomPlot)
                           d.txtName.Text = "1 bad"
                           d.btnOK.PerformClick()
                           ' "1 bad" is refused, and the reason appears in rtbMessage.
                           refused = d.rtbMessage.Text
                           d.txtName.Text = "Temps"
                           d.btnOK.PerformClick()
                       End Sub
            page.btnNew.PerformClick()
            s.Pump()
            Assert.False(String.IsNullOrEmpty(refused))
            Assert.Equal("Create2DPlot(Temps)", LastCall(s))
            ' The block keeps custom plot names in CustomPlotNames. With one plot it holds just
            ' that name, and the grid gets one row with View enabled.
            Assert.Equal("Temps", b.CustomPlotNames.Value)
            Assert.Equal(1, page.grdCustomPlot.Rows.Count)
            Assert.True(page.btnView.Enabled)
            ' View acts on the active row, so row 0 is made active first.
            page.grdCustomPlot.ActiveRow = page.grdCustomPlot.Rows(0)
            page.btnView.PerformClick()
            Assert.Equal("LaunchFormView(Temps)", LastCall(s))
            ' Not confirmed: the plot stays.
            page.btnDelete.PerformClick()
            s.Pump()
            Assert.Contains("Do you wish to delete the selected plots?", s.Messages)
            Assert.Equal("Temps", b.CustomPlotNames.Value)
            ' Yes answers the confirmation message. The first delete ran with it unset, so that
            ' one was declined.
            s.Yes = True
            page.btnDelete.PerformClick()
            s.Pump()
            Assert.Contains("DeleteForm(Temps)", s.Host.Calls.Select(Function(c) c.ToString()))
            ' After deletion the name list is the empty string, the grid is empty and Delete is
            ' disabled.
            Assert.Equal("", b.CustomPlotNames.Value)
            Assert.Equal(0, page.grdCustomPlot.Rows.Count)
            Assert.False(page.btnDelete.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ReportingSwitchesTransportPropertiesWhichTheProfilePageReports()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim page = CType(s.Open("Reporting"), ctlReporting)
            ' The check box writes CalcProps at once on each change, both on and off.
            page.chkCalcProps.Checked = True
            s.Pump()
            Assert.True(CBool(b.CalcProps.Value))
            page.chkCalcProps.Checked = False
            s.Pump()
            Assert.False(CBool(b.CalcProps.Value))
            Dim profile = CType(s.Open("Profile Results"), ctlProfileResults)
            ' With CalcProps left off, the profile page sets this error text on pnlDummy through
            ' ErrProvider.
            Assert.Equal("Calculation of transport properties disabled on Reporting form, Contents tab", profile.ErrProvider.GetError(profile.pnlDummy))
        End Using
    End Sub

    ''' <summary>Chooses an item of a results grid's own context menu (Select All, Copy).</summary>
    Private Shared Sub MenuCommand(ByVal g As SourceGrid2.Grid, ByVal item As String)
        ' mSelect and mCopy are non-public properties found on the grid's runtime type, each
        ' holding a context MenuItem. PerformClick runs the item as the menu would.
        CType(g.GetType().GetProperty(item, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g), MenuItem).PerformClick()
    End Sub

    <Fact>
    Public Sub ResultsGridIsSelectedAndCopiedAsText()
        Using s As New Session()
            Dim b As Object = s.Block
            ' Two controllers with SP and PV set give a header row and two data rows.
            b.UserControllers.Value = New String() {"TC1", "PC1"}
            b.Cont("TC1").SP.Value = 50.0
            b.Cont("TC1").PV.Value = 48.0
            b.Cont("PC1").SP.Value = 2.0
            b.Cont("PC1").PV.Value = 1.5
            Dim page = CType(s.Open("Controller Results"), ctlControllerResults)
            Update(s)
            Dim g = page.grdControllerResults
            MenuCommand(g, "mSelect")
            ' Select All selects every cell, 18 across the header and both controller rows.
            Assert.Equal(18, g.Selection.Count)
            MenuCommand(g, "mCopy")
            ' The clipboard text has one CRLF-separated line per row, with tabs between cells. The
            ' empty top-left cell makes the header line begin with a tab, and numbers appear
            ' without trailing zeros (50, 1.5).
            Dim lines As String() = Clipboard.GetText().Split(New String() {vbCrLf}, StringSplitOptions.None)
            Assert.StartsWith(vbTab & "SP" & vbTab & "PV", lines(0))
            Assert.StartsWith("TC1" & vbTab & "50" & vbTab & "48", lines(1))
            Assert.StartsWith("PC1" & vbTab & "2" & vbTab & "1.5", lines(2))
        End Using
    End Sub

    <Fact>
    Public Sub PotResultsShowConditionsAndHoldupInChosenUnitsAndBasis()
        Using s As New Session()
            Dim b As Object = s.Block
            ' T is the pot temperature, Ml the molar and Mml the mass liquid holdup. The holdup
            ' grid's row 1 shows the chosen one in column 4 and its units in column 1.
            b.Pot.T.Value = 85.0
            b.Pot.Ml.Value = 4.0
            b.Pot.Mml.Value = 70.0
            Dim page = CType(s.Open("Pot Results"), ctlPotResults)
            Update(s)
            Dim g = page.grdSummary
            Assert.Equal(85.0, Num(g, RowOf(g, "Pot temperature"), 1), 6)
            Dim h = page.grdHldComposition
            Assert.Equal(4.0, Num(h, 1, 4), 6)
            ' The unit pick on the summary grid is made while the Heating tab is selected. It
            ' still converts 85 to 85 + 273.15 = 358.15 K.
            page.tabPotResults.SelectedTab = page.tpgHeating
            s.Pump()
            PickUnit(s, g, RowOf(g, "Pot temperature"), 2, "K")
            Assert.Equal(358.15, Num(g, RowOf(g, "Pot temperature"), 1), 6)
            Assert.Equal("K", b.Pot.T.Units)
            page.tabPotResults.SelectedTab = page.tpgHoldup
            ' Mass switches the holdup grid to Mml (70) with kg units and writes ResultsBasis.
            page.cmbHldCompositionBasis.SelectedItem = "Mass"
            s.Pump()
            Assert.Equal("Mass", b.ResultsBasis.Value)
            Assert.Equal("kg", h(1, 1).Value)
            Assert.Equal(70.0, Num(h, 1, 4), 6)
        End Using
    End Sub

    <Fact>
    Public Sub PotResultsJacketGridsFollowTheJacketOptionsAndUnits()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   ' Jacket heating by LMTD and jacket cooling at a specified
                                   ' medium temperature decide the rows each jacket grid has: 10
                                   ' for heating and 7 for cooling here.
                                   b.Pot.HeatTransfer.JacketHeating.Value = True
                                   b.Pot.HeatTransfer.JacketHeatOpt.Value = "LMTD"
                                   b.Pot.HeatTransfer.JacketCooling.Value = True
                                   b.Pot.HeatTransfer.JacketCoolOpt.Value = "Specified medium temperature"
                               End Sub)
            Dim b As Object = s.Block
            b.Pot.HeatTransfer.QJacket.Value = 1.5
            b.Pot.HeatTransfer.LMTDHeatJacket.Value = 12.0
            b.Pot.HeatTransfer.TMedCoolJacket_calc.Value = 20.0
            Dim page = CType(s.Open("Pot Results"), ctlPotResults)
            Update(s)
            page.tabPotResults.SelectedTab = page.tpgJacket
            s.Pump()
            Dim g = page.grdJacketHeat
            Assert.Equal(10, g.RowsCount)
            Assert.Equal(1.5, Num(g, RowOf(g, "Duty"), 1), 6)
            Assert.Equal(12.0, Num(g, RowOf(g, "LMTD"), 1), 6)
            Dim c = page.grdJacketCool
            Assert.Equal(7, c.RowsCount)
            Assert.Equal(20.0, Num(c, RowOf(c, "Medium temperature"), 1), 6)
            ' The duty row's unit becomes kW. 1.5 × 277777.77777777775 / 1000 is about 416.67,
            ' compared with no decimals.
            PickUnit(s, g, RowOf(g, "Duty"), 2, "kW")
            Assert.Equal("kW", b.Pot.HeatTransfer.QJacket.Units)
            Assert.Equal(1.5 * 277777.77777777775 / 1000, Num(g, RowOf(g, "Duty"), 1), 0)
        End Using
    End Sub

    ' Pot results device tabs show only the grids switched on, heating above cooling; a shortcut
    ' pot's results open on the Main page with its grids.
    <Fact>
    Public Sub PotResultsShowOnlyTheDeviceGridsSwitchedOnAndTheShortcutMainPage()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   ' Jacket heating and cooling are both on, but coils only for
                                   ' heating, so the coils tab shows one grid.
                                   b.Pot.HeatTransfer.JacketHeating.Value = True
                                   b.Pot.HeatTransfer.JacketCooling.Value = True
                                   b.Pot.HeatTransfer.CoilsHeating.Value = True
                               End Sub)
            Dim page = CType(s.Open("Pot Results"), ctlPotResults)
            page.tabPotResults.SelectedTab = page.tpgJacket
            s.Pump()
            Assert.True(page.grdJacketHeat.Visible AndAlso page.grdJacketCool.Visible)
            ' Heating sits above cooling: its bottom edge is no lower than the cooling grid's top.
            Assert.True(page.grdJacketHeat.Bottom <= page.grdJacketCool.Top)
            page.tabPotResults.SelectedTab = page.tpgCoils
            s.Pump()
            Assert.True(page.grdCoilsHeat.Visible)
            Assert.False(page.grdCoilsCool.Visible)
        End Using
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   ' A pot-only configuration with the Shortcut model detail. The
                                   ' conditions grid is visible as soon as the page opens, without
                                   ' picking a tab.
                                   b.Configuration.Value = "Pot"
                                   b.Pot.ModelDetail.Value = "Shortcut"
                               End Sub)
            Dim page = CType(s.Open("Pot Results"), ctlPotResults)
            Assert.True(page.grdConditions.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ProfileResultsShowStagesNowAndAtTheEndOfAStep()
        Using s As New Session()
            Dim b As Object = s.Block
            ' With three stages, T(1) is the condenser row and T(3) the pot row. Storing step
            ' results makes T_OP hold the values at the end of step Heat.
            b.NStage.Value = 3
            b.StoreOpStepResults.Value = True
            b.OpSteps.Value = New String() {"Heat"}
            b.T(1).Value = 60.0
            b.T(3).Value = 95.0
            b.T_OP("Heat", 3).Value = 90.0
            b.FloodFrac(2).Value = 0.7
            Dim page = CType(s.Open("Profile Results"), ctlProfileResults)
            Update(s)
            Dim g = page.grdTPFQ
            Assert.Equal(60.0, Num(g, RowOf(g, "Condenser"), 1), 6)
            Assert.Equal(95.0, Num(g, RowOf(g, "Pot"), 1), 6)
            ' Choosing the step view and a step writes SelectedOpStep, and the pot row shows the
            ' end-of-step 90 instead of the current 95.
            page.rbTPFQOp.Checked = True
            page.cboTPFQOpStep.SelectedItem = "Heat"
            s.Pump()
            Assert.Equal("Heat", b.SelectedOpStep.Value)
            Assert.Equal(90.0, Num(g, RowOf(g, "Pot"), 1), 6)
            ' The current view is written to ResultsView. The temperature unit is then picked at
            ' row 1, column 1 of this stage grid, so the condenser's 60 reads 60 + 273.15 =
            ' 333.15.
            page.rbTPFQCurrent.Checked = True
            s.Pump()
            Assert.Equal("Current", b.ResultsView.Value)
            PickUnit(s, g, 1, 1, "K")
            Assert.Equal(333.15, Num(g, RowOf(g, "Condenser"), 1), 6)
            ' The flooding grid labels stages by number in column 0, so stage 2 is found by the
            ' text "2".
            page.tabProfileResults.SelectedTab = page.tpgFlooding
            s.Pump()
            Assert.Equal(0.7, Num(page.grdFlooding, RowOf(page.grdFlooding, "2"), 1), 6)
        End Using
    End Sub

End Class
