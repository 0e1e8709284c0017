Imports AspenCustomModelerLibrary
Imports BatchSep

' The Experiments and Fitting Cases child pages in run mode Fitting: doses, the
' measurements grid and its buttons, and a fitting case's parameters, experiments and results.
Public Class ExperimentFittingTests

    ''' <summary>
    ''' Reads a block variable by its path. The session's block is held as Object, so Resolve and
    ''' Value bind late at run time. The raw value comes back unconverted, and callers cast it with
    ''' CInt, CDbl or CStr, or print a set with ToString.
    ''' </summary>
    Private Shared Function Value(ByVal s As Session, ByVal path As String) As Object
        Dim b As Object = s.Block
        Return b.Resolve(path).Value
    End Function

    ''' <summary>
    ''' Writes through the same late-bound Resolve path. It is used in session setup callbacks,
    ''' where the block arrives as the b parameter, and mid-test on s.Block to stand in for a run's
    ''' results.
    ''' </summary>
    Private Shared Sub SetValue(ByVal b As Object, ByVal path As String, ByVal v As Object)
        b.Resolve(path).Value = v
    End Sub

    ''' <summary>
    ''' Path prefix for experiment E1's variables. The doubled quotes give Experiments("E1"). so
    ''' that callers only append a member such as Npts or Measurements("t").Times(2).
    ''' </summary>
    Private Const E1 As String = "Experiments(""E1"")."

    ''' <summary>An experiment E1 with a temperature measurement "t" of 20 and 30 C at 1 and 2 hr.</summary>
    Private Shared Sub Measured(ByVal h As Object, ByVal b As Object)
        ' This overload has the setup callback's (h, b) shape, so tests can pass it with
        ' AddressOf. It ignores h and fixes n at 2, which gives 20 and 30 C at 1 and 2 hr.
        Measured(b, 2)
    End Sub

    ''' <summary>An experiment E1 with a temperature measurement "t" of 20, 30, ... C at 1, 2, ... hr.</summary>
    Private Shared Sub Measured(ByVal b As Object, ByVal n As Integer)
        ' Run mode is set to Fitting first, before any experiment variables are written.
        SetValue(b, "ABSRunMode", "Fitting")
        SetValue(b, "ExperimentsSet", {"E1"})
        SetValue(b, E1 & "MeasurementSet", {"t"})
        SetValue(b, E1 & "Measurements(""t"").Measurement", "Temperature")
        ' The experiment's own Npts and Times and the measurement's Npts and Times get the same
        ' count and the same hours. Tests later read both counts.
        SetValue(b, E1 & "Npts", n)
        SetValue(b, E1 & "Measurements(""t"").Npts", n)
        For i As Integer = 1 To n
            SetValue(b, E1 & "Times(" & i & ")", i)
            SetValue(b, E1 & "Measurements(""t"").Times(" & i & ")", i)
            ' Point i gets time i and temperature 10 + 10 i. For example, n = 4 gives 20, 30, 40
            ' and 50 C at hours 1 to 4.
            SetValue(b, E1 & "Measurements(""t"").TemperatureValues(" & i & ")", 10 + 10 * i)
        Next
    End Sub

    Private Shared Function OpenExperiment(ByVal s As Session, ByVal tab As Func(Of ctlExperiment, TabPage)) As ctlExperiment
        ' Fails at once if setup already produced messages. A later empty-messages check then
        ' reflects only what the test itself did.
        Assert.Equal("", String.Join(vbLf, s.Messages))
        s.Open("Experiments")
        ' The Experiments manager is opened before the E1 page. The cast requires E1's page to be
        ' a ctlExperiment. The tab chooser lets each test start on Doses, Measurements or
        ' Description.
        Dim p = CType(s.Open("E1"), ctlExperiment)
        p.TabExperiment.SelectedTab = tab(p)
        s.Pump()
        Return p
    End Function

    ''' <summary>The grid column of a measurement: the one whose header row names it (new columns go
    ''' right of the "New measurement" placeholder, ctlExperiment.MeasurementGridEvents.vb:462-466).</summary>
    Private Shared Function MeasColumn(ByVal g As DataGridView, ByVal name As String) As Integer
        ' Scans row 0, the header row, across every column and keeps the last match, so the
        ' rightmost column naming the measurement wins. Last throws if no header cell equals the
        ' name.
        Return Enumerable.Range(0, g.ColumnCount).Last(Function(c) CStr(g.Rows(0).Cells(c).Value) = name)
    End Function

    ''' <summary>Types into a grid cell as a user does: the cell's editor, then leaving it.</summary>
    Private Shared Sub EditCell(ByVal s As Session, ByVal dgv As DataGridView, ByVal row As Integer, ByVal key As Object, ByVal text As String)
        ' Focus and CurrentCell come before BeginEdit(True), which opens the editor with its text
        ' selected. Setting EditingControl.Text and calling EndEdit commits the text through the
        ' grid's validation, as typing and leaving would. A read-only cell gets no editor, so
        ' EditingControl would be Nothing there.
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(row).Cells(key)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        s.Pump()
    End Sub

    ''' <summary>Selects whole rows as a click on their row selectors does.</summary>
    Private Shared Sub SelectRows(ByVal s As Session, ByVal dgv As DataGridView, ByVal ParamArray rows As Integer())
        ' ClearSelection runs first so that only the listed rows stay selected. The indexes are
        ' raw grid rows, header rows included.
        dgv.ClearSelection()
        For Each r As Integer In rows
            dgv.Rows(r).Selected = True
        Next
        s.Pump()
    End Sub

    ''' <summary>Selects a whole column as a click on its header does (mouse down and up on the header).</summary>
    Private Shared Sub ClickHeader(ByVal s As Session, ByVal dgv As DataGridView, ByVal column As Integer)
        ' Row index -1 addresses the column header cell, and the mouse point is its centre. With
        ' cutOverflow False, a header scrolled out of view gives an empty rectangle.
        Dim r As Rectangle = dgv.GetCellDisplayRectangle(column, -1, False)
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each name As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            ' The On... handlers are protected, so reflection calls them. Each gets the same
            ' left-button args, in the order down, up, click.
            GetType(DataGridView).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {m})
        Next
        s.Pump()
    End Sub

    Private Shared Sub Click(ByVal s As Session, ByVal button As Button)
        ' PerformClick raises Click as a user's click would. The session is then pumped before the
        ' caller checks the block.
        button.PerformClick()
        s.Pump()
    End Sub

    ''' <summary>Answers a file dialog with a path and clicks its Open/Save button.</summary>
    Private Shared Sub FileDialog(ByVal s As Session, ByVal path As String)
        ' This only arms s.Answer; the dialog is answered when the next click opens it. The
        ' file-name box is the first control whose type is exactly ComboBox (subclasses are
        ' skipped) with DropDown style. The button is matched by its text with the & mnemonic
        ' marker removed, so a missing Open or Save button throws.
        s.Answer = Sub(f)
                       Dim boxes = Controls(f).OfType(Of ComboBox)().Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox))
                       boxes.First().Text = path
                       Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
                   End Sub
    End Sub

    ''' <summary>
    ''' Walks the whole control tree depth-first, parent before children. The tests use it to find a
    ''' control by type anywhere in a form or page.
    ''' </summary>
    Private Shared Iterator Function Controls(ByVal c As Control) As IEnumerable(Of Control)
        For Each k As Control In c.Controls
            Yield k
            For Each g As Control In Controls(k)
                Yield g
            Next
        Next
    End Function

    <Fact>
    Public Sub DosesGridAddsDosesAndRefusesABadAmount()
        ' Two charge streams give the Material column something to choose. No doses are set up, so
        ' every dose comes from picks in the grid's last row.
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "ABSRunMode", "Fitting")
                                   SetValue(b, "ChargeStreams", {"FEED", "ACID"})
                                   SetValue(b, "ExperimentsSet", {"E1"})
                               End Sub)
            Dim p = OpenExperiment(s, Function(x) x.tpgDoses)
            Dim g As DataGridView = p.grdDoses.Grid
            ' Each pick in the last row adds one dose, so two picks give NDoses = 2, in pick
            ' order.
            s.PickCell(g, g.RowCount - 1, "Material", "FEED")
            s.PickCell(g, g.RowCount - 1, "Material", "ACID")
            Assert.Equal(2, CInt(Value(s, E1 & "NDoses")))
            Assert.Equal("FEED", CStr(Value(s, E1 & "DosesBS(1).Material")))
            Assert.Equal("ACID", CStr(Value(s, E1 & "DosesBS(2).Material")))
            ' The first dose sits in grid row 1 and the second in row 2, matching DosesBS(1) and
            ' DosesBS(2).
            EditCell(s, g, 1, "Time", "2")
            EditCell(s, g, 2, "Amount", "5")
            Assert.Equal(2.0, CDbl(Value(s, E1 & "DosesBS(1).DosageTime")), 6)
            Assert.Equal(5.0, CDbl(Value(s, E1 & "DosesBS(2).DosageAmount")), 6)
            ' A non-numeric amount is refused. The block keeps 5 and the cell shows "5" again.
            EditCell(s, g, 2, "Amount", "lots")
            Assert.Equal(5.0, CDbl(Value(s, E1 & "DosesBS(2).DosageAmount")), 6)
            Assert.Equal("5", CStr(g.Rows(2).Cells("Amount").Value))
        End Using
    End Sub

    <Fact>
    Public Sub NewMeasurementColumnTimesAndValuesReachTheBlock()
        ' The experiment starts with no measurements. The column is created by picking a type in
        ' the "New measurement" placeholder header.
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "ABSRunMode", "Fitting")
                                   SetValue(b, "ExperimentsSet", {"E1"})
                               End Sub)
            Dim p = OpenExperiment(s, Function(x) x.tpgMeasurements)
            Dim g As DataGridView = p.grdMeasurements
            s.PickCell(g, 0, "New measurement", "Temperature")
            Dim col As Integer = MeasColumn(g, "Temperature")
            ' Sets the units row, row 4, to C only if the new column left it empty.
            If CStr(g.Rows(4).Cells(col).Value) = "" Then s.PickCell(g, 4, col, "C")
            ' Typing a time in the last row adds a point. Values then go in rows 6 and 7, the
            ' first and second points.
            EditCell(s, g, g.RowCount - 1, "Time", "1")
            EditCell(s, g, 6, col, "20")
            EditCell(s, g, g.RowCount - 1, "Time", "2")
            EditCell(s, g, 7, col, "30")
            ' The set prints as a bracketed list, and the Temperature column is stored under the
            ' short name t.
            Assert.Equal("[t]", Value(s, E1 & "MeasurementSet").ToString())
            Assert.Equal("Temperature", CStr(Value(s, E1 & "Measurements(""t"").Measurement")))
            Assert.Equal(2, CInt(Value(s, E1 & "Npts")))
            Assert.Equal(2, CInt(Value(s, E1 & "Measurements(""t"").Npts")))
            Assert.Equal(30.0, CDbl(Value(s, E1 & "Measurements(""t"").TemperatureValues(2)")), 6)
            Assert.Equal(2.0, CDbl(Value(s, E1 & "Measurements(""t"").Times(2)")), 6)
            ' A time already in the grid is refused.
            EditCell(s, g, g.RowCount - 1, "Time", "1")
            ' The repeated time 1 raises this message and leaves Npts at 2.
            Assert.Contains("Time value should be unique", s.Messages)
            Assert.Equal(2, CInt(Value(s, E1 & "Npts")))
            ' The placeholder column stays last and offers the next measurement.
            s.PickCell(g, 0, "New measurement", "Pressure")
            ' Adding Pressure puts p ahead of t in the printed set, and the placeholder header
            ' still reads "New measurement".
            Assert.Equal("[p, t]", Value(s, E1 & "MeasurementSet").ToString())
            Assert.Equal("Pressure", CStr(Value(s, E1 & "Measurements(""p"").Measurement")))
            Assert.Equal("New measurement", CStr(g.Rows(0).Cells("New measurement").Value))
        End Using
    End Sub

    <Fact>
    Public Sub TwoMeasuredValuesCopiedAndPastedOverTwoOthers()
        ' Four points, 20, 30, 40 and 50 C, in data rows 6 to 9.
        Using s As New Session(Sub(h, b) Measured(b, 4))
            Dim p = OpenExperiment(s, Function(x) x.tpgMeasurements)
            Dim g As DataGridView = p.grdMeasurements
            Dim col As Integer = MeasColumn(g, "Temperature")
            ' With the current cell at row 6 and row 7 also selected, Copy takes points 1 and 2
            ' (20 and 30). Pasting at row 8 writes them over points 3 and 4, so the values become
            ' 20, 30, 20, 30 while Npts stays 4.
            g.CurrentCell = g.Rows(6).Cells(col)
            g.Rows(7).Cells(col).Selected = True
            p.CopyToolStripMenuItem.PerformClick()
            g.CurrentCell = g.Rows(8).Cells(col)
            p.PasteToolStripMenuItem.PerformClick()
            s.Pump()
            Assert.Equal(4, CInt(Value(s, E1 & "Npts")))
            Assert.Equal({20.0, 30.0, 20.0, 30.0}, Enumerable.Range(1, 4).Select(Function(i) CDbl(Value(s, E1 & "Measurements(""t"").TemperatureValues(" & i & ")"))).ToArray())
            Assert.Equal("", String.Join(vbLf, s.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub MeasurementRowsExcludedIncludedAndRemoved()
        ' AddressOf Measured binds to the two-argument overload, so there are two points. Row 7
        ' holds the second point, 30 C.
        Using s As New Session(AddressOf Measured)
            Dim p = OpenExperiment(s, Function(x) x.tpgMeasurements)
            Dim g As DataGridView = p.grdMeasurements
            Dim col As Integer = MeasColumn(g, "Temperature")
            Assert.Equal("30", CStr(g.Rows(7).Cells(col).Value))
            SelectRows(s, g, 7)
            Click(s, p.btnMeasExclude)
            ' Excluding row 7 flags point 2 only; point 1 stays included.
            Assert.True(CBool(Value(s, E1 & "ExcludeFromExperiment(2)")))
            Assert.False(CBool(Value(s, E1 & "ExcludeFromExperiment(1)")))
            SelectRows(s, g, 7)
            p.IncludeToolStripMenuItem.PerformClick()
            s.Pump()
            Assert.False(CBool(Value(s, E1 & "ExcludeFromExperiment(2)")))
            ' A header click selects the whole Temperature column, so Exclude flags the
            ' measurement itself rather than one point.
            ClickHeader(s, g, col)
            Click(s, p.btnMeasExclude)
            Assert.True(CBool(Value(s, E1 & "Measurements(""t"").ExcludeFromExperiment")))
            ' A header row can't be removed: nothing changes.
            SelectRows(s, g, 2)
            Click(s, p.btnRemoveRowOrCol)
            Assert.Equal(2, CInt(Value(s, E1 & "Npts")))
            ' Removing row 6 drops the first point. The remaining 30 C point moves to index 1.
            SelectRows(s, g, 6)
            Click(s, p.btnRemoveRowOrCol)
            Assert.Equal(1, CInt(Value(s, E1 & "Npts")))
            Assert.Equal(30.0, CDbl(Value(s, E1 & "Measurements(""t"").TemperatureValues(1)")), 6)
            ' With the column selected, Remove deletes the measurement and empties the set.
            ClickHeader(s, g, col)
            Click(s, p.btnRemoveRowOrCol)
            Assert.Equal("[]", Value(s, E1 & "MeasurementSet").ToString())
        End Using
    End Sub

    <Fact>
    Public Sub MeasurementsExportedToAWorkbookComeBackOnImport()
        Using s As New Session(AddressOf Measured)
            Dim p = OpenExperiment(s, Function(x) x.tpgMeasurements)
            Dim g As DataGridView = p.grdMeasurements
            ' The temp file has a fixed name and is deleted first, so the Exists check proves that
            ' this export wrote it.
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "E1-roundtrip.xlsx")
            IO.File.Delete(file)
            ' The dialog answer is armed before each click that opens a file dialog.
            FileDialog(s, file)
            Click(s, p.btnMeasExport)
            Assert.True(IO.File.Exists(file))
            ' Removing both data rows leaves Npts = 0. The values checked afterwards can then only
            ' come from the import.
            SelectRows(s, g, 6, 7)
            Click(s, p.btnRemoveRowOrCol)
            Assert.Equal(0, CInt(Value(s, E1 & "Npts")))
            FileDialog(s, file)
            Click(s, p.btnMeasImport)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Assert.Equal(2, CInt(Value(s, E1 & "Npts")))
            Assert.Equal("[t]", Value(s, E1 & "MeasurementSet").ToString())
            Assert.Equal(20.0, CDbl(Value(s, E1 & "Measurements(""t"").TemperatureValues(1)")), 6)
            Assert.Equal(30.0, CDbl(Value(s, E1 & "Measurements(""t"").TemperatureValues(2)")), 6)
            ' The imported second point shows in grid row 7 again.
            Assert.Equal("30", CStr(g.Rows(7).Cells(MeasColumn(g, "Temperature")).Value))
        End Using
    End Sub

    ''' <summary>
    ''' Path prefix for fitting case FC1's variables.
    ''' </summary>
    Private Const FC1 As String = "FittingCases(""FC1"")."

    ''' <summary>A fitting case FC1 on model RM1 with custom parameters k1, k2 and experiments E1, E2.</summary>
    Private Shared Sub FittingCase(ByVal h As Object, ByVal b As Object)
        ' Both parameters start unselected and available. SelectedVarsSet is never written here,
        ' and the test reads it as [].
        SetValue(b, "ABSRunMode", "Fitting")
        SetValue(b, "ReactionModelsSet", {"RM1"})
        SetValue(b, "ExperimentsSet", {"E1", "E2"})
        SetValue(b, "FittingCasesSet", {"FC1"})
        SetValue(b, FC1 & "ReactionModel", "RM1")
        SetValue(b, FC1 & "FittingOption", "Custom")
        SetValue(b, FC1 & "UnSelectedVarsSet", {"k1", "k2"})
        SetValue(b, FC1 & "AvailableVarsSet", {"k1", "k2"})
        SetValue(b, FC1 & "ExperimentsSet", {"E1", "E2"})
    End Sub

    <Fact>
    Public Sub FittingCaseParameterSelectionExperimentsAndWeightsReachTheBlock()
        Using s As New Session(AddressOf FittingCase)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            s.Open("Fitting Cases")
            Dim p = CType(s.Open("FC1"), ctlFittingCase)
            ' The available list shows the case's parameters in the order set up.
            Assert.Equal({"k1", "k2"}, p.lstAvailableParams.Items.Cast(Of String)().ToArray())
            ' Add with nothing chosen moves nothing.
            Click(s, p.btnAdd1)
            Assert.Equal("[]", Value(s, FC1 & "SelectedVarsSet").ToString())
            p.lstAvailableParams.SelectedItem = "k2"
            Click(s, p.btnAdd1)
            Assert.Equal("[k2]", Value(s, FC1 & "SelectedVarsSet").ToString())
            ' Add-all appends the remaining k1 after k2, so the set reads [k2, k1].
            Click(s, p.btnAddN)
            Assert.Equal("[k2, k1]", Value(s, FC1 & "SelectedVarsSet").ToString())
            p.lstSelectedParams.SelectedItem = "k2"
            Click(s, p.btnRemove1)
            Assert.Equal("[k1]", Value(s, FC1 & "SelectedVarsSet").ToString())
            Dim g As DataGridView = p.grdExperiments.Grid
            ' E2's row is found by the Experiment column, so row order doesn't matter.
            Dim row2 As Integer = Enumerable.Range(0, g.RowCount).First(Function(r) CStr(g.Rows(r).Cells("Experiment").Value) = "E2")
            EditCell(s, g, row2, "Weight", "2.5")
            Assert.Equal(2.5, CDbl(Value(s, FC1 & "ExperimentWeight(""E2"")")), 6)
            ' A non-numeric weight is refused, and the block keeps 2.5.
            EditCell(s, g, row2, "Weight", "heavy")
            Assert.Equal(2.5, CDbl(Value(s, FC1 & "ExperimentWeight(""E2"")")), 6)
            ' The Active check box is set through the cell value, not an editor. The block then
            ' marks E2 active and the case as modified since its last fit.
            g.Rows(row2).Cells("Active").Value = True
            s.Pump()
            Assert.True(CBool(Value(s, FC1 & "ExperimentActive(""E2"")")))
            Assert.True(CBool(Value(s, FC1 & "ModifiedSinceLastFit")))
        End Using
    End Sub

    <Fact>
    Public Sub FitResultsShowTheEstimatesAndPredictedVersusMeasured()
        Using s As New Session(Sub(h, b)
                                   FittingCase(h, b)
                                   ' Prefix for E1's results inside the case.
                                   Dim r As String = FC1 & "ExperimentResults(""E1"")."
                                   SetValue(b, FC1 & "SelectedVarsSet", {"k1"})
                                   SetValue(b, FC1 & "UnSelectedVarsSet", {"k2"})
                                   SetValue(b, FC1 & "EstimatedVarsSet", {"k1"})
                                   SetValue(b, FC1 & "ActiveExperimentsSet", {"E1"})
                                   ' A case ready to fit: custom parameter k1 estimated, an active experiment.
                                   SetValue(b, FC1 & "CustomSet", {"k1"})
                                   SetValue(b, FC1 & "ExperimentActive(""E1"")", True)
                                   SetValue(b, FC1 & "AvailableVars(""k1"").SpecV", "Estimate")
                                   SetValue(b, FC1 & "ModifiedSinceLastFit", True)
                                   SetValue(b, r & "MeasurementDescriptionSet", {"Temperature"})
                                   SetValue(b, r & "MeasurementName(""Temperature"")", "t")
                                   SetValue(b, r & "Measurements(""t"").Npts", 2)
                                   ' Measured values are 20 and 30 and calculated values 21 and
                                   ' 31, at hours 1 and 2. The comparison grid's last row should
                                   ' therefore read 30 and 31.
                                   For i As Integer = 1 To 2
                                       SetValue(b, r & "Times(" & i & ")", i)
                                       SetValue(b, r & "Measurements(""t"").TemperatureValues(" & i & ")", 10 + 10 * i)
                                       SetValue(b, r & "Measurements(""t"").TemperatureValuesCalc(" & i & ")", 11 + 10 * i)
                                   Next
                               End Sub)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            ' The reaction model's own page found it complete (it sets this flag when it validates).
            s.Host.Simulation.Flowsheet.Reactions.Resolve("RM1").ReactionsValid.Value = True
            s.Open("Fitting Cases")
            Dim p = CType(s.Open("FC1"), ctlFittingCase)
            ' A fit that converged leaves its estimates in the case; the page reads them when the run ends.
            Dim b As Object = s.Block
            SetValue(b, FC1 & "AvailableVars(""k1"").EstimatedVal", 0.75)
            SetValue(b, FC1 & "AvailableVars(""k1"").StdError", 0.05)
            SetValue(b, "Converged", True)
            Click(s, p.btnFit)
            s.Pump()
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Assert.True(CBool(Value(s, FC1 & "FittingResultsPresent")))
            Dim est As DataGridView = p.grdEstimatedParam.Grid
            ' k1's row is found by its first cell. The 0.75 estimate may appear in any cell of
            ' that row.
            Dim k1 As Integer = Enumerable.Range(0, est.RowCount).First(Function(r) CStr(est.Rows(r).Cells(0).Value) = "k1")
            Assert.Contains(est.Rows(k1).Cells.Cast(Of DataGridViewCell)(), Function(c) CStr(c.Value) = "0.75")
            ' Choosing the experiment and the measurement fills the comparison grid and the chart.
            p.cmbExperiment.SelectedItem = "E1"
            p.cmbMeasurement.SelectedItem = "Temperature"
            s.Pump()
            Dim cmp As DataGridView = p.grdComparison.Grid
            Dim last As Integer = cmp.RowCount - 1
            Assert.Equal("30", CStr(cmp.Rows(last).Cells("Measured").Value))
            Assert.Equal("31", CStr(cmp.Rows(last).Cells("Predicted").Value))
            Dim chart = Controls(p).OfType(Of Infragistics.Win.UltraWinChart.UltraChart)().Single()
            Assert.Equal(2, chart.Series.Count)
            ' Series 1's data table must hold as many numeric Y values as the comparison grid has
            ' rows, less one.
            Assert.Equal(cmp.RowCount - 1, CType(chart.Series(1).Data.DataSource, DataTable).Rows.Cast(Of DataRow)().Count(Function(r) IsNumeric(r(chart.Series(1).Data.ValueYColumn))))
        End Using
    End Sub

    ''' <summary>
    ''' Renames the manager's first row through its Rename button, answering the name dialog with
    ''' each name in turn (cancelling if shown again). Returns the rule texts the dialog showed.
    ''' </summary>
    Private Shared Function Rename(ByVal s As Session, ByVal manager As String, ByVal ParamArray names As String()) As List(Of String)
        ' The manager page comes from the tree, and its first row is made current so that Rename
        ' acts on it.
        Dim m = CType(s.Open(manager), ctlNodeManager)
        m.grdNodes.CurrentRowIndex = 0
        Dim shown As New List(Of String)
        Dim i As Integer = 0
        ' Declared as Nothing first so the lambda can refer to itself.
        Dim answer As Action(Of Form) = Nothing
        answer = Sub(f)
                     Dim d = CType(f, dlgNodeName)
                     ' Rule text is kept only when shown. The first showing has none, so a name
                     ' accepted at once returns an empty list.
                     If d.rtbNodeName.Text <> "" Then shown.Add(d.rtbNodeName.Text)
                     If i < names.Length Then
                         d.txtName.Text = names(i)
                         i += 1
                         ' The handler re-arms itself before OK. If OK brings the dialog back
                         ' because the name was refused, the next name answers it.
                         s.Answer = answer
                         d.btnOK.PerformClick()
                     Else
                         ' Once the names run out, Cancel ends the exchange.
                         d.btnCancel.PerformClick()
                     End If
                 End Sub
        s.Answer = answer
        Click(s, m.btnRename)
        ' Cleared so that later dialogs aren't answered by this handler.
        s.Answer = Nothing
        Return shown
    End Function

    <Fact>
    Public Sub RenamedExperimentKeepsItsDataAndThePageEditsTheNewName()
        Using s As New Session(AddressOf Measured)
            Dim p = OpenExperiment(s, Function(x) x.tpgDescription)
            s.Type(p.txtExpDescription, "Run at 60 C")
            ' Validity is captured before the rename and compared under the new key afterwards.
            Dim valid As Boolean = CBool(Value(s, "ExperimentsValid(""E1"")"))
            ' "E 2" is refused for its space and the rule is shown; "E2" is then accepted. So
            ' exactly one rule text is returned.
            Assert.Equal({"Names can contain alphabetic, numeric or _ characters only"}, Rename(s, "Experiments", "E 2", "E2"))
            Assert.Equal("[E2]", Value(s, "ExperimentsSet").ToString())
            Assert.Equal("Run at 60 C", CStr(Value(s, "Experiments(""E2"").ExperimentDesc")))
            Assert.Equal(30.0, CDbl(Value(s, "Experiments(""E2"").Measurements(""t"").TemperatureValues(2)")), 6)
            Assert.Equal(valid, CBool(Value(s, "ExperimentsValid(""E2"")")))
            ' The same page instance now answers to E2. Edits made on it must then land under the
            ' new name.
            Assert.Same(p, s.Open("E2"))
            p.TabExperiment.SelectedTab = p.tpgReactorConditions
            s.Pump()
            s.Type(p.txtReactorT, "70")
            Assert.Equal(70.0, CDbl(Value(s, "Experiments(""E2"").Reactor.T")), 6)
            Assert.Equal("", String.Join(vbLf, s.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub RenamedFittingCaseKeepsItsDataAndThePageEditsTheNewName()
        Using s As New Session(AddressOf FittingCase)
            s.Open("Fitting Cases")
            Dim p = CType(s.Open("FC1"), ctlFittingCase)
            Dim valid As Boolean = CBool(Value(s, "FittingCasesValid(""FC1"")"))
            ' "2FC" is refused for its leading digit, and "FC2" is then accepted.
            Assert.Equal({"Names should start with an alphabetic character"}, Rename(s, "Fitting Cases", "2FC", "FC2"))
            Assert.Equal("[FC2]", Value(s, "FittingCasesSet").ToString())
            Assert.Equal("Custom", CStr(Value(s, "FittingCases(""FC2"").FittingOption")))
            Assert.Equal("[E1, E2]", Value(s, "FittingCases(""FC2"").ExperimentsSet").ToString())
            Assert.Equal(valid, CBool(Value(s, "FittingCasesValid(""FC2"")")))
            Assert.Same(p, s.Open("FC2"))
            ' The radio must write FittingOption under FC2, not FC1.
            p.rbRateConstants.Checked = True
            s.Pump()
            Assert.Equal("Rate constants", CStr(Value(s, "FittingCases(""FC2"").FittingOption")))
            Assert.Equal("", String.Join(vbLf, s.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub RenamedReactionModelMovesToAStructureUnderTheNewName()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            ' A single name is given and no refusal is expected, so the returned list goes unused.
            Rename(s, "Reaction Models", "RM2")
            Assert.Equal("[RM2]", Value(s, "ReactionModelsSet").ToString())
            Dim structures As Object = s.Host.Simulation.Flowsheet.Reactions.Structures
            Assert.True(structures.Contains("RM2"))
            Assert.False(structures.Contains("RM1"))
            Dim p = CType(s.Open("RM2"), ctlReactionModel)
            ' The page's context and route must point at the renamed structure.
            Assert.Same(structures("RM2"), p.ControlContext)
            Assert.Equal(structures("RM2").GetPath(), p.Route)
            Assert.Equal("", String.Join(vbLf, s.Messages))
        End Using
    End Sub

End Class
