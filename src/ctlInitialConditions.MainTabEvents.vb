' Event handlers and helpers for the initial conditions control cover the main settings, the
' initial charge, and the distillate and side draw receivers. Most handlers return early while
' isInitialising is set, then pass the edited control to a Utils update helper and call Validate.
' Many controls carry a variable path in their Tag, such as DistRecv(2).MInitial, which
' ControlContext.resolve looks up at run time. EnableDR and EnableSD rebuild those Tags for the
' selected receiver before re-enabling its charge controls. The chosen condition (Empty, Initial
' charge or Total reflux) decides which of the level, charge and recycle groups are enabled.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Partial Friend Class ctlInitialConditions
	Inherits BatchSep.ctlABSForm

	'--------------------------------------------------------------------------------
	'   Function to ensure that initial charge composition is not all zero
	'--------------------------------------------------------------------------------
	Private Function CheckZeroComposition() As Boolean

		' Holds a format template picked by the pot's composition basis; {0} is later replaced by
		' each component name.
		Dim sArray As String
		Dim objComponent As Object
		Dim dblAlpha As Double

		' The zero check runs only in Simulation mode with a non-empty initial condition; every
		' other combination returns True without reading any composition.
		Dim sInitCharge As String = ControlContext.InitialCond.value
		Dim sRunMode As String = ControlContext.ABSRunMode.value
		Select Case ControlContext.Pot.CompBasis.Value
			Case "Mole-frac"
				sArray = "Pot.ZFresh(""{0}"")"
			Case "Mass-frac"
				sArray = "Pot.ZmFresh(""{0}"")"
			Case "Mass-holdup"
				sArray = "Pot.MmcFresh(""{0}"")"
			Case "Mole-holdup"
				sArray = "Pot.McFresh(""{0}"")"
		End Select
		If sInitCharge <> "Empty" And sRunMode = "Simulation" Then
			Dim sVarName As String
			dblAlpha = 0
			' check sum across all variables
			For Each component As String In ControlContext.ComponentList.components
				sVarName = component
				' For a component named A on a Mole-frac basis, the template gives the path
				' Pot.ZFresh("A"), which is then resolved to the model variable.
				sVarName = String.Format(sArray, sVarName)
				objComponent = ControlContext.Resolve(sVarName)
				' Value is read late bound (Option Strict Off), so each resolved object must
				' expose a numeric Value.
				dblAlpha = dblAlpha + objComponent.Value
			Next component
			' The small tolerance treats near-zero sums as zero: three components of 0.000003 each
			' sum to 0.000009 and return False, while a single 0.5 returns True.
			If dblAlpha > 0.00001 Then
				CheckZeroComposition = True
			Else
				CheckZeroComposition = False
			End If
		Else
			CheckZeroComposition = True
		End If

	End Function

	''' <summary>
	''' Filling the receiver lists when enabling and clearing them when disabling means no recycle
	''' choices remain listed once recycle is switched off, for example when the condition becomes
	''' Empty.
	''' </summary>
	Private Sub EnableRecycle(ByVal state As Boolean)

		If state Then
			InitialiseDistReceiversList()
			InitialiseSDReceiversList()
		Else
			clbDistReceivers.Items.Clear()
			clbSDReceivers.Items.Clear()
		End If

		clbDistReceivers.Enabled = state
		clbSDReceivers.Enabled = state
		tpgReceiverRecycle.Enabled = state

	End Sub

	Private Sub EnableDR(ByVal state As Boolean)
		' sets controls on the distillate receiver tab according to defined state
		Dim ReceiverIndex As Integer = Convert.ToInt32(nudDRReceiver.Value)
		' The receiver number comes from the up-down control, so receiver 2 gives DistRecv(2) and
		' a Mass-frac basis sets the Tags to DistRecv(2).MmInitial.
		Dim DistRecvVar As String = "DistRecv(" & CStr(ReceiverIndex) & ")"

		' initialise checkbox with the right variable
		chkDRUpdate.Tag = DistRecvVar & ".UpdateIniValuesFromResults"
		' The update checkbox state is worked out first, and the empty-basis case below may still
		' disable it afterwards.
		EnableDRCheck()
		Select Case cmbDRBasis.SelectedItem.ToString
			Case "Mass-frac"
				txtDRTotalCharge.Tag = DistRecvVar & ".MmInitial"
				cmbDRTotalChargeUOM.Tag = DistRecvVar & ".MmInitial"
				' The Tags are set just before EnableDRCharge, which initialises these same
				' controls.
				EnableDRCharge(True)
			Case "Mole-frac"
				txtDRTotalCharge.Tag = DistRecvVar & ".MInitial"
				cmbDRTotalChargeUOM.Tag = DistRecvVar & ".MInitial"
				EnableDRCharge(True)
			Case "Mass-holdup"
				EnableDRCharge(False)
			Case "Mole-holdup"
				EnableDRCharge(False)
			' An empty basis disables both the total charge controls and the update checkbox,
			' overriding what EnableDRCheck decided.
			Case ""
				EnableDRCharge(False)
				chkDRUpdate.Enabled = False

		End Select
		' The grid shows the column matching the basis text, so the basis and grid column names
		' must agree.
		ShowGridColumn(grdDRComp, CStr(cmbDRBasis.SelectedItem))

		ApplyToolTips(tpgDistReceivers, "")

	End Sub

	Private Sub EnableDRCharge(ByVal state As Boolean)
		' sets the total initial charge controls according to defined state 

		lblDRTotalCharge.Enabled = state
		txtDRTotalCharge.Enabled = state
		cmbDRTotalChargeUOM.Enabled = state

		' Unlike the side draw version, enabling here also re-initialises the update checkbox.
		If state Then
			Utils.InitialiseText(txtDRTotalCharge, "", Nothing)
			Utils.InitialiseUnitsCombo(cmbDRTotalChargeUOM, "")
			Utils.InitialiseCheckBoxTrueFalse(chkDRUpdate, "")
		End If

	End Sub


	Private Sub EnableDRCheck()
		' sets the distillate receiver update checkbox
		Dim sDRName As String = "DistRecv(" & nudDRReceiver.Value.ToString & ")"

		' Under Total reflux, a receiver already flagged to add to the next batch initial charge
		' cannot also be set to update its initial values; any other condition leaves the checkbox
		' enabled.
		If ControlContext.InitialCond.value = "Total reflux" Then
			Dim varResolve As Object = ControlContext.resolve(sDRName)
			If varResolve.AddToNextBatchIniCharge.value Then
				chkDRUpdate.Enabled = False
			Else
				chkDRUpdate.Enabled = True
			End If
		Else
			chkDRUpdate.Enabled = True
		End If

		' Outside standalone use the checkbox is always disabled, whatever the checks above
		' decided.
		If Not Utilities.IsStandAlone Then
			chkDRUpdate.Enabled = False
		End If

	End Sub

	Private Sub EnableSD(ByVal state As Boolean)
		' sets check box for the current selected receiver position and sets the right variable
		Dim strSideName As String = CStr(cmbSDReceiver.SelectedItem)

		' The grid visibility follows state even when no side draw is selected and the method
		' exits early.
		grdSDComp.Visible = state

		If strSideName Is Nothing OrElse strSideName = "" Then
			' exit sub
			EnableSDCharge(False)
			Exit Sub
		End If

		' The side draw name is wrapped in double quotes, so a receiver named S1 gives
		' SDReceivers("S1").
		Dim SDVar As String = "SDReceivers(" & Chr(34) & strSideName & Chr(34) & ")"

		' initialise checkbox with the right variable
		chkSDUpdate.Tag = SDVar & ".UpdateIniValuesFromResults"
		EnableSDCheck()

		Select Case cmbSDBasis.SelectedItem.ToString
			Case "Mass-frac"
				txtSDTotalCharge.Tag = SDVar & ".MmInitial"
				cmbSDTotalChargeUOM.Tag = SDVar & ".MmInitial"
				EnableSDCharge(True)
			Case "Mole-frac"
				txtSDTotalCharge.Tag = SDVar & ".MInitial"
				cmbSDTotalChargeUOM.Tag = SDVar & ".MInitial"
				EnableSDCharge(True)
			Case "Mass-holdup"
				EnableSDCharge(False)
			Case "Mole-holdup"
				EnableSDCharge(False)
			Case ""
				EnableSDCharge(False)
		End Select
		ShowGridColumn(grdSDComp, CStr(cmbSDBasis.SelectedItem))
		ApplyToolTips(tpgSDReceivers, "")

	End Sub

	Private Sub EnableSDCharge(ByVal state As Boolean)
		' sets the total initial charge controls according to defined state 

		lblSDTotalCharge.Enabled = state
		txtSDTotalCharge.Enabled = state
		cmbSDTotalChargeUOM.Enabled = state

		If state Then
			Utils.InitialiseText(txtSDTotalCharge, "", Nothing)
			Utils.InitialiseUnitsCombo(cmbSDTotalChargeUOM, "")
		End If

	End Sub


	''' <summary>
	''' The standalone test comes first here, so the receiver is not resolved at all outside
	''' standalone use.
	''' </summary>
	Private Sub EnableSDCheck()
		' sets the side draw update checkbox
		Dim strSideName As String
		strSideName = "SDReceivers(" & Chr(34) & cmbSDReceiver.SelectedItem & Chr(34) & ")"

		If Not Utilities.IsStandAlone Then
			chkSDUpdate.Enabled = False
			Exit Sub
		End If

		If ControlContext.InitialCond.value = "Total reflux" Then
			Dim varResolve As Object = ControlContext.resolve(strSideName)
			If varResolve.AddToNextBatchIniCharge.value Then
				chkSDUpdate.Enabled = False
			Else
				chkSDUpdate.Enabled = True
			End If
		Else
			chkSDUpdate.Enabled = True
		End If

	End Sub

	Private Sub tabInitialConditions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabInitialConditions.SelectedIndexChanged
		' Skipped during loading so that switching tabs programmatically does not re-run the
		' enable logic.
		If isInitialising Then Exit Sub

		Dim controlEnabled As Boolean

		' Charge controls are enabled for any condition other than Empty.
		If ControlContext.InitialCond.value <> "Empty" Then
			controlEnabled = True
		Else
			controlEnabled = False
		End If

		With CType(sender, TabControl)
			' Help with ErrorMsg is shown only on the main tab; any other tab clears it.
			If .SelectedTab Is tpgMain Then
				BSTop.ShowHelp(ErrorMsg)
			Else
				BSTop.ClearHelp()
			End If
			' Dispatch is by tab caption text, so renaming a tab page's text stops its refresh
			' here.
			Select Case .SelectedTab.Text
				Case "Initial Charge"
					EnableInitCharge(controlEnabled)
				Case "Distillate Receivers"
					EnableDR(nudDRReceiver.Enabled)
				Case "Side Draw Receivers"
					' The side draw tab is refreshed only once a side draw name has been recorded
					' in lastSDName.
					If lastSDName <> "" Then
						EnableSD(cmbSDReceiver.Enabled)
					End If
			End Select

		End With

	End Sub

	Private Sub cmbCondition_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondition.SelectedValueChanged
		Dim cmb As ComboBox = CType(sender, ComboBox)
		' Enable states change only when the combo itself is enabled, but the value write-back
		' below still runs when it is disabled.
		If cmb.Enabled Then
			Select Case cmb.SelectedItem.ToString
				Case "Empty"
					EnableLevel(False)
					EnableInitCharge(False)
					'Make sure that when empty, there is no reflux
					EnableRecycle(False)
				' Initial charge leaves the recycle lists as they were; only Empty and Total
				' reflux change them.
				Case "Initial charge"
					EnableLevel(False)
					EnableInitCharge(True)
				Case "Total reflux"
					' Total reflux calls EnsureLevel instead of disabling the level, and it is the
					' only case that enables recycle.
					EnsureLevel()
					EnableInitCharge(True)
					EnableRecycle(True)
			End Select
		End If


		' for standalone allow user to define initial conditions
		If Not isInitialising Then
			' Outside loading, the selection is written back, the form is validated and the main
			' tab is refreshed.
			Utils.StringUpdate(cmb, "", False, False)
			Validate()
			EnableMain()
		End If

	End Sub

	Private Sub cmbCondition_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondition.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub
	Private Sub cmbCondition_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondition.Leave
		BSTop.ClearHelp()
	End Sub

	Private Sub cmbInert_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInert.SelectedValueChanged
		Dim cmb As ComboBox = CType(sender, ComboBox)
		If isInitialising Then Exit Sub

		Utils.StringUpdate(cmb, "", False, False)
		Validate()
	End Sub

	Private Sub cmbInert_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInert.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub
	Private Sub cmbInert_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInert.Leave
		BSTop.ClearHelp()
	End Sub

	Private Sub txtLevel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLevel.Leave
		' Leaving the box and pressing Enter both commit the level and validate, so either way of
		' finishing an edit stores the value.
		Utils.NumberUpdate(txtLevel, "", False)
		Validate()
	End Sub

	Private Sub txtLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLevel.KeyPress
		If e.KeyChar = vbCr Then
			Utils.NumberUpdate(txtLevel, "", False)
			Validate()
			' Marking the key handled stops the carriage return from being processed further by
			' the text box.
			e.Handled = True
		End If
	End Sub

	Private Sub txtLevel_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLevel.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub

	Private Sub txtTemperature_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperature.Leave
		' Temperature is committed without a Validate call, unlike the level.
		Utils.NumberUpdate(txtTemperature, "", False)
	End Sub

	Private Sub txtTemperature_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTemperature.KeyPress
		If e.KeyChar = vbCr Then
			Utils.NumberUpdate(txtTemperature, "", False)
			e.Handled = True
		End If
	End Sub

	Private Sub txtTemperature_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperature.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub

	Private Sub cmbTemperatureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTemperatureUOM.SelectedValueChanged
		If isInitialising Then Exit Sub
		' The units combo is passed with its paired text box so both take part in the update.
		Utils.UnitsUpdate(cmbTemperatureUOM, txtTemperature, "", False)
	End Sub

	Private Sub txtPressure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPressure.Leave
		Utils.NumberUpdate(txtPressure, "", False)
	End Sub

	Private Sub txtPressure_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPressure.KeyPress
		If e.KeyChar = vbCr Then
			Utils.NumberUpdate(txtPressure, "", False)
			e.Handled = True
		End If
	End Sub

	Private Sub txtPressure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPressure.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub

	Private Sub cmbPressureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPressureUOM.SelectedValueChanged
		If isInitialising Then Exit Sub
		Utils.UnitsUpdate(cmbPressureUOM, txtPressure, "", False)
	End Sub

	''' <summary>
	''' One handler serves both radio buttons, so a single switch raises it once for the button that
	''' clears and once for the one that sets.
	''' </summary>
	Private Sub rdUseVaporPressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdSpecifyInitialPressure.CheckedChanged, rdUseVaporPressure.CheckedChanged
		If isInitialising Then Exit Sub
		Utils.StringUpdate(grpInitialPressure, "", False, False)
		' Using vapour pressure turns off both the pressure entry and the inert choice; specifying
		' a pressure turns both on.
		If rdUseVaporPressure.Checked Then
			EnableInitialPressure(False)
			EnableInert(False)
		Else
			EnableInitialPressure(True)
			EnableInert(True)
		End If
		Validate()
	End Sub

	Private Sub cmbCompositionBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompositionBasis.SelectedValueChanged
		Dim cmb As ComboBox = CType(sender, ComboBox)
		If isInitialising Then Exit Sub

		Utils.StringUpdate(cmb, "", False, False)

		' Changing the composition basis re-runs EnableInitCharge with the combo's enabled state,
		' then validates.
		EnableInitCharge(cmb.Enabled)
		Validate()
	End Sub

	Private Sub cmbInitialChargeBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInitialChargeBasis.SelectedValueChanged
		Dim cmb As ComboBox = CType(sender, ComboBox)
		If isInitialising Then Exit Sub
		Utils.StringUpdate(cmb, "", False, False)

		' The charge basis refresh does not call Validate, unlike the composition basis handler.
		EnableInitCharge(cmb.Enabled)
	End Sub

	Private Sub cmbCompositionBasis_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompositionBasis.EnabledChanged
		Dim cmb As ComboBox = CType(sender, ComboBox)

		' The composition grid is visible only while the basis combo is enabled.
		grdInitComp.Visible = cmb.Enabled
	End Sub

	Private Sub cmbCompositionBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
		BSTop.ShowDescription(CType(sender, Control))
	End Sub
	Private Sub cmbCompositionBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
		BSTop.ClearHelp()
	End Sub

	Private Sub rbTotalCharge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTotalCharge.CheckedChanged
		Dim rb As RadioButton = CType(sender, RadioButton)
		If isInitialising Then Exit Sub

		Dim objResolve As Object

		With rb
			' The radio button's Tag names a variable holding the charge mode text, which is
			' written only when it differs from Total initial charge.
			objResolve = ControlContext.resolve(.Tag)
			If objResolve.value <> "Total initial charge" Then
				objResolve = ControlContext.resolve(.Tag)
				objResolve.value = "Total initial charge"
			End If

			'Set Total Charge Canvas
			EnableTotalCharge(True)

			EnableFreshCharge(False)

		End With

		Validate()
	End Sub

	Private Sub rbTotalCharge1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTotalCharge1.CheckedChanged
		' Delegating keeps rbTotalCharge1 as sender, so its own Tag is the one resolved.
		rbTotalCharge_CheckedChanged(sender, e)
	End Sub

	Private Sub rbFreshCharge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFreshCharge.CheckedChanged
		Dim rb As RadioButton = CType(sender, RadioButton)
		If isInitialising Then Exit Sub

		Dim objResolve As Object

		With rb
			objResolve = ControlContext.resolve(.Tag)
			If objResolve.value <> "Total fresh charge" Then
				objResolve = ControlContext.resolve(.Tag)
				objResolve.value = "Total fresh charge"
			End If

			'Set Fresh Charge Canvas
			EnableTotalCharge(False)

			EnableFreshCharge(True)

		End With

		Validate()
	End Sub

	Private Sub rbFreshCharge1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFreshCharge1.CheckedChanged
		rbFreshCharge_CheckedChanged(sender, e)
	End Sub

	Private Sub rbInitialChargeTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbInitialChargeTime.CheckedChanged
		If isInitialising Then Exit Sub
		' Checked is read late bound from sender; checked stores Charge time and unchecked stores
		' Total charge in the Tag's variable.
		EnableInitialChargeTime((sender.checked))
		If (sender.checked) Then
			ControlContext.resolve(sender.tag).value = "Charge time"
		Else
			ControlContext.resolve(sender.tag).value = "Total charge"
		End If
		' While the charge time is used, the total charge panel is disabled, and the reverse.
		pnlTotalCharge.Enabled = Not (sender.checked)
		Validate()
	End Sub

	Private Sub txtInitialChargeTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialChargeTime.Leave
		' Loading values into the text box must not write them back, so the commit is skipped
		' while initialising.
		If isInitialising Then Exit Sub

		Utils.NumberUpdate(txtInitialChargeTime, "", False)
		Validate()
	End Sub

	Private Sub txtInitialChargeTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInitialChargeTime.KeyPress
		' Enter commits and validates just as leaving the box does.
		If e.KeyChar = vbCr Then
			Utils.NumberUpdate(txtInitialChargeTime, "", False)
			Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtInitialChargeTime_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialChargeTime.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub

	Private Sub cmbInitialChargeTimeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInitialChargeTimeUOM.SelectedValueChanged
		If isInitialising Then Exit Sub

		' The charge time units are updated together with the charge time text box.
		Utils.UnitsUpdate(CType(sender, ComboBox), txtInitialChargeTime, "", False)

	End Sub


	Private Sub txtFreshCharge1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreshCharge1.Leave
		' Fresh charge edits are committed and validated only after loading has finished.
		If isInitialising Then Exit Sub

		Utils.NumberUpdate(txtFreshCharge1, "", False)
		Validate()
	End Sub

	Private Sub txtFreshCharge1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreshCharge1.KeyPress
		If e.KeyChar = vbCr Then
			Utils.NumberUpdate(txtFreshCharge1, "", False)
			Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtFreshCharge1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreshCharge1.Enter
		BSTop.ShowDescription(CType(sender, Control))
	End Sub

	Private Sub cmbFreshCharge1UOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFreshCharge1UOM.SelectedValueChanged
		If isInitialising Then Exit Sub

		' The fresh charge units are updated together with their paired text box.
		Utils.UnitsUpdate(CType(sender, ComboBox), txtFreshCharge1, "", False)

	End Sub


End Class
