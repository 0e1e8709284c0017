Imports AspenCustomModelerLibrary
Imports BatchSep

' Attaching the control to a block, run mode, host events, component list, tree and help.
' The other host's branch of the attach (selected by the host's name literal) is not tested: the
' test would have to name that product.
Public Class AttachTests

    ' Standalone attach on the default block.
    <Fact>
    Public Sub StandaloneAttachBuildsTheTreeAndShowsConfiguration()
        Using s As New Session()
            Dim b As Object = s.Block
            Assert.Empty(s.Messages)
            Assert.IsType(Of ACMEventHandler)(Assert.Single(s.Host.EventSinks))
            Assert.NotNull(s.Node("Species"))
            Assert.Null(s.Node("Solver Options"))
            Assert.NotNull(s.Node("Solver options"))
            Assert.Null(s.Node("External Charge Streams"))
            Assert.NotNull(s.Node("Plots"))
            Dim setup As ctlSetup = CType(s.Node("Configuration").Tag, ctlSetup)
            Assert.True(setup.Visible)
            Assert.True(setup.rbBatchDistillationColumn.Checked)
            Assert.True(s.Control.cmbRunMode.Visible)
            Assert.Equal({"Simulation", "Optimization"}, s.Control.cmbRunMode.Items.Cast(Of Object).Select(Function(o) CStr(o)))
            For Each page As ctlABSForm In s.Control.UserControls.Values
                If page.ACMValidAtt IsNot Nothing Then Assert.Equal(page.Valid, CBool(b.resolve(page.ACMValidAtt).Value))
            Next
            Assert.True(CBool(b.SpeciesValid.Value))
            Assert.False(CBool(b.PotGeometryValid.Value))
            Assert.Equal(1, s.Node("Pot Geometry").ImageIndex)
            For Each page As ctlABSForm In s.Control.Results.Values
                Assert.Equal(CInt(enumIcons.FormNoResultsPresent), page.TreeNode.ImageIndex)
            Next
        End Using
    End Sub

    ' The block's own choices: external streams, configuration, results present, data at time > 0.
    <Fact>
    Public Sub AttachFollowsTheBlocksSettingsAndLocksInputsWhenDataExists()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.UseExternalStreams.Value = True
                                   b.Configuration.Value = "Pot"
                                   b.NewSim.Value = False
                                   b.ReInit.Value = False
                                   h.Simulation.Time = 1.5
                               End Sub)
            Assert.NotNull(s.Node("External Charge Streams"))
            Assert.True(CType(s.Node("Configuration").Tag, ctlSetup).rbTank.Checked)
            Assert.Contains("Fitting", s.Control.cmbRunMode.Items.Cast(Of Object).Select(Function(o) CStr(o)))
            For Each page As ctlABSForm In s.Control.Results.Values
                Assert.Equal(CInt(enumIcons.FormResultsOK), page.TreeNode.ImageIndex)
            Next
            Assert.False(s.Control.cmbRunMode.Enabled)
            Assert.False(CType(s.Node("Configuration").Tag, ctlABSForm).IsEnabled)
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' A block not in Normal InitMode is refused: the control disposes itself, attaches no sink, says nothing.
    <Fact>
    Public Sub AttachRefusesABlockNotInNormalInitMode()
        Using s As New Session(Sub(h, blk) CObj(blk).InitMode.Value = "Initialization")
            Assert.True(s.Control.IsDisposed)
            Assert.Empty(s.Host.EventSinks)
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' Handed a value that is not a block, the control keeps its block; handed a refused block, it
    ' leaves the host: its component timer stops before it disposes itself (a disposed timer
    ' reads as stopped, so it is read at its disposal) and the host's Run and Rewind reach no sink.
    <Fact>
    Public Sub AttachRefusedAfterABlockKeepsTheBlockOrLeavesTheHost()
        Using s As New Session()
            s.Control.ControlContext = CObj(s.Block).InitMode
            Assert.Same(s.Block, s.Control.ControlContext)
            Dim b2 As Object = s.Host.Simulation.Flowsheet.AddBlock("B2")
            b2.InitMode.Value = "Initialization"
            Dim timerRunsAtDispose As Boolean = True
            AddHandler s.Control.ComponentChangeTimer.Disposed,
                Sub() timerRunsAtDispose = s.Control.ComponentChangeTimer.Enabled
            s.Control.ControlContext = b2
            Assert.Empty(s.Host.EventSinks)
            Assert.False(timerRunsAtDispose)
            s.Host.Simulation.Run()
            s.Host.Simulation.Rewind()
            s.Pump()
            Assert.StartsWith("System exception", Assert.Single(s.Messages))
        End Using
    End Sub

    ' The run mode combo writes the block, the simulator mode follows and nodes are hidden.
    <Fact>
    Public Sub RunModeComboSetsTheRunModeAndHidesNodes()
        Using s As New Session(Sub(h, blk)
                                   Dim b As Object = blk
                                   b.Configuration.Value = "Pot"
                                   b.ReInit.Value = False
                               End Sub)
            Dim b As Object = s.Block
            Assert.Null(s.Node("OverHead"))
            Assert.NotNull(s.Node("Operating Steps"))

            SelectRunMode(s, "Fitting")
            Assert.Equal("Fitting", CStr(b.ABSRunMode.Value))
            Assert.True(CBool(b.ReInit.Value))
            Assert.Equal("Estimation", s.Host.Simulation.RunMode)
            Assert.NotNull(s.Node("Experiments"))
            Assert.NotNull(s.Node("Fitting Cases"))
            Assert.Null(s.Node("Operating Steps"))
            Assert.Null(s.Node("Pot Results"))
            Assert.Null(s.Node("Initial Conditions"))

            SelectRunMode(s, "Simulation")
            Assert.Equal("Simulation", CStr(b.ABSRunMode.Value))
            Assert.Equal("Dynamic", s.Host.Simulation.RunMode)
            Assert.NotNull(s.Node("Operating Steps"))
            Assert.NotNull(s.Node("Pot Results"))
            Assert.Null(s.Node("OverHead"))

            ' The host's own run mode change moves the combo and the block with it.
            s.Host.Simulation.RunMode = "Optimization"
            s.Pump()
            Assert.Equal("Optimization", CStr(s.Control.cmbRunMode.SelectedItem))
            Assert.Equal("Optimization", CStr(b.ABSRunMode.Value))

            ' During a fit the host's run mode change is not followed.
            b.FittingInProgress.Value = True
            s.Host.Simulation.RunMode = "Dynamic"
            s.Pump()
            Assert.Equal("Optimization", CStr(s.Control.cmbRunMode.SelectedItem))
            Assert.Equal("Optimization", CStr(b.ABSRunMode.Value))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' Reopening Configuration refills the run mode list without writing the run mode; a switch of
    ' configuration rebuilds the receivers' side draws, so a run starts and the window closes silently.
    <Fact>
    Public Sub ConfigurationKeepsTheRunModeAndASwitchedConfigurationRuns()
        Using s As New Session()
            Dim b As Object = s.Block
            s.Open("Receivers")
            SelectRunMode(s, "Optimization")
            s.Open("Configuration")
            s.Open("Species")
            Dim page = s.Open("Configuration")
            Assert.Equal("Optimization", CStr(b.ABSRunMode.Value))
            Assert.Equal("Optimization", CStr(s.Control.cmbRunMode.SelectedItem))

            CType(page.Controls.Find("rbTank", True)(0), RadioButton).PerformClick()
            s.Pump()
            Assert.Equal("Pot", CStr(b.Configuration.Value))
            s.Host.Simulation.Run()
            s.Pump()
            s.Host.Simulation.Pause()
            s.Window.Close()
            s.Pump()
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' A user change in the host reaches the open page; ReInit moves the results icons; a
    ' units-set change reloads the open page; changes the handler must ignore are ignored.
    <Fact>
    Public Sub HostVariableChangesReachTheOpenPage()
        Using s As New Session(Sub(h, blk) CObj(blk).NewSim.Value = False)
            Dim b As Object = s.Block
            Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)

            b.Pot.D.Value = 2.5
            s.Pump()
            Assert.Equal(2.5, CDbl(page.txtPotDiameter.Text))

            ' Time-profile (_OP) changes are not passed on.
            page.txtPotDiameter.Text = "3.5"
            s.Host.Simulation.RaiseUserChangedVariable("B1.Pot.D_OP(1)")
            s.Pump()
            Assert.Equal(3.5, CDbl(page.txtPotDiameter.Text))

            ' A units-set change reloads the open page from the block.
            s.Host.Simulation.RaiseUomSetChanged("Metric")
            s.Pump()
            Assert.Equal(2.5, CDbl(page.txtPotDiameter.Text))

            b.ReInit.Value = False
            s.Pump()
            Assert.Equal(CInt(enumIcons.FormResultsOK), s.Node("Pot Results").ImageIndex)
            b.ReInit.Value = True
            s.Pump()
            Assert.Equal(CInt(enumIcons.FormInputChanged), s.Node("Pot Results").ImageIndex)

            ' Outside Normal InitMode the host's changes are ignored.
            b.InitMode.Value = "Initialization"
            b.Pot.D.Value = 4.5
            s.Pump()
            Assert.Equal(2.5, CDbl(page.txtPotDiameter.Text))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' A step locks the inputs; rewind unlocks them and reloads the open page.
    <Fact>
    Public Sub RunLocksTheInputsAndRewindUnlocksThem()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)
            s.Host.Simulation.Step()
            s.Pump()
            Assert.Equal(0.1, s.Host.Simulation.Time, 6)
            Assert.False(s.Control.cmbRunMode.Enabled)
            Assert.False(page.IsEnabled)
            Assert.False(page.tpgPotGeometry.Enabled)

            b.Pot.D.Value = 1.75
            s.Host.Simulation.Rewind()
            s.Pump()
            Assert.True(s.Control.cmbRunMode.Enabled)
            Assert.True(page.IsEnabled)
            Assert.True(page.tpgPotGeometry.Enabled)
            Assert.Equal(1.75, CDbl(page.txtPotDiameter.Text))
        End Using
    End Sub

    ' Results follow each step when the Advanced page asks for it, otherwise only at the pause.
    <Fact>
    Public Sub StepCompleteUpdatesResultsOnlyWhenAsked()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim results As ctlPotResults = CType(s.Open("Pot Results"), ctlPotResults)
            ' The component timer's first tick (3 s after attach) re-initialises the open page: let it pass.
            WaitFor(s, Function() False, 3300)
            b.Pot.T.Value("C") = 61.5
            RunFor(s, 0.3)
            Assert.Equal(61.5, CDbl(results.grdSummary(1, 1).Value))
            s.Host.Simulation.Pause()
            s.Host.Simulation.Rewind()
            s.Pump()

            Dim advanced As ctlAdvanced = CType(s.Open("Advanced"), ctlAdvanced)
            advanced.chkUpdateResults.Checked = False
            s.Pump()
            Assert.False(CBool(b.UpdateResultsAfterStep.Value))
            s.Open("Pot Results")
            b.Pot.T.Value("C") = 72.25
            RunFor(s, 0.3)
            Assert.Equal(61.5, CDbl(results.grdSummary(1, 1).Value))
            s.Host.Simulation.Pause()
            s.Pump()
            Assert.Equal(72.25, CDbl(results.grdSummary(1, 1).Value))
        End Using
    End Sub

    ' The block's user events: initialisation locks and unlocks, batch ends refresh results,
    ' a restart at time zero rewinds; an unknown event changes nothing.
    <Fact>
    Public Sub UserEventsLockRefreshAndRewind()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim sim = s.Host.Simulation
            Dim results As ctlPotResults = CType(s.Open("Pot Results"), ctlPotResults)

            sim.RaiseUserEvent("BSInitStarted")
            s.Pump()
            Assert.False(s.Control.cmbRunMode.Enabled)
            sim.RaiseUserEvent("BSInitCompletedNotOK")
            s.Pump()
            Assert.True(s.Control.cmbRunMode.Enabled)

            b.Pot.T.Value("C") = 45.0
            sim.RaiseUserEvent("NoSuchEvent")
            s.Pump()
            Assert.NotEqual(45.0, CDbl(results.grdSummary(1, 1).Value))
            sim.RaiseUserEvent("BSBatchEnd")
            s.Pump()
            Assert.Equal(45.0, CDbl(results.grdSummary(1, 1).Value))
            b.Pot.T.Value("C") = 55.0
            sim.RaiseUserEvent("BSUpdateResults")
            s.Pump()
            Assert.Equal(55.0, CDbl(results.grdSummary(1, 1).Value))

            sim.RaiseUserEvent("BSInitStarted")
            sim.RaiseUserEvent("BSInitCompletedOK")
            s.Pump()
            b.BatchNumber.Value = 1
            sim.RaiseUserEvent("BSRestart")
            s.Pump()
            Assert.True(s.Control.cmbRunMode.Enabled)
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' The timer sees the component list change and re-initialises Species and the open page;
    ' an empty list is left alone; a property method change re-initialises Species only.
    <Fact>
    Public Sub ComponentListChangeReinitialisesSpeciesAndTheOpenPage()
        Using s As New Session()
            Dim b As Object = s.Block
            Dim props = s.Host.Simulation.Flowsheet.Properties
            Dim species As ctlSpecies = CType(s.Node("Species").Tag, ctlSpecies)
            Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)
            b.Pot.D.Value = 1.25
            props.SetComponents({"WATER", "METHANOL", "ETHANOL", "ACETONE"})
            Assert.True(WaitFor(s, Function() RigRows(species) = 4, 8000))
            Assert.True(WaitFor(s, Function() page.txtPotDiameter.Text = CStr(1.25), 1000))
            Assert.Equal(4, CInt(props.ComponentList("Rigorous").Components.Count))

            props.SetComponents(New String() {})
            WaitFor(s, Function() False, 3500)
            Assert.Equal(4, RigRows(species))

            props.SetComponents({"WATER", "METHANOL", "ETHANOL", "ACETONE"})
            props.ComponentList("Default").Option("OPSET") = "NRTL"
            page.txtPotDiameter.Text = "2"
            Assert.True(WaitFor(s, Function() species.txtRigOpSet.Text = "NRTL", 8000))
            Assert.Equal(2.0, CDbl(page.txtPotDiameter.Text))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' Selecting a node shows and reloads its page; a field's description shows in the help
    ' box; F1 asks the host for the page's help topic.
    <Fact>
    Public Sub TreeSelectionShowsThePageAndHelp()
        Using s As New Session()
            Dim b As Object = s.Block
            b.Pot.D.Value = 0.8
            Dim page As ctlPotGeometry = CType(s.Open("Pot Geometry"), ctlPotGeometry)
            Assert.True(page.Visible)
            Assert.True(s.Node("Pot Geometry").NodeFont.Bold)
            Assert.Equal(0.8, CDbl(page.txtPotDiameter.Text))

            b.Pot.D.Value = 0.9
            s.Open("Configuration")
            Assert.False(page.Visible)
            s.Open("Pot Geometry")
            Assert.Equal(0.9, CDbl(page.txtPotDiameter.Text))

            Dim help As RichTextBox = CType(s.Control.Controls.Find("rtbHelpText", True)(0), RichTextBox)
            page.txtPotDiameter.Focus()
            s.Pump()
            Assert.Equal(CStr(b.Pot.D.Description), help.Text)

            ' A value that is not a number is refused: the block keeps its value.
            s.Type(page.txtPotDiameter, "abc")
            Assert.Equal(0.9, CDbl(b.Pot.D.Value))

            PressF1(s, page.txtPotDiameter)
            Dim call1 = Assert.Single(s.Host.Calls, Function(c) c.Target = "ShowContextHelp")
            Assert.Equal({"ABS", "109"}, call1.Arguments.Select(Function(a) CStr(a)))
        End Using
    End Sub

    ''' <summary>
    ''' F1 on a field as Windows delivers it: the help request goes to the field, then to each
    ''' parent in turn until one handles it (here: until the host is asked for help). Keys sent
    ''' with SendKeys don't arrive under Xvfb, and Mono's OnHelpRequested does not pass the
    ''' request on to the parent.
    ''' </summary>
    Private Shared Sub PressF1(ByVal s As Session, ByVal field As Control)
        field.Focus()
        s.Pump()
        Dim onHelp = GetType(Control).GetMethod("OnHelpRequested", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim calls As Integer = s.Host.Calls.Count
        Dim c As Control = field
        While c IsNot Nothing AndAlso s.Host.Calls.Count = calls
            onHelp.Invoke(c, New Object() {New HelpEventArgs(Control.MousePosition)})
            c = c.Parent
        End While
        s.Pump()
    End Sub

    Private Shared Sub SelectRunMode(ByVal s As Session, ByVal mode As String)
        s.Control.cmbRunMode.SelectedItem = mode
        s.Pump()
    End Sub

    ''' <summary>Runs the host's simulation until it has moved on by <paramref name="hours"/>.</summary>
    Private Shared Sub RunFor(ByVal s As Session, ByVal hours As Double)
        Dim target As Double = s.Host.Simulation.Time + hours - 0.000001
        s.Host.Simulation.Run()
        Assert.True(WaitFor(s, Function() s.Host.Simulation.Time >= target, 5000))
    End Sub

    Private Shared Function WaitFor(ByVal s As Session, ByVal done As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        Do
            s.Pump()
            If done() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Date.Now < until
        Return done()
    End Function

    Private Shared Function RigRows(ByVal species As ctlSpecies) As Integer
        Dim table As DataTable = TryCast(species.grdRigComps.DataSource, DataTable)
        Return If(table Is Nothing, 0, table.Rows.Count)
    End Function

End Class
