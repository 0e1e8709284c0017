Partial Friend Class ctlHeatTransfer
    Inherits ctlABSForm

#Region " Initialisation "

    ''' <summary>
    ''' Loads the page from the model. Ticking a device box runs its CheckedChanged handler, which
    ''' builds that device's child page under this node (or removes it when the model has the
    ''' device off), so the child pages follow the model. The stage grids are loaded only for a
    ''' column with internal stages.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        ' Nothing is loaded without a model context or while the page is disabled, and the
        ' controls keep whatever they showed before.
        If ControlContext Is Nothing OrElse Not IsEnabled Then Exit Sub
        ' Setting this first makes the CheckedChanged and unit handlers fired by the loads below
        ' skip their write-backs to the model. The flag is set to False at the end rather than
        ' restored to its earlier value.
        isInitialising = True

        ' The base class loads first, then this page loads its own fields.
        MyBase.InitialiseFields()
        HelpProviderHeatTransfer.HelpNamespace = ABDHelpProvider.HelpNamespace
        ' The Enable* helpers read the info texts, so they are filled once before first use.
        If Info.Count = 0 Then InitialiseInfo()

        ' A column needs a configuration other than "Pot" and more than two active stages. For
        ' example, three stages give True, while two give False whatever the configuration.
        Dim isColumn As Boolean = ControlContext.Configuration.value <> "Pot" AndAlso ControlContext.NStageAct.value > 2

        ' Configuration tab: devices, their modes and geometry.
        Utils.InitialiseCheckBoxTrueFalse(chkJacketHeat)
        ' Each box set here fires its CheckedChanged handler only if the value actually changes.
        ' That handler builds or removes the matching child page.
        Utils.InitialiseCheckBoxTrueFalse(chkJacketCool)
        Utils.InitialiseCheckBoxTrueFalse(chkCoilHeat)
        Utils.InitialiseCheckBoxTrueFalse(chkCoilCool)
        Utils.InitialiseCheckBoxTrueFalse(chkExtHXHeat)
        Utils.InitialiseCheckBoxTrueFalse(chkExtHXCool)
        ' HTMode* is 1 for heating and 0 for cooling.
        If ControlContext.Pot.HeatTransfer.HTModeJacket.value = 1.0 Then rbJacketHeat.Checked = True Else rbJacketCool.Checked = True
        ' The radio buttons are set after the device boxes, because the removal branch of a device
        ' handler can also set them.
        If ControlContext.Pot.HeatTransfer.HTModeCoils.value = 1.0 Then rbCoilHeat.Checked = True Else rbCoilCool.Checked = True
        If ControlContext.Pot.HeatTransfer.HTModeExtHX.value = 1.0 Then rbExtHXHeat.Checked = True Else rbExtHXCool.Checked = True
        ' These calls repeat what the handlers work out: the mode is selectable only when heating
        ' and cooling are both on, and the geometry is enabled when either is on. They are needed
        ' because a box loaded with an unchanged value raises no event.
        EnableJacketMode(chkJacketHeat.Checked And chkJacketCool.Checked)
        EnableCoilMode(chkCoilHeat.Checked And chkCoilCool.Checked)
        EnableExtHXMode(chkExtHXHeat.Checked And chkExtHXCool.Checked)
        EnableJacketGeometry(chkJacketHeat.Checked Or chkJacketCool.Checked)
        EnableCoilGeometry(chkCoilHeat.Checked Or chkCoilCool.Checked)
        EnableExtHXGeometry(chkExtHXHeat.Checked Or chkExtHXCool.Checked)
        Utils.InitialiseText(txtExtHXArea)
        Utils.InitialiseUnitsCombo(cmbExtHXAreaUOM)
        Utils.InitialiseText(txtExtHXMassFlow)
        Utils.InitialiseUnitsCombo(cmbExtHXMassFlowUOM)

        ' Heat loss tab.
        Utils.InitialiseCheckBoxTrueFalse(chkHeatLoss)
        Utils.InitialiseText(txtAmbient)
        Utils.InitialiseUnitsCombo(cmbAmbientUOM)
        Utils.InitialiseText(txtPotU)
        Utils.InitialiseUnitsCombo(cmbUUOM)
        ' The drum fields are loaded only when the model has a reflux drum, which is the same test
        ' the shared U unit handler uses.
        If ControlContext.RefluxDrum.value = "Yes" Then
            Utils.InitialiseText(txtDrumU)
            Utils.InitialiseText(txtDrumArea)
            Utils.InitialiseUnitsCombo(cmbDrumAreaUOM)
        End If
        ' The enable state is applied directly, because the box's handler does not run when the
        ' loaded value equals the current one.
        EnableHeatLoss(chkHeatLoss.Checked)

        ' Heat capacity tab.
        Utils.InitialiseCheckBoxTrueFalse(chkHeatCapacities)
        Utils.InitialiseText(txtPotMass)
        Utils.InitialiseUnitsCombo(cmbMassUOM)
        Utils.InitialiseText(txtPotHeatCapacity)
        Utils.InitialiseUnitsCombo(cmbHeatCapacityUOM)
        If ControlContext.RefluxDrum.value = "Yes" Then
            Utils.InitialiseText(txtDrumMass)
            Utils.InitialiseText(txtDrumHeatCapacity)
        End If
        EnableHeatCapacity(chkHeatCapacities.Checked)

        ' Stage grids and side duties exist only for a column with internal stages.
        EnableTwoGrids(isColumn)
        ' With isColumn False the stage grids are disabled, so the heat loss and heat capacity
        ' page checks pass without consulting them.
        EnableSideDutiesTab(isColumn)
        If isColumn Then
            InitialiseStageHeatLoss()
            InitialiseStageHeatCapacities()
            InitialiseSideDuties()
        End If

        ' Process side film coefficient tab.
        Dim fixedFilm As Boolean = (ControlContext.Pot.HeatTransfer.FilmHTCOptPot.value = "Fixed")
        ' Both buttons are set explicitly, so exactly one is checked whatever they showed before.
        rbFixedFilmHeatTransferCoefficient.Checked = fixedFilm
        rbCalculateFilmHeatTransferCoefficient.Checked = Not fixedFilm
        Utils.InitialiseText(txtFixedFilmHeatTransferCoefficient)
        Utils.InitialiseUnitsCombo(cmbFixedFilmHeatTransferCoefficientUOM)
        ' The fixed coefficient and its unit can be edited only under the fixed option.
        txtFixedFilmHeatTransferCoefficient.Enabled = fixedFilm
        cmbFixedFilmHeatTransferCoefficientUOM.Enabled = fixedFilm
        Utils.InitialiseCombo(cmbAgitator)
        Utils.InitialiseCombo(cmbAgitatorConditions)
        Utils.InitialiseText(txtAgitatorDiameter)
        Utils.InitialiseUnitsCombo(cmbAgitatorDiameterUOM)
        Utils.InitialiseText(txtAgitatorRotationRate)
        Utils.InitialiseUnitsCombo(cmbAgitatorRotationRateUOM)
        Utils.InitialiseText(txtNusseltDiameterDn)
        Utils.InitialiseUnitsCombo(cmbNusseltDiameterDnUOM)
        Utils.InitialiseText(txtCoefficientf)
        Utils.InitialiseText(txtReynoldsExponentA)
        Utils.InitialiseText(txtPrandtlExponentB)
        Utils.InitialiseText(txtViscosityExponentC)
        Utils.InitialiseText(txtScaleResistance)
        Utils.InitialiseUnitsCombo(cmbScaleResistanceUOM)
        Utils.InitialiseText(txtVesselWallThickness)
        Utils.InitialiseUnitsCombo(cmbVesselWallThicknessUOM)
        Utils.InitialiseText(txtVesselWallThermalConductivity)
        Utils.InitialiseUnitsCombo(cmbVesselWallThermalConductUOM)
        EnableFixFilmCoefficient(fixedFilm)

        ' Removing before adding keeps exactly one subscription when InitialiseFields runs again.
        ' RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        ' Validate runs while isInitialising is still True, so the grid handlers triggered by the
        ' loads do not start extra passes.
        Validate()

        isInitialising = False
    End Sub

#End Region

#Region " Validation "

    ''' <summary>
    ''' The tab-level page checks run first, then the base class Validate. The result is the Valid
    ''' property as both leave it.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        tabHeatTransfer_Validated(tabHeatTransfer, New EventArgs)
        MyBase.Validate()
        Return Valid
    End Function

    Private Sub tabHeatTransfer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabHeatTransfer.Validated
        ' Cleared first so the help shows only the messages from this pass.
        ErrorMsg = ""
        ' Pages are checked in this order, so their messages reach ErrorMsg in this order.
        tpgConfiguration_Validated(tpgConfiguration, e)
        tpgHeatLoss_Validated(tpgHeatLoss, e)
        tpgHeatCapacity_Validated(tpgHeatCapacity, e)
        ' The help panel gets every message from this pass. It gets an empty string when all pages
        ' pass.
        BSTop.ShowHelp(ErrorMsg)
    End Sub

    ''' <summary>
    ''' A jacket or coil in use must end above where it starts.
    ''' </summary>
    Private Sub tpgConfiguration_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgConfiguration.Validated
        ' Only this check reads the model, so only this one needs the context.
        If ControlContext Is Nothing Then Exit Sub
        ' The previous validity is captured so that PageValidChanged fires only on a transition.
        Dim oldValid As Boolean = Utils.PageValidP(tpgConfiguration)
        Dim newValid As Boolean = True
        Dim msg As String

        ' Equal heights also fail because the test is >=. For example, a bottom of 2.0 and a top
        ' of 2.0 is invalid, while 1.0 and 2.0 passes. The check applies only while both jacket
        ' height fields are enabled.
        If txtJacketBottomHeight.Enabled AndAlso txtJacketTopHeight.Enabled AndAlso _
                ControlContext.Pot.HeatTransfer.LLowJacket.value >= ControlContext.Pot.HeatTransfer.LHighJacket.value Then
            newValid = False
            msg = "Jacket bottom height must be below the jacket top height"
            AppendMsg(msg)
            ErrProvider.SetError(lblJacketTop, msg)
        Else
            ' An empty string clears any error mark left by an earlier pass.
            ErrProvider.SetError(lblJacketTop, "")
        End If

        ' The coil check depends only on the coil bottom height field being enabled.
        If txtCoilBottomHeight.Enabled AndAlso _
                ControlContext.Pot.HeatTransfer.LLowCoils.value >= ControlContext.Pot.HeatTransfer.LHighCoils.value Then
            newValid = False
            msg = "Coil bottom height must be below the coil top height"
            AppendMsg(msg)
            ErrProvider.SetError(lblCoilTop, msg)
        Else
            ErrProvider.SetError(lblCoilTop, "")
        End If

        ' The handler attached in InitialiseFields receives the page and its new validity.
        If oldValid <> newValid Then RaiseEvent PageValidChanged(tpgConfiguration, newValid)
    End Sub

    ''' <summary>
    ''' The stage heat loss grid, when in use, must hold valid sections.
    ''' </summary>
    Private Sub tpgHeatLoss_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgHeatLoss.Validated
        Dim oldValid As Boolean = Utils.PageValidP(tpgHeatLoss)
        ' This reads as "grid disabled or grid valid". Because of AndAlso, grdHeatLoss.Validate is
        ' not called while the grid is disabled. For example, a disabled grid gives True, an
        ' enabled grid that fails gives False, and an enabled grid that passes gives True.
        Dim newValid As Boolean = Not (grdHeatLoss.Enabled AndAlso Not grdHeatLoss.Validate())
        If Not newValid Then AppendMsg("Stage heat loss table is not complete")
        If oldValid <> newValid Then RaiseEvent PageValidChanged(tpgHeatLoss, newValid)
    End Sub

    ''' <summary>
    ''' The stage heat capacity grid, when in use, must hold valid sections.
    ''' </summary>
    Private Sub tpgHeatCapacity_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgHeatCapacity.Validated
        Dim oldValid As Boolean = Utils.PageValidP(tpgHeatCapacity)
        ' This is the same rule as the heat loss page, applied to the heat capacity grid.
        Dim newValid As Boolean = Not (grdHeatCap.Enabled AndAlso Not grdHeatCap.Validate())
        If Not newValid Then AppendMsg("Stage heat capacity table is not complete")
        If oldValid <> newValid Then RaiseEvent PageValidChanged(tpgHeatCapacity, newValid)
    End Sub

#End Region

#Region " Help "

    ''' <summary>
    ''' Each help handler passes its own tab or page, so help is looked up for the control that
    ''' raised the request.
    ''' </summary>
    Private Sub HH_tabHeatTransfer(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabHeatTransfer.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tabHeatTransfer, HelpProviderHeatTransfer)
    End Sub
    Private Sub HH_tpgConfiguration(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgConfiguration.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgConfiguration, HelpProviderHeatTransfer)
    End Sub
    Private Sub HH_tpgHeatLoss(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgHeatLoss.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgHeatLoss, HelpProviderHeatTransfer)
    End Sub
    Private Sub HH_tpgHeatCapacity(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgHeatCapacity.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgHeatCapacity, HelpProviderHeatTransfer)
    End Sub
    Private Sub HH_tpgSideDuties(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgSideDuties.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgSideDuties, HelpProviderHeatTransfer)
    End Sub
    Private Sub HH_tpgProcessSideHTC(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgProcessSideHTC.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgProcessSideHTC, HelpProviderHeatTransfer)
    End Sub

#End Region

#Region " Vessel wall "

    ''' <summary>
    ''' Leaving either wall field commits its number without running Validate.
    ''' </summary>
    Private Sub VesselWallField_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVesselWallThickness.Leave, txtVesselWallThermalConductivity.Leave
        Utils.NumberUpdate(sender)
    End Sub

    Private Sub VesselWallField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVesselWallThickness.KeyPress, txtVesselWallThermalConductivity.KeyPress
        ' The Enter key commits and validates. Marking the key handled keeps the text box from
        ' processing the character itself.
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Entering a wall field shows its description through BSTop.
    ''' </summary>
    Private Sub VesselWallField_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVesselWallThickness.Enter, txtVesselWallThermalConductivity.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbVesselWallThicknessUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVesselWallThicknessUOM.SelectedValueChanged
        ' Unit changes made while loading convert nothing, so the value loaded from the model is
        ' kept as it is.
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtVesselWallThickness)
    End Sub

    ''' <summary>
    ''' The conductivity unit combo converts only its own text box, and it likewise skips conversion
    ''' while initialising.
    ''' </summary>
    Private Sub cmbVesselWallThermalConductUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVesselWallThermalConductUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(sender, txtVesselWallThermalConductivity)
    End Sub

#End Region

End Class
