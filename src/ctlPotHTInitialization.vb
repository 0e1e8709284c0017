' Event handlers for the pot heat-transfer control pass the user's edits to the model through
' Utils helpers and then revalidate. Edits come from the thermal-fluid choice, the numeric text
' fields and the unit combos. While isInitialising is True, every handler except the help handlers
' skips both the model update and validation. Choosing a named thermal fluid copies that fluid's
' property coefficients into one of six fluid-property structs, picked by heating or cooling and
' by equipment type. Validate checks the tab first, then runs the base validation, and raises
' ValidChanged only when validity flips.
Imports System.Windows.Forms
Imports RSI
Imports Infragistics.Win.UltraWinGrid
Imports SourceGrid2



Partial Class ctlPotHT
    Inherits ATNodeControl


#Region "Initialization Methods"

    ''' <summary>
    ''' The target struct depends on isHeating and eType: heating with Coil gives
    ''' ThermalFluidPropHeatCoils, and cooling with ExtHX gives ThermalFluidPropCoolExtHx. For any
    ''' other eType the struct stays Nothing, so only the combo update and Validate run.
    ''' </summary>
    Private Sub cmbSelectThermalFluid_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectThermalFluid.SelectedValueChanged
        Dim cmbo As ComboBox = CType(sender, ComboBox)
        Dim oFluidPropStruct As Object = Nothing

        If isInitialising = False Then
            ' The combo's own selection is written to the model before the struct is filled and
            ' validation runs.
            Utils.StringUpdate(cmbo, "", False, False)
            If isHeating Then
                Select Case eType
                    Case EquipmentType.Jacket
                        oFluidPropStruct = ControlContext.Pot.HeatTransfer.ThermalFluidPropHeatjacket
                    Case EquipmentType.Coil
                        oFluidPropStruct = ControlContext.Pot.HeatTransfer.ThermalFluidPropHeatCoils
                    Case EquipmentType.ExtHX
                        oFluidPropStruct = ControlContext.Pot.HeatTransfer.ThermalFluidPropHeatExtHX
                End Select
            Else
                Select Case eType
                    Case EquipmentType.Jacket
                        oFluidPropStruct = ControlContext.Pot.HeatTransfer.ThermalFluidPropCoolJacket
                    Case EquipmentType.Coil
                        oFluidPropStruct = ControlContext.Pot.HeatTransfer.ThermalFluidPropCoolCoils
                    Case EquipmentType.ExtHX
                        oFluidPropStruct = ControlContext.Pot.HeatTransfer.ThermalFluidPropCoolExtHx
                End Select
            End If
            If oFluidPropStruct IsNot Nothing Then
                UpdateThermalFluidPropStruct(oFluidPropStruct, cmbo.SelectedItem)
            End If
            Validate()
        End If
    End Sub


    ''' <summary>
    ''' Update the thermal fluid property struct from the named thermal fluid
    ''' </summary>
    Private Sub UpdateThermalFluidPropStruct(ByRef oFluidPropStruct As Object, ByVal FluidName As String)
        ' A blank or whitespace-only name leaves the struct and the incremental-update state
        ' untouched.
        If FluidName.Trim <> "" Then
            ' Incremental updating stays disabled for all of the coefficient assignments below and
            ' is turned back on only at the end of this block.
            ControlContext.DisableIncrementalUpdate()
            Dim thermalfluid As FluidProp = CType(BSTop.ThermalFluidCollection(FluidName), FluidProp)
            ' oFluidPropStruct is typed Object, so these assignments are late-bound. Any struct
            ' passed in must expose each named member with a value property.
            oFluidPropStruct.MW.value = thermalfluid.MW
            oFluidPropStruct.CPLDIP_A.value = thermalfluid.CPLDIP.A
            oFluidPropStruct.CPLDIP_B.value = thermalfluid.CPLDIP.B
            oFluidPropStruct.CPLDIP_C.value = thermalfluid.CPLDIP.C
            oFluidPropStruct.CPLDIP_D.value = thermalfluid.CPLDIP.D
            oFluidPropStruct.CPLDIP_E.value = thermalfluid.CPLDIP.E
            oFluidPropStruct.CPLDIP_Tlower.value = thermalfluid.CPLDIP.Tlower
            oFluidPropStruct.CPLDIP_Tupper.value = thermalfluid.CPLDIP.Tupper
            ' THRSWT is optional on a fluid. When it is absent, THRSWT_CPL here and THRSWT_RHOL
            ' below keep whatever values they already held.
            If thermalfluid.THRSWT IsNot Nothing Then
                oFluidPropStruct.THRSWT_CPL.value = thermalfluid.THRSWT.CPL
            End If
            oFluidPropStruct.DNLDIP_A.value = thermalfluid.DNLDIP.A
            oFluidPropStruct.DNLDIP_B.value = thermalfluid.DNLDIP.B
            oFluidPropStruct.DNLDIP_C.value = thermalfluid.DNLDIP.C
            oFluidPropStruct.DNLDIP_D.value = thermalfluid.DNLDIP.D
            oFluidPropStruct.DNLDIP_E.value = thermalfluid.DNLDIP.E
            oFluidPropStruct.DNLDIP_Tlower.value = thermalfluid.DNLDIP.Tlower
            oFluidPropStruct.DNLDIP_Tupper.value = thermalfluid.DNLDIP.Tupper
            If thermalfluid.THRSWT IsNot Nothing Then
                oFluidPropStruct.THRSWT_RHOL.value = thermalfluid.THRSWT.RHOL
            End If
            oFluidPropStruct.KLDIP_A.value = thermalfluid.KLDIP.A
            oFluidPropStruct.KLDIP_B.value = thermalfluid.KLDIP.B
            oFluidPropStruct.KLDIP_C.value = thermalfluid.KLDIP.C
            oFluidPropStruct.KLDIP_D.value = thermalfluid.KLDIP.D
            oFluidPropStruct.KLDIP_E.value = thermalfluid.KLDIP.E
            oFluidPropStruct.KLDIP_Tlower.value = thermalfluid.KLDIP.Tlower
            oFluidPropStruct.KLDIP_Tupper.value = thermalfluid.KLDIP.Tupper
            ' TRNSWT is also optional. Without it, TRNSWT_KL and TRNSWT_VISL keep their earlier
            ' values.
            If thermalfluid.TRNSWT IsNot Nothing Then
                oFluidPropStruct.TRNSWT_KL.value = thermalfluid.TRNSWT.KL
            End If
            oFluidPropStruct.MULDIP_A.value = thermalfluid.MULDIP.A
            oFluidPropStruct.MULDIP_B.value = thermalfluid.MULDIP.B
            oFluidPropStruct.MULDIP_C.value = thermalfluid.MULDIP.C
            oFluidPropStruct.MULDIP_D.value = thermalfluid.MULDIP.D
            oFluidPropStruct.MULDIP_E.value = thermalfluid.MULDIP.E
            oFluidPropStruct.MULDIP_Tlower.value = thermalfluid.MULDIP.Tlower
            oFluidPropStruct.MULDIP_Tupper.value = thermalfluid.MULDIP.Tupper
            If thermalfluid.TRNSWT IsNot Nothing Then
                oFluidPropStruct.TRNSWT_VISL.value = thermalfluid.TRNSWT.VISL
            End If
            ControlContext.EnableIncrementalUpdate()
        End If
    End Sub


    ''' <summary>
    ''' Both radio buttons share this handler. Select mode enables only the fluid combo, and specify
    ''' mode enables only the eight manual property boxes and unit combos. If neither button is
    ''' checked, the enabled states stay as they were.
    ''' </summary>
    Private Sub rdSelectThermalFluid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdSelectThermalFluid.CheckedChanged, rdSpecifyFluidProperties.CheckedChanged
        If rdSelectThermalFluid.Checked Then
            cmbSelectThermalFluid.Enabled = True
            txtMedSpHtCap.Enabled = False
            cmbMedSpHtCapUOM.Enabled = False
            txtDensity.Enabled = False
            cmbDensityUOM.Enabled = False
            txtThermalViscosity.Enabled = False
            cmbThermalViscosityUOM.Enabled = False
            txtThermalConductivity.Enabled = False
            cmbThermalConductivityUOM.Enabled = False
        ElseIf rdSpecifyFluidProperties.Checked Then
            cmbSelectThermalFluid.Enabled = False
            txtMedSpHtCap.Enabled = True
            cmbMedSpHtCapUOM.Enabled = True
            txtDensity.Enabled = True
            cmbDensityUOM.Enabled = True
            txtThermalViscosity.Enabled = True
            cmbThermalViscosityUOM.Enabled = True
            txtThermalConductivity.Enabled = True
            cmbThermalConductivityUOM.Enabled = True
        End If
        If Not (isInitialising) Then
            ' Both the fluid combo and the property group are written back, so the model records
            ' which source the user chose.
            Utils.StringUpdate(cmbSelectThermalFluid, "", False, False)
            Utils.StringUpdate(grpThermalFluidProperties, "", False, False)
            Validate()
        End If
    End Sub


    ''' <summary>
    ''' LostFocus and Leave can both fire when focus moves off a field. The number update and
    ''' validation may then run twice for one edit.
    ''' </summary>
    Private Sub txtField_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Utils.NumberUpdate(sender)
        If isInitialising = False Then
            Validate()
        End If
    End Sub


    Private Sub txtField_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Utils.NumberUpdate(sender)
        If isInitialising = False Then
            Validate()
        End If
    End Sub


    ''' <summary>
    ''' Only the Enter key commits the value. Marking it handled stops the text box from processing
    ''' that key any further.
    ''' </summary>
    Private Sub txtField_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            If isInitialising = False Then
                Validate()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each unit combo is matched by name to its value text box, so UnitsUpdate can act on the
    ''' pair. For example, cmbSteamTUOM maps to txtSteamT. A combo name not listed leaves txt as
    ''' Nothing when it is passed on.
    ''' </summary>
    Private Sub UOMField_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmbo As ComboBox = CType(sender, ComboBox)
        Dim txt As TextBox = Nothing

        If isInitialising = False Then
            Select Case cmbo.Name
                Case "cmbDutyUOM"
                    txt = txtDuty
                Case "cmbMassBoilupUOM"
                    txt = txtMassBoilup
                Case "cmbMoleBoilupUOM"
                    txt = txtMoleBoilup
                Case "cmbHeatingTemperatureUOM"
                    txt = txtHeatingTemperature
                Case "cmbHeatingCoefficientUOM"
                    txt = txtHeatingCoefficient
                Case "cmbInletMedTUOM"
                    txt = txtInletMedT
                Case "cmbMedMassFlowUOM"
                    txt = txtMedMassFlow
                Case "cmbMedSpHtCapUOM"
                    txt = txtMedSpHtCap
                Case "cmbSteamPUOM"
                    txt = txtSteamP
                Case "cmbSteamTUOM"
                    txt = txtSteamT
                Case "cmbSteamMassFlowUOM"
                    txt = txtSteamMassFlow
                Case "cmbMaxDutyUOM"
                    txt = txtMaxDuty
                Case "cmbFixedFilmHeatTransferCoefficientUOM"
                    txt = txtFixedFilmHeatTransferCoefficient
                Case "cmbNusseltDiameterDnUOM"
                    txt = txtNusseltDiameterDn
                Case "cmbHydraulicDiameterDhUOM"
                    txt = txtHydraulicDiameterDh
                Case "cmbDensityUOM"
                    txt = txtDensity
                Case "cmbThermalViscosityUOM"
                    txt = txtThermalViscosity
                Case "cmbThermalConductivityUOM"
                    txt = txtThermalConductivity
                Case "cmbHeatTransferCoefficientUOM"
                    txt = txtHeatTransferCoefficient
            End Select
            Utils.UnitsUpdate(sender, txt, "", False)
            If isInitialising = False Then
                Validate()
            End If
        End If
    End Sub


    ''' <summary>
    ''' On entering a field, its description is shown in the help area, and Field_Leave clears it
    ''' again.
    ''' </summary>
    Private Sub Field_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub Field_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BSTop.ClearHelp()
    End Sub

    Public Overrides Function Validate() As Boolean
        Dim ce As New System.EventArgs
        ' Validity is recorded before any checks run, so that a change can be detected afterwards.
        Dim wasValid As Boolean = Valid
        ' The tab-level check runs before the base validation, so the base sees the tab's result.
        tabPotHT_Validated(tabPotHT, ce)
        MyBase.Validate()
        ' The heat transfer page listens to this page's own ValidChanged.
        If Valid <> wasValid Then RaiseEvent ValidChanged(Me)
        Return Valid
    End Function
    ''' <summary>
    ''' Model variables whose upper-cased name contains "_OP(" or "_TIME(" are ignored; for example,
    ''' "Pot.HeatTransfer.Duty_Op(1)" exits at once. The attribute named by ACMValidAtt goes to
    ''' ValidAttHandler. The listed initial-condition, holdup and jacket or coil options trigger
    ''' revalidation, and any other variable is ignored.
    ''' </summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)
        If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then Exit Sub
        ' Unlike the case-insensitive filter above, these matches are case-sensitive and must be
        ' exact.
        Select Case var
            Case ACMValidAtt
                ValidAttHandler(var)
            Case "InitialCond", "PressureHoldups", _
                 "Pot.HeatTransfer.JacketHeatOpt", "Pot.HeatTransfer.CoilsHeatOpt", _
                 "Pot.HeatTransfer.JacketHeating", "Pot.HeatTransfer.CoilsHeating"
                Validate()
        End Select
    End Sub

#End Region


End Class
