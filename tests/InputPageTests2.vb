Imports AspenCustomModelerLibrary
Imports BatchSep

' The input pages Pressure/Holdups, Efficiencies, Receivers, Initial Conditions, External
' Charge Streams, Final Conditions, Advanced and Solver options. Each test loads values set in the
' block, makes user edits that must reach the block and the tree, and one harmless mistake the page
' checks. The embedded-only "Solver Options" page is not tested: it is shown only under the other
' host, whose name the test would have to write.
Public Class InputPageTests2

    Private Const Valid As Integer = 0
    Private Const Invalid As Integer = 1

    Private Shared Function Value(ByVal s As Session, ByVal path As String) As Object
        Return CObj(s.Block).Resolve(path).Value
    End Function

    Private Shared Sub SetValue(ByVal b As Object, ByVal path As String, ByVal v As Object)
        b.Resolve(path).Value = v
    End Sub

    Private Shared Function Items(ByVal hostSet As Object) As String()
        Dim list As New List(Of String)
        For Each o As Object In hostSet
            list.Add(CStr(o))
        Next
        Return list.ToArray()
    End Function

    Private Shared Function Help(ByVal s As Session) As String
        Return CType(s.Control.Controls.Find("rtbHelpText", True)(0), RichTextBox).Text
    End Function

    Private Shared Sub Pick(ByVal s As Session, ByVal c As ComboBox, ByVal item As String)
        c.Focus()
        c.SelectedItem = item
        s.Pump()
        Assert.Equal(item, CStr(c.SelectedItem))
    End Sub

    Private Shared Sub Tick(ByVal s As Session, ByVal c As CheckBox, ByVal state As Boolean)
        c.Focus()
        c.Checked = state
        s.Pump()
    End Sub

    ''' <summary>The grid row whose first cell holds this text (section index or component name).</summary>
    Private Shared Function RowOf(ByVal g As ctlARMGridInf, ByVal name As String) As Integer
        Dim dgv As DataGridView = g.Grid
        For i As Integer = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Cells(0).Value.ToString() = name Then Return i
        Next
        Return -1
    End Function

    Private Shared Function Cell(ByVal g As ctlARMGridInf, ByVal name As String, ByVal key As String) As Object
        Return g.Grid.Rows(RowOf(g, name)).Cells(key).Value
    End Function

    ''' <summary>Types into a grid cell as a user does: the cell's editor, then leaving it.</summary>
    Private Shared Sub EditCell(ByVal s As Session, ByVal g As ctlARMGridInf, ByVal name As String, ByVal key As String, ByVal text As String)
        Dim dgv As DataGridView = g.Grid
        Dim row As Integer = RowOf(g, name)
        Assert.True(row >= 0, "no grid row " & name)
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(row).Cells(key)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        s.Pump()
    End Sub

    ''' <summary>Sets a number box and leaves it, as a user does.</summary>
    Private Shared Sub Spin(ByVal s As Session, ByVal n As NumericUpDown, ByVal v As Integer)
        n.Focus()
        n.Value = v
        s.Control.tvwNodeTree.Focus()
        s.Pump()
    End Sub

    ' Pressure/Holdups: pressures and the holdup sections grid (units row, one row a section).
    <Fact>
    Public Sub PressureHoldupsLoadsAndWritesPressuresAndHoldupSections()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.PressureHoldups.Value = "Fixed"
                                   b.InitialCond.Value = "Total reflux"
                                   b.HoldupBasis.Value = "Mole"
                                   b.Condenser.P.Value = 1.2
                                   b.HoldupSec.Value = New HostSet({1, 2})
                                   SetValue(b, "HoldupSections(1).StartStage", 2)
                                   SetValue(b, "HoldupSections(1).EndStage", 5)
                                   SetValue(b, "HoldupSections(1).HoldupMole", 0.5)
                                   SetValue(b, "HoldupSections(2).StartStage", 6)
                                   SetValue(b, "HoldupSections(2).EndStage", 9)
                                   SetValue(b, "HoldupSections(2).HoldupMole", 0.25)
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlPressureHoldups = CType(s.Open("Pressure/Holdups"), ctlPressureHoldups)
            Dim g As ctlARMGridInf = page.grdHoldups
            Assert.Equal("Fixed", CStr(page.cmbPressureProfile.SelectedItem))
            Assert.Equal(1.2, CDbl(page.txtCondenserPressure.Text), 6)
            Assert.Equal(5, CInt(Cell(g, "1", "EndStage")))
            Assert.Equal(0.25, CDbl(Cell(g, "2", "Holdup")), 6)
            Assert.True(CBool(b.PressureHoldupsValid.Value))
            Assert.Equal(Valid, s.Node("Pressure/Holdups").ImageIndex)

            s.Type(page.txtCondenserPressure, "1.3")
            Assert.Equal(1.3, CDbl(b.Condenser.P.Value), 6)
            EditCell(s, g, "2", "Holdup", "0.75")
            Assert.Equal(0.75, CDbl(Value(s, "HoldupSections(2).HoldupMole")), 6)

            ' A stage that is not a number is refused with the grid's message; the block keeps its value.
            EditCell(s, g, "2", "EndStage", "abc")
            Assert.Contains(s.Messages, Function(m) m.Contains("Value abc is not a number"))
            Assert.Equal(9, CInt(Value(s, "HoldupSections(2).EndStage")))
            ' A holdup (a column with units) that is not a number ends the same way.
            s.Messages.Clear()
            EditCell(s, g, "2", "Holdup", "abc")
            Assert.Equal({"Validation error" & vbCrLf & "Value abc is not a number"}, s.Messages)
            Assert.Equal(0.75, CDbl(Value(s, "HoldupSections(2).HoldupMole")), 6)
            Assert.Equal(0.75, CDbl(Cell(g, "2", "Holdup")), 6)

            ' A section past the last internal stage (NStage - 1 = 9) makes the page invalid.
            g.Grid.Rows(RowOf(g, "2")).Cells("EndStage").Value = 12
            s.Pump()
            Assert.Equal(12, CInt(Value(s, "HoldupSections(2).EndStage")))
            Assert.False(CBool(b.PressureHoldupsValid.Value))
            Assert.Equal(Invalid, s.Node("Pressure/Holdups").ImageIndex)
            Assert.Contains("Section 2: end stage must be between 2 and 9", Help(s))
            g.Grid.Rows(RowOf(g, "2")).Cells("EndStage").Value = 9
            s.Pump()
            Assert.True(CBool(b.PressureHoldupsValid.Value))
            Assert.Equal(Valid, s.Node("Pressure/Holdups").ImageIndex)
        End Using
    End Sub

    ' Efficiencies: method and type, stage sections grid, component sections grid.
    <Fact>
    Public Sub EfficienciesWriteStageAndComponentSections()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.EffMethod.Value = "Stage"
                                   b.EffType.Value = "Murphree"
                                   b.StageEffSec.Value = New HostSet({1, 2})
                                   SetValue(b, "StageEffSections(1).StartStage", 1)
                                   SetValue(b, "StageEffSections(1).EndStage", 4)
                                   SetValue(b, "StageEffSections(1).Eff", 0.8)
                                   SetValue(b, "StageEffSections(2).StartStage", 5)
                                   SetValue(b, "StageEffSections(2).EndStage", 10)
                                   SetValue(b, "StageEffSections(2).Eff", 0.6)
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlEfficiencies = CType(s.Open("Efficiencies"), ctlEfficiencies)
            Assert.Equal("Stage", CStr(page.cmbEffMethod.SelectedItem))
            Assert.Equal("Murphree", CStr(page.cmbEffType.SelectedItem))
            Assert.True(page.grdStage.Visible)
            Assert.False(page.grdComp.Visible)
            Assert.Equal(0.6, CDbl(Cell(page.grdStage, "2", "Efficiency")), 6)
            Assert.True(CBool(b.EfficienciesValid.Value))
            Assert.Equal(Valid, s.Node("Efficiencies").ImageIndex)

            EditCell(s, page.grdStage, "1", "Efficiency", "0.7")
            Assert.Equal(0.7, CDbl(Value(s, "StageEffSections(1).Eff")), 6)
            EditCell(s, page.grdStage, "1", "Efficiency", "abc")
            Assert.Contains(s.Messages, Function(m) m.Contains("Value abc is not a number"))
            Assert.Equal(0.7, CDbl(Value(s, "StageEffSections(1).Eff")), 6)

            ' A section past the last stage makes the page invalid.
            page.grdStage.Grid.Rows(RowOf(page.grdStage, "2")).Cells("EndStage").Value = 12
            s.Pump()
            Assert.False(CBool(b.EfficienciesValid.Value))
            Assert.Equal(Invalid, s.Node("Efficiencies").ImageIndex)
            Assert.Contains("Section 2: end stage must be between 1 and 10", Help(s))

            ' Component efficiencies: the stage grid no longer counts; a component cell reaches the block.
            Pick(s, page.cmbEffMethod, "Component")
            Assert.Equal("Component", CStr(b.EffMethod.Value))
            Assert.True(page.grdComp.Visible)
            Assert.True(CBool(b.EfficienciesValid.Value))
            Assert.Equal(Valid, s.Node("Efficiencies").ImageIndex)
            EditCell(s, page.grdComp, "1", "METHANOL", "0.9")
            Assert.Equal(0.9, CDbl(Value(s, "CompEffSections(1).Effc(""METHANOL"")")), 6)
        End Using
    End Sub

    ' Receivers: number of receivers and the side draws table: add, rename, delete, bad and duplicate names.
    <Fact>
    Public Sub ReceiversCountAndSideDrawsAddRenameDelete()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.NDistRecv.Value = 3
                                   b.SDRec.Value = New HostSet({"SD1"})
                                   SetValue(b, "SDRecv(""SD1"").Stage", 4)
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlReceivers = CType(s.Open("Receivers"), ctlReceivers)
            Dim dg As DataGrid = page.grdSideDraws
            Dim table As DataTable = CType(dg.DataSource, DataTable)
            Assert.Equal(3D, page.nudNReceivers.Value)
            Assert.Equal(4L, CLng(table.Rows.Find("SD1")("Stage")))
            Assert.True(CBool(b.ReceiversValid.Value))
            Assert.Equal(Valid, s.Node("Receivers").ImageIndex)

            Spin(s, page.nudNReceivers, 4)
            Assert.Equal(4, CInt(b.NDistRecv.Value))

            ' A new row typed into the grid's last line adds a receiver.
            page.tabReceivers.SelectedTab = page.tpgSideDraws
            s.Pump()
            dg.Focus()
            dg.CurrentCell = New DataGridCell(table.Rows.Count, 0)
            Dim rows As CurrencyManager = CType(dg.BindingContext(dg.DataSource, dg.DataMember), CurrencyManager)
            Dim view As DataRowView = CType(rows.Current, DataRowView)
            Assert.True(view.IsNew)
            view("Name") = "SD2"
            view("Stage") = 6
            rows.EndCurrentEdit()
            s.Pump()
            Assert.Equal({"SD1", "SD2"}, Items(b.SDRec.Value).OrderBy(Function(n) n))
            Assert.Equal(6, CInt(Value(s, "SDRecv(""SD2"").Stage")))

            ' Renaming a row renames the receiver and keeps its stage.
            dg.CurrentCell = New DataGridCell(table.Rows.IndexOf(table.Rows.Find("SD1")), 0)
            table.Rows.Find("SD1")("Name") = "Top"
            s.Pump()
            Assert.Equal({"SD2", "Top"}, Items(b.SDRec.Value).OrderBy(Function(n) n))
            Assert.Equal(4, CInt(Value(s, "SDRecv(""Top"").Stage")))

            ' A stage past the column's stages makes the page invalid.
            table.Rows.Find("Top")("Stage") = 12
            s.Pump()
            Assert.Equal(12, CInt(Value(s, "SDRecv(""Top"").Stage")))
            Assert.False(CBool(b.ReceiversValid.Value))
            Assert.Equal(Invalid, s.Node("Receivers").ImageIndex)

            table.Rows.Find("Top")("Stage") = 4
            s.Pump()
            Assert.True(CBool(b.ReceiversValid.Value))
            Assert.Equal(Valid, s.Node("Receivers").ImageIndex)

            ' A stage typed in the cell's box past the last stage and entered is taken as the last stage.
            Dim stage = CType(dg.TableStyles("SideDraws").GridColumnStyles("Stage"), DataGridNumberUpDownColumn).ColumnNumberUpDown
            dg.Focus()
            dg.CurrentCell = New DataGridCell(table.Rows.IndexOf(table.Rows.Find("Top")), 1)
            s.Pump()
            ' Typed, as a user's keys leave it: text the box has not checked yet.
            stage.Text = "99"
            GetType(UpDownBase).GetProperty("UserEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(stage, True)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(stage, {New KeyPressEventArgs(ControlChars.Cr)})
            s.Pump()
            Assert.Equal(10, CInt(Value(s, "SDRecv(""Top"").Stage")))

            ' Deleting a row removes the receiver.
            table.Rows.Find("SD2").Delete()
            s.Pump()
            Assert.Equal({"Top"}, Items(b.SDRec.Value))

            ' A bad name is refused: the row keeps its name and the receivers stay.
            dg.CurrentCell = New DataGridCell(table.Rows.IndexOf(table.Rows.Find("Top")), 0)
            table.Rows.Find("Top")("Name") = "1x"
            s.Pump()
            Assert.NotNull(table.Rows.Find("Top"))
            Assert.Equal({"Top"}, Items(b.SDRec.Value))
        End Using
    End Sub

    ' Initial Conditions: initial condition, charge and composition grid, distillate receivers' initial contents.
    <Fact>
    Public Sub InitialConditionsWriteChargeCompositionAndReceiverContents()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InitialCond.Value = "Initial charge"
                                   b.Pot.CompBasis.Value = "Mole-frac"
                                   b.InitialChargeType.Value = "Total initial charge"
                                   b.Pot.MInitial.Value = 100.0
                                   SetValue(b, "Pot.ZFresh(""WATER"")", 0.6)
                                   SetValue(b, "Pot.ZFresh(""METHANOL"")", 0.4)
                                   b.NDistRecv.Value = 2
                                   SetValue(b, "DistRecv(2).MInitial", 3.0)
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlInitialConditions = CType(s.Open("Initial Conditions"), ctlInitialConditions)
            ' The initial temperature is kept when the user tabs away, as its sibling fields are.
            s.Type(page.txtTemperature, "35")
            Assert.Equal(35.0, CDbl(b.TInitial1.Value), 6)
            page.tabInitialConditions.SelectedTab = page.tpgInitialCharge
            s.Pump()
            Assert.Equal("Initial charge", CStr(page.cmbCondition.SelectedItem))
            Assert.Equal("Mole-frac", CStr(page.cmbCompositionBasis.SelectedItem))
            Assert.Equal(100.0, CDbl(page.txtTotalCharge.Text), 6)
            Assert.Equal(0.6, CDbl(Cell(page.grdInitComp, "WATER", "Mole-Frac")), 6)
            Assert.True(CBool(b.InitialConditionsValid.Value))
            Assert.Equal(Valid, s.Node("Initial Conditions").ImageIndex)

            s.Type(page.txtTotalCharge, "150")
            Assert.Equal(150.0, CDbl(b.Pot.MInitial.Value), 6)
            EditCell(s, page.grdInitComp, "ETHANOL", "Mole-Frac", "0.2")
            Assert.Equal(0.2, CDbl(Value(s, "Pot.ZFresh(""ETHANOL"")")), 6)
            EditCell(s, page.grdInitComp, "ETHANOL", "Mole-Frac", "abc")
            Assert.Contains(s.Messages, Function(m) m.Contains("Value abc is not a number"))
            Assert.Equal(0.2, CDbl(Value(s, "Pot.ZFresh(""ETHANOL"")")), 6)

            ' An all-zero composition is refused for a charged pot.
            For Each c As String In {"WATER", "METHANOL", "ETHANOL"}
                EditCell(s, page.grdInitComp, c, "Mole-Frac", "0")
            Next
            Assert.False(CBool(b.InitialConditionsValid.Value))
            Assert.Equal(Invalid, s.Node("Initial Conditions").ImageIndex)
            Assert.Equal("Non-zero composition must be specified for the initial charge.", page.ErrProvider.GetError(page.pnlCompositions))
            EditCell(s, page.grdInitComp, "WATER", "Mole-Frac", "1")
            Assert.True(CBool(b.InitialConditionsValid.Value))

            ' Receiver 2's initial contents.
            page.tabInitialConditions.SelectedTab = page.tpgDistReceivers
            s.Pump()
            Spin(s, page.nudDRReceiver, 2)
            Assert.Equal(3.0, CDbl(page.txtDRTotalCharge.Text), 6)
            s.Type(page.txtDRTotalCharge, "4.5")
            Assert.Equal(4.5, CDbl(Value(s, "DistRecv(2).MInitial")), 6)
            EditCell(s, page.grdDRComp, "METHANOL", "Mole-Frac", "1")
            Assert.Equal(1.0, CDbl(Value(s, "DistRecv(2).ZInitial(""METHANOL"")")), 6)
            Assert.Equal(0.0, CDbl(Value(s, "DistRecv(1).ZInitial(""METHANOL"")")), 6)
        End Using
    End Sub

    ' External Charge Streams: the page exists only with external streams; charge stream basis and additional feeds grid.
    <Fact>
    Public Sub ExternalChargeStreamsWriteBasisAndFeedStages()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.UseExternalStreams.Value = True
                                   b.PrimaryChargeStream.Value = "Feed1"
                                   b.SecondaryChargeStreams.Value = New HostSet({"S2", "S3"})
                                   SetValue(b, "ChargeStage(""S2"")", 5)
                                   SetValue(b, "ChargeStage(""S3"")", 7)
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlExternalChargeStreams = CType(s.Open("External Charge Streams"), ctlExternalChargeStreams)
            Dim g As ctlARMGridInf = page.grdAddFeeds
            Assert.Equal("Feed1", page.txtStreamName.Text)
            Assert.Equal(5, CInt(Cell(g, "S2", "ChargeStage")))

            ' No stream is connected to the pot charge port: the page says so and is invalid.
            Assert.Contains("Pot charge must be specified.", Help(s))
            Assert.Equal("Pot charge must be specified.", page.ErrProvider.GetError(page.txtStreamName))
            Assert.False(CBool(b.ExternalChargeStreamsValid.Value))
            Assert.Equal(Invalid, s.Node("External Charge Streams").ImageIndex)

            Pick(s, page.cmbFlowRateBasis, "Mass")
            Assert.Equal("Mass", CStr(b.PrimaryChargeFlowBasis.Value))
            EditCell(s, g, "S3", "ChargeStage", "8")
            Assert.Equal(8, CInt(Value(s, "ChargeStage(""S3"")")))
            EditCell(s, g, "S3", "ChargeStage", "abc")
            Assert.Contains(s.Messages, Function(m) m.Contains("Value abc is not a number"))
            Assert.Equal(8, CInt(Value(s, "ChargeStage(""S3"")")))
        End Using
    End Sub

    ' Final Conditions: where pot and internals contents go, their receivers, and the empty-start rule.
    <Fact>
    Public Sub FinalConditionsWriteDestinationsAndRefuseRecycleAfterEmptyStart()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InitialCond.Value = "Total reflux"
                                   b.NDistRecv.Value = 3
                                   b.PotFinalCond.Value = "Dump to Distillate Receiver"
                                   b.PotFinalCondRec.Value = 2
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlFinalConditions = CType(s.Open("Final Conditions"), ctlFinalConditions)
            Assert.Equal("Dump to Distillate Receiver", CStr(page.cmbPotContents.SelectedItem))
            Assert.Equal(2D, page.nudPotReceiver.Value)
            Assert.True(page.nudPotReceiver.Enabled)
            Assert.Equal(3D, page.nudPotReceiver.Maximum)
            Assert.False(page.cmbDrumContents.Enabled)
            Assert.True(CBool(b.FinalConditionsValid.Value))
            Assert.Equal(Valid, s.Node("Final Conditions").ImageIndex)

            Pick(s, page.cmbInternalContents, "Dump to Distillate Receiver")
            Assert.Equal("Dump to Distillate Receiver", CStr(b.InternalsFinalCond.Value))
            Assert.True(page.nudInternalReceiver.Enabled)
            Spin(s, page.nudInternalReceiver, 3)
            Assert.Equal(3, CInt(b.InternalsFinalCondRec.Value))
            Pick(s, page.cmbPotContents, "Leave in place & recycle")
            Assert.Equal("Leave in place & recycle", CStr(b.PotFinalCond.Value))
            Assert.False(page.nudPotReceiver.Enabled)

            ' After an empty start nothing is left to recycle: the option goes and the page is invalid.
            b.InitialCond.Value = "Empty"
            s.Open("Advanced")
            s.Open("Final Conditions")
            Assert.DoesNotContain("Leave in place & recycle", page.cmbPotContents.Items.Cast(Of Object).Select(Function(o) CStr(o)))
            Assert.Contains("Invalid option for pot contents", Help(s))
            Assert.False(CBool(b.FinalConditionsValid.Value))
            Assert.Equal(Invalid, s.Node("Final Conditions").ImageIndex)
        End Using
    End Sub

    ' Advanced: total-reflux initialisation switches and the per-step results switch.
    <Fact>
    Public Sub AdvancedWritesSwitchesAndRefusesABadTolerance()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InitialCond.Value = "Total reflux"
                                   b.InitRelTol.Value = 0.001
                                   b.TearHoldups.Value = "Yes"
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlAdvanced = CType(s.Open("Advanced"), ctlAdvanced)
            Assert.True(page.grpTotalReflux.Enabled)
            Assert.False(page.cmbFixedPHoldupFlowMeth.Enabled)
            Assert.Equal(0.001, CDbl(page.txtInitRelTol.Text), 9)
            Assert.True(page.chkTearHoldups.Checked)

            s.Type(page.txtInitAbsTol, "0.0002")
            Assert.Equal(0.0002, CDbl(b.InitAbsTol.Value), 9)
            Tick(s, page.chkTearHoldups, False)
            Assert.Equal("No", CStr(b.TearHoldups.Value))
            Tick(s, page.chkUpdateResults, False)
            Assert.False(CBool(b.UpdateResultsAfterStep.Value))

            s.Type(page.txtInitRelTol, "abc")
            Assert.Equal(0.001, CDbl(b.InitRelTol.Value), 9)
            Assert.Equal(0.001, CDbl(page.txtInitRelTol.Text), 9)
        End Using
    End Sub

    ' Solver options: integrator (simulation options and the block's SolverOptions), estimator choice and its fields.
    <Fact>
    Public Sub SolverOptionsWriteIntegratorAndEstimatorSettings()
        Using s As New Session(Sub(h, blk)
                                   h.Simulation.Options.Integrator = "RK4"
                                   SetValue(blk, "SolverOptions.INT_RelErrorTol", 0.000001)
                               End Sub)
            Dim b As Object = s.Block
            Dim options = s.Host.Simulation.Options
            Dim page As ctlABSSolverOptions = CType(s.Open("Solver options"), ctlABSSolverOptions)
            Assert.Equal("Runge-Kutta(4th order)", CStr(page.cmbIntegrator.SelectedItem))
            Assert.Equal(0.000001, CDbl(page.txtIntRelErrorTol.Text), 12)

            Pick(s, page.cmbIntegrator, "Gear")
            Assert.Equal("Gear", options.Integrator)
            s.Type(page.txtIntAbsErrorTol, "0.0001")
            Assert.Equal(0.0001, CDbl(Value(s, "SolverOptions.INT_AbsErrorTol")), 12)

            ' A tolerance below its lower bound is put back; the block keeps its value.
            s.Type(page.txtIntRelErrorTol, "-1")
            Assert.Equal(0.000001, CDbl(Value(s, "SolverOptions.INT_RelErrorTol")), 12)
            Assert.Equal(0.000001, CDbl(page.txtIntRelErrorTol.Text), 12)

            page.TabABSSolverOptions.SelectedTab = page.tpgEstimator
            s.Pump()
            Assert.Equal("NL2SOL", CStr(page.cmbSolver.SelectedItem))
            Assert.True(page.pnlNL2SOL.Visible)
            Pick(s, page.cmbSolver, "Nelder-Mead")
            Assert.Equal("3", options.EstimationSolver)
            Assert.True(page.pnlNelder.Visible)
            Assert.False(page.pnlNL2SOL.Visible)
            Assert.Equal(0.0001, CDbl(page.txtNelder_OptTolerance.Text), 12)
            s.Type(page.txtNelder_OptTolerance, "0.001")
            Assert.Equal(0.001, CDbl(Value(s, "SolverOptions.NM_OptTol")), 12)
        End Using
    End Sub

    ' Internals section page: the tray/packing catalogue (a Windows DLL) is missing here, so its
    ' lists stay empty; the section's type, stages, flooding and validity still work.
    <Fact>
    Public Sub InternalsSectionTypeStagesFloodingAndValidity()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InternalsSec.Value = New HostSet({1})
                                   SetValue(b, "InternalsSections(1).StartStage", 2)
                                   SetValue(b, "InternalsSections(1).EndStage", 9)
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlInternalSection = CType(s.Open("1"), ctlInternalSection)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Assert.Equal("Packing", page.cboSectionType.Text)
            Assert.Equal(2, CInt(page.nudStartStage.Value))
            Assert.Equal(9, CInt(page.nudEndStage.Value))
            ' The stage numbers show on screen: dark pixels in the boxes' text part.
            For Each n As NumericUpDown In {page.nudStartStage, page.nudEndStage}
                Using shot As New Bitmap(n.Width - 20, n.Height - 4), g As Graphics = Graphics.FromImage(shot)
                    g.CopyFromScreen(n.PointToScreen(New Point(2, 2)), Point.Empty, shot.Size)
                    Assert.Contains(Enumerable.Range(0, shot.Width * shot.Height), Function(i) shot.GetPixel(i Mod shot.Width, i \ shot.Width).GetBrightness() < 0.4)
                End Using
            Next
            Assert.True(CBool(Value(s, "InternalsSecValid(1)")))

            Pick(s, page.cboSectionType, "Tray")
            Assert.Equal("Tray", CStr(Value(s, "InternalsSections(1).Internals")))
            page.tabMain.SelectedTab = page.tpgFlooding
            Tick(s, page.chkFlooding, True)
            Assert.Equal("Yes", CStr(Value(s, "InternalsSections(1).Flood_Calc")))
            Assert.Equal("", String.Join(vbLf, s.Messages))

            ' Stage 9 left out of every section makes the section invalid.
            page.tabMain.SelectedTab = page.tpgMain
            Spin(s, page.nudEndStage, 8)
            Assert.Equal(8, CInt(Value(s, "InternalsSections(1).EndStage")))
            Assert.False(CBool(Value(s, "InternalsSecValid(1)")))
            Assert.Equal(Invalid, s.Node("1").ImageIndex)
            Assert.Contains("Stage 9 has not been included", Help(s))
            Spin(s, page.nudEndStage, 9)
            Assert.True(CBool(Value(s, "InternalsSecValid(1)")))
            Assert.Equal(Valid, s.Node("1").ImageIndex)
        End Using
    End Sub

    ' Controller page: the PV type chosen stays over reopenings, while the types the column lacks
    ' are taken off its list, with phase and component boxes only for a type that takes them;
    ' after a switch to a pot, a type it lacks leaves the page blank.
    <Fact>
    Public Sub ControllerPVTypeStaysAsChosenOverReopenings()
        Using s As New Session(Sub(h, b) SetValue(b, "UserControllers", {"PIC1"}))
            s.Open("Controllers")
            Dim c As ctlController = CType(s.Open("PIC1"), ctlController)
            Pick(s, c.cmbPVType, "Reflux ratio")
            For i As Integer = 1 To 3
                s.Open("Controllers")
                s.Open("PIC1")
            Next
            Assert.Equal("Reflux ratio", CStr(Value(s, "ContParam(""PIC1"").PVType")))
            Assert.Equal("Reflux ratio", CStr(c.cmbPVType.SelectedItem))
            Assert.DoesNotContain("Drum liquid level", c.cmbPVType.Items.Cast(Of String)())
            Assert.False(c.cmbPVPhase.Enabled)
            Assert.Equal("", Trim(CStr(c.cmbPVPhase.SelectedItem)))
            ' A pot has no reflux ratio: the page opens with no PV type, and a later pick is written.
            CType(s.Open("Configuration"), ctlSetup).rbTank.PerformClick()
            s.Pump()
            s.Open("Controllers")
            Assert.Same(c, s.Open("PIC1"))
            Assert.Null(c.cmbPVType.SelectedItem)
            Pick(s, c.cmbPVType, "Pot temperature")
            Assert.Equal("Pot temperature", CStr(Value(s, "ContParam(""PIC1"").PVType")))
            ' Reopened on a type that takes neither, the phase and component boxes stay off.
            Pick(s, c.cmbPVType, "Pot pressure")
            s.Open("Controllers")
            s.Open("PIC1")
            Assert.False(c.cmbPVPhase.Enabled)
            Assert.False(c.cmbPVComponent.Enabled)
            Assert.Equal("", c.ErrProvider.GetError(c.lblPVPhase))
            Assert.Equal("", c.ErrProvider.GetError(c.lblPVComponent))
        End Using
    End Sub

    ' Controller page: a distillate fraction kept in the vapor is refused past a total condenser.
    <Fact>
    Public Sub ControllerVaporDistillateFractionRefusedPastATotalCondenser()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "UserControllers", {"PIC1"})
                                   SetValue(b, "ValidPhases", "Vapor-Liquid-Liquid")
                                   SetValue(b, "Condenser.CondenserType", "Total")
                                   SetValue(b, "ContParam(""PIC1"").PVType", "Distillate mole fraction")
                                   SetValue(b, "ContParam(""PIC1"").PVPhase", "Vapor")
                               End Sub)
            s.Open("Controllers")
            Dim c As ctlController = CType(s.Open("PIC1"), ctlController)
            Assert.Equal("No valid process variable phase selected", c.ErrProvider.GetError(c.lblPVPhase))
            Pick(s, c.cmbPVPhase, "Liquid 1")
            Assert.Equal("", c.ErrProvider.GetError(c.lblPVPhase))
        End Using
    End Sub

    ' Controller page: from its first opening, the set point and range show the unit of the PV
    ' type's quantity, the output range that of the OP type's, and a ratio none.
    <Fact>
    Public Sub ControllerUnitsFollowThePVAndOPTypes()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "UserControllers", {"PIC1"})
                                   SetValue(b, "ContParam(""PIC1"").PVType", "Pot temperature")
                                   SetValue(b, "ContParam(""PIC1"").OPLoc", "Pot")
                                   SetValue(b, "ContParam(""PIC1"").OPType", "Duty")
                               End Sub)
            s.Open("Controllers")
            Dim c As ctlController = CType(s.Open("PIC1"), ctlController)
            Assert.Equal({"C", "C", "GJ/hr"}, {c.txtPVSetPointUOM.Text, c.txtPVMaxUOM.Text, c.txtOPMaxUOM.Text})
            Pick(s, c.cmbOPLoc, "Reflux splitter")
            Assert.Equal("", c.txtOPMinUOM.Text)
        End Using
    End Sub

    ' Species, Simple: the Henry constant's unit picked in the units row is kept in Prop.HUnits
    ' and shown again.
    <Fact>
    Public Sub HenryConstantUnitPickReachesTheBlock()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "Configuration", "Pot")
                                   SetValue(b, "Prop.PropOption", "Simple")
                               End Sub)
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            s.PickCell(page.grdSimpleProps.Grid, 0, "Henry constant", "atm")
            Assert.Equal("atm", CStr(Value(s, "Prop.HUnits")))
            s.Open("Configuration")
            s.Open("Species")
            Assert.Equal("atm", CStr(page.grdSimpleProps.Grid.Rows(0).Cells("Henry constant").Value))
        End Using
    End Sub

End Class
