' Sets up the overhead section's input controls (condenser, second condenser, reflux drum geometry
' and drum level control) and shows, hides, enables or disables them as the user's choices change.
' The Initialise routines read settings from ControlContext, such as condenser type, pressure
' holdup spec, valid phases, drum geometry spec and default controllers. They fill controls
' through Utils, then hand off to Enable routines that switch Enabled or Visible on groups of
' labels, text boxes and unit combos. Event handlers rerun the same show/hide choices when a
' selection changes, write the value back through Utils, and call Validate, but only while
' isInitialising is False. EnableDisableLiquid2 is called from the liquid, drum and level-control
' paths, so the second-liquid controls end up following the current valid phases whichever path
' ran last.
Imports System.Text.RegularExpressions
Partial Friend Class ctlOverhead
    Inherits ctlABSForm

#Region "Declarations"


#End Region

    ''' <summary>
    ''' Enables the second condenser tab only when the first condenser's type contains "2nd
    ''' condenser". With a plain-text pattern, Regex.IsMatch acts as a substring test, so "Partial,
    ''' with 2nd condenser" matches and "Partial" or "Total" does not. Otherwise the tab is disabled
    ''' and the second condenser's partial-spec fields are hidden through EnablePartial2(False).
    ''' </summary>
    Private Sub InitialiseCondenser2()
        If Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") Then
            tpgCondenser2.Enabled = True
            Utils.InitialiseCombo(cmbCondenserType2, "", Nothing)
            ' Runs after InitialiseCombo so it works on the list that call leaves behind. It keeps
            ' the second condenser's own type list from offering the option that enables this tab.
            cmbCondenserType2.Items.Remove("Partial, with 2nd condenser")
            Utils.InitialiseCombo(cmbPartialCondenserSpec2, "", Nothing)
            Utils.InitialiseCombo(cmbSubcooledSpec2, "", Nothing)
            Utils.InitialiseText(txtTemperature2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbTemperatureUOM2, "")
            Utils.InitialiseText(txtVaporFraction2, "", Nothing)
            Utils.InitialiseText(txtDegreeSubcooling2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbDegreeSubcoolingUOM2, "")
            Utils.InitialiseText(txtTSub2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbTSub2UOM, "")
            Utils.InitialiseText(txtCondensingCoeff2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbCondensingCoeffUOM2, "")
            Utils.InitialiseText(txtArea2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbAreaUOM2, "")
            Utils.InitialiseText(txtCoolantInletTemperature2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbCoolantInletTemperatureUOM2, "")
            Utils.InitialiseText(txtCoolantMassFlow2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbCoolantMassFlowUOM2, "")
            Utils.InitialiseText(txtCoolantHeatCapacity2, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbCoolantHeatCapacityUOM2, "")
        Else
            tpgCondenser2.Enabled = False
            EnablePartial2(False)
        End If
    End Sub
    ''' <summary>
    ''' Sets up the reflux liquid entries and the reflux spec units list. It is also the first step
    ''' of InitialiseRefluxDrum.
    ''' </summary>
    Private Sub InitialiseLiquids()
        Utils.InitialiseText(txtLiquid1, "", Nothing)
        ' Liquid 2 is initialised only if EnableDisableLiquid2 has enabled it. That call is made
        ' here first, so the enabled state follows the current valid phases.
        EnableDisableLiquid2()
        If txtLiquid2.Enabled Then
            Utils.InitialiseText(txtLiquid2, "", Nothing)
        End If
        ' Clearing first means each call starts from an empty list, with the blank option added
        ' before the units combo is initialised.
        cmbRefluxSpecUOM.Items.Clear()
        Utilities.SetBlankOption(cmbRefluxSpecUOM)
        Utils.InitialiseUnitsCombo(cmbRefluxSpecUOM, "")
    End Sub
    ''' <summary>
    ''' Geometry and level control are enabled only when the drum checkbox is checked and the
    ''' pressure holdup spec is exactly "Calculated". Any other text disables both groups, as does
    ''' an unchecked box.
    ''' </summary>
    Private Sub InitialiseRefluxDrum()
        InitialiseLiquids()
        Dim pressureSpec As String = ControlContext.PressureHoldups.value
        If chkRefluxDrumRequired.Checked = True Then
            If pressureSpec <> "Calculated" Then
                EnableGeometry(False)
                EnableLevelControl(False)
            Else
                EnableDisableLiquid2()
                EnableGeometry(True)
                Utils.InitialiseCombo(cmbOrientation, "", Nothing)
                Utils.InitialiseCombo(cmbHeadType, "", Nothing)
                ' Must follow EnableGeometry(True), which enabled all three dimension rows. This
                ' call then disables the one row that is not part of the chosen spec. Reversing
                ' the order would leave all three enabled.
                InitialiseRefluxGeometrySpec()
                Utils.InitialiseText(txtDiameter, "", Nothing)
                Utils.InitialiseUnitsCombo(cmbDiameterUOM, "")
                Utils.InitialiseText(txtLength, "", Nothing)
                Utils.InitialiseUnitsCombo(cmbLengthUOM, "")
                Utils.InitialiseText(txtVolume, "", Nothing)
                Utils.InitialiseUnitsCombo(cmbVolumeUOM, "")
                ' A "Vertical" orientation relabels the length row as "Height:". Any other
                ' selection, or none, shows "Length:".
                If cmbOrientation.SelectedItem = "Vertical" Then
                    lblLength.Text = "Height:"
                Else
                    lblLength.Text = "Length:"
                End If
                ' Level control is enabled before its fields are tagged and filled by
                ' InitialiseLevelControl.
                EnableLevelControl(True)
                InitialiseLevelControl()
            End If
        Else
            EnableGeometry(False)
            EnableLevelControl(False)
        End If
    End Sub
    ''' <summary>
    ''' Maps the drum's two-letter geometry spec to the two dimensions the user enters, and checks
    ''' the matching radio button. "LD" enables diameter and length, "DV" enables diameter and
    ''' volume, and "LV" enables length and volume. Any other value changes neither the enabled rows
    ''' nor the radios.
    ''' </summary>
    Private Sub InitialiseRefluxGeometrySpec()
        Dim geometrySpec As String = ControlContext.Drum(1).GeometrySpec.value.ToString
        Select Case geometrySpec
            Case "LD"
                EnableRefluxGeometry(True, True, False)
                rbRefluxDL.Checked = True
            Case "DV"
                EnableRefluxGeometry(True, False, True)
                rbRefluxDV.Checked = True
            Case "LV"
                EnableRefluxGeometry(False, True, True)
                rbRefluxLV.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Points each level-control box at a controller path through its Tag; EnableGeometry shows
    ''' that tags are resolved through ControlContext.resolve. Chr(34) adds the quotes, so a tag
    ''' reads Cont("DrumLevel").SP. The routine then fills the boxes and sets the units boxes.
    ''' </summary>
    Private Sub InitialiseLevelControl()
        Dim validPhases As String = ControlContext.ValidPhases.value.ToString
        ' With vapor-liquid phases there is one liquid and one "DrumLevel" controller, so the
        ' liquid-2 tags are cleared. Otherwise the two liquids get the separate "DrumLevel1" and
        ' "DrumLevel2" controllers.
        If validPhases = mVAPORLIQUID Then
            txtSetPointL1.Tag = "Cont(" & Chr(34) & "DrumLevel" & Chr(34) & ").SP"
            txtGainL1.Tag = "Cont(" & Chr(34) & "DrumLevel" & Chr(34) & ").Gain"
            txtITimeL1.Tag = "Cont(" & Chr(34) & "DrumLevel" & Chr(34) & ").IntegralTime"
            txtDTimeL1.Tag = "Cont(" & Chr(34) & "DrumLevel" & Chr(34) & ").DerivTime"
            txtMaxFlowL1.Tag = "Cont(" & Chr(34) & "DrumLevel" & Chr(34) & ").OPmax"
            txtSetPointL2.Tag = ""
            txtGainL2.Tag = ""
            txtITimeL2.Tag = ""
            txtDTimeL2.Tag = ""
            txtMaxFlowL2.Tag = ""
        Else
            txtSetPointL1.Tag = "Cont(" & Chr(34) & "DrumLevel1" & Chr(34) & ").SP"
            txtGainL1.Tag = "Cont(" & Chr(34) & "DrumLevel1" & Chr(34) & ").Gain"
            txtITimeL1.Tag = "Cont(" & Chr(34) & "DrumLevel1" & Chr(34) & ").IntegralTime"
            txtDTimeL1.Tag = "Cont(" & Chr(34) & "DrumLevel1" & Chr(34) & ").DerivTime"
            txtMaxFlowL1.Tag = "Cont(" & Chr(34) & "DrumLevel1" & Chr(34) & ").OPmax"
            txtSetPointL2.Tag = "Cont(" & Chr(34) & "DrumLevel2" & Chr(34) & ").SP"
            txtGainL2.Tag = "Cont(" & Chr(34) & "DrumLevel2" & Chr(34) & ").Gain"
            txtITimeL2.Tag = "Cont(" & Chr(34) & "DrumLevel2" & Chr(34) & ").IntegralTime"
            txtDTimeL2.Tag = "Cont(" & Chr(34) & "DrumLevel2" & Chr(34) & ").DerivTime"
            txtMaxFlowL2.Tag = "Cont(" & Chr(34) & "DrumLevel2" & Chr(34) & ").OPmax"
        End If
        ' Standalone, the set-point units box shares the liquid-1 set-point tag. Otherwise it
        ' points at the drum level, and its text is later fixed to METER.
        If Utilities.IsStandAlone Then
            txtSetPointUOM.Tag = txtSetPointL1.Tag
        Else
            txtSetPointUOM.Tag = "Drum(1).Level"
        End If

        ' There is one time-units combo of each kind, and it carries the liquid-1 tags.
        cmbITimeUOM.Tag = txtITimeL1.Tag
        cmbDTimeUOM.Tag = txtDTimeL1.Tag
        If Utilities.IsStandAlone Then
            txtMaxFlowUOM.Tag = txtMaxFlowL1.Tag
        Else
            ' Outside standalone mode, the max-flow units box follows the liquid outlet name. That
            ' is "DrumLiqOut(1).FmR" with one liquid and "DrumLiq1Out(1).FmR" for the first of two
            ' liquids.
            If ControlContext.ValidPhases.value = mVAPORLIQUID Then
                txtMaxFlowUOM.Tag = "DrumLiqOut(1).FmR"
            Else
                txtMaxFlowUOM.Tag = "DrumLiq1Out(1).FmR"
            End If
        End If
        ' The column labels take the same tags as the liquid-1 boxes.
        lblSetPoint.Tag = txtSetPointL1.Tag
        lblGain.Tag = txtGainL1.Tag
        lblITime.Tag = txtITimeL1.Tag
        lblDTime.Tag = txtDTimeL1.Tag
        lblMaxFlow.Tag = txtMaxFlowL1.Tag
        ' Runs after every tag above is assigned, including the liquid-2 tags cleared in the
        ' vapor-liquid case.
        Utils.InitialiseText(txtSetPointL1, "", Nothing)
        Utils.InitialiseText(txtGainL1, "", Nothing)
        Utils.InitialiseText(txtITimeL1, "", Nothing)
        Utils.InitialiseText(txtDTimeL1, "", Nothing)
        Utils.InitialiseText(txtMaxFlowL1, "", Nothing)
        Utils.InitialiseText(txtSetPointL2, "", Nothing)
        Utils.InitialiseText(txtGainL2, "", Nothing)
        Utils.InitialiseText(txtITimeL2, "", Nothing)
        Utils.InitialiseText(txtDTimeL2, "", Nothing)
        Utils.InitialiseText(txtMaxFlowL2, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbITimeUOM, "")
        Utils.InitialiseUnitsCombo(cmbDTimeUOM, "")
        ' Standalone, both units boxes are initialised through Utils. Otherwise they show the
        ' fixed units METER and KG/HR.
        If Utilities.IsStandAlone Then
            Utils.InitialiseTextUnits(txtSetPointUOM)
            Utils.InitialiseTextUnits(txtMaxFlowUOM)
        Else
            txtSetPointUOM.Text = "METER"
            txtMaxFlowUOM.Text = "KG/HR"
        End If
        ApplyToolTips(tpgRefluxLevel, "")
    End Sub
    ''' <summary>
    ''' Refreshes only the two set-point boxes and leaves the tags and the other level fields as
    ''' they are.
    ''' </summary>
    Private Sub InitialiseRefluxSetPoint()
        Utils.InitialiseText(txtSetPointL1, "", Nothing)
        Utils.InitialiseText(txtSetPointL2, "", Nothing)
    End Sub
    ''' <summary>
    ''' Switches all four overhead tab pages together, including the second condenser tab that
    ''' InitialiseCondenser2 controls separately.
    ''' </summary>
    Private Sub EnableAllTabs(ByVal state As Boolean)
        tpgCondenser.Enabled = state
        tpgCondenser2.Enabled = state
        tpgReflux.Enabled = state
        tpgRefluxLevel.Enabled = state
    End Sub
    ''' <summary>
    ''' Shows or hides the partial-condenser spec combo. When it is shown and has items, exactly one
    ''' field group appears: temperature, vapor fraction or coolant, matching the selection. When it
    ''' is hidden or has no items, all three groups are hidden. A selection matching none of the
    ''' three cases leaves the groups as they were.
    ''' </summary>
    Private Sub EnablePartial(ByVal state As Boolean)
        cmbPartialCondenserSpec.Enabled = state
        cmbPartialCondenserSpec.Visible = state
        lblPartialCondenserSpec.Visible = state
        If state And cmbPartialCondenserSpec.Items.Count > 0 Then
            Select Case cmbPartialCondenserSpec.SelectedItem.ToString
                Case "Temperature"
                    EnablePartialTemperatures(True)
                    EnablePartialVapor(False)
                    EnableCoolantTemperatures(False)
                Case "Vapor fraction"
                    EnablePartialTemperatures(False)
                    EnablePartialVapor(True)
                    EnableCoolantTemperatures(False)
                Case "Coolant temperature"
                    EnablePartialTemperatures(False)
                    EnablePartialVapor(False)
                    EnableCoolantTemperatures(True)
            End Select
        Else
            EnablePartialTemperatures(False)
            EnablePartialVapor(False)
            EnableCoolantTemperatures(False)
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides both subcooling field groups at once. The subcooled spec handler then narrows
    ''' the display to the group matching its selection.
    ''' </summary>
    Private Sub EnableSubcooled(ByVal state As Boolean)
        cmbSubcooledSpec.Visible = state
        lblSubcooledSpec.Visible = state
        lblTSub.Visible = state
        txtTSub.Visible = state
        cmbTSubUOM.Visible = state
        lblDegreeSubcooling.Visible = state
        txtDegreeSubcooling.Visible = state
        cmbDegreeSubcoolingUOM.Visible = state
    End Sub
    Private Sub EnablePartialTemperatures(ByVal state As Boolean)
        lblTemperature.Visible = state
        txtTemperature.Visible = state
        cmbTemperatureUOM.Visible = state
    End Sub
    Private Sub EnablePartialVapor(ByVal state As Boolean)
        lblVaporFraction.Visible = state
        txtVaporFraction.Visible = state
    End Sub
    Private Sub EnableCoolantTemperatures(ByVal state As Boolean)
        lblCondensing.Visible = state
        txtCondensingCoeff.Visible = state
        cmbCondensingCoeffUOM.Visible = state
        lblArea.Visible = state
        txtArea.Visible = state
        cmbAreaUOM.Visible = state
        lblCoolantInletTemperature.Visible = state
        txtCoolantInletTemperature.Visible = state
        cmbCoolantInletTemperatureUOM.Visible = state
        lblCoolantMassFlow.Visible = state
        txtCoolantMassFlow.Visible = state
        cmbCoolantMassFlowUOM.Visible = state
        lblCoolantHeatCapacity.Visible = state
        txtCoolantHeatCapacity.Visible = state
        cmbCoolantHeatCapacityUOM.Visible = state
    End Sub
    ''' <summary>
    ''' The temperature half of EnableSubcooled, used when the subcooled spec is "Temperature".
    ''' </summary>
    Private Sub EnableSubcooledTemperatures(ByVal state As Boolean)
        lblTSub.Visible = state
        txtTSub.Visible = state
        cmbTSubUOM.Visible = state
    End Sub
    ''' <summary>
    ''' The degree half of EnableSubcooled, used when the subcooled spec is "Degree of subcooling".
    ''' </summary>
    Private Sub EnableSubcooledDegree(ByVal state As Boolean)
        lblDegreeSubcooling.Visible = state
        txtDegreeSubcooling.Visible = state
        cmbDegreeSubcoolingUOM.Visible = state
    End Sub
    ''' <summary>
    ''' Hides the temperature and vapor-fraction fields whenever the spec combo becomes disabled,
    ''' whatever its selection is. The coolant group is not touched here.
    ''' </summary>
    Private Sub cmbPartialCondenserSpec_EnabledChanged(sender As Object, e As EventArgs) Handles cmbPartialCondenserSpec.EnabledChanged
        If cmbPartialCondenserSpec.Enabled = False Then
            EnablePartialTemperatures(False)
            EnablePartialVapor(False)
        End If
    End Sub
    ''' <summary>
    ''' Works like EnablePartial, but for the second condenser's controls.
    ''' </summary>
    Private Sub EnablePartial2(ByVal state As Boolean)
        cmbPartialCondenserSpec2.Enabled = state
        lblPartialCondenserSpec2.Visible = state
        cmbPartialCondenserSpec2.Visible = state
        If state And cmbPartialCondenserSpec2.Items.Count > 0 Then
            Select Case cmbPartialCondenserSpec2.SelectedItem.ToString
                Case "Temperature"
                    EnablePartialTemperatures2(True)
                    EnablePartialVapor2(False)
                    EnableCoolantTemperatures2(False)
                Case "Vapor fraction"
                    EnablePartialTemperatures2(False)
                    EnablePartialVapor2(True)
                    EnableCoolantTemperatures2(False)
                Case "Coolant temperature"
                    EnablePartialTemperatures2(False)
                    EnablePartialVapor2(False)
                    EnableCoolantTemperatures2(True)
            End Select
        Else
            EnablePartialTemperatures2(False)
            EnablePartialVapor2(False)
            EnableCoolantTemperatures2(False)
        End If
    End Sub
    ''' <summary>
    ''' Works like EnableSubcooled, but for the second condenser's controls.
    ''' </summary>
    Private Sub EnableSubcooled2(ByVal state As Boolean)
        cmbSubcooledSpec2.Visible = state
        lblSubcooledSpec2.Visible = state
        lblTSub2.Visible = state
        txtTSub2.Visible = state
        cmbTSub2UOM.Visible = state
        lblDegreeSubcooling2.Visible = state
        txtDegreeSubcooling2.Visible = state
        cmbDegreeSubcoolingUOM2.Visible = state
    End Sub
    Private Sub EnablePartialTemperatures2(ByVal state As Boolean)
        lblTemperature2.Visible = state
        txtTemperature2.Visible = state
        cmbTemperatureUOM2.Visible = state
    End Sub
    Private Sub EnablePartialVapor2(ByVal state As Boolean)
        lblVaporFraction2.Visible = state
        txtVaporFraction2.Visible = state
    End Sub
    Private Sub EnableCoolantTemperatures2(ByVal state As Boolean)
        lblCondensing2.Visible = state
        txtCondensingCoeff2.Visible = state
        cmbCondensingCoeffUOM2.Visible = state
        lblArea2.Visible = state
        txtArea2.Visible = state
        cmbAreaUOM2.Visible = state
        lblCoolantInletTemperature2.Visible = state
        txtCoolantInletTemperature2.Visible = state
        cmbCoolantInletTemperatureUOM2.Visible = state
        lblCoolantMassFlow2.Visible = state
        txtCoolantMassFlow2.Visible = state
        cmbCoolantMassFlowUOM2.Visible = state
        lblCoolantHeatCapacity2.Visible = state
        txtCoolantHeatCapacity2.Visible = state
        cmbCoolantHeatCapacityUOM2.Visible = state
    End Sub
    Private Sub EnableSubcooledTemperatures2(ByVal state As Boolean)
        lblTSub2.Visible = state
        txtTSub2.Visible = state
        cmbTSub2UOM.Visible = state
    End Sub
    Private Sub EnableSubcooledDegree2(ByVal state As Boolean)
        lblDegreeSubcooling2.Visible = state
        txtDegreeSubcooling2.Visible = state
        cmbDegreeSubcoolingUOM2.Visible = state
    End Sub
    ''' <summary>
    ''' Hides all three second-condenser field groups when its spec combo becomes disabled.
    ''' </summary>
    Private Sub cmbPartialCondenserSpec2_EnabledChanged(sender As Object, e As EventArgs) Handles cmbPartialCondenserSpec2.EnabledChanged
        If cmbPartialCondenserSpec2.Enabled = False Then
            EnablePartialTemperatures2(False)
            EnablePartialVapor2(False)
            EnableCoolantTemperatures2(False)
        End If
    End Sub
    ''' <summary>
    ''' Decides the liquid-2 controls from the valid phases alone, apart from the checks below. The
    ''' vapor-liquid phase set disables them and any other set enables them. The level-control
    ''' liquid-2 column also needs the drum box checked and at least one default controller. For
    ''' example, checked with two controllers and a non-vapor-liquid phase set enables it, while
    ''' zero controllers disables it whatever the phases are.
    ''' </summary>
    Private Sub EnableDisableLiquid2()
        Dim theValidPhases As String = ControlContext.ValidPhases.value
        If theValidPhases = mVAPORLIQUID Then
            lblLiquid2.Enabled = False
            txtLiquid2.Enabled = False
        Else
            lblLiquid2.Enabled = True
            txtLiquid2.Enabled = True
        End If
        Dim controllers As Object = ControlContext.DefaultControllers.value
        ' Because this uses And rather than AndAlso, the controller count is read even when the
        ' box is unchecked. The late-bound count call needs the controllers value to expose a
        ' count member.
        If chkRefluxDrumRequired.Checked And controllers.count > 0 Then
            If theValidPhases = mVAPORLIQUID Then
                lblLevelLiquid2.Enabled = False
                txtSetPointL2.Enabled = False
                txtGainL2.Enabled = False
                txtITimeL2.Enabled = False
                txtDTimeL2.Enabled = False
                txtMaxFlowL2.Enabled = False
            Else
                lblLevelLiquid2.Enabled = True
                txtSetPointL2.Enabled = True
                txtGainL2.Enabled = True
                txtITimeL2.Enabled = True
                txtDTimeL2.Enabled = True
                txtMaxFlowL2.Enabled = True
            End If
        Else
            lblLevelLiquid2.Enabled = False
            txtSetPointL2.Enabled = False
            txtGainL2.Enabled = False
            txtITimeL2.Enabled = False
            txtDTimeL2.Enabled = False
            txtMaxFlowL2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Besides enabling the drum geometry rows, moves the info markers. Disabled, the drum checkbox
    ''' shows refluxMsg and the length label is cleared. Enabled, the checkbox marker is cleared and
    ''' the length label shows the description of the variable that txtLength's tag resolves to.
    ''' </summary>
    Private Sub EnableGeometry(ByVal state As Boolean)
        gpbGeometry.Enabled = state
        lblOrientation.Enabled = state
        cmbOrientation.Enabled = state
        lblHeadType.Enabled = state
        cmbHeadType.Enabled = state
        lblDiameter.Enabled = state
        txtDiameter.Enabled = state
        cmbDiameterUOM.Enabled = state
        lblLength.Enabled = state
        txtLength.Enabled = state
        cmbLengthUOM.Enabled = state
        lblVolume.Enabled = state
        txtVolume.Enabled = state
        cmbVolumeUOM.Enabled = state

        If state Then
            infoProvider.SetError(chkRefluxDrumRequired, "")
            ApplyToolTips(gpbGeometry, "")
            infoProvider.SetError(lblLength, ControlContext.resolve(txtLength.Tag).Description)
        Else
            infoProvider.SetError(chkRefluxDrumRequired, refluxMsg)
            infoProvider.SetError(lblLength, "")
        End If
    End Sub
    ''' <summary>
    ''' The three flags switch the diameter, length and volume rows in that order.
    ''' InitialiseRefluxGeometrySpec always passes exactly two True values.
    ''' </summary>
    Private Sub EnableRefluxGeometry(ByVal d As Boolean, ByVal h As Boolean, ByVal v As Boolean)
        lblDiameter.Enabled = d
        txtDiameter.Enabled = d
        cmbDiameterUOM.Enabled = d
        lblLength.Enabled = h
        txtLength.Enabled = h
        cmbLengthUOM.Enabled = h
        lblVolume.Enabled = v
        txtVolume.Enabled = v
        cmbVolumeUOM.Enabled = v
    End Sub
    ''' <summary>
    ''' Switches the liquid-1 column and the shared time-units combos. The liquid-2 column is left
    ''' to EnableDisableLiquid2, so calling this with True can still leave liquid 2 disabled when
    ''' there is one liquid, the box is unchecked or there are no controllers.
    ''' </summary>
    Private Sub EnableLevelControl(ByVal state As Boolean)
        lblLevelLiquid1.Enabled = state
        lblSetPoint.Enabled = state
        txtSetPointL1.Enabled = state
        lblGain.Enabled = state
        txtGainL1.Enabled = state
        lblITime.Enabled = state
        txtITimeL1.Enabled = state
        cmbITimeUOM.Enabled = state
        lblDTime.Enabled = state
        txtDTimeL1.Enabled = state
        cmbDTimeUOM.Enabled = state
        lblMaxFlow.Enabled = state
        txtMaxFlowL1.Enabled = state
        EnableDisableLiquid2()
        If state Then
            ApplyToolTips(tpgRefluxLevel, "")
        End If
    End Sub
    ''' <summary>
    ''' "Total" hides the partial-condenser fields, and both partial types show them. The second
    ''' condenser tab is not changed here. The value is written back only outside initialisation.
    ''' Validate runs outside initialisation even when the combo is disabled.
    ''' </summary>
    Private Sub cmbCondenserType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbCondenserType.SelectedValueChanged
        Dim thisControl As ComboBox = CType(sender, ComboBox)
        If thisControl.Enabled Then
            Select Case thisControl.SelectedItem.ToString
                Case "Total"
                    EnablePartial(False)
                Case "Partial"
                    EnablePartial(True)
                Case "Partial, with 2nd condenser"
                    EnablePartial(True)
            End Select
            If Not isInitialising Then
                Utils.StringUpdate(thisControl, "", False, False)
            End If
        End If
        If Not isInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Picks the same single field group as EnablePartial for the new selection, then writes the
    ''' value back and validates outside initialisation.
    ''' </summary>
    Private Sub cmbPartialCondenserSpec_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbPartialCondenserSpec.SelectedValueChanged
        Dim thisControl As ComboBox = CType(sender, ComboBox)
        If thisControl.Enabled Then
            Select Case thisControl.SelectedItem.ToString
                Case "Temperature"
                    EnablePartialTemperatures(True)
                    EnablePartialVapor(False)
                    EnableCoolantTemperatures(False)
                Case "Vapor fraction"
                    EnablePartialTemperatures(False)
                    EnablePartialVapor(True)
                    EnableCoolantTemperatures(False)
                Case "Coolant temperature"
                    EnablePartialTemperatures(False)
                    EnablePartialVapor(False)
                    EnableCoolantTemperatures(True)
            End Select
            If Not isInitialising Then
                Utils.StringUpdate(thisControl, "", False, False)
            End If
        End If
        If Not isInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' "None" hides both subcooling groups, and each other choice shows only its own group. Writing
    ''' back and validating are again skipped during initialisation.
    ''' </summary>
    Private Sub cmbSubcooledSpec_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbSubcooledSpec.SelectedValueChanged
        Dim thisControl As ComboBox = CType(sender, ComboBox)
        If thisControl.Enabled Then
            Select Case thisControl.SelectedItem.ToString
                Case "None"
                    EnableSubcooledTemperatures(False)
                    EnableSubcooledDegree(False)
                Case "Temperature"
                    EnableSubcooledTemperatures(True)
                    EnableSubcooledDegree(False)
                Case "Degree of subcooling"
                    EnableSubcooledTemperatures(False)
                    EnableSubcooledDegree(True)
            End Select
            If Not isInitialising Then
                Utils.StringUpdate(thisControl, "", False, False)
            End If
        End If
        If Not isInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Leaving the box commits the typed number, then validates unless the form is initialising.
    ''' </summary>
    Private Sub txtTemperature_Leave(sender As Object, e As EventArgs) Handles txtTemperature.Leave
        Utils.NumberUpdate(sender)
        If Not isInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Enter (character 13) commits the value the same way as leaving the box. Marking the key
    ''' handled stops the text box from processing it.
    ''' </summary>
    Private Sub txtTemperature_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemperature.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unit changes during initialisation are ignored. Otherwise the new unit is applied to the
    ''' temperature box before validating.
    ''' </summary>
    Private Sub cmbTemperatureUOM_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbTemperatureUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(CType(sender, ComboBox), txtTemperature, "", False)
            If Not isInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box commits the subcooled temperature, as txtTemperature does.
    ''' </summary>
    Private Sub txtTSub_Leave(sender As Object, e As EventArgs) Handles txtTSub.Leave
        Utils.NumberUpdate(sender)
        If Not isInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Enter commits the subcooled temperature without leaving the box, as txtTemperature_KeyPress
    ''' does.
    ''' </summary>
    Private Sub txtTSub_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTSub.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
End Class
