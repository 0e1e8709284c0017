Imports BatchSep

' The input pages Species, Configuration, Pot Geometry, OverHead and Heat Transfer with
' its device pages. Each test loads a value set in the block, makes user edits that must reach the
' block and the tree, and one harmless mistake the page checks.
Public Class InputPageTests

    ''' <summary>
    ''' Tree node ImageIndex values the tests compare with: 0 for a valid page, 1 for an invalid
    ''' one.
    ''' </summary>
    Private Const Valid As Integer = 0
    Private Const Invalid As Integer = 1

    Private Shared Function Pot(ByVal h As Object, ByVal blk As Object) As Object
        ' Sets the configuration to Pot and returns the same block, so setup lambdas can chain on
        ' it, as in Pot(h, blk).Prop.
        blk.Configuration.Value = "Pot"
        Return blk
    End Function

    Private Shared Sub Pick(ByVal s As Session, ByVal c As ComboBox, ByVal item As String)
        ' Focus first, as a user's pick would have it. The final assert confirms that the
        ' selection took, so an item missing from the list fails the test here.
        c.Focus()
        c.SelectedItem = item
        s.Pump()
        Assert.Equal(item, CStr(c.SelectedItem))
    End Sub

    Private Shared Sub Tick(ByVal s As Session, ByVal c As CheckBox, ByVal state As Boolean)
        ' Focus and then a change of Checked, the way a user's click on the box leaves it.
        c.Focus()
        c.Checked = state
        s.Pump()
    End Sub

    ''' <summary>Types into a grid cell as a user does: the cell's editor, then leaving it.</summary>
    Private Shared Sub EditCell(ByVal s As Session, ByVal g As ctlARMGridInf, ByVal row As Integer, ByVal key As Object, ByVal text As String)
        ' Same sequence as a plain grid edit, applied to the wrapper's inner Grid.
        Dim dgv As DataGridView = g.Grid
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(row).Cells(key)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        s.Pump()
    End Sub

    ''' <summary>Records and closes the message boxes a dialog raises while the Answer handles it
    ''' (the session's own watcher is busy in that Answer).</summary>
    Private Shared Function WatchMessages(ByVal s As Session) As Timer
        ' The Tick handler and Start show this is a Windows Forms timer, which runs on the UI
        ' thread. It therefore fires inside the modal loop of a dialog shown from the Answer. The
        ' caller must dispose it to stop the polling.
        Dim t As New Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               ' ToList copies OpenForms because closing a form changes that
                               ' collection during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   ' A message box form is recognised by a private msgbox_text
                                   ' field, read by reflection. Forms without the field are
                                   ' skipped, and only visible ones are recorded and closed.
                                   Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   If text IsNot Nothing AndAlso f.Visible Then
                                       s.Messages.Add(CStr(text.GetValue(f)))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Returns the row whose first cell equals name, or -1 when none does. Callers pass the result
    ''' straight to Rows, which throws for -1.
    ''' </summary>
    Private Shared Function RowOf(ByVal g As ctlARMGridInf, ByVal name As String) As Integer
        Dim dgv As DataGridView = g.Grid
        For i As Integer = 0 To dgv.RowCount - 1
            If CStr(dgv.Rows(i).Cells(0).Value) = name Then Return i
        Next
        Return -1
    End Function

    Private Shared Function Names(ByVal items As Object) As String()
        ' Turns any enumerable into a string array, so that component lists and combo items can be
        ' compared with array asserts.
        Return CType(items, IEnumerable).Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

    ' Species: the property option radios write Prop.PropOption and show the matching panel;
    ' Simple under a column configuration is refused after the warning.
    <Fact>
    Public Sub SpeciesPropertyOptionSwitchesPanelsAndRefusesSimpleForAColumn()
        Using s As New Session(Sub(h, blk) Pot(h, blk))
            Dim b As Object = s.Block
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            ' Rigorous is checked by default.
            Assert.True(page.rbRigorous.Checked)
            page.rbSimple.PerformClick()
            s.Pump()
            Assert.Equal("Simple", CStr(b.Prop.PropOption.Value))
            Assert.True(page.pnlSectionSimpleProps.Visible)
            ' Switching to Simple fills the Simple component list with the three components, in
            ' that order.
            Assert.Equal({"WATER", "METHANOL", "ETHANOL"}, Names(b.Application.Simulation.Flowsheet.Properties.ComponentList("Simple").Components))
            page.rbRigorous.PerformClick()
            s.Pump()
            Assert.Equal("Rigorous", CStr(b.Prop.PropOption.Value))
            Assert.True(page.pnlSectionRigProps.Visible)
            Assert.Empty(s.Messages)

            ' The configuration is changed on the block directly, not through the Configuration
            ' page, to set up the refused case.
            b.Configuration.Value = "Batch distillation column"
            page.rbSimple.PerformClick()
            s.Pump()
            ' Exactly one message appears. The radio returns to Rigorous, the block keeps
            ' Rigorous, and the Species page stays valid.
            Assert.StartsWith("Simple property option is not supported for Configuration = Batch distillation column", Assert.Single(s.Messages))
            Assert.True(page.rbRigorous.Checked)
            Assert.Equal("Rigorous", CStr(b.Prop.PropOption.Value))
            Assert.True(CBool(b.SpeciesValid.Value))
        End Using
    End Sub

    ' Species: Rigorous follows Default, a Simple list edited earlier is kept, the OPSET shows;
    ' a single component makes the page invalid.
    <Fact>
    Public Sub SpeciesKeepsTheComponentListsInStep()
        ' Setup creates a two-component Simple list before the page opens.
        Using s As New Session(Sub(h, blk) h.Simulation.Flowsheet.Properties.AddComponentList("Simple").Components = {"WATER", "ETHANOL"})
            Dim props = s.Host.Simulation.Flowsheet.Properties
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            Assert.Equal({"WATER", "METHANOL", "ETHANOL"}, Names(props.ComponentList("Rigorous").Components))
            ' The Simple list keeps its two components and is not replaced by the three Rigorous
            ' ones.
            Assert.Equal({"WATER", "ETHANOL"}, Names(props.ComponentList("Simple").Components))
            ' The Rigorous grid is bound to a DataTable with one row per component.
            Assert.Equal(3, CType(page.grdRigComps.DataSource, DataTable).Rows.Count)
            Assert.Equal("IDEAL", page.txtRigOpSet.Text)
            Assert.Equal("", page.ErrProvider.GetError(page.grpRigComps))
        End Using
        ' This session passes no setup and a one-component list.
        Using s As New Session(Nothing, {"WATER"})
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            Assert.Equal("At least 2 components must be defined in Aspen Properties", page.ErrProvider.GetError(page.grpRigComps))
            Assert.False(CBool(CObj(s.Block).SpeciesValid.Value))
            ' The tree node shows the Invalid image as well as the error.
            Assert.Equal(Invalid, s.Node("Species").ImageIndex)
        End Using
    End Sub

    ' Species: the simple properties grid reads and writes the block's component data.
    <Fact>
    Public Sub SpeciesSimplePropertiesGridReadsAndWritesTheBlock()
        Using s As New Session(Sub(h, blk)
                                   Pot(h, blk).Prop.PropOption.Value = "Simple"
                                   ' Water's MW is set in setup and must show in the grid.
                                   CObj(blk).Resolve("Prop.Components(""WATER"").MW").Value = 18.02
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            Dim g = page.grdSimpleProps
            ' MW values are compared to four decimals.
            Assert.Equal(18.02, CDbl(g.Grid.Rows(RowOf(g, "WATER")).Cells("Molecular Wt.").Value), 4)
            EditCell(s, g, RowOf(g, "METHANOL"), "Molecular Wt.", "32.04")
            EditCell(s, g, RowOf(g, "ETHANOL"), "Molecular Wt.", "46.07")
            Assert.Equal(32.04, CDbl(b.Resolve("Prop.Components(""METHANOL"").MW").Value), 4)
            Assert.Equal(46.07, CDbl(b.Resolve("Prop.Components(""ETHANOL"").MW").Value), 4)
            ' Not a number: the block keeps its value.
            EditCell(s, g, RowOf(g, "WATER"), "Molecular Wt.", "abc")
            Assert.Equal(18.02, CDbl(b.Resolve("Prop.Components(""WATER"").MW").Value), 4)
            ' A refused entry doesn't make the page invalid.
            Assert.True(CBool(b.SpeciesValid.Value))
        End Using
    End Sub

    ' Species (precipitation): a solid component needs its solubility row; the row the user
    ' adds reaches the precipitating set and the solid's name.
    <Fact>
    Public Sub SpeciesPrecipitationGridNeedsARowForEachSolid()
        Using s As New Session(Sub(h, blk)
                                   Pot(h, blk).Prop.PropOption.Value = "Simple"
                                   ' ETHANOL is made a solid with no solubility row, so the page
                                   ' starts invalid.
                                   CObj(blk).Resolve("Prop.Components(""ETHANOL"").PrimaryPhase").Value = "Solid"
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            Assert.Equal("Solubility data should be provided for each solid component", page.ErrProvider.GetError(page.grpPrecipitation))
            Assert.False(CBool(b.SpeciesValid.Value))
            Assert.Equal(Invalid, s.Node("Species").ImageIndex)

            Dim g = page.grdPrecipitation
            ' A pick in the last row adds WATER's row, and RowOf then finds it by its first cell.
            s.PickCell(g.Grid, g.Grid.RowCount - 1, "Dissolved component", "WATER")
            s.PickCell(g.Grid, RowOf(g, "WATER"), "Precipitated solid", "ETHANOL")
            EditCell(s, g, RowOf(g, "WATER"), "A", "1.5")
            Assert.Equal({"WATER"}, Names(b.Prop.PrecipitatingComps.Value))
            Assert.Equal("ETHANOL", CStr(b.Resolve("Prop.PrecipitatedSolid(""WATER"")").Value))
            ' Coefficient A lands on the dissolved component's KpA.
            Assert.Equal(1.5, CDbl(b.Resolve("Prop.Components(""WATER"").KpA").Value), 6)
            Assert.Equal("", page.ErrProvider.GetError(page.grpPrecipitation))
            Assert.True(CBool(b.SpeciesValid.Value))
        End Using
    End Sub

    ' Species: copy with headers puts the rigorous component grid on the clipboard.
    <Fact>
    Public Sub SpeciesCopiesTheComponentGrid()
        Using s As New Session()
            Dim page As ctlSpecies = CType(s.Open("Species"), ctlSpecies)
            ' The clipboard is cleared so that the text read later can only come from this copy.
            Clipboard.Clear()
            ' The grid's top-left button selects every row and offers the copy with headers.
            Assert.False(page.CopyWithHeadersTSMI.Enabled)
            ' The protected OnMouseClick is reached by reflection. The click lands at (2, 2), the
            ' grid's top-left corner.
            GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(page.grdRigComps, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
            Assert.True(page.CopyWithHeadersTSMI.Enabled)
            page.CopyWithHeadersTSMI.PerformClick()
            s.Pump()
            Dim text As String = Clipboard.GetText()
            ' The copy includes the header text as well as component names.
            Assert.Contains("Component name", text)
            Assert.Contains("METHANOL", text)
            Assert.Contains("ETHANOL", text)
        End Using
    End Sub

    ' Configuration: the radios switch the block's configuration and re-arm the guard.
    <Fact>
    Public Sub ConfigurationSwitchWritesTheBlock()
        Using s As New Session(Sub(h, blk)
                                   CObj(blk).Configuration.Value = "Pot + overhead condenser"
                                   ' The test starts from an overhead-condenser configuration with
                                   ' reactions on.
                                   CObj(blk).UseReactions.Value = True
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSetup = CType(s.Open("Configuration"), ctlSetup)
            Assert.True(page.rbTankOverheadCondenser.Checked)
            page.rbTank.PerformClick()
            s.Pump()
            Assert.Equal("Pot", CStr(b.Configuration.Value))
            ' A pot alone disables the in-all-stages reaction option.
            Assert.False(page.rbInAllStages.Enabled)
            ' NewConfiguration reads as blank after the switch.
            Assert.Equal("", CStr(b.NewConfiguration.Value).Trim())
            page.rbBatchDistillationColumn.PerformClick()
            s.Pump()
            Assert.Equal("Batch distillation column", CStr(b.Configuration.Value))
            ' A column configuration enables the in-all-stages option again.
            Assert.True(page.rbInAllStages.Enabled)
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' Configuration: reactions present, the column reaction model, location and
    ' solid catalyst; unticking clears the model.
    <Fact>
    Public Sub ConfigurationReactionsNeedAModelAndNoCatalystInAllStages()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.UseReactions.Value = True
                                   ' Two models exist but none is chosen, so the page starts
                                   ' invalid.
                                   b.ReactionModelsSet.Value = {"R1", "R2"}
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSetup = CType(s.Open("Configuration"), ctlSetup)
            Assert.True(page.chkReactions.Checked)
            Assert.Equal("Reaction Model must be specified when Reactions are present", page.ErrProvider.GetError(page.grpReactions))
            Assert.False(CBool(b.SetupValid.Value))
            Assert.Equal(Invalid, s.Node("Configuration").ImageIndex)

            page.tabSetupTabs.SelectedTab = page.tpgReactions
            Pick(s, page.cmbColumnReactionModel, "R2")
            Assert.Equal("R2", CStr(b.ReactionModel.Value))
            page.rbInPotOnly.PerformClick()
            s.Pump()
            Assert.Equal("Pot only", CStr(b.ReactionMode.Value))
            Tick(s, page.chkSolidCatalystPresent, True)
            Assert.True(CBool(b.Pot.CatPresent.Value))
            ' The catalyst mass reaches Pot.CatWt, and with a model, location and mass all set,
            ' the page is valid.
            s.Type(page.txtCatalystMass, "12.5")
            Assert.Equal(12.5, CDbl(b.Pot.CatWt.Value), 6)
            Assert.True(CBool(b.SetupValid.Value))

            ' The catalyst stays ticked while the location changes to all stages, which brings the
            ' refusal.
            page.rbInAllStages.PerformClick()
            s.Pump()
            Assert.Equal("Solid catalyst is not allowed when when reaction occur in all stages", page.ErrProvider.GetError(page.grpReactions))
            Assert.False(CBool(b.SetupValid.Value))

            ' Unticking clears the model, records a stage-model parameter change and calls the
            ' library script that deletes the reference.
            Tick(s, page.chkReactions, False)
            Assert.False(CBool(b.UseReactions.Value))
            Assert.Equal("", CStr(b.ReactionModel.Value))
            Assert.Contains("UpdateStageReactionModel", s.Block.ParameterChanges)
            Assert.Contains(s.Host.Calls, Function(c) c.Target = "InvokeLibraryScript" AndAlso c.Arguments.Contains("DeleteRxnModelReference"))
        End Using
    End Sub

    ' Configuration: simulate an experiment (which must be named) or run the operating steps.
    <Fact>
    Public Sub ConfigurationSimulateExperimentNeedsAnExperiment()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = Pot(h, blk)
                                   b.Pot.ModelDetail.Value = "Shortcut"
                                   b.SimOption.Value = "Operating steps"
                                   ' A shortcut pot running operating steps, with two experiments
                                   ' available.
                                   b.ExperimentsSet.Value = {"E1", "E2"}
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSetup = CType(s.Open("Configuration"), ctlSetup)
            Assert.True(page.rbExecuteOperatingSteps.Checked)
            page.rbSimulateExperiment.PerformClick()
            s.Pump()
            Assert.Equal("Experiment", CStr(b.SimOption.Value))
            ' Choosing Experiment without naming one sets this error and makes the page invalid.
            Assert.Equal("Experiment must be specified", page.ErrProvider.GetError(page.cmbSimulateExperiment))
            Assert.False(CBool(b.SetupValid.Value))
            Pick(s, page.cmbSimulateExperiment, "E2")
            Assert.Equal("E2", CStr(b.CurrentExperiment.Value))
            Assert.Equal("", page.ErrProvider.GetError(page.cmbSimulateExperiment))
            Assert.True(CBool(b.SetupValid.Value))
            page.rbExecuteOperatingSteps.PerformClick()
            s.Pump()
            Assert.Equal("Operating steps", CStr(b.SimOption.Value))
        End Using
    End Sub

    ' Configuration: stages, model detail and the thermal spec; a field left empty keeps the block.
    <Fact>
    Public Sub ConfigurationStagesModelDetailAndThermalSpec()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   ' Twelve stages and a pot temperature of 70 are set up.
                                   b.NStage.Value = 12
                                   b.Pot.TR.Value = 70.0
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSetup = CType(s.Open("Configuration"), ctlSetup)
            Assert.Equal(12D, page.nudNumberOfStages.Value)
            ' The value changes while the control has focus. Focus then moves to the node tree so
            ' the control is left, and only after that is the block checked.
            page.nudNumberOfStages.Focus()
            page.nudNumberOfStages.Value = 15
            s.Control.tvwNodeTree.Focus()
            s.Pump()
            Assert.Equal(15, CInt(b.NStage.Value))

            ' Pot and Shortcut are set together, and the Shortcut choice is checked on the block.
            page.rbTank.PerformClick()
            page.rbShortcut.PerformClick()
            s.Pump()
            Assert.Equal("Shortcut", CStr(b.Pot.ModelDetail.Value))
            page.rbSpecifyTemperature.PerformClick()
            s.Pump()
            Assert.Equal("Temperature", CStr(b.Pot.ThermalSpec.Value))
            Assert.True(page.txtSpecifyTemperature.Enabled)
            Assert.False(page.txtSpecifyDuty.Enabled)
            ' The temperature box shows the block's 70.
            Assert.Equal(70.0, CDbl(page.txtSpecifyTemperature.Text))
            s.Type(page.txtSpecifyTemperature, "85")
            Assert.Equal(85.0, CDbl(b.Pot.TR.Value("C")), 6)
            ' An empty entry keeps 85 in the block and puts "85" back in the box.
            s.Type(page.txtSpecifyTemperature, "")
            Assert.Equal(85.0, CDbl(b.Pot.TR.Value("C")), 6)
            Assert.Equal("85", page.txtSpecifyTemperature.Text)

            ' Fitting needs the shortcut model.
            b.ABSRunMode.Value = "Fitting"
            page.rbDetailed.PerformClick()
            s.Pump()
            ' The expected text includes its trailing space and must match exactly.
            Assert.Equal("Model Detail must be Shortcut when Run Mode=Fitting ", page.ErrProvider.GetError(page.grpModelDetail))
            Assert.False(CBool(b.SetupValid.Value))
        End Using
    End Sub

    ' Configuration: valid phases (free water is offered with an overhead, not for a pot
    ' alone), key components, then mass transfer and venting of a shortcut pot.
    <Fact>
    Public Sub ConfigurationPhasesTabKeyComponentsMassTransferAndVenting()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.Configuration.Value = "Pot + overhead condenser"
                                   b.Pot.ModelDetail.Value = "Shortcut"
                                   ' A vent pressure of 1.1 is set up so the box can show it
                                   ' later.
                                   b.Pot.P_vent.Value = 1.1
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlSetup = CType(s.Open("Configuration"), ctlSetup)
            page.tabSetupTabs.SelectedTab = page.tpgPhases
            Pick(s, page.cmbValidPhases1, "Vapor-Liquid-FreeWater")
            Assert.Equal("Vapor-Liquid-FreeWater", CStr(b.ValidPhases.Value))
            ' Choosing FreeWater also sets the water component to WATER.
            Assert.Equal("WATER", CStr(b.Global.WaterID.Value))

            Pick(s, page.cmbValidPhases1, "Vapor-Liquid-Liquid")
            ' Vapor-Liquid-Liquid needs a key component, so the page turns invalid until one is
            ' added.
            Assert.Equal("No key component specified", page.ErrProvider.GetError(page.gpbKeyComp))
            Assert.False(CBool(b.SetupValid.Value))
            page.lstAllComponents.SelectedItem = "METHANOL"
            ' Add moves the selected component, METHANOL, into KeyComps.
            page.btnAdd1Component.PerformClick()
            s.Pump()
            Assert.Equal({"METHANOL"}, Names(b.KeyComps.Value))
            Assert.Equal("", page.ErrProvider.GetError(page.gpbKeyComp))
            Assert.True(CBool(b.SetupValid.Value))

            page.rbTank.PerformClick()
            s.Pump()
            ' A pot alone no longer offers FreeWater.
            Assert.DoesNotContain("Vapor-Liquid-FreeWater", Names(page.cmbValidPhases1.Items))
            Pick(s, page.cmbValidPhases1, "Vapor-Liquid")
            page.rbModelMassTransfer.PerformClick()
            s.Pump()
            ' Modelling mass transfer sets PhaseEquilibrium to No, and the KLA box then writes
            ' Pot.KLA.
            Assert.Equal("No", CStr(b.Pot.PhaseEquilibrium.Value))
            s.Type(page.txtKLAgas, "0.25")
            Assert.Equal(0.25, CDbl(b.Pot.KLA.Value), 6)

            page.tabSetupTabs.SelectedTab = page.tpgConfiguration
            Tick(s, page.chkVentVapor, True)
            Assert.True(CBool(b.Pot.Vent_Vapor.Value))
            ' Ticking vent shows the preset 1.1 in the box.
            Assert.Equal(1.1, CDbl(page.txtVent.Text))
            s.Type(page.txtVent, "1.3")
            Assert.Equal(1.3, CDbl(b.Pot.P_vent.Value("bar")), 6)
            ' Non-numeric input is refused, and 1.3 bar stays.
            s.Type(page.txtVent, "x")
            Assert.Equal(1.3, CDbl(b.Pot.P_vent.Value("bar")), 6)
        End Using
    End Sub

    ' Pot Geometry: orientation, heads, the spec's third dimension computed into the
    ' block, vessel ID; a volume too small for the heads is refused.
    <Fact>
    Public Sub PotGeometryComputesTheThirdDimension()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.Pot.Orientation.Value = "Vertical"
                                   b.Pot.TopHead.Value = "Hemispherical"
                                   b.Pot.BottomHead.Value = "Hemispherical"
                                   b.Pot.GeometrySpec.Value = "DV"
                                   ' The diameter is left unset, with a volume of 10.
                                   b.Pot.V.Value = 10.0
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)
            Assert.Equal("Vertical", CStr(page.cmbPotOrientation.SelectedItem))
            Assert.True(page.rbDV.Checked)
            Assert.False(page.txtPotHeight.Enabled)
            ' A diameter of 0 gives this error and an invalid node.
            Assert.Equal("Invalid diameter for pot, 0", page.ErrProvider.GetError(page.lblPotDiameter))
            Assert.Equal(Invalid, s.Node("Pot Geometry").ImageIndex)

            s.Type(page.txtPotDiameter, "2")
            ' Each hemispherical head holds pi d³/12, so with d = 2 both hold 2 pi 8/12 = 4 pi/3,
            ' about 4.19. The cylinder holds pi d² L/4 = pi L, giving L = (10 − 4.19)/pi, about
            ' 1.85.
            Dim heads As Double = 2 * Math.PI * 8 / 12
            Assert.Equal(2.0, CDbl(b.Pot.D.Value), 6)
            Assert.Equal((10.0 - heads) / Math.PI, CDbl(b.Pot.L.Value), 6)
            Assert.True(CBool(b.PotGeometryValid.Value))
            Assert.Equal(Valid, s.Node("Pot Geometry").ImageIndex)

            page.rbDL.PerformClick()
            s.Pump()
            Assert.Equal("LD", CStr(b.Pot.GeometrySpec.Value))
            ' With L = 3 the volume is 3 pi for the cylinder plus 4 pi/3 for the heads, about
            ' 13.61.
            s.Type(page.txtPotHeight, "3")
            Assert.Equal(3.0 * Math.PI + heads, CDbl(b.Pot.V.Value), 6)

            Pick(s, page.cmbPotOrientation, "Horizontal")
            Assert.Equal("Horizontal", CStr(b.Pot.Orientation.Value))
            ' Picking the top head also sets the bottom head to Conical.
            Pick(s, page.cmbPotTopHeadType, "Conical")
            Assert.Equal("Conical", CStr(b.Pot.TopHead.Value))
            Assert.Equal("Conical", CStr(b.Pot.BottomHead.Value))

            s.Type(page.txtVesselID, "V-101")
            Assert.Equal("V-101", CStr(b.Pot.VesselID.Value))

            ' Diameter + volume with a volume smaller than the heads: negative height, block kept.
            Pick(s, page.cmbPotTopHeadType, "Hemispherical")
            page.rbDV.PerformClick()
            s.Pump()
            ' L is captured before the bad volume is entered.
            Dim before As Double = CDbl(b.Pot.L.Value)
            ' A volume of 1 is less than the 4.19 the heads need, so the height would be (1 −
            ' 4.19)/pi, about −1.02. The page shows the error and leaves L unchanged.
            s.Type(page.txtPotVolume, "1")
            Assert.StartsWith("Invalid height for pot -", page.ErrProvider.GetError(page.lblPotHeight))
            Assert.Equal(before, CDbl(b.Pot.L.Value))
            Assert.False(CBool(b.PotGeometryValid.Value))
            Assert.Equal(Invalid, s.Node("Pot Geometry").ImageIndex)
        End Using
    End Sub

    ' Pot Geometry, length + volume with two conical heads: each cone holds pi d² Ch/12, so the
    ' diameter found holds the cylinder and both cones.
    <Fact>
    Public Sub PotGeometryDiameterFromLengthAndVolumeWithConicalHeads()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.Pot.TopHead.Value = "Conical"
                                   b.Pot.BottomHead.Value = "Conical"
                                   b.Pot.ConeHeight.Value = 1.0
                                   b.Pot.GeometrySpec.Value = "LV"
                                   b.Pot.L.Value = 3.0
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)
            ' d = 2: 3 pi in the cylinder and pi/3 in each cone.
            s.Type(page.txtPotVolume, CStr(3 * Math.PI + 2 * Math.PI / 3))
            Assert.Equal(2.0, CDbl(b.Pot.D.Value), 4)
            Assert.True(CBool(b.PotGeometryValid.Value))
        End Using
    End Sub

    ' Pot Geometry: a vessel exported to a library file is imported back; an export
    ' without a vessel ID is refused.
    <Fact>
    Public Sub PotGeometryExportsAndImportsAVessel()
        ' A new file name each run. The Finally removes the file even when an assert fails.
        Dim libFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "vessels-" & Guid.NewGuid().ToString("N") & ".vsll")
        Try
            Using s As New Session(Sub(h, blk)
                                       Dim b As Object = blk
                                       b.Pot.VesselLibraryPath.Value = libFile
                                       b.Pot.GeometrySpec.Value = "LD"
                                       b.Pot.TopHead.Value = "Hemispherical"
                                       b.Pot.D.Value = 2.0
                                       b.Pot.L.Value = 3.0
                                       b.Pot.VesselID.Value = "V-101"
                                   End Sub)
                Dim b As Object = s.Block
                Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)
                ' Started before the first export, so the message box from the refused export is
                ' recorded and closed.
                Dim watcher As Timer = WatchMessages(s)
                s.Answer = Sub(f)
                               Dim d As dlgExportVessel = CType(f, dlgExportVessel)
                               ' Clears the ID the dialog offers, then confirms.
                               d.txtVesselID.Text = ""
                               d.btnOK.PerformClick()
                           End Sub
                page.btnExportVessel.PerformClick()
                s.Pump()
                ' The empty ID gives exactly this one message.
                Assert.Equal({"Vessel ID must be specified."}, s.Messages)

                s.Answer = Sub(f)
                               Dim d As dlgExportVessel = CType(f, dlgExportVessel)
                               ' The dialog comes pre-filled from the block's vessel ID and
                               ' library path.
                               Assert.Equal("V-101", d.txtVesselID.Text)
                               Assert.Equal(libFile, d.txtVesselLibrary.Text)
                               d.btnOK.PerformClick()
                           End Sub
                page.btnExportVessel.PerformClick()
                s.Pump()
                ' Still the single earlier message: a good export adds none.
                Assert.Single(s.Messages)
                Assert.Contains("VesselID=""V-101""", IO.File.ReadAllText(libFile))

                ' The block is changed after the export, so the import visibly restores the saved
                ' values.
                b.Pot.D.Value = 5.0
                b.Pot.L.Value = 7.0
                b.Pot.TopHead.Value = "Conical"
                b.Pot.VesselID.Value = ""
                ' Settings the export left out (at their defaults) come back at their defaults.
                b.Pot.Orientation.Value = "Vertical"
                b.Pot.Mass.Value = 800.0
                s.Answer = Sub(f)
                               Dim d As dlgImportVessel = CType(f, dlgImportVessel)
                               d.cmbVesselID.SelectedItem = "V-101"
                               d.btnOK.PerformClick()
                           End Sub
                page.btnImportVessel.PerformClick()
                s.Pump()
                ' The saved diameter, length and head come back, as does the ID. The page's boxes
                ' show them too.
                Assert.Equal(2.0, CDbl(b.Pot.D.Value), 6)
                Assert.Equal(3.0, CDbl(b.Pot.L.Value), 6)
                Assert.Equal("Hemispherical", CStr(b.Pot.TopHead.Value))
                Assert.Equal("Horizontal", CStr(b.Pot.Orientation.Value))
                Assert.Equal(0.0, CDbl(b.Pot.Mass.Value), 6)
                Assert.Equal("V-101", CStr(b.Pot.VesselID.Value))
                Assert.Equal(2.0, CDbl(page.txtPotDiameter.Text))
                Assert.Equal("V-101", page.txtVesselID.Text)
                Assert.Single(s.Messages)
                watcher.Dispose()
            End Using
        Finally
            IO.File.Delete(libFile)
        End Try
    End Sub

    ' OverHead: condenser type and partial spec against an empty initial charge, and
    ' the second condenser tab that follows the type.
    <Fact>
    Public Sub OverheadCondenserSpecsAndSecondCondenser()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InitialCond.Value = "Empty"
                                   b.Condenser.PartialSpec.Value = "Vapor fraction"
                                   ' With an empty initial charge, a vapor-fraction spec is
                                   ' refused.
                                   b.Condenser.T.Value = 40.0
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlOverhead = CType(s.Open("OverHead"), ctlOverhead)
            ' The box shows the block's 40.
            Assert.Equal(40.0, CDbl(page.txtTemperature.Text))
            Assert.Equal("Partial spec = Temperature or Coolant temperature when Initial condition = Empty", page.ErrProvider.GetError(page.cmbPartialCondenserSpec))
            Assert.False(CBool(b.OverHeadValid.Value))
            Assert.Equal(Invalid, s.Node("OverHead").ImageIndex)

            Pick(s, page.cmbPartialCondenserSpec, "Temperature")
            Assert.Equal("Temperature", CStr(b.Condenser.PartialSpec.Value))
            s.Type(page.txtTemperature, "35")
            Assert.Equal(35.0, CDbl(b.Condenser.T.Value("C")), 6)
            ' An empty entry keeps 35.
            s.Type(page.txtTemperature, "")
            Assert.Equal(35.0, CDbl(b.Condenser.T.Value("C")), 6)

            Pick(s, page.cmbCondenserType, "Total")
            Assert.Equal("Total", CStr(b.Condenser.CondenserType.Value))
            ' Total is written to the block but is still refused for an empty initial charge.
            Assert.Equal("Condenser type = Partial when Initial condition = Empty", page.ErrProvider.GetError(page.cmbCondenserType))
            Pick(s, page.cmbCondenserType, "Partial, with 2nd condenser")
            ' The second-condenser choice enables condenser 2's tab.
            Assert.True(page.tpgCondenser2.Enabled)
            ' Each condenser's degree-of-subcooling units combo sets its own condenser's units.
            Pick(s, page.cmbDegreeSubcoolingUOM, "delta F")
            Assert.Equal("delta F", CStr(b.Condenser.Subcooling.Units))
            ' Condenser 2 keeps delta K while condenser 1 takes delta F.
            Assert.Equal("delta K", CStr(b.Condenser2(1).Subcooling.Units))
            page.tabOverheadTabs.SelectedTab = page.tpgCondenser2
            ' After Total, condenser 2's subcooling spec shows again, with only the chosen spec's row.
            Assert.True(page.cmbSubcooledSpec2.Visible)
            Pick(s, page.cmbSubcooledSpec2, "Degree of subcooling")
            Assert.True(page.txtDegreeSubcooling2.Visible)
            Assert.False(page.txtTSub2.Visible)
            s.Type(page.txtDegreeSubcooling2, "5")
            Assert.Equal(5.0, CDbl(b.Condenser2(1).Subcooling.Value), 6)
            Pick(s, page.cmbCondenserType2, "Partial")
            Pick(s, page.cmbPartialCondenserSpec2, "Temperature")
            s.Type(page.txtTemperature2, "20")
            Assert.Equal(20.0, CDbl(b.Condenser2(1).T.Value("C")), 6)
            ' Once condenser 2's spec is complete, the page and its node are valid.
            Assert.True(CBool(b.OverHeadValid.Value))
            Assert.Equal(Valid, s.Node("OverHead").ImageIndex)
        End Using
    End Sub

    ' OverHead: reflux spec with its value fields, the reflux drum and the level controllers.
    <Fact>
    Public Sub OverheadRefluxSpecDrumAndLevelControllers()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InitialCond.Value = "Total reflux"
                                   ' The reflux spec is left blank, so the page starts invalid.
                                   b.Split.SpecType.Value = ""
                                   b.Split.RefluxRatio.Value = 2.5
                                   b.PressureHoldups.Value = "Calculated"
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlOverhead = CType(s.Open("OverHead"), ctlOverhead)
            Assert.Equal("Reflux specification not selected", page.ErrProvider.GetError(page.cmbRefluxSpec))
            Assert.False(CBool(b.OverHeadValid.Value))

            page.tabOverheadTabs.SelectedTab = page.tpgReflux
            Pick(s, page.cmbRefluxSpec, "Reflux ratio")
            Assert.Equal("Reflux ratio", CStr(b.Split.SpecType.Value))
            ' The single value box shows the ratio 2.5 from the block.
            Assert.Equal(2.5, CDbl(page.txtLiquid1.Text))
            s.Type(page.txtLiquid1, "3")
            Assert.Equal(3.0, CDbl(b.Split.RefluxRatio.Value), 6)
            Assert.True(CBool(b.OverHeadValid.Value))
            ' The same box then stands for distillate mass flow and writes Split.FmRDist in kg/hr.
            Pick(s, page.cmbRefluxSpec, "Distillate mass flow rate")
            s.Type(page.txtLiquid1, "120")
            Assert.Equal(120.0, CDbl(b.Split.FmRDist.Value("kg/hr")), 6)

            ' Ticking the drum writes Yes and enables the drum's diameter box.
            Tick(s, page.chkRefluxDrumRequired, True)
            Assert.Equal("Yes", CStr(b.RefluxDrum.Value))
            Assert.True(page.txtDiameter.Enabled)
            s.Type(page.txtDiameter, "0.8")
            Assert.Equal(0.8, CDbl(b.Drum(1).Diameter.Value), 6)
            page.tabOverheadTabs.SelectedTab = page.tpgRefluxLevel
            ' Set point and gain go to the DrumLevel controller.
            s.Type(page.txtSetPointL1, "0.4")
            s.Type(page.txtGainL1, "2")
            Assert.Equal(0.4, CDbl(b.Cont("DrumLevel").SP.Value), 6)
            Assert.Equal(2.0, CDbl(b.Cont("DrumLevel").Gain.Value), 6)
            ' An empty gain keeps 2.
            s.Type(page.txtGainL1, "")
            Assert.Equal(2.0, CDbl(b.Cont("DrumLevel").Gain.Value), 6)
        End Using
    End Sub

    ' OverHead: the reflux drum's geometry is checked and its third dimension worked out, as the
    ' pot's is.
    <Fact>
    Public Sub OverheadRefluxDrumGeometryIsCheckedAndCompleted()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.InitialCond.Value = "Total reflux"
                                   b.Split.SpecType.Value = "Reflux ratio"
                                   b.PressureHoldups.Value = "Calculated"
                                   b.RefluxDrum.Value = "Yes"
                                   ' Diameter and length are given, so the volume is computed.
                                   b.Drum(1).GeometrySpec.Value = "LD"
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlOverhead = CType(s.Open("OverHead"), ctlOverhead)
            page.tabOverheadTabs.SelectedTab = page.tpgReflux
            s.Pump()
            Assert.True(page.rbRefluxDL.Checked)
            s.Type(page.txtDiameter, "1")
            s.Type(page.txtLength, "2")
            ' A cylinder of 1 x 2 m with two hemispherical heads: pi/2 + pi/6 m3.
            Assert.Equal(Math.PI / 2 + Math.PI / 6, CDbl(b.Drum(1).V.Value), 6)
            ' The page's volume box shows the same figure to three decimals.
            Assert.Equal(Math.PI / 2 + Math.PI / 6, CDbl(page.txtVolume.Text), 3)
            Assert.Equal("", page.ErrProvider.GetError(page.lblDiameter))
            Assert.True(CBool(b.OverHeadValid.Value))

            s.Type(page.txtDiameter, "-1")
            ' A negative diameter is refused, and the volume stays at its last good value.
            Assert.Equal("Invalid diameter for reflux drum, -1", page.ErrProvider.GetError(page.lblDiameter))
            Assert.False(CBool(b.OverHeadValid.Value))
            Assert.Equal(Invalid, s.Node("OverHead").ImageIndex)
            Assert.Equal(Math.PI / 2 + Math.PI / 6, CDbl(b.Drum(1).V.Value), 6)
            s.Type(page.txtDiameter, "2")
            ' With D = 2 and L = 2: cylinder pi·1²·2 = 2 pi, plus 4 pi/3 for the heads, about
            ' 10.47.
            Assert.Equal(2 * Math.PI + 4 * Math.PI / 3, CDbl(b.Drum(1).V.Value), 6)
            Assert.True(CBool(b.OverHeadValid.Value))
        End Using
    End Sub

    ' Heat Transfer: ticking a device adds its page, unticking removes it and
    ' makes its validity flag True; jacket heights are checked against each other.
    <Fact>
    Public Sub HeatTransferDevicesAddAndRemoveTheirPages()
        Using s As New Session(Sub(h, blk)
                                   ' External heating is on in setup, so its node exists when the
                                   ' page opens.
                                   CObj(blk).Pot.HeatTransfer.ExtHXHeating.Value = True
                                   CObj(blk).Pot.Orientation.Value = "Vertical"
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlHeatTransfer = CType(s.Open("Heat Transfer"), ctlHeatTransfer)
            Assert.True(page.chkExtHXHeat.Checked)
            Assert.NotNull(s.Node("External Exchanger Heating"))

            Tick(s, page.chkJacketHeat, True)
            Tick(s, page.chkCoilCool, True)
            Assert.True(CBool(b.Pot.HeatTransfer.JacketHeating.Value))
            Assert.True(CBool(b.Pot.HeatTransfer.CoilsCooling.Value))
            ' A new device node sits under Heat Transfer, and its Tag holds the device page.
            Assert.Same(s.Node("Heat Transfer"), s.Node("Jacket Heating").Parent)
            Assert.NotNull(s.Node("Coils Cooling"))
            Assert.IsType(Of ctlPotHT)(s.Node("Jacket Heating").Tag)

            page.tabHeatTransfer.SelectedTab = page.tpgConfiguration
            s.Type(page.txtJacketBottomHeight, "0.2")
            s.Type(page.txtJacketTopHeight, "1.5")
            Assert.Equal(0.2, CDbl(b.Pot.HeatTransfer.LLowJacket.Value), 6)
            Assert.Equal(1.5, CDbl(b.Pot.HeatTransfer.LHighJacket.Value), 6)
            Assert.Equal("", page.ErrProvider.GetError(page.lblJacketTop))
            ' A bottom height of 2 is above the top height of 1.5, which brings the error and an
            ' invalid node.
            s.Type(page.txtJacketBottomHeight, "2")
            Assert.Equal("Jacket bottom height must be below the jacket top height", page.ErrProvider.GetError(page.lblJacketTop))
            Assert.False(CBool(b.HeatTransferValid.Value))
            Assert.Equal(Invalid, s.Node("Heat Transfer").ImageIndex)

            ' Forced False first, to show that unticking sets it True.
            b.JacketHeatingValid.Value = False
            Tick(s, page.chkJacketHeat, False)
            Assert.False(CBool(b.Pot.HeatTransfer.JacketHeating.Value))
            Assert.Null(s.Node("Jacket Heating"))
            Assert.True(CBool(b.JacketHeatingValid.Value))
            ' Removing one device leaves the other's node in place.
            Assert.NotNull(s.Node("Coils Cooling"))
        End Using
    End Sub

    ' Heat Transfer: heat loss and heat capacity of the pot, and the column's side duties grid.
    <Fact>
    Public Sub HeatTransferHeatLossHeatCapacityAndSideDuties()
        Using s As New Session(Sub(h, blk)
                                   CObj(blk).TAmb.Value = 20.0
                                   CObj(blk).NStage.Value = 6
                                   ' Both sections run from stage 2 to stage 5 in a six-stage
                                   ' column.
                                   For Each section As String In {"HeatLossSections(1)", "HeatCapSections(1)"}
                                       CObj(blk).Resolve(section & ".StartStage").Value = 2
                                       CObj(blk).Resolve(section & ".EndStage").Value = 5
                                   Next
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlHeatTransfer = CType(s.Open("Heat Transfer"), ctlHeatTransfer)
            page.tabHeatTransfer.SelectedTab = page.tpgHeatLoss
            ' The box shows the ambient 20 from the block.
            Assert.Equal(20.0, CDbl(page.txtAmbient.Text))
            Tick(s, page.chkHeatLoss, True)
            Assert.True(CBool(b.HeatLoss.Value))
            s.Type(page.txtAmbient, "25")
            s.Type(page.txtPotU, "0.5")
            Assert.Equal(25.0, CDbl(b.TAmb.Value("C")), 6)
            Assert.Equal(0.5, CDbl(b.Pot.HeatTransfer.UEnv.Value), 6)

            page.tabHeatTransfer.SelectedTab = page.tpgHeatCapacity
            Tick(s, page.chkHeatCapacities, True)
            Assert.True(CBool(b.HeatCap.Value))
            s.Type(page.txtPotMass, "500")
            s.Type(page.txtPotHeatCapacity, "0.45")
            Assert.Equal(500.0, CDbl(b.Pot.Mass.Value("kg")), 6)
            Assert.Equal(0.45, CDbl(b.Pot.Cp.Value), 6)
            ' An empty mass keeps 500 kg.
            s.Type(page.txtPotMass, "")
            Assert.Equal(500.0, CDbl(b.Pot.Mass.Value("kg")), 6)

            page.tabHeatTransfer.SelectedTab = page.tpgSideDuties
            Assert.True(page.grdSideDuty.Visible)
            Dim g = page.grdSideDuty
            ' The rows after row 0 list stages 2 to 5, one per row.
            Assert.Equal({"2", "3", "4", "5"}, Enumerable.Range(1, g.Grid.RowCount - 1).Select(Function(i) CStr(g.Grid.Rows(i).Cells(0).Value)).ToArray())
            EditCell(s, g, RowOf(g, "3"), "Duty", "1.5")
            ' The duty is read back in GJ/hr.
            Assert.Equal(1.5, CDbl(b.Resolve("Stage(3).Duty").Value("GJ/hr")), 6)
            Assert.True(CBool(b.HeatTransferValid.Value))
        End Using
    End Sub

    ' Heat Transfer: the process-side film coefficient, fixed or by correlation.
    <Fact>
    Public Sub HeatTransferFilmCoefficientFixedOrCalculated()
        Using s As New Session(Sub(h, blk)
                                   CObj(blk).Pot.HeatTransfer.FilmHTCOptPot.Value = "Sieder-Tate correlation"
                                   CObj(blk).Pot.HeatTransfer.JacketHeating.Value = True
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlHeatTransfer = CType(s.Open("Heat Transfer"), ctlHeatTransfer)
            ' The correlation option checks Calculate and disables the fixed-value box.
            Assert.True(page.rbCalculateFilmHeatTransferCoefficient.Checked)
            Assert.False(page.txtFixedFilmHeatTransferCoefficient.Enabled)
            page.tabHeatTransfer.SelectedTab = page.tpgProcessSideHTC
            s.Type(page.txtAgitatorDiameter, "0.6")
            Assert.Equal(0.6, CDbl(b.Pot.HeatTransfer.AgitatorDia.Value), 6)
            ' The scale resistance is kept when the user tabs away.
            s.Type(page.txtScaleResistance, "0.0002")
            Assert.Equal(0.0002, CDbl(b.Pot.HeatTransfer.ScaleResPot.Value), 8)

            page.rbFixedFilmHeatTransferCoefficient.PerformClick()
            s.Pump()
            Assert.Equal("Fixed", CStr(b.Pot.HeatTransfer.FilmHTCOptPot.Value))
            Assert.True(page.txtFixedFilmHeatTransferCoefficient.Enabled)
            s.Type(page.txtFixedFilmHeatTransferCoefficient, "1200")
            Assert.Equal(1200.0, CDbl(b.Pot.HeatTransfer.HFilmFixPot.Value), 6)
            ' Non-numeric input is refused, and 1200 stays.
            s.Type(page.txtFixedFilmHeatTransferCoefficient, "abc")
            Assert.Equal(1200.0, CDbl(b.Pot.HeatTransfer.HFilmFixPot.Value), 6)
        End Using
    End Sub

    ' Heat Transfer device page: the thermal fluid is chosen from the library and its properties
    ' are written to the block; none chosen makes the device page invalid.
    <Fact>
    Public Sub HeatingDevicePageTakesItsThermalFluidFromTheLibrary()
        Using s As New Session(Sub(h, blk)
                                   Dim ht As Object = CObj(blk).Pot.HeatTransfer
                                   ht.JacketHeating.Value = True
                                   ht.JacketHeatOpt.Value = "Specified medium temperature"
                                   ht.UOptHeatJacket.Value = "Film"
                                   ht.FilmHTCOptHeatJacket.Value = "Sieder-Tate correlation"
                                   ht.PropOptHeatJacket.Value = "Use thermal fluid library"
                               End Sub)
            Dim b As Object = s.Block
            Dim page As ctlPotHT = CType(s.Open("Jacket Heating"), ctlPotHT)
            ' The combo's blank entry is filtered out before the compare.
            Assert.Equal({"WATER", "ETHYLENE-GLYCOL", "MINERAL-OIL"}, page.cmbSelectThermalFluid.Items.Cast(Of Object)().Select(Function(o) CStr(o)).Where(Function(n) n <> "").ToArray())
            Assert.Equal("No thermal fluid selected", page.ErrProvider.GetError(page.cmbSelectThermalFluid))
            Assert.False(CBool(b.JacketHeatingValid.Value))
            Assert.Equal(Invalid, s.Node("Jacket Heating").ImageIndex)

            Pick(s, page.cmbSelectThermalFluid, "ETHYLENE-GLYCOL")
            Assert.Equal("ETHYLENE-GLYCOL", CStr(b.Pot.HeatTransfer.ThermalFluidHeatJacket.Value))
            ' The fluid's MW is copied from the library, 62.068, and switching to WATER replaces
            ' it with 18.015.
            Assert.Equal(62.068, CDbl(b.Pot.HeatTransfer.ThermalFluidPropHeatJacket.MW.Value), 6)
            Pick(s, page.cmbSelectThermalFluid, "WATER")
            Assert.Equal(18.015, CDbl(b.Pot.HeatTransfer.ThermalFluidPropHeatJacket.MW.Value), 6)
            Assert.Equal("", page.ErrProvider.GetError(page.cmbSelectThermalFluid))
            Assert.True(CBool(b.JacketHeatingValid.Value))
            Assert.Equal(Valid, s.Node("Jacket Heating").ImageIndex)
        End Using
    End Sub

    ' Heat Transfer, Heat Loss tab: the stage heat-loss grid is built with its units row, sections
    ' typed there (the first cell of a new row too) reach the block, a start stage outside the
    ' column's stages leaves the page invalid until its section is deleted, and the page reopens
    ' with both section grids emptied.
    <Fact>
    Public Sub HeatTransferStageHeatLossGridWritesItsSections()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim page As ctlHeatTransfer = CType(s.Open("Heat Transfer"), ctlHeatTransfer)
            page.tabHeatTransfer.SelectedTab = page.tpgHeatLoss
            Tick(s, page.chkHeatLoss, True)
            Dim g As ctlARMGridInf = page.grdHeatLoss
            Assert.True(g.Enabled)
            ' Row 0 is the units row, and sections start at row 1.
            Assert.Equal("kW/m2/K", CStr(g.Grid.Rows(0).Cells("UEnv").Value))
            EditCell(s, g, 1, "StartStage", "2")
            EditCell(s, g, 1, "EndStage", "5")
            EditCell(s, g, 1, "AEnv", "3")
            Assert.Equal(2, CInt(b.Resolve("HeatLossSections(1).StartStage").Value))
            Assert.Equal(3.0, CDbl(b.Resolve("HeatLossSections(1).AEnv").Value), 6)
            ' Row 2 takes a second section, stages 6 to 9.
            EditCell(s, g, 2, "StartStage", "6")
            EditCell(s, g, 2, "EndStage", "9")
            Assert.Equal(6, CInt(b.Resolve("HeatLossSections(2).StartStage").Value))
            Assert.True(CBool(b.HeatTransferValid.Value))
            ' A start stage of 1 makes the page invalid.
            EditCell(s, g, 1, "StartStage", "1")
            Assert.False(CBool(b.HeatTransferValid.Value))
            ' Shown on another tab, and reloaded there, the incomplete table still counts.
            page.tabHeatTransfer.SelectedTab = page.tpgConfiguration
            s.Open("Pressure/Holdups")
            s.Open("Heat Transfer")
            Assert.False(CBool(b.HeatTransferValid.Value))
            page.tabHeatTransfer.SelectedTab = page.tpgHeatLoss
            ' Row 1 selected, Delete, Yes: without the out-of-range section the page is valid again.
            Dim delete = Sub(grid As ctlARMGridInf)
                             grid.Grid.Rows(1).Selected = True
                             grid.Grid.DeleteSelectedRows()
                             s.Pump()
                         End Sub
            ' Answers the delete confirmation with Yes.
            s.Yes = True
            delete(g)
            Assert.True(CBool(b.HeatTransferValid.Value))
            ' Both grids' last sections deleted, the page reopened: a heat-capacity start stage of
            ' 1 leaves the page invalid, and a section typed into the heat-loss grid reaches the
            ' block.
            delete(g)
            page.tabHeatTransfer.SelectedTab = page.tpgHeatCapacity
            Tick(s, page.chkHeatCapacities, True)
            delete(page.grdHeatCap)
            s.Open("Pressure/Holdups")
            s.Open("Heat Transfer")
            ' A heat-capacity start stage of 1 makes the page invalid.
            EditCell(s, page.grdHeatCap, 1, "StartStage", "1")
            Assert.False(CBool(b.HeatTransferValid.Value))
            page.tabHeatTransfer.SelectedTab = page.tpgHeatLoss
            Assert.Equal("kW/m2/K", CStr(g.Grid.Rows(0).Cells("UEnv").Value))
            ' A new first heat-loss section reaches HeatLossSections(1).
            EditCell(s, g, 1, "StartStage", "3")
            Assert.Equal(3, CInt(b.Resolve("HeatLossSections(1).StartStage").Value))
        End Using
    End Sub

End Class
