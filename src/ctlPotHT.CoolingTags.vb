' Sets up the cooling version of the pot heat-transfer tab and controls which of its fields are
' shown or enabled. AssignCoolingTags picks the jacket, coils or external-exchanger case from
' eType. For that case it sets the tab caption and help keywords, and gives each input control a
' Tag naming a member of Pot.HeatTransfer, the same object it reads through ControlContext.
' InitialiseHandlers walks the tab page's control tree once and attaches the shared focus, key and
' unit-change handlers. The Enable helpers each switch a label, text box and unit combo together
' so they never get out of step.
Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions

Partial Class ctlPotHT
    Inherits ATNodeControl

    Private Sub AssignCoolingTags()

        ' Declared As Object under Option Strict Off, so the member reads below are late-bound: a
        ' misspelled member or a missing value property fails only at run time, when that line
        ' executes.
        Dim heatTransfer As Object = ControlContext.Pot.HeatTransfer

        ' Only the three listed equipment types are handled; any other eType value leaves the
        ' caption, help keywords and every Tag exactly as they were before the call.
        Select Case eType
            Case EquipmentType.Jacket

                ' The same help keyword goes on both the tab control and its page, and showing
                ' help is then switched off on both.
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tabPotHT, "23")
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "23")
                Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
                Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)

                ' The page and option label reuse the heating layout and only their captions are
                ' changed to cooling wording.
                tpgPotHT.Text = "Jacket Cooling"
                Me.lblHeatingOption.Text = "Cooling option:"

                ' Labels and unit combos copy the Tag of the field they belong to, so a label, its
                ' text box and its unit combo all name the same Pot.HeatTransfer member.
                cmbHeatingOption.Tag = "Pot.HeatTransfer.JacketCoolOpt"
                lblHeatingOption.Tag = cmbHeatingOption.Tag
                txtDuty.Tag = "Pot.HeatTransfer.DutyCoolJacket"
                cmbDutyUOM.Tag = txtDuty.Tag
                lblDuty.Tag = txtDuty.Tag
                txtHeatingTemperature.Tag = "Pot.HeatTransfer.TMedCoolJacket"
                cmbHeatingTemperatureUOM.Tag = txtHeatingTemperature.Tag
                lblHeatingTemperature.Tag = txtHeatingTemperature.Tag
                txtHeatingCoefficient.Tag = "Pot.HeatTransfer.UCoolJacket"
                cmbHeatingCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                ' Two separate text/unit pairs share the overall coefficient Tag, so
                ' txtHeatTransferCoefficient and txtHeatingCoefficient both name UCoolJacket.
                txtHeatTransferCoefficient.Tag = txtHeatingCoefficient.Tag
                cmbHeatTransferCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                grpHeatTransferCoefficient.Tag = "Pot.HeatTransfer.UOptCoolJacket"
                ' And, not AndAlso, so both late-bound values are read even when the first
                ' comparison is false. The same three mass-flow Tags are also assigned
                ' unconditionally a few lines below, so after this case they hold FmMedCoolJacket
                ' whichever way the test goes.
                If heatTransfer.UOptCoolJacket.value = "Film" And _
                    heatTransfer.FilmHTCOptCoolJacket.value = "Sieder-Tate correlation" Then
                    txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedCoolJacket"
                    cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                    lblMedMassFlow.Tag = txtMedMassFlow.Tag
                End If
                grpThermalFluidProperties.Tag = "Pot.HeatTransfer.PropOptCoolJacket"
                txtInletMedT.Tag = "Pot.HeatTransfer.TMedInCoolJacket"
                cmbInletMedTUOM.Tag = txtInletMedT.Tag
                lblInletMedT.Tag = txtInletMedT.Tag
                txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedCoolJacket"
                cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                lblMedMassFlow.Tag = txtMedMassFlow.Tag
                txtMedSpHtCap.Tag = "Pot.HeatTransfer.CpMedCoolJacket"
                cmbMedSpHtCapUOM.Tag = txtMedSpHtCap.Tag
                lblMedSpHtCap.Tag = txtMedSpHtCap.Tag
                cmbSelectThermalFluid.Tag = "Pot.HeatTransfer.ThermalFluidCoolJacket"
                txtDensity.Tag = "Pot.HeatTransfer.RhomMedCoolJacket"
                cmbDensityUOM.Tag = txtDensity.Tag
                lblDensity.Tag = txtDensity.Tag
                txtThermalViscosity.Tag = "Pot.HeatTransfer.ViscMedCoolJacket"
                cmbThermalViscosityUOM.Tag = txtThermalViscosity.Tag
                lblThermalViscosity.Tag = txtThermalViscosity.Tag
                txtThermalConductivity.Tag = "Pot.HeatTransfer.KMedCoolJacket"
                cmbThermalConductivityUOM.Tag = txtThermalConductivity.Tag
                lblThermalConductivity.Tag = txtThermalConductivity.Tag
                ' The radio button carries the film-coefficient option member, the same one
                ' compared with "Sieder-Tate correlation" above.
                rbFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.FilmHTCOptCoolJacket"
                ' From here the unit combos get the literal member path rather than copying the
                ' text box's Tag, and these fields have no label Tag set.
                txtFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.HFilmFixCoolJacket"
                cmbFixedFilmHeatTransferCoefficientUOM.Tag = "Pot.HeatTransfer.HFilmFixCoolJacket"
                txtNusseltDiameterDn.Tag = "Pot.HeatTransfer.DNussCoolJacket"
                cmbNusseltDiameterDnUOM.Tag = "Pot.HeatTransfer.DNussCoolJacket"
                txtHydraulicDiameterDh.Tag = "Pot.HeatTransfer.DHydCoolJacket"
                cmbHydraulicDiameterDhUOM.Tag = "Pot.HeatTransfer.DHydCoolJacket"
                ' The correlation coefficient and the three exponents are unitless, so only their
                ' text boxes are tagged.
                txtCoefficientf.Tag = "Pot.HeatTransfer.fCoolJacket"
                txtReynoldsExponentA.Tag = "Pot.HeatTransfer.aReCoolJacket"
                txtPrandtlExponentB.Tag = "Pot.HeatTransfer.bPrCoolJacket"
                txtViscosityExponentC.Tag = "Pot.HeatTransfer.MucCoolJacket"

            ' Mirrors the jacket case line for line, with the CoolCoils suffix and help keyword
            ' "25".
            Case EquipmentType.Coil

                Me.HelpProviderPotHT.SetHelpKeyword(Me.tabPotHT, "25")
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "25")
                Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
                Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)

                tpgPotHT.Text = "Coils Cooling"
                Me.lblHeatingOption.Text = "Cooling option:"

                'Identify the tags by their equipment type and variable context
                cmbHeatingOption.Tag = "Pot.HeatTransfer.CoilsCoolOpt"
                lblHeatingOption.Tag = cmbHeatingOption.Tag

                txtDuty.Tag = "Pot.HeatTransfer.DutyCoolCoils"
                cmbDutyUOM.Tag = txtDuty.Tag
                lblDuty.Tag = txtDuty.Tag
                txtHeatingTemperature.Tag = "Pot.HeatTransfer.TMedCoolCoils"
                cmbHeatingTemperatureUOM.Tag = txtHeatingTemperature.Tag
                lblHeatingTemperature.Tag = txtHeatingTemperature.Tag

                txtHeatingCoefficient.Tag = "Pot.HeatTransfer.UCoolCoils"
                cmbHeatingCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                txtHeatTransferCoefficient.Tag = txtHeatingCoefficient.Tag
                cmbHeatTransferCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                grpHeatTransferCoefficient.Tag = "Pot.HeatTransfer.UOptCoolCoils"
                ' Same double condition as the jacket case, read from the coils members; here too
                ' the mass-flow Tags are set again below regardless.
                If heatTransfer.UOptCoolCoils.value = "Film" And _
                    heatTransfer.FilmHTCOptCoolCoils.value = "Sieder-Tate correlation" Then
                    txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedCoolCoils"
                    cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                    lblMedMassFlow.Tag = txtMedMassFlow.Tag
                End If
                grpThermalFluidProperties.Tag = "Pot.HeatTransfer.PropOptCoolCoils"
                txtInletMedT.Tag = "Pot.HeatTransfer.TMedInCoolCoils"
                cmbInletMedTUOM.Tag = txtInletMedT.Tag
                lblInletMedT.Tag = txtInletMedT.Tag
                txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedCoolCoils"
                cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                lblMedMassFlow.Tag = txtMedMassFlow.Tag
                txtMedSpHtCap.Tag = "Pot.HeatTransfer.CpMedCoolCoils"
                cmbMedSpHtCapUOM.Tag = txtMedSpHtCap.Tag
                lblMedSpHtCap.Tag = txtMedSpHtCap.Tag
                cmbSelectThermalFluid.Tag = "Pot.HeatTransfer.ThermalFluidCoolCoils"
                txtDensity.Tag = "Pot.HeatTransfer.RhomMedCoolCoils"
                cmbDensityUOM.Tag = txtDensity.Tag
                lblDensity.Tag = txtDensity.Tag
                txtThermalViscosity.Tag = "Pot.HeatTransfer.ViscMedCoolCoils"
                cmbThermalViscosityUOM.Tag = txtThermalViscosity.Tag
                lblThermalViscosity.Tag = txtThermalViscosity.Tag
                txtThermalConductivity.Tag = "Pot.HeatTransfer.KMedCoolCoils"
                cmbThermalConductivityUOM.Tag = txtThermalConductivity.Tag
                lblThermalConductivity.Tag = txtThermalConductivity.Tag
                rbFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.FilmHTCOptCoolCoils"
                txtFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.HFilmFixCoolCoils"
                cmbFixedFilmHeatTransferCoefficientUOM.Tag = "Pot.HeatTransfer.HFilmFixCoolCoils"
                txtNusseltDiameterDn.Tag = "Pot.HeatTransfer.DNussCoolCoils"
                cmbNusseltDiameterDnUOM.Tag = "Pot.HeatTransfer.DNussCoolCoils"
                txtHydraulicDiameterDh.Tag = "Pot.HeatTransfer.DHydCoolCoils"
                cmbHydraulicDiameterDhUOM.Tag = "Pot.HeatTransfer.DHydCoolCoils"
                txtCoefficientf.Tag = "Pot.HeatTransfer.fCoolCoils"
                txtReynoldsExponentA.Tag = "Pot.HeatTransfer.aReCoolCoils"
                txtPrandtlExponentB.Tag = "Pot.HeatTransfer.bPrCoolCoils"
                txtViscosityExponentC.Tag = "Pot.HeatTransfer.MucCoolCoils"

            ' Help keyword "27". This case sets no Tag on the coefficient group box, the
            ' film-correlation controls, or the density, viscosity and conductivity fields, so
            ' this method leaves those Tags at whatever they held before.
            Case EquipmentType.ExtHX

                Me.HelpProviderPotHT.SetHelpKeyword(Me.tabPotHT, "27")
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "27")
                Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
                Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)

                tpgPotHT.Text = "External Exchanger Cooling"
                Me.lblHeatingOption.Text = "Cooling option:"

                'Identify the tags by their equipment type and variable context
                cmbHeatingOption.Tag = "Pot.HeatTransfer.ExtHXCoolOpt"
                lblHeatingOption.Tag = cmbHeatingOption.Tag

                txtDuty.Tag = "Pot.HeatTransfer.DutyCoolExtHX"
                cmbDutyUOM.Tag = txtDuty.Tag
                lblDuty.Tag = txtDuty.Tag
                txtHeatingTemperature.Tag = "Pot.HeatTransfer.TMedCoolExtHX"
                cmbHeatingTemperatureUOM.Tag = txtHeatingTemperature.Tag
                lblHeatingTemperature.Tag = txtHeatingTemperature.Tag

                ' The exchanger still tags both coefficient text/unit pairs with UCoolExtHX, even
                ' though the coefficient group box is hidden for this type.
                txtHeatingCoefficient.Tag = "Pot.HeatTransfer.UCoolExtHX"
                cmbHeatingCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                txtHeatTransferCoefficient.Tag = txtHeatingCoefficient.Tag
                cmbHeatTransferCoefficientUOM.Tag = txtHeatingCoefficient.Tag

                grpThermalFluidProperties.Tag = "Pot.HeatTransfer.PropOptCoolExtHX"
                txtInletMedT.Tag = "Pot.HeatTransfer.TMedInCoolExtHX"
                cmbInletMedTUOM.Tag = txtInletMedT.Tag
                lblInletMedT.Tag = txtInletMedT.Tag
                txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedCoolExtHX"
                cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                lblMedMassFlow.Tag = txtMedMassFlow.Tag
                txtMedSpHtCap.Tag = "Pot.HeatTransfer.CpMedCoolExtHX"
                cmbMedSpHtCapUOM.Tag = txtMedSpHtCap.Tag
                lblMedSpHtCap.Tag = txtMedSpHtCap.Tag
                cmbSelectThermalFluid.Tag = "Pot.HeatTransfer.ThermalFluidCoolExtHX"
        End Select

    End Sub
    ''' <summary>
    ''' Entry point: each top-level control on the page is passed to the recursive overload below,
    ''' so nested controls are reached through their containers.
    ''' </summary>
    Private Sub InitialiseHandlers()
        Dim ctlObj As Windows.Forms.Control
        For Each ctlObj In Me.tpgPotHT.Controls
            InitialiseHandlers(ctlObj)
        Next
    End Sub

    ''' <summary>
    ''' AddHandler does not check for an existing subscription, so calling this twice on a control
    ''' makes each handler run twice per event. Call it once per control.
    ''' </summary>
    Private Sub InitialiseHandlers(ByVal ctl As Windows.Forms.Control)
        If TypeOf ctl Is Windows.Forms.TextBox Then
            ' A text box gets two Leave handlers, txtField_Leave and Field_Leave, which run in the
            ' order they were added.
            AddHandler ctl.Leave, AddressOf Me.txtField_Leave
            AddHandler ctl.KeyPress, AddressOf Me.txtField_KeyPress
            AddHandler ctl.Enter, AddressOf Field_Enter
            AddHandler ctl.Leave, AddressOf Field_Leave
        ElseIf TypeOf ctl Is Windows.Forms.ComboBox Then
            ' Under Option Strict Off the Control is converted to ComboBox implicitly; the TypeOf
            ' test above means the conversion always succeeds.
            Dim cmb As Windows.Forms.ComboBox = ctl
            AddHandler ctl.Enter, AddressOf Field_Enter
            AddHandler ctl.Leave, AddressOf Field_Leave
            ' Matches names ending in "UOM", case-sensitively. For example, cmbDutyUOM gets the
            ' unit-change handler, while cmbHeatingOption and cmbSelectThermalFluid get only Enter
            ' and Leave.
            If Regex.IsMatch(ctl.Name, "(UOM)$") Then
                AddHandler cmb.SelectedValueChanged, AddressOf Me.UOMField_SelectedValueChanged
            End If
        Else
            ' Everything that is not a text box or combo box, such as group boxes, is searched for
            ' children. Labels and radio buttons get no handlers, and children inside a text box
            ' or combo box are never visited.
            Dim childCtl As Windows.Forms.Control
            For Each childCtl In ctl.Controls
                InitialiseHandlers(childCtl)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Switches Visible, not Enabled, for the duty label, text box and unit combo.
    ''' </summary>
    Private Sub EnableDuty(ByVal state As Boolean)
        Me.lblDuty.Visible = state
        Me.txtDuty.Visible = state
        Me.cmbDutyUOM.Visible = state
    End Sub

    Private Sub EnableMedT(ByVal state As Boolean)
        Me.lblHeatingTemperature.Visible = state
        Me.txtHeatingTemperature.Visible = state
        Me.cmbHeatingTemperatureUOM.Visible = state
    End Sub
    Private Sub EnableInletMedT(ByVal state As Boolean)
        Me.lblInletMedT.Visible = state
        Me.txtInletMedT.Visible = state
        Me.cmbInletMedTUOM.Visible = state
    End Sub
    ''' <summary>
    ''' Shows or hides the same three inlet-temperature controls as EnableInletMedT, plus the medium
    ''' mass-flow row.
    ''' </summary>
    Private Sub EnableLMTD(ByVal state As Boolean)
        Me.lblInletMedT.Visible = state
        Me.txtInletMedT.Visible = state
        Me.cmbInletMedTUOM.Visible = state
        Me.EnableMedMassFlow(state)
    End Sub
    Private Sub EnableMedMassFlow(ByVal state As Boolean)
        Me.lblMedMassFlow.Visible = state
        Me.txtMedMassFlow.Visible = state
        Me.cmbMedMassFlowUOM.Visible = state
    End Sub

    ''' <summary>
    ''' Hides or shows the two steam selector rows. When showing, it also shows exactly one
    ''' dependent row from each selector.
    ''' </summary>
    Private Sub EnableSteam(ByVal state As Boolean)
        Me.lblSteamSpec.Visible = state
        Me.cmbSteamSpec.Visible = state
        Me.lblSteamLimit.Visible = state
        Me.cmbSteamLimit.Visible = state
        If state Then
            ' Exact text comparison: any value other than "Pressure", including empty text, shows
            ' the temperature row instead of the pressure row.
            If cmbSteamSpec.Text = "Pressure" Then
                EnableSteamP(True)
                EnableSteamT(False)
            Else
                EnableSteamP(False)
                EnableSteamT(True)
            End If
            ' Likewise, "Latent heat" shows the steam mass-flow row and any other text shows the
            ' maximum-duty row.
            If cmbSteamLimit.Text = "Latent heat" Then
                EnableSteamMass(True)
                EnableSteamMaxDuty(False)
            Else
                EnableSteamMass(False)
                EnableSteamMaxDuty(True)
            End If
        Else
            ' When hiding, all four dependent rows are hidden whatever the selectors currently
            ' hold.
            Me.EnableSteamP(state)
            Me.EnableSteamT(state)
            Me.EnableSteamMass(state)
            Me.EnableSteamMaxDuty(state)
        End If
    End Sub
    Private Sub EnableSteamP(ByVal state As Boolean)
        Me.lblSteamP.Visible = state
        Me.txtSteamP.Visible = state
        Me.cmbSteamPUOM.Visible = state
    End Sub
    Private Sub EnableSteamT(ByVal state As Boolean)
        Me.lblSteamT.Visible = state
        Me.txtSteamT.Visible = state
        Me.cmbSteamTUOM.Visible = state
    End Sub
    Private Sub EnableSteamMass(ByVal state As Boolean)
        Me.lblSteamMassFlow.Visible = state
        Me.txtSteamMassFlow.Visible = state
        Me.cmbSteamMassFlowUOM.Visible = state
    End Sub
    Private Sub EnableSteamMaxDuty(ByVal state As Boolean)
        Me.lblMaxDuty.Visible = state
        Me.txtMaxDuty.Visible = state
        Me.cmbMaxDutyUOM.Visible = state
    End Sub
    Private Sub EnableFracVap(ByVal state As Boolean)
        Me.lblExtHXFracVap.Visible = state
        Me.txtExtHXFracVap.Visible = state
    End Sub
    Private Sub EnableMassBoilup(ByVal state As Boolean)
        Me.lblMassBoilup.Visible = state
        Me.txtMassBoilup.Visible = state
        Me.cmbMassBoilupUOM.Visible = state
    End Sub
    Private Sub EnableMoleBoilup(ByVal state As Boolean)
        Me.lblMoleBoilup.Visible = state
        Me.txtMoleBoilup.Visible = state
        Me.cmbMoleBoilupUOM.Visible = state
    End Sub
    ''' <summary>
    ''' Uses Enabled rather than Visible, so the film options stay on screen but greyed out when
    ''' state is False.
    ''' </summary>
    Private Sub EnableFixFilmCoefficient(ByVal state As Boolean)
        Me.rbCalculateFilmHTCSiederTate.Enabled = state
        Me.rbFixedFilmHeatTransferCoefficient.Enabled = state
        Me.txtFixedFilmHeatTransferCoefficient.Enabled = state
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Enabled = state
    End Sub
    ''' <summary>
    ''' Only one flag is used. state applies to jacket and coils, and StateExtXch applies only when
    ''' eType is ExtHX.
    ''' </summary>
    Private Sub EnableHeatTansferCoefficient(ByVal state As Boolean, ByVal StateExtXch As Boolean)
        If eType <> EquipmentType.ExtHX Then
            lblHeatTransferCoefficient.Visible = state
            txtHeatTransferCoefficient.Visible = state
            cmbHeatTransferCoefficientUOM.Visible = state
        Else
            lblHeatTransferCoefficient.Visible = StateExtXch
            txtHeatTransferCoefficient.Visible = StateExtXch
            cmbHeatTransferCoefficientUOM.Visible = StateExtXch
        End If
    End Sub
    Private Sub EnableSpecifiedProperties(ByVal state As Boolean)
        txtDensity.Enabled = state
        cmbDensityUOM.Enabled = state
        txtThermalViscosity.Enabled = state
        cmbThermalViscosityUOM.Enabled = state
        txtThermalConductivity.Enabled = state
        cmbThermalConductivityUOM.Enabled = state
    End Sub
    ''' <summary>
    ''' The parameter has no type, so it is Object. Assigning it to the Boolean properties converts
    ''' it at run time, and a value that cannot convert to Boolean throws there.
    ''' </summary>
    Private Sub EnableThermalFluidProperties(ByVal State)
        Me.grpThermalFluidProperties.Visible = State
        Me.grpThermalFluidProperties.Enabled = State
    End Sub
    Private Sub EnableGroupboxHeatTransferCoefficient(ByVal state As Boolean)
        'External Heat Exchanger has no value for U, so if U value subgroup is enabled = True then it could not be visible
        If eType <> EquipmentType.ExtHX Then
            ' For the external exchanger the state argument is ignored and the group is always
            ' hidden.
            Me.grpHeatTransferCoefficient.Visible = state
        Else
            Me.grpHeatTransferCoefficient.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same untyped parameter as EnableThermalFluidProperties. Enabled and Visible are set
    ''' together, so the group is either usable and shown or greyed and hidden.
    ''' </summary>
    Private Sub EnableFilmHTC(ByVal State)
        Me.grpFilmHTC.Enabled = State
        Me.grpFilmHTC.Visible = State
    End Sub

End Class
