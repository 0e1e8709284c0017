' Keeps the pot heat-transfer panel consistent with the chosen heating option, steam settings and
' heat-transfer-coefficient mode by enabling, disabling, showing or moving input groups through
' the Enable* helpers. HandleHeatingOptionChange picks the active inputs from the heating option,
' eType and isHeating, and reads the stored "Film"/"Overall" U option and the film HTC option from
' ControlContext.Pot.HeatTransfer. The radio-button handlers write those same strings back, so
' whatever they store decides which branch HandleHeatingOptionChange takes on its next run. While
' isInitialising is set, most handlers only change the controls; write-back through
' Utils.StringUpdate and Validate is skipped. HandleFilmHTCOptionChange and
' rbUseOverall_CheckedChanged are the exceptions noted in their own comments.
Partial Friend Class ctlPotHT
    Inherits ATNodeControl

    ''' <summary>
    ''' Rebuilds the enabled state of every heating input from the current heating option, then
    ''' repositions the heat transfer coefficient row for external heat exchangers, then writes back
    ''' and validates. An item must be selected, because SelectedItem.ToString() is called without a
    ''' check.
    ''' </summary>
    Private Sub HandleHeatingOptionChange()
        Dim cmb As ComboBox = cmbHeatingOption
        ' Declared As Object, so UOptHeatJacket, FilmHTCOptHeatJacket and the other members below
        ' are resolved by late binding at run time rather than checked at compile time.
        Dim ap As Object = ControlContext.Pot.HeatTransfer
        ' ot and st hold the same text: st drives the enable step and ot drives the layout step
        ' after it.
        Dim ot As String = cmb.SelectedItem.ToString()
        Dim st As String = cmb.SelectedItem.ToString()
        ' Text that matches no case leaves every control as it was, and the layout and write-back
        ' steps still run.
        Select Case st
            Case "Specified duty"
                'Duty
                EnableFilmHTC(False)
                EnableMedT(False)
                EnableInletMedT(False)
                EnableMedMassFlow(False)
                EnableSteam(False)
                EnableFracVap(False)
                EnableDuty(True)
                EnableMassBoilup(False)
                EnableMoleBoilup(False)
                ' In the duty, mass boilup, mole boilup and fraction vaporized cases, exactly one
                ' Enable call gets True and the coefficient group and thermal fluid properties are
                ' switched off.
                EnableHeatTansferCoefficient(False, False)
                EnableGroupboxHeatTransferCoefficient(False)
                EnableThermalFluidProperties(False)
            Case "Mass boilup rate"
                'Mass boilup rate
                EnableFilmHTC(False)
                EnableMedT(False)
                EnableInletMedT(False)
                EnableMedMassFlow(False)
                EnableSteam(False)
                EnableFracVap(False)
                EnableDuty(False)
                EnableMassBoilup(True)
                EnableMoleBoilup(False)
                EnableHeatTansferCoefficient(False, False)
                EnableGroupboxHeatTransferCoefficient(False)
                EnableThermalFluidProperties(False)

            Case "Mole boilup rate"
                'Mole boilup rate
                EnableFilmHTC(False)
                EnableMedT(False)
                EnableInletMedT(False)
                EnableMedMassFlow(False)
                EnableSteam(False)
                EnableFracVap(False)
                EnableDuty(False)
                EnableMoleBoilup(True)
                EnableMassBoilup(False)
                EnableHeatTansferCoefficient(False, False)
                EnableGroupboxHeatTransferCoefficient(False)
                EnableThermalFluidProperties(False)

            Case "Specified medium temperature"
                'Specified medium temperature
                EnableDuty(False)
                EnableInletMedT(False)
                EnableSteam(False)
                EnableFracVap(False)
                EnableMedT(True)
                EnableMassBoilup(False)
                EnableMoleBoilup(False)
                ' The coefficient is called with (False, True) here, as for LMTD. The group is
                ' enabled here, but the ExtHX branch below turns it off again, so this call must
                ' come first.
                EnableHeatTansferCoefficient(False, True)
                EnableGroupboxHeatTransferCoefficient(True)
                ' Medium mass flow, film HTC and thermal properties are left to this switch,
                ' driven by the U option stored for the current equipment and heating/cooling
                ' mode.
                Select Case eType
                    Case EquipmentType.Jacket
                        If isHeating Then
                            'Heating
                            If ap.UOptHeatJacket.value = "Film" Then
                                'Must calculate Film HTC
                                EnableFilmHTC(True)
                                ' Only the Sieder-Tate correlation needs medium mass flow and
                                ' editable fluid properties. Any other film option, such as
                                ' "Fixed" written by HandleFilmHTCOptionChange, leaves the
                                ' property group visible but greyed.
                                If ap.FilmHTCOptHeatJacket.value = "Sieder-Tate correlation" Then
                                    EnableMedMassFlow(True)
                                    EnableThermalFluidProperties(True)
                                Else
                                    EnableMedMassFlow(False)
                                    ' This is the same visible-but-disabled state that
                                    ' HandleFilmHTCOptionChange sets for the Fixed option under
                                    ' this heating option.
                                    grpThermalFluidProperties.Visible = True
                                    grpThermalFluidProperties.Enabled = False
                                End If
                            Else
                                'Use Overall
                                EnableMedMassFlow(False)
                                EnableFilmHTC(False)
                                EnableThermalFluidProperties(False)
                            End If
                        Else
                            'Cooling
                            If ap.UOptCoolJacket.value = "Film" Then
                                'Must calculate Film HTC
                                EnableFilmHTC(True)
                                If ap.FilmHTCOptCoolJacket.value = "Sieder-Tate correlation" Then
                                    EnableMedMassFlow(True)
                                    EnableThermalFluidProperties(True)
                                Else
                                    EnableMedMassFlow(False)
                                    grpThermalFluidProperties.Visible = True
                                    grpThermalFluidProperties.Enabled = False
                                End If
                            Else
                                'Use Overall
                                EnableMedMassFlow(False)
                                EnableFilmHTC(False)
                                EnableThermalFluidProperties(False)
                            End If
                        End If
                    Case EquipmentType.Coil
                        If isHeating Then
                            'Heating
                            If ap.UOptHeatCoils.value = "Film" Then
                                'Must calculate Film HTC
                                EnableFilmHTC(True)
                                If ap.FilmHTCOptHeatCoils.value = "Sieder-Tate correlation" Then
                                    EnableMedMassFlow(True)
                                    EnableThermalFluidProperties(True)
                                Else
                                    EnableMedMassFlow(False)
                                    grpThermalFluidProperties.Visible = True
                                    grpThermalFluidProperties.Enabled = False
                                End If
                            Else
                                'Use Overall
                                EnableMedMassFlow(False)
                                EnableFilmHTC(False)
                                EnableThermalFluidProperties(False)
                            End If
                        Else
                            'Cooling
                            If ap.UOptCoolCoils.value = "Film" Then
                                'Must calculate Film HTC
                                EnableFilmHTC(True)
                                If ap.FilmHTCOptCoolCoils.value = "Sieder-Tate correlation" Then
                                    EnableMedMassFlow(True)
                                    EnableThermalFluidProperties(True)
                                Else
                                    EnableMedMassFlow(False)
                                    grpThermalFluidProperties.Visible = True
                                    grpThermalFluidProperties.Enabled = False
                                End If
                            Else
                                'Use Overall
                                EnableMedMassFlow(False)
                                EnableFilmHTC(False)
                                EnableThermalFluidProperties(False)
                            End If
                        End If
                    ' External heat exchangers ignore the stored U and film options entirely, and
                    ' all film and coefficient inputs end up off.
                    Case EquipmentType.ExtHX
                        EnableMedMassFlow(False)
                        EnableThermalFluidProperties(False)
                        EnableFilmHTC(False)
                        EnableGroupboxHeatTransferCoefficient(False)
                End Select
            Case "LMTD"
                'LMTD
                EnableDuty(False)
                EnableMedT(False)
                EnableSteam(False)
                EnableFracVap(False)
                ' LMTD uses the inlet medium temperature in place of the medium temperature.
                EnableInletMedT(True)
                EnableMedMassFlow(False)
                EnableMassBoilup(False)
                EnableMoleBoilup(False)
                EnableHeatTansferCoefficient(False, True)
                ' Medium mass flow ends enabled, because this call overrides the False set a few
                ' lines above.
                EnableMedMassFlow(True)
                EnableThermalFluidProperties(True)
                ' Unlike the medium temperature case, LMTD keeps mass flow and thermal properties
                ' on whatever the film option is. Only film HTC follows the stored U option: for
                ' example, a heating jacket with UOptHeatJacket "Overall" gets film HTC off.
                Select Case eType
                    Case EquipmentType.Jacket
                        If isHeating Then
                            'Heating
                            'Must calculate Film HTC?
                            If ap.UOptHeatJacket.value = "Film" Then
                                EnableFilmHTC(True)
                            Else
                                EnableFilmHTC(False)
                            End If
                        Else
                            'Cooling
                            'Must calculate Film HTC?
                            If ap.UOptCoolJacket.value = "Film" Then
                                EnableFilmHTC(True)
                            Else
                                EnableFilmHTC(False)
                            End If
                        End If
                        EnableGroupboxHeatTransferCoefficient(True)
                    Case EquipmentType.Coil
                        If isHeating Then
                            'Heating
                            'Must calculate Film HTC?
                            If ap.UOptHeatCoils.value = "Film" Then
                                EnableFilmHTC(True)
                            Else
                                EnableFilmHTC(False)
                            End If
                        Else
                            'Cooling
                            'Must calculate Film HTC?
                            If ap.UOptCoolCoils.value = "Film" Then
                                EnableFilmHTC(True)
                            Else
                                EnableFilmHTC(False)
                            End If
                        End If
                        EnableGroupboxHeatTransferCoefficient(True)
                    ' The coefficient group stays off for external heat exchangers, as in the
                    ' medium temperature case.
                    Case EquipmentType.ExtHX
                        EnableFilmHTC(False)
                        EnableGroupboxHeatTransferCoefficient(False)
                End Select
            Case "Steam heating"
                'Steam heating
                EnableDuty(False)
                EnableMedT(False)
                EnableInletMedT(False)
                EnableMedMassFlow(False)
                EnableFracVap(False)
                EnableSteam(True)
                EnableMassBoilup(False)
                EnableMoleBoilup(False)
                ' Steam heating is the only case that passes True as the first argument. The steam
                ' pressure/temperature and limit sub-inputs are then set by the cmbSteamSpec and
                ' cmbSteamLimit handlers.
                EnableHeatTansferCoefficient(True, True)
                EnableGroupboxHeatTransferCoefficient(False)
                EnableThermalFluidProperties(False)
                EnableFilmHTC(False)
            Case "Fraction vaporized"
                'Fraction vaporized
                EnableDuty(False)
                EnableMedT(False)
                EnableInletMedT(False)
                EnableMedMassFlow(False)
                EnableSteam(False)
                EnableFracVap(True)
                EnableMassBoilup(False)
                EnableMoleBoilup(False)
                EnableHeatTansferCoefficient(False, False)
                EnableGroupboxHeatTransferCoefficient(False)
                EnableThermalFluidProperties(False)
                EnableFilmHTC(False)
        End Select

        ' Layout changes apply only to external heat exchangers. The text box, unit combo and
        ' label always share one Top value, so they stay on one row.
        If eType = EquipmentType.ExtHX Then
            Select Case ot
                Case "LMTD"
                    ' For example, ExtHX with LMTD puts all three controls at Top 78. Medium
                    ' temperature puts them at 54, and every other option puts them at 127.
                    txtHeatTransferCoefficient.Top = 78
                    cmbHeatTransferCoefficientUOM.Top = 78
                    lblHeatTransferCoefficient.Top = 78
                Case "Specified medium temperature"
                    txtHeatTransferCoefficient.Top = 54
                    cmbHeatTransferCoefficientUOM.Top = 54
                    lblHeatTransferCoefficient.Top = 54
                Case Else
                    txtHeatTransferCoefficient.Top = 127
                    cmbHeatTransferCoefficientUOM.Top = 127
                    lblHeatTransferCoefficient.Top = 127
            End Select
        End If
        ' During loading, only the controls change; the selection is not written back and nothing
        ' is validated.
        If Not isInitialising Then
            Utils.StringUpdate(cmb, "", False, False)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' This runs on every index change, including ones made while isInitialising is set.
    ''' </summary>
    Private Sub cmbHeatingOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbHeatingOption.SelectedIndexChanged
        HandleHeatingOptionChange()
    End Sub

    ''' <summary>
    ''' Toggles between steam pressure and steam temperature entry.
    ''' </summary>
    Private Sub cmbSteamSpec_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbSteamSpec.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        ' A hidden combo leaves the pressure and temperature inputs untouched, though the
        ' selection is still written back below.
        If cmb.Visible Then
            Select Case cmb.SelectedItem.ToString()
                Case "Pressure"
                    EnableSteamP(True)
                    EnableSteamT(False)
                Case "Temperature"
                    EnableSteamP(False)
                    EnableSteamT(True)
            End Select
        End If
        ' Unlike the steam limit handler, this one does not call Validate after writing back.
        If Not isInitialising Then Call Utils.StringUpdate(cmb, "", False, False)
    End Sub

    ''' <summary>
    ''' Switches between a latent-heat steam mass entry and a maximum duty entry, then writes back
    ''' and validates outside initialisation.
    ''' </summary>
    Private Sub cmbSteamLimit_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbSteamLimit.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        If cmb.Visible Then
            Select Case cmb.SelectedItem.ToString()
                ' Any other text leaves both inputs in their current state.
                Case "Latent heat"
                    EnableSteamMass(True)
                    EnableSteamMaxDuty(False)
                Case "Maximum duty"
                    EnableSteamMass(False)
                    EnableSteamMaxDuty(True)
            End Select
        End If
        If Not isInitialising Then
            Call Utils.StringUpdate(cmb, "", False, False)
            Validate()
        End If
    End Sub
    ''' <summary>
    ''' Applies the fixed-versus-Sieder-Tate film HTC choice. It stores the choice on the object
    ''' that ControlContext.resolve returns for the fixed radio button's Tag, then sets the
    ''' fixed-value, Sieder-Tate, medium flow and fluid property inputs.
    ''' </summary>
    Private Sub HandleFilmHTCOptionChange()
        ' With no Tag path, nothing is written, no controls change, and Validate is not called.
        If rbFixedFilmHeatTransferCoefficient.Tag <> "" Then
            ' Inside this block, .value refers to the resolved object, which holds the "Fixed" or
            ' "Sieder-Tate correlation" text that HandleHeatingOptionChange compares against.
            With ControlContext.resolve(rbFixedFilmHeatTransferCoefficient.Tag)
                If rbFixedFilmHeatTransferCoefficient.Checked Then
                    'Check flag to indicate whether data is being read from xml file (see routine: LoadPotControl())
                    If Not isInitialising Then
                        .value = "Fixed"
                    End If
                    txtFixedFilmHeatTransferCoefficient.Enabled = True
                    cmbFixedFilmHeatTransferCoefficientUOM.Enabled = True
                    grpSiederTate.Enabled = False
                    ' Only enable Thermal Fluid Peoperties when a medium mass flow is required
                    '-------------------------------------------------------------------------
                    If cmbHeatingOption.SelectedItem = "LMTD" Then
                        EnableMedMassFlow(True)
                        EnableThermalFluidProperties(True)
                    ElseIf cmbHeatingOption.SelectedItem = "Specified medium temperature" Then
                        EnableMedMassFlow(False)
                        grpThermalFluidProperties.Visible = True     ' need to toggle Enable/visibility for MSGraph control
                        grpThermalFluidProperties.Enabled = False
                    Else
                        ' Heating options other than LMTD and medium temperature use neither
                        ' medium flow nor fluid properties.
                        EnableMedMassFlow(False)
                        EnableThermalFluidProperties(False)
                    End If

                ElseIf rbCalculateFilmHTCSiederTate.Checked Then
                    'Check flag to indicate whether data is being read from xml file (see routine: LoadPotControl())
                    If Not isInitialising Then
                        .value = "Sieder-Tate correlation"
                    End If
                    ' This is the mirror of the Fixed branch: the fixed value entries are greyed,
                    ' and the Sieder-Tate group, medium mass flow and fluid properties become
                    ' active.
                    txtFixedFilmHeatTransferCoefficient.Enabled = False
                    cmbFixedFilmHeatTransferCoefficientUOM.Enabled = False
                    EnableMedMassFlow(True)
                    EnableThermalFluidProperties(True)
                    grpSiederTate.Enabled = True
                End If
            End With
            ' Unlike the other handlers, this one calls Validate even while isInitialising is set.
            Validate()
        End If
    End Sub
    ''' <summary>
    ''' Both buttons share one handler, so a single switch can raise it for each button. It acts on
    ''' whichever button is checked, not on the sender.
    ''' </summary>
    Private Sub rb_CheckedChanged(sender As Object, e As EventArgs) Handles rbFixedFilmHeatTransferCoefficient.CheckedChanged, rbCalculateFilmHTCSiederTate.CheckedChanged
        HandleFilmHTCOptionChange()
    End Sub
    ''' <summary>
    ''' Switches between entering an overall coefficient and computing film coefficients. It writes
    ''' "Overall" or "Film" into the U option for the current equipment and mode, and it does so
    ''' even while isInitialising is set.
    ''' </summary>
    Private Sub rbUseOverall_CheckedChanged(sender As Object, e As EventArgs) Handles rdUseOpt.CheckedChanged, rdCompute.CheckedChanged
        If rdUseOpt.Checked Then
            ' External heat exchangers match no case here, so no U option is written for them.
            Select Case eType
                Case EquipmentType.Jacket
                    If isHeating Then
                        ' HandleHeatingOptionChange treats any value other than "Film" as the
                        ' overall path.
                        ControlContext.Pot.HeatTransfer.UOptHeatJacket.value = "Overall"
                    Else
                        ControlContext.Pot.HeatTransfer.UOptCoolJacket.value = "Overall"
                    End If
                Case EquipmentType.Coil
                    If isHeating Then
                        ControlContext.Pot.HeatTransfer.UOptHeatCoils.value = "Overall"
                    Else
                        ControlContext.Pot.HeatTransfer.UOptCoolCoils.value = "Overall"
                    End If
            End Select
            ' The overall coefficient entry is editable only in this mode.
            txtHeatingCoefficient.Enabled = True
            cmbHeatingCoefficientUOM.Enabled = True
            ' Only enable Thermal Fluid Peoperties when a medium mass flow is required
            '-------------------------------------------------------------------------
            EnableFilmHTC(False)
            ' Only LMTD keeps medium mass flow and fluid properties active once the film
            ' calculation is off.
            If cmbHeatingOption.SelectedItem = "LMTD" Then
                EnableMedMassFlow(True)
                EnableThermalFluidProperties(True)
            Else
                EnableMedMassFlow(False)
                EnableThermalFluidProperties(False)
            End If

        ElseIf rdCompute.Checked Then
            ' The same equipment and mode selection as above decides which U option receives
            ' "Film".
            Select Case eType
                Case EquipmentType.Jacket
                    If isHeating Then
                        ControlContext.Pot.HeatTransfer.UOptHeatJacket.value = "Film"
                    Else
                        ControlContext.Pot.HeatTransfer.UOptCoolJacket.value = "Film"
                    End If
                Case EquipmentType.Coil
                    If isHeating Then
                        ControlContext.Pot.HeatTransfer.UOptHeatCoils.value = "Film"
                    Else
                        ControlContext.Pot.HeatTransfer.UOptCoolCoils.value = "Film"
                    End If
            End Select
            ' The overall coefficient entry is greyed because the film inputs below take its
            ' place.
            txtHeatingCoefficient.Enabled = False
            cmbHeatingCoefficientUOM.Enabled = False
            ' Enable Thermal Properties so that routine to calculate film heat transfer coefficiet will run
            '----------------------------------------------------------------------------------------------
            EnableMedMassFlow(True)
            grpThermalFluidProperties.Visible = True     ' need to toggle Enable/visibility for MSGraph control
            EnableThermalFluidProperties(True)

            EnableFilmHTC(True)
            ' InitialiseFilmHTC runs only after the film, medium flow and property inputs have
            ' been enabled.
            InitialiseFilmHTC()
        End If
        ' Only the coefficient group is written back here, and no Validate follows.
        If Not isInitialising Then
            Call Utils.StringUpdate(grpHeatTransferCoefficient, "", False, False)
        End If
    End Sub
End Class
