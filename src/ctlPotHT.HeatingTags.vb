Partial Friend Class ctlPotHT
    Inherits ATNodeControl

    ''' <summary>
    ''' The heat transfer device a page sets up.
    ''' </summary>
    Public Enum EquipmentType
        Jacket
        Coil
        ExtHX
    End Enum

    ''' <summary>
    ''' The heating counterpart of AssignCoolingTags: the same fields point at the device's
    ''' heating variables, and the steam, boilup and vapour-fraction fields, which only heating
    ''' has, get their tags too.
    ''' </summary>
    Private Sub AssignHeatingTags()

        ' Declared As Object, so UOpt... and FilmHTCOpt... are resolved by late binding at run
        ' time. A misspelled member only fails when that branch executes.
        Dim heatTransfer As Object = ControlContext.Pot.HeatTransfer

        ' eType is set in the constructor. The Select has no Case Else, so a value outside the
        ' three members leaves every tag and caption as it was.
        Select Case eType
            ' In the Jacket branch each variable path ends in HeatJacket. The exceptions are the
            ' option, steam spec and steam limit paths, which put Jacket first (JacketHeatOpt,
            ' JacketSteamSpec, JacketSteamLimit). A new field must follow whichever pattern its
            ' variable uses.
            Case EquipmentType.Jacket

                ' SetHelpKeyword also switches help display on for the control, so
                ' SetShowHelp(False) must come after it. That way the keyword stays stored while
                ' help stays off.
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tabPotHT, "23")
                ' The same keyword goes on both the tab control and its page, so either one
                ' carries the page's help topic if help is switched on later.
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "23")
                Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
                Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)

                ' The page caption is the only text here that differs between the three equipment
                ' types.
                tpgPotHT.Text = "Jacket Heating"
                ' tabPotHT_Validated builds its error message from this text. It trims the
                ' trailing colon, so "Heating option:" becomes "Heating option not selected".
                ' Changing the wording here changes that message.
                Me.lblHeatingOption.Text = "Heating option:"

                ' Tags have the form "Pot.HeatTransfer.<variable>", and ControlContext.resolve
                ' turns a tag into the stored variable, as InitialiseThermalFluidSet shows. The
                ' label and unit combo copy the field's tag, so a value, its unit and its caption
                ' all point at one variable.
                cmbHeatingOption.Tag = "Pot.HeatTransfer.JacketHeatOpt"
                ' The label shares the combo's tag and is also where tabPotHT_Validated puts its
                ' error mark for a missing option.
                lblHeatingOption.Tag = cmbHeatingOption.Tag
                ' Duty value, unit and label share the DutyHeatJacket variable. Copying the text
                ' box tag keeps the three in step when the path changes.
                txtDuty.Tag = "Pot.HeatTransfer.DutyHeatJacket"
                cmbDutyUOM.Tag = txtDuty.Tag
                lblDuty.Tag = txtDuty.Tag
                txtHeatingTemperature.Tag = "Pot.HeatTransfer.TMedHeatJacket"
                cmbHeatingTemperatureUOM.Tag = txtHeatingTemperature.Tag
                lblHeatingTemperature.Tag = txtHeatingTemperature.Tag
                ' txtHeatingCoefficient and its unit combo hold the overall U for the jacket.
                txtHeatingCoefficient.Tag = "Pot.HeatTransfer.UHeatJacket"
                cmbHeatingCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                ' The second coefficient box and its unit combo share the U variable with
                ' txtHeatingCoefficient, so an edit in either one writes the same value.
                txtHeatTransferCoefficient.Tag = txtHeatingCoefficient.Tag
                cmbHeatTransferCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                ' The group box carries the U option variable rather than a value.
                ' InitialiseFields loads it with InitialiseRadio, which sets the radio buttons
                ' inside the group from that option.
                grpHeatTransferCoefficient.Tag = "Pot.HeatTransfer.UOptHeatJacket"
                ' And does not short-circuit, so both option values are read even when the first
                ' test fails.
                If heatTransfer.UOptHeatJacket.value = "Film" And _
                    heatTransfer.FilmHTCOptHeatJacket.value = "Sieder-Tate correlation" Then
                    ' This block runs only when the stored U option is exactly "Film" and the film
                    ' option is exactly "Sieder-Tate correlation". The comparison is on the
                    ' late-bound value, so any other text skips it.
                    txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedHeatJacket"
                    cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                    lblMedMassFlow.Tag = txtMedMassFlow.Tag
                End If
                ' Tags from here on are set whatever the stored U and film options hold.
                ' tabPotHT_Validated requires a chosen fluid only while this group is visible and
                ' enabled and rdSelectThermalFluid is checked.
                grpThermalFluidProperties.Tag = "Pot.HeatTransfer.PropOptHeatJacket"
                txtInletMedT.Tag = "Pot.HeatTransfer.TMedInHeatJacket"
                cmbInletMedTUOM.Tag = txtInletMedT.Tag
                lblInletMedT.Tag = txtInletMedT.Tag
                txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedHeatJacket"
                cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                lblMedMassFlow.Tag = txtMedMassFlow.Tag
                txtMedSpHtCap.Tag = "Pot.HeatTransfer.CpMedHeatJacket"
                cmbMedSpHtCapUOM.Tag = txtMedSpHtCap.Tag
                lblMedSpHtCap.Tag = txtMedSpHtCap.Tag
                ' InitialiseThermalFluidSet resolves this tag to find the fluid to select in the
                ' list, so the list is filled only after this branch has run.
                cmbSelectThermalFluid.Tag = "Pot.HeatTransfer.ThermalFluidHeatJacket"
                txtDensity.Tag = "Pot.HeatTransfer.RhomMedHeatJacket"
                cmbDensityUOM.Tag = txtDensity.Tag
                lblDensity.Tag = txtDensity.Tag
                txtThermalViscosity.Tag = "Pot.HeatTransfer.ViscMedHeatJacket"
                cmbThermalViscosityUOM.Tag = txtThermalViscosity.Tag
                lblThermalViscosity.Tag = txtThermalViscosity.Tag
                txtThermalConductivity.Tag = "Pot.HeatTransfer.KMedHeatJacket"
                cmbThermalConductivityUOM.Tag = txtThermalConductivity.Tag
                lblThermalConductivity.Tag = txtThermalConductivity.Tag
                ' Only the fixed-film radio button carries the film option tag;
                ' rbCalculateFilmHTCSiederTate gets none.
                rbFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.FilmHTCOptHeatJacket"
                ' The fixed film coefficient has its own variable, separate from the overall U
                ' tagged above.
                txtFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.HFilmFixHeatJacket"
                ' Literal path equal to the text box tag, kept in step by hand. Changing one
                ' without the other splits the value from its unit.
                cmbFixedFilmHeatTransferCoefficientUOM.Tag = "Pot.HeatTransfer.HFilmFixHeatJacket"
                ' Nusselt and hydraulic diameters each give the text box and unit combo the same
                ' literal path, in the same way as the fixed film coefficient.
                txtNusseltDiameterDn.Tag = "Pot.HeatTransfer.DNussHeatJacket"
                cmbNusseltDiameterDnUOM.Tag = "Pot.HeatTransfer.DNussHeatJacket"
                txtHydraulicDiameterDh.Tag = "Pot.HeatTransfer.DHydHeatJacket"
                cmbHydraulicDiameterDhUOM.Tag = "Pot.HeatTransfer.DHydHeatJacket"
                ' The Sieder-Tate factor and its three exponents are dimensionless, so only the
                ' text boxes are tagged. They have no unit combo or label here.
                txtCoefficientf.Tag = "Pot.HeatTransfer.fHeatJacket"
                txtReynoldsExponentA.Tag = "Pot.HeatTransfer.aReHeatJacket"
                txtPrandtlExponentB.Tag = "Pot.HeatTransfer.bPrHeatJacket"
                txtViscosityExponentC.Tag = "Pot.HeatTransfer.MucHeatJacket"

                ' Heating only: steam supply and limit, boilup rates.
                cmbSteamSpec.Tag = "Pot.HeatTransfer.JacketSteamSpec"
                ' The steam spec and limit labels follow their combos' tags, as the heating option
                ' label does.
                lblSteamSpec.Tag = cmbSteamSpec.Tag
                cmbSteamLimit.Tag = "Pot.HeatTransfer.JacketSteamLimit"
                lblSteamLimit.Tag = cmbSteamLimit.Tag
                ' Steam pressure, temperature and mass flow each get a value, unit and label
                ' triple on their own variable.
                txtSteamP.Tag = "Pot.HeatTransfer.PSteamHeatJacket"
                cmbSteamPUOM.Tag = txtSteamP.Tag
                lblSteamP.Tag = txtSteamP.Tag
                txtSteamT.Tag = "Pot.HeatTransfer.TSteamHeatJacket"
                cmbSteamTUOM.Tag = txtSteamT.Tag
                lblSteamT.Tag = txtSteamT.Tag
                txtSteamMassFlow.Tag = "Pot.HeatTransfer.FmSteamHeatJacket"
                cmbSteamMassFlowUOM.Tag = txtSteamMassFlow.Tag
                lblSteamMassFlow.Tag = txtSteamMassFlow.Tag
                ' Maximum duty is a separate variable from the duty tagged earlier, though both
                ' use the same triple pattern.
                txtMaxDuty.Tag = "Pot.HeatTransfer.MaxDutyHeatJacket"
                cmbMaxDutyUOM.Tag = txtMaxDuty.Tag
                lblMaxDuty.Tag = txtMaxDuty.Tag
                ' Mass boilup (FmBoilup) and mole boilup (FBoilup) are two distinct variables,
                ' each with its own unit combo.
                txtMassBoilup.Tag = "Pot.HeatTransfer.FmBoilupHeatJacket"
                cmbMassBoilupUOM.Tag = txtMassBoilup.Tag
                lblMassBoilup.Tag = txtMassBoilup.Tag
                txtMoleBoilup.Tag = "Pot.HeatTransfer.FBoilupHeatJacket"
                cmbMoleBoilupUOM.Tag = txtMoleBoilup.Tag
                lblMoleBoilup.Tag = txtMoleBoilup.Tag

            ' The Coil branch tags the same controls as Jacket, with the suffix HeatCoils and the
            ' prefix Coils for the option, steam spec and steam limit. The help keyword is "25".
            Case EquipmentType.Coil

                Me.HelpProviderPotHT.SetHelpKeyword(Me.tabPotHT, "25")
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "25")
                Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
                Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)

                ' This is the only caption text that differs from the Jacket branch.
                tpgPotHT.Text = "Coils Heating"
                Me.lblHeatingOption.Text = "Heating option:"

                'Identify the tags by their equipment type and variable context
                cmbHeatingOption.Tag = "Pot.HeatTransfer.CoilsHeatOpt"
                ' As in the Jacket branch, the label copies the option combo's tag.
                lblHeatingOption.Tag = cmbHeatingOption.Tag

                txtDuty.Tag = "Pot.HeatTransfer.DutyHeatCoils"
                cmbDutyUOM.Tag = txtDuty.Tag
                lblDuty.Tag = txtDuty.Tag
                txtHeatingTemperature.Tag = "Pot.HeatTransfer.TMedHeatCoils"
                cmbHeatingTemperatureUOM.Tag = txtHeatingTemperature.Tag
                lblHeatingTemperature.Tag = txtHeatingTemperature.Tag

                txtHeatingCoefficient.Tag = "Pot.HeatTransfer.UHeatCoils"
                cmbHeatingCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                txtHeatTransferCoefficient.Tag = txtHeatingCoefficient.Tag
                cmbHeatTransferCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                grpHeatTransferCoefficient.Tag = "Pot.HeatTransfer.UOptHeatCoils"
                ' This is the same late-bound check as in the Jacket branch, read from the coil
                ' option variables.
                If heatTransfer.UOptHeatCoils.value = "Film" And _
                    heatTransfer.FilmHTCOptHeatCoils.value = "Sieder-Tate correlation" Then
                    txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedHeatCoils"
                    cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                    lblMedMassFlow.Tag = txtMedMassFlow.Tag
                End If
                ' From here the coil tags are set unconditionally, matching the order used for the
                ' jacket.
                grpThermalFluidProperties.Tag = "Pot.HeatTransfer.PropOptHeatCoils"
                txtInletMedT.Tag = "Pot.HeatTransfer.TMedInHeatCoils"
                cmbInletMedTUOM.Tag = txtInletMedT.Tag
                lblInletMedT.Tag = txtInletMedT.Tag
                txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedHeatCoils"
                cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                lblMedMassFlow.Tag = txtMedMassFlow.Tag
                txtMedSpHtCap.Tag = "Pot.HeatTransfer.CpMedHeatCoils"
                cmbMedSpHtCapUOM.Tag = txtMedSpHtCap.Tag
                lblMedSpHtCap.Tag = txtMedSpHtCap.Tag
                cmbSelectThermalFluid.Tag = "Pot.HeatTransfer.ThermalFluidHeatCoils"
                txtDensity.Tag = "Pot.HeatTransfer.RhomMedHeatCoils"
                cmbDensityUOM.Tag = txtDensity.Tag
                lblDensity.Tag = txtDensity.Tag
                txtThermalViscosity.Tag = "Pot.HeatTransfer.ViscMedHeatCoils"
                cmbThermalViscosityUOM.Tag = txtThermalViscosity.Tag
                lblThermalViscosity.Tag = txtThermalViscosity.Tag
                txtThermalConductivity.Tag = "Pot.HeatTransfer.KMedHeatCoils"
                cmbThermalConductivityUOM.Tag = txtThermalConductivity.Tag
                lblThermalConductivity.Tag = txtThermalConductivity.Tag
                ' As with the jacket, only the fixed-film radio button is tagged.
                ' InitialiseFilmHTC resolves this tag to choose between the fixed and Sieder-Tate
                ' radios.
                rbFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.FilmHTCOptHeatCoils"
                txtFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.HFilmFixHeatCoils"
                cmbFixedFilmHeatTransferCoefficientUOM.Tag = "Pot.HeatTransfer.HFilmFixHeatCoils"
                ' The coil diameters use literal paths on both text box and unit combo, so each
                ' pair must be edited together.
                txtNusseltDiameterDn.Tag = "Pot.HeatTransfer.DNussHeatCoils"
                cmbNusseltDiameterDnUOM.Tag = "Pot.HeatTransfer.DNussHeatCoils"
                txtHydraulicDiameterDh.Tag = "Pot.HeatTransfer.DHydHeatCoils"
                cmbHydraulicDiameterDhUOM.Tag = "Pot.HeatTransfer.DHydHeatCoils"
                txtCoefficientf.Tag = "Pot.HeatTransfer.fHeatCoils"
                txtReynoldsExponentA.Tag = "Pot.HeatTransfer.aReHeatCoils"
                txtPrandtlExponentB.Tag = "Pot.HeatTransfer.bPrHeatCoils"
                txtViscosityExponentC.Tag = "Pot.HeatTransfer.MucHeatCoils"

                ' Heating only: steam supply and limit, boilup rates.
                cmbSteamSpec.Tag = "Pot.HeatTransfer.CoilsSteamSpec"
                lblSteamSpec.Tag = cmbSteamSpec.Tag
                cmbSteamLimit.Tag = "Pot.HeatTransfer.CoilsSteamLimit"
                lblSteamLimit.Tag = cmbSteamLimit.Tag
                txtSteamP.Tag = "Pot.HeatTransfer.PSteamHeatCoils"
                cmbSteamPUOM.Tag = txtSteamP.Tag
                lblSteamP.Tag = txtSteamP.Tag
                txtSteamT.Tag = "Pot.HeatTransfer.TSteamHeatCoils"
                cmbSteamTUOM.Tag = txtSteamT.Tag
                lblSteamT.Tag = txtSteamT.Tag
                txtSteamMassFlow.Tag = "Pot.HeatTransfer.FmSteamHeatCoils"
                cmbSteamMassFlowUOM.Tag = txtSteamMassFlow.Tag
                lblSteamMassFlow.Tag = txtSteamMassFlow.Tag
                txtMaxDuty.Tag = "Pot.HeatTransfer.MaxDutyHeatCoils"
                cmbMaxDutyUOM.Tag = txtMaxDuty.Tag
                lblMaxDuty.Tag = txtMaxDuty.Tag
                txtMassBoilup.Tag = "Pot.HeatTransfer.FmBoilupHeatCoils"
                cmbMassBoilupUOM.Tag = txtMassBoilup.Tag
                lblMassBoilup.Tag = txtMassBoilup.Tag
                ' Mole boilup is the last coil tag. Coil pages never tag the vapour-fraction
                ' field.
                txtMoleBoilup.Tag = "Pot.HeatTransfer.FBoilupHeatCoils"
                cmbMoleBoilupUOM.Tag = txtMoleBoilup.Tag
                lblMoleBoilup.Tag = txtMoleBoilup.Tag

            ' This branch sets no tag on grpHeatTransferCoefficient or on the film, density,
            ' viscosity and conductivity fields, so they keep any earlier tags. The coefficient
            ' group box is always hidden for ExtHX.
            Case EquipmentType.ExtHX

                ' The ExtHX help keyword is "27", set and hidden in the same order as the other
                ' branches.
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tabPotHT, "27")
                Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "27")
                Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
                Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)

                ' The ExtHX caption, with the option label text kept the same as the other
                ' branches.
                tpgPotHT.Text = "External Exchanger Heating"
                Me.lblHeatingOption.Text = "Heating option:"

                'Identify the tags by their equipment type and variable context
                cmbHeatingOption.Tag = "Pot.HeatTransfer.ExtHXHeatOpt"
                lblHeatingOption.Tag = cmbHeatingOption.Tag

                txtDuty.Tag = "Pot.HeatTransfer.DutyHeatExtHX"
                cmbDutyUOM.Tag = txtDuty.Tag
                lblDuty.Tag = txtDuty.Tag
                txtHeatingTemperature.Tag = "Pot.HeatTransfer.TMedHeatExtHX"
                cmbHeatingTemperatureUOM.Tag = txtHeatingTemperature.Tag
                lblHeatingTemperature.Tag = txtHeatingTemperature.Tag

                ' The U tags are still set for ExtHX. With the group hidden, InitialiseFields
                ' loads only txtHeatTransferCoefficient and its unit combo through this tag.
                txtHeatingCoefficient.Tag = "Pot.HeatTransfer.UHeatExtHX"
                cmbHeatingCoefficientUOM.Tag = txtHeatingCoefficient.Tag
                txtHeatTransferCoefficient.Tag = txtHeatingCoefficient.Tag
                cmbHeatTransferCoefficientUOM.Tag = txtHeatingCoefficient.Tag

                ' The fluid property group is tagged here, so the fluid-selection rule in
                ' tabPotHT_Validated still applies to external exchangers.
                grpThermalFluidProperties.Tag = "Pot.HeatTransfer.PropOptHeatExtHX"
                txtInletMedT.Tag = "Pot.HeatTransfer.TMedInHeatExtHX"
                cmbInletMedTUOM.Tag = txtInletMedT.Tag
                lblInletMedT.Tag = txtInletMedT.Tag
                txtMedMassFlow.Tag = "Pot.HeatTransfer.FmMedHeatExtHX"
                cmbMedMassFlowUOM.Tag = txtMedMassFlow.Tag
                lblMedMassFlow.Tag = txtMedMassFlow.Tag
                txtMedSpHtCap.Tag = "Pot.HeatTransfer.CpMedHeatExtHX"
                cmbMedSpHtCapUOM.Tag = txtMedSpHtCap.Tag
                lblMedSpHtCap.Tag = txtMedSpHtCap.Tag
                ' The library fluid choice is the only fluid property tagged for ExtHX. Density,
                ' viscosity and conductivity get no tag in this branch.
                cmbSelectThermalFluid.Tag = "Pot.HeatTransfer.ThermalFluidHeatExtHX"
                ' Heating only: steam supply and limit, boilup rates.
                cmbSteamSpec.Tag = "Pot.HeatTransfer.ExtHXSteamSpec"
                lblSteamSpec.Tag = cmbSteamSpec.Tag
                cmbSteamLimit.Tag = "Pot.HeatTransfer.ExtHXSteamLimit"
                lblSteamLimit.Tag = cmbSteamLimit.Tag
                txtSteamP.Tag = "Pot.HeatTransfer.PSteamHeatExtHX"
                cmbSteamPUOM.Tag = txtSteamP.Tag
                lblSteamP.Tag = txtSteamP.Tag
                txtSteamT.Tag = "Pot.HeatTransfer.TSteamHeatExtHX"
                cmbSteamTUOM.Tag = txtSteamT.Tag
                lblSteamT.Tag = txtSteamT.Tag
                txtSteamMassFlow.Tag = "Pot.HeatTransfer.FmSteamHeatExtHX"
                cmbSteamMassFlowUOM.Tag = txtSteamMassFlow.Tag
                lblSteamMassFlow.Tag = txtSteamMassFlow.Tag
                txtMaxDuty.Tag = "Pot.HeatTransfer.MaxDutyHeatExtHX"
                cmbMaxDutyUOM.Tag = txtMaxDuty.Tag
                lblMaxDuty.Tag = txtMaxDuty.Tag
                txtMassBoilup.Tag = "Pot.HeatTransfer.FmBoilupHeatExtHX"
                cmbMassBoilupUOM.Tag = txtMassBoilup.Tag
                lblMassBoilup.Tag = txtMassBoilup.Tag
                txtMoleBoilup.Tag = "Pot.HeatTransfer.FBoilupHeatExtHX"
                cmbMoleBoilupUOM.Tag = txtMoleBoilup.Tag
                lblMoleBoilup.Tag = txtMoleBoilup.Tag
                ' Only this branch tags the vapour-fraction field. InitialiseFields loads
                ' txtExtHXFracVap only when eType is ExtHX.
                txtExtHXFracVap.Tag = "Pot.HeatTransfer.FracVapHeatExtHX"
                lblExtHXFracVap.Tag = txtExtHXFracVap.Tag

        End Select

    End Sub

    ''' <summary>
    ''' The page needs a heating or cooling option that the device offers and, where the fluid
    ''' is taken from the library, a chosen fluid. The tab icon follows through PageValidChanged.
    ''' </summary>
    Private Sub tabPotHT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabPotHT.Validated, tpgPotHT.Validated
        ' The previous validity is read before any check. This lets the method compare it with the
        ' new result and raise PageValidChanged only on a change.
        Dim oldValid As Boolean = Utils.PageValidP(tpgPotHT)
        ' newValid starts True and each failed check sets it False. Both checks always run, so
        ' both error marks are refreshed on every validation.
        Dim newValid As Boolean = True
        Dim msg As String

        ' A missing selection and an empty item both count as unselected. OrElse means CStr is
        ' reached only when an item is selected.
        If cmbHeatingOption.SelectedItem Is Nothing OrElse CStr(cmbHeatingOption.SelectedItem) = "" Then
            newValid = False
            ' For example, with the label "Heating option:" the message is "Heating option not
            ' selected". The same text goes to AppendMsg and to the error mark.
            msg = lblHeatingOption.Text.TrimEnd(":"c) & " not selected"
            AppendMsg(msg)
            ' The error mark sits on the label rather than the combo. The Else branch clears it by
            ' setting an empty message, so a fixed page loses its mark.
            ErrProvider.SetError(lblHeatingOption, msg)
        Else
            ErrProvider.SetError(lblHeatingOption, "")
        End If

        ' A fluid is required only when the properties group is shown and enabled and
        ' rdSelectThermalFluid is checked. AndAlso stops at the first False, so the selection is
        ' not inspected otherwise.
        If grpThermalFluidProperties.Visible AndAlso grpThermalFluidProperties.Enabled AndAlso rdSelectThermalFluid.Checked _
                AndAlso (cmbSelectThermalFluid.SelectedItem Is Nothing OrElse CStr(cmbSelectThermalFluid.SelectedItem) = "") Then
            newValid = False
            ' This error is marked on cmbSelectThermalFluid itself, unlike the heating option
            ' error, which goes on its label.
            msg = "No thermal fluid selected"
            AppendMsg(msg)
            ErrProvider.SetError(cmbSelectThermalFluid, msg)
        Else
            ' This clears any earlier fluid error, including when the group is hidden or another
            ' radio is chosen.
            ErrProvider.SetError(cmbSelectThermalFluid, "")
        End If

        ' The event fires only when validity flips. For example, a valid page whose option is then
        ' cleared raises it with False, while validating an already invalid page again raises
        ' nothing. InitialiseFields attaches MyBase.PageValidChangedHandler to this event.
        If oldValid <> newValid Then RaiseEvent PageValidChanged(tpgPotHT, newValid)
    End Sub

End Class
