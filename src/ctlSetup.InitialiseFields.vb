' Loads the setup form's controls from ControlContext and then sets which of them are enabled or
' visible, once the mounted control is enabled. InitialiseFields sets isInitialising so field
' actions stay quiet, runs the base setup, and loads the configuration and phase fields through
' Utils helpers keyed by Datafield values. It then branches on IsStandAlone: a standalone reactor
' also loads reactions, while an A+ reactor loses the Reactions and Phases tabs and gets a compact
' layout. The Enable routines take their states from ControlContext values (configuration, model
' detail, run mode, valid phases, vent flag), not from the controls. They are called only after
' the matching values are loaded.
Partial Friend Class ctlSetup
    Inherits ctlABSForm
#Region " INITIALISE FIELDS and ADD HANDLERS"
	'--------------------------------------------------------------------------------
	Public Overrides Sub InitialiseFields()
		'This sub is called when the currently mounted control is enabled
		If Not ControlContext Is Nothing AndAlso IsEnabled Then
			'Prevent the actions for individual field controls
			isInitialising = True
			'First call the base class function to initialise the common stuff
			MyBase.InitialiseFields()

            'Set up a namespace for the help
            HelpProviderSetup.HelpNamespace = MyBase.ABDHelpProvider.HelpNamespace

			'Initialise individual fields with labels, values and units
            InitialiseConfiguration()
            ' Runs for both kinds of reactor; inside, the A+ path swaps in the A+ key-component
            ' lists and skips mass transfer and venting.
            InitialisePhases()

            ' Only the standalone path loads reactions; the other path removes the tabs whose
            ' controls it did not fill.
            If IsStandAlone Then
                'A standalone reactor handles reactions
                InitialiseReactions()
                ' grpPotOnly visibility is also set from Utilities.IsStandAlone during
                ' InitialiseConfiguration, which runs before this.
                grpPotOnly.Visible = True
            Else
                'An A+ reactor does not handle reactions
                tabSetupTabs.TabPages.Remove(tpgReactions)
                grpPotOnly.Visible = False
                'A+ does not handle phases
                tabSetupTabs.TabPages.Remove(tpgPhases)

                'Adjust the layout of the Configuration items to suit
                InitialiseLayout()


            End If

			'Set up the control state events
			RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
			' Removing before adding keeps exactly one subscription if InitialiseFields runs
			' again; RemoveHandler on a handler that is not attached does nothing.
			AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler

            'Validate the page
            Validate()

			'When initialising, no config changes
			bReactorConfigChanged = False

			'Initialise State variables to defaults
			isInitialising = False
		End If
    End Sub

    ''' <summary>
    ''' Uses fixed pixel positions because rbTank is hidden for A+; the two remaining configuration
    ''' radios and the stages row are packed into the space it leaves.
    ''' </summary>
    Private Sub InitialiseLayout()
        'The objects below are hidden for an A+ reactor
        'Move the ones that are visible to an appropriate place
        rbBatchDistillationColumn.Left = 7
        ' The batch column radio sits at 19, the stages row at 43 and the tank overhead radio at
        ' 70, so the stages row lies between the two radios.
        rbBatchDistillationColumn.Top = 19

        rbTankOverheadCondenser.Left = 7
        rbTankOverheadCondenser.Top = 70

        ' Label and up-down share the same Top so they stay on one line.
        lblNumberOfStages.Top = 43
        nudNumberOfStages.Top = 43

        'Reset the grpConfiguration location and size
        grpConfiguration.Top = 0
        grpConfiguration.Left = 0
        ' The group is two pixels narrower than the tab page; the four-side anchor below then
        ' keeps that margin as the tab page resizes.
        grpConfiguration.Width = tpgConfiguration.Width - 2

        grpConfiguration.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
    End Sub

    '------------------------------------------------------------------------------------
    'All the InitialiseXXX below three steps each
    '1. get the value of the variables from ControlContext
    '2. adjust the values to display or use
    '3. assign values to the displayfields on the screen
    'Three steps join together here. If the code becomes more complicated,
    'separate them into three sub-subs.
    'Name the InitialiseXXX sub after the related variable.
    'Name of the label, textbox, combobox or whatverare irrelevant.
    '''<summary>
    ''' common settings for use
    ''' initialise for all reactors
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitialiseConfiguration()
        ' Each Utils call pushes the value of one Datafield into its control; the enabling calls
        ' at the end of this sub read ControlContext, not these controls.
        Utils.InitialiseRadio(grpConfiguration, Datafield.OptionsConfiguration, Nothing)
        Utils.InitialiseCheckBoxTrueFalse(chkReactions, Datafield.OptionsReactions)

        ' Run mode filtering must come before HandleRunModeChange so the optimise combo is judged
        ' on the filtered list.
        If IsStandAlone Then
            'The options below will not appear in A+
            'Filter the options available for the Batch distillation column for the run mode
            FilterRunMode()

            'Hide the cmbOptimise if Not fitting
            HandleRunModeChange()
        End If

        Utils.InitialiseRadio(grpSimOption, Datafield.OptionsSimOptions, Nothing)
        ' Called right after the radio is loaded so the experiment combo's enabled state matches
        ' the loaded simulation option.
        HandleSimulationOptionsChange()
        Utils.InitialiseCombo(cmbSimulateExperiment, Datafield.OptionsExperimentName, Nothing)
        Utils.InitialiseText(nudNumberOfStages, Datafield.ConfigurationNumberOfStagesSpecified, Nothing)

        Utils.InitialiseRadio(grpModelDetail, Datafield.PotModelDetail, Nothing)

        ' Loads the shortcut thermal radio plus the duty and temperature values and units; their
        ' enabled state comes from EnableConfiguration below.
        InitialiseThermalSpecifications()

        Utils.InitialiseText(txtReactorVolume, Datafield.PotCapacity, Nothing)
        Utils.InitialiseUnitsCombo(cmbReactorVolumeUOM, Datafield.PotCapacity)

        ' Runs last so that every control it switches already holds its loaded value.
        EnableConfiguration()

        'Don't runmode and reactions for A+
        'Checkbox and Radiobutton are being used in setup, hide them for reactor.
        'Make them visible in setup only


        chkReactions.Visible = Utilities.IsStandAlone
        ' These four controls show only for a standalone reactor, following
        ' Utilities.IsStandAlone.
        grpSimOption.Visible = Utilities.IsStandAlone
        grpPotOnly.Visible = Utilities.IsStandAlone
        rbTank.Visible = Utilities.IsStandAlone


        ' On the standalone path the reactions check box is loaded again and forced visible,
        ' whatever the line above set.
        If IsStandAlone Then
            Utils.InitialiseCheckBoxTrueFalse(chkReactions, Datafield.OptionsReactions)
            chkReactions.Visible = True
        End If

    End Sub
    '''<summary>Initialisation for all reactor phases</summary>
    ''' <remarks></remarks>
    Private Sub InitialisePhases()
        ' Valid phases go first; the component lists and mass transfer settings below do not
        ' depend on the combo, but EnableInterPhaseMassTransfer reads the same phase value from
        ' ControlContext.
        InitialiseValidPhases()
        If IsStandAlone Then
            ' Key components must be filled before all components, because the all-components list
            ' leaves out anything already in the key list.
            InitialiseKeyComponents()
            InitialiseAllComponents()
        Else
            InitialiseKeyComponentsAPlus()
            InitialiseAllComponentsAPlus()
        End If

        ' Mass transfer and venting apply only to a standalone reactor; for A+ the group is hidden
        ' and never loaded.
        grpInterPhaseMassTransfer.Visible = Utilities.IsStandAlone

        If IsStandAlone Then
            InitialiseInterPhaseMassTransfer()
            InitialiseVenting()
            EnableInterPhaseMassTransfer()
        End If

    End Sub

    '''<summary>
    '''Specific settings for standalone reactor
    '''initialise standalone fields and misceleneous objects
    '''</summary>
    ''' <remarks></remarks>
    Private Sub InitialiseReactions()
        'Enable or disable the reactions on the basis of the UseReactions flag
        If ControlContext.UseReactions.value = "True" Then
            ' Enables the tab only when the UseReactions value is the string True; any other
            ' value, including an empty one, disables it.
            EnableReactionsTab(True)
        Else
            EnableReactionsTab(False)
        End If

        Utils.InitialiseCombo(cmbColumnReactionModel, Datafield.PotReactionModel, Nothing)
        Utils.InitialiseRadio(grpReactions, Datafield.ReactionsReactionLocationSpecification, Nothing)
        Utils.InitialiseCheckBoxTrueFalse(chkSolidCatalystPresent, Datafield.ColumnSolidCatalystPresent)
        ' The solid catalyst check box is loaded first because InitialiseCatalystMass finishes by
        ' calling HandleSolidCatalystPresentChange, which reads it.
        InitialiseCatalystMass()
        Utils.InitialiseCheckBoxTrueFalse(chkIgnoreVolume, Datafield.PotCatalystIgnoreVolume)
        ' Likewise chkIgnoreVolume is loaded before InitialiseCatalyst, which ends with
        ' HandleIgnoreVolumeChange.
        InitialiseCatalyst()

        ' The reaction location radios (all stages or pot only) make sense only for a batch
        ' distillation column, so every other configuration disables them.
        If ControlContext.Configuration.value = "Batch distillation column" Then
            EnableReactions(True)
        Else
            EnableReactions(False)
        End If
    End Sub

    Private Sub InitialiseKeyComponents()
        Dim tempKeyComponents As Object

        ' The list's Tag holds a path that ControlContext.resolve looks up; the resolved value
        ' must be enumerable and each element becomes one list item, in order.
        tempKeyComponents = ControlContext.resolve(lstKeyComponents.Tag).value
        lstKeyComponents.Items.Clear()
        For Each item As String In tempKeyComponents
            lstKeyComponents.Items.Add(item)
        Next

        ' The remove buttons follow the enabled state of the all-components list, and stay off
        ' when the key list is empty.
        EnableRemoveButtons(lstAllComponents.Enabled)
        ' Hides the A+ key-component group, which InitialiseKeyComponentsAPlus shows for the other
        ' reactor type.
        grpKeyCompAPlus.Visible = False
    End Sub

    Private Sub InitialiseKeyComponentsAPlus()
        grpKeyCompAPlus.Visible = True
        Dim tempKeyComponents As Object

        'This part is same as Initialize one above
        '--------------------------------------------
        tempKeyComponents = ControlContext.resolve(lstKeyComponentsAPlus.Tag).value
        lstKeyComponentsAPlus.Items.Clear()
        For Each item As String In tempKeyComponents
            lstKeyComponentsAPlus.Items.Add(item)
        Next

        EnableRemoveButtonsAPlus(lstAllComponentsAPlus.Enabled)

    End Sub

    Private Sub InitialiseAllComponents()
        Dim tempAllComponents As Object
        Dim component As String

        ' Reads the components member of the resolved object, not its value, to get the full
        ' component set.
        tempAllComponents = ControlContext.resolve(lstAllComponents.Tag).components
        lstAllComponents.Items.Clear()
        For Each component In tempAllComponents
            'Don't put a component in the allComponents list if it is already in the ker components list
            If Not lstKeyComponents.Items.Contains(component) Then
                lstAllComponents.Items.Add(component)
            End If
        Next
        ' With an empty all-components list the add button is disabled even when the list itself
        ' is enabled.
        EnableAddButtons(lstAllComponents.Enabled)
    End Sub

    Private Sub InitialiseAllComponentsAPlus()
        Dim tempAllComponents As Object
        Dim component As String
        'this part is same as the one above
        '-----------------------------------------
        tempAllComponents = ControlContext.resolve(lstAllComponentsAPlus.Tag).components
        lstAllComponentsAPlus.Items.Clear()
        For Each component In tempAllComponents
            'Don't put a component in the allComponents list if it is already in the ker components list
            If Not lstKeyComponentsAPlus.Items.Contains(component) Then
                lstAllComponentsAPlus.Items.Add(component)
            End If
        Next
        ' The A+ add step switches both the single and the N-component add buttons.
        EnableAddButtonsAPlus(lstAllComponentsAPlus.Enabled)
    End Sub

    Private Sub InitialiseValidPhases()
        ' The combo is filled with every phase option first; the steps below only remove entries
        ' or set a default.
        Utils.InitialiseCombo(cmbValidPhases1, Datafield.OptionsValidPhases, Nothing)

        ' A+ drops the solid-liquid and vapor-liquid-solid options before the
        ' configuration-specific filtering.
        If Not IsStandAlone Then
            'Delete phases that are not valid for A+
            DeleteInvalidPhases(mSOLIDLIQUID)
            DeleteInvalidPhases(mVAPORLIQUIDSOLID)
        End If

        ' A batch column keeps vapor-liquid and defaults to it; pot plus overhead condenser only
        ' loses the single-phase options; a pot loses the condenser and free water variants and
        ' defaults to liquid only. Any other configuration value leaves the loaded list unchanged.
        If ControlContext.Configuration.value = "Batch distillation column" Then
            DeleteInvalidPhases(mVAPORONLY)
            DeleteInvalidPhases(mLIQUIDONLY)
            DeleteInvalidPhases(mSOLIDLIQUID)
            DeleteInvalidPhases(mVAPORLIQUIDSOLID)
            SetDefaultValidPhases(mVAPORLIQUID)
        ElseIf ControlContext.Configuration.value = "Pot + overhead condenser" Then
            DeleteInvalidPhases(mVAPORONLY)
            DeleteInvalidPhases(mLIQUIDONLY)
        ElseIf ControlContext.Configuration.value = "Pot" Then
            DeleteInvalidPhases(mVAPORLIQUIDLIQUIDCONDENSER)
            DeleteInvalidPhases(mVAPORLIQUIDFREEWATER)
            DeleteInvalidPhases(mVAPORLIQUIDFREEWATERCONDENSER)
            SetDefaultValidPhases(mLIQUIDONLY)
        End If
    End Sub

    Private Sub InitialiseCatalystMass()
        ' Loads the mass value and its unit, then lets HandleSolidCatalystPresentChange set which
        ' catalyst fields are usable.
        Utils.InitialiseText(txtCatalystMass, Datafield.ColumnCatalyticSolidsMass, Nothing)
        Utils.InitialiseUnitsCombo(cmbCatalystMassUOM, Datafield.ColumnCatalyticSolidsMass)
        HandleSolidCatalystPresentChange()
    End Sub

    Private Sub InitialiseCatalyst()
        ' The specified-by radio is loaded before volume and density, so HandleIgnoreVolumeChange
        ' at the end sees the final choice.
        Utils.InitialiseRadio(grpCatalyst, Datafield.PotCatalystSpecifiedBy, Nothing)
        Utils.InitialiseText(txtCatalystVolume, Datafield.PotCatalystVolume, Nothing)
        Utils.InitialiseUnitsCombo(cmbCatalystVolumeUOM, Datafield.PotCatalystVolume)
        Utils.InitialiseText(txtCatalystDensity, Datafield.PotCatalystDensity, Nothing)
        Utils.InitialiseUnitsCombo(cmbCatalystDensityUOM, Datafield.PotCatalystDensity)
        HandleIgnoreVolumeChange()
    End Sub

    Private Sub InitialiseInterPhaseMassTransfer()
        ' The specified-by radio is loaded before the KLA values, then
        ' HandleAssumePhaseEquilibriumChange sets which KLA fields are usable.
        Utils.InitialiseRadio(grpInterPhaseMassTransfer, Datafield.PotInterPhaseMassTransferSpecifiedBy, Nothing)
        Utils.InitialiseText(txtKLAgas, Datafield.PotKLAgas, Nothing)
        Utils.InitialiseUnitsCombo(cmbKLAgasUOM, Datafield.PotKLAgas)
        Utils.InitialiseText(txtKLAsolid, Datafield.PotKLAsolid, Nothing)
        Utils.InitialiseUnitsCombo(cmbKLAsolidUOM, Datafield.PotKLAsolid)
        HandleAssumePhaseEquilibriumChange()
    End Sub

    Private Sub InitialiseVenting()
        ' The vent check box is loaded before the vent amount, so HandleVentVaporChange sees its
        ' loaded state.
        Utils.InitialiseCheckBoxTrueFalse(chkVentVapor, Datafield.PotVent_Vapor)
        Utils.InitialiseText(txtVent, Datafield.OptionsVent, Nothing)
        Utils.InitialiseUnitsCombo(cmbVentUOM, Datafield.OptionsVent)
        HandleVentVaporChange()
    End Sub

    Private Sub InitialiseThermalSpecifications()
        ' Loads only values and units; whether this group is usable is decided in
        ' EnableConfiguration.
        Utils.InitialiseRadio(grpShortcutSpecifications, Datafield.ColumnZoneThermalSpecifications, Nothing)
        Utils.InitialiseText(txtSpecifyDuty, Datafield.ColumnDuty, Nothing)
        Utils.InitialiseUnitsCombo(cmbSpecifyDutyUOM, Datafield.ColumnDuty)
        Utils.InitialiseText(txtSpecifyTemperature, Datafield.ColumnTemperature, Nothing)
        Utils.InitialiseUnitsCombo(cmbSpecifyTemperatureUOM, Datafield.ColumnTemperature)
    End Sub

	''' <summary>
	''' Maps display names to Pot variable paths so other classes can find a variable by its label;
	''' keys must match the lookup text exactly as written.
	''' </summary>
	Private Sub InitialiseVarMap()
		'Set up names to variable path mapping for accessing variables in other classes
		VarMap.Add("Orientation", "Pot.Orientation")
		VarMap.Add("Capacity", "Pot.V")
		VarMap.Add("Internal Diameter", "Pot.D")
		VarMap.Add("Vessel Mass", "Pot.Mass")
		VarMap.Add("Surface Area", "Pot.AEnv")
		VarMap.Add("Top head type", "Pot.TopHead")
		VarMap.Add("Bottom head type", "Pot.BottomHead")
		VarMap.Add("Jacket covers bottom head", "Pot.JacketCoversHead")
		VarMap.Add("Height of conical head", "Pot.ConeHeight")
		VarMap.Add("Ratio of dish radius to vessel diameter", "Pot.fD")
		VarMap.Add("Ratio of   knuckle radius to vessel diameter", "Pot.kD")
		VarMap.Add("Height of jacket bottom from vessel bottom", "Pot.HeatTransfer.LLowJacket")
		VarMap.Add("Height of jacket top from vessel bottom", "Pot.HeatTransfer.LHighJacket")
		VarMap.Add("Coil heat transfer area", "Pot.HeatTransfer.ACoils")
		VarMap.Add("Height of coil bottom from vessel bottom", "Pot.HeatTransfer.LLowCoils")
		VarMap.Add("Height of coil top from vessel bottom", "Pot.HeatTransfer.LHighCoils")
	End Sub

    ''' <summary>
    ''' Wires the focus help handlers for text boxes, combo boxes and up-down controls, recursing
    ''' into GroupBox and Panel children (TabPage derives from Panel) but not into other containers
    ''' such as a TabControl itself.
    ''' </summary>
    Private Sub AddHandlers(ByVal parent As Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            End If
            If TypeOf ctl Is ComboBox Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            End If

            If TypeOf ctl Is NumericUpDown Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            End If
            ' Or evaluates both type tests; either match recurses, so nested groups inside panels
            ' are reached at any depth.
            If TypeOf ctl Is GroupBox Or TypeOf ctl Is Panel Then
                AddHandlers(ctl)
            End If
        Next
    End Sub

#End Region

#Region "Enabling Routines"
    '''<summary>Handle Execute Operating Steps selection</summary>
    ''' <remarks></remarks>
    Private Sub HandleSimulationOptionsChange()
        ' If neither radio is checked, the combo keeps whatever enabled state it already had.
        If rbExecuteOperatingSteps.Checked Then
            cmbSimulateExperiment.Enabled = False
        ElseIf rbSimulateExperiment.Checked Then
            cmbSimulateExperiment.Enabled = True
        End If
    End Sub

    ''' <summary>	Enable disable the reactions tab for standalone reactor if the useaction  is checked</summary>
    Private Sub EnableReactionsTab(ByVal state As Boolean)
        ' Only the page is switched; its child controls keep their own enabled states.
        tpgReactions.Enabled = state
    End Sub

	''' <summary>
	''' Enable/Disable the Pot description Groupbox based on the reactor configuration
	'''</summary>
	Private Sub EnableConfiguration()
		Dim config As String
        Dim modelDet As String
        Dim runMode As String
        Dim phases As String
        Dim ventVapor As Boolean

		' All decisions below use the model's values, so this can run before or after the controls
		' are loaded.
		config = ControlContext.Configuration.value
        modelDet = ControlContext.Pot.ModelDetail.value
        runMode = ControlContext.ABSRunMode.value
        phases = ControlContext.ValidPhases.value
        ' vent_vapor's value is converted to Boolean here; it decides the vent fields only when
        ' the shortcut vapor branch below is taken.
        ventVapor = ControlContext.Pot.vent_vapor.value

        ' The pot-only group is enabled only when the configuration is exactly Pot.
        If (config = "Pot") Then grpPotOnly.Enabled = True Else grpPotOnly.Enabled = False
        ' Only a shortcut pot gets the thermal specifications; any phase value containing the text
        ' Vapor (a case-sensitive substring test) also enables volume and vent. For other
        ' configurations the volume and vent controls keep their previous enabled state.
        If ((config = "Pot") And (modelDet = "Shortcut")) Then
            grpShortcutSpecifications.Enabled = True
            If phases.Contains("Vapor") Then
                txtReactorVolume.Enabled = True
                lblReactorVolume.Enabled = True
                cmbReactorVolumeUOM.Enabled = True
                chkVentVapor.Enabled = True
                EnableVenting(ventVapor)
            Else
                txtReactorVolume.Enabled = False
                lblReactorVolume.Enabled = False
                cmbReactorVolumeUOM.Enabled = False
                chkVentVapor.Enabled = False
                EnableVenting(False)
            End If
        Else
            grpShortcutSpecifications.Enabled = False
        End If

        ' The stage count is meaningful only for the batch distillation column.
        If (config = "Batch distillation column") Then
            lblNumberOfStages.Enabled = True
            nudNumberOfStages.Enabled = True
        Else
            lblNumberOfStages.Enabled = False
            nudNumberOfStages.Enabled = False
        End If

        If (config = "Pot") Then
            grpModelDetail.Enabled = True
        Else
            grpModelDetail.Enabled = False
        End If

        ' Fitting locks the two configuration radios, the simulation options and the reactions
        ' check box; rbTank is left alone. Outside fitting, simulation options open only for a
        ' shortcut pot, so a Pot with another model detail keeps them disabled.
        If runMode = "Fitting" Then
            rbTankOverheadCondenser.Enabled = False
            rbBatchDistillationColumn.Enabled = False
            grpSimOption.Enabled = False
            chkReactions.Enabled = False
        Else
            rbTankOverheadCondenser.Enabled = True
            rbBatchDistillationColumn.Enabled = True
            If config = "Pot" And modelDet = "Shortcut" Then
                grpSimOption.Enabled = True
            Else
                grpSimOption.Enabled = False
            End If
            chkReactions.Enabled = True
        End If

    End Sub

    Private Sub EnableSpecifyDuty(ByVal state As Boolean)
        txtSpecifyDuty.Enabled = state
        cmbSpecifyDutyUOM.Enabled = state
    End Sub

    Private Sub EnableSpecifyTemperature(ByVal state As Boolean)
        txtSpecifyTemperature.Enabled = state
        cmbSpecifyTemperatureUOM.Enabled = state
    End Sub

	''' <summary>
	''' The InterPhase Mass Transfer option is only enabled for a pot, and not for liquid only
	''' or vapor-liquid-liquid valid phases.
	'''</summary>
    '''<remarks></remarks>
	Private Sub EnableInterPhaseMassTransfer()
		Dim validPhases As String
		validPhases = ControlContext.validPhases.value

        ' Disabled for any configuration other than Pot, and for a pot whose valid phases are
        ' mLIQUIDONLY or mVAPORLIQUIDLIQUID; only then is it enabled. Each case calls the Boolean
        ' overload, which may also change the model.
        If ControlContext.Configuration.value <> "Pot" Then
            EnableInterPhaseMassTransfer(False)
        ElseIf (validPhases = mLIQUIDONLY) Or (validPhases = mVAPORLIQUIDLIQUID) Then
            EnableInterPhaseMassTransfer(False)
        Else
            EnableInterPhaseMassTransfer(True)
        End If
	End Sub

    Private Sub EnableComponents(ByVal state As Boolean)
        gpbKeyComp.Enabled = state
		lstKeyComponents.Enabled = state
		lstAllComponents.Enabled = state
		lblAllComponents.Enabled = state
		lblKeyComponents.Enabled = state
		EnableAddButtons(state)
		EnableRemoveButtons(state)
    End Sub

    ''' <summary>
    ''' The result is state AND a non-empty list: with state True and zero items, Not state gives
    ''' False.
    ''' </summary>
    Private Sub EnableAddButtons(ByVal state As Boolean)
        If state Then
            If lstAllComponents.Items.Count > 0 Then
                btnAdd1Component.Enabled = state
            Else
                btnAdd1Component.Enabled = Not state
            End If
        Else
            btnAdd1Component.Enabled = state
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the remove buttons, tested against the key components list: with no key
    ''' components there is nothing to remove.
    ''' </summary>
    Private Sub EnableRemoveButtons(ByVal state As Boolean)
        If state Then
            If lstKeyComponents.Items.Count > 0 Then
                btnRemove1Component.Enabled = state
                btnRemoveNComponents.Enabled = state

            Else
                btnRemove1Component.Enabled = Not state
                btnRemoveNComponents.Enabled = Not state

            End If
        Else
            btnRemove1Component.Enabled = state
            btnRemoveNComponents.Enabled = state

        End If

    End Sub

    ''' <summary>
    ''' Mirrors EnableComponents for the A+ group and lists, including the add and remove button
    ''' rules.
    ''' </summary>
    Private Sub EnableComponentsAPlus(ByVal state As Boolean)
        grpKeyCompAPlus.Enabled = state
        lstKeyComponentsAPlus.Enabled = state
        lstAllComponentsAPlus.Enabled = state
        lblAllComponentsAPlus.Enabled = state
        lblKeyComponentsAPlus.Enabled = state
        EnableAddButtonsAPlus(state)
        EnableRemoveButtonsAPlus(state)
    End Sub

    Private Sub EnableAddButtonsAPlus(ByVal state As Boolean)
        If state Then
            If lstAllComponentsAPlus.Items.Count > 0 Then
                btnAdd1ComponentAPlus.Enabled = state
                btnAddNComponentsAPlus.Enabled = state
            Else
                btnAdd1ComponentAPlus.Enabled = Not state
                btnAddNComponentsAPlus.Enabled = Not state
            End If
        Else
            btnAdd1ComponentAPlus.Enabled = state
            btnAddNComponentsAPlus.Enabled = state
        End If
    End Sub

    Private Sub EnableRemoveButtonsAPlus(ByVal state As Boolean)
        If state Then
            If lstKeyComponentsAPlus.Items.Count > 0 Then
                btnRemove1ComponentAPlus.Enabled = state
                btnRemoveNComponentsAPlus.Enabled = state
            Else
                btnRemove1ComponentAPlus.Enabled = Not state
                btnRemoveNComponentsAPlus.Enabled = Not state
            End If
        Else
            btnRemove1ComponentAPlus.Enabled = state
            btnRemoveNComponentsAPlus.Enabled = state
        End If
    End Sub

    Private Sub EnableInterPhaseMassTransfer(ByVal state As Boolean)
        ' Disabling the group also writes Yes to PhaseEquilibrium when it was No, so a locked
        ' group cannot keep a no-equilibrium setting in the model; enabling never changes the
        ' value.
        If Not state And (ControlContext.Pot.PhaseEquilibrium.value = "No") Then
            ControlContext.Pot.PhaseEquilibrium.value = "Yes"
        End If
        grpInterPhaseMassTransfer.Enabled = state
    End Sub

    Private Sub EnableKLAgas(ByVal state As Boolean)
        txtKLAgas.Enabled = state
        cmbKLAgasUOM.Enabled = state
    End Sub

    Private Sub EnableKLAsolid(ByVal state As Boolean)
        txtKLAsolid.Enabled = state
        cmbKLAsolidUOM.Enabled = state
    End Sub

    ''' <summary>
    ''' Switches the vent label, amount and unit together; the vent check box itself is handled in
    ''' EnableConfiguration.
    ''' </summary>
    Private Sub EnableVenting(ByVal state As Boolean)
        lblVent.Enabled = state
        txtVent.Enabled = state
        cmbVentUOM.Enabled = state
    End Sub

    ''' <summary>
    ''' Only the two location radios are affected; the reaction model combo stays as it is.
    ''' </summary>
    Private Sub EnableReactions(ByVal state As Boolean)
        rbInAllStages.Enabled = state
        rbInPotOnly.Enabled = state
    End Sub

    ''' <summary>
    ''' Switches the mass fields and the ignore-volume check box together, since the latter only
    ''' matters when a solid catalyst is present.
    ''' </summary>
    Private Sub EnableSolidCatalystPresent(ByVal state As Boolean)
        txtCatalystMass.Enabled = state
        cmbCatalystMassUOM.Enabled = state
        chkIgnoreVolume.Enabled = state
    End Sub

    ''' <summary>
    ''' Enables the choice between specifying catalyst volume and density.
    ''' </summary>
    Private Sub EnableVolumnAndDensityRadioButton(ByVal state As Boolean)
        rbCatalystVolume.Enabled = state
        rbCatalystDensity.Enabled = state
    End Sub

    Private Sub EnableVolume(ByVal state As Boolean)
        txtCatalystVolume.Enabled = state
        cmbCatalystVolumeUOM.Enabled = state
    End Sub

    Private Sub EnableDensity(ByVal state As Boolean)
        txtCatalystDensity.Enabled = state
        cmbCatalystDensityUOM.Enabled = state
    End Sub

    Private Sub Field_Enter(ByVal sender As Object, ByVal e As EventArgs)
        ' On focus, shows the description for the control that raised the event.
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub Field_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' Leaving any field clears help for the whole form, not only the field left.
        BSTop.ClearHelp(Me)
    End Sub

#End Region

End Class
