' Drives the output- and process-variable inputs of a controller panel. The OP helpers rebuild the
' heat-transfer mode list from the pot's enabled jacket, coils or external-exchanger options, and
' they show or hide each label with its combo box. A change of process-variable type is written to
' the model. It then decides which of the set point, stage, phase and component inputs apply,
' blanks the phase or component input when it does not apply, validates unless initialising, and
' refreshes units. The panel also widens the type drop-down and commits the set point when focus
' leaves its text box.
Partial Class ctlController
	Inherits ATNodeControl

#Region " OP handlers "
	' subs enabling/disabling OP controls
	Private Sub EnsureOPHTModeOptions()
		' Clearing first keeps only modes valid for the current location, and a location matching
		' no case leaves the list empty.
		cmbOPHTMode.Items.Clear()
		Select Case cmbOPLoc.SelectedItem.ToString
			Case "Jacket"
				If ControlContext.Pot.HeatTransfer.JacketHeating.value Then cmbOPHTMode.Items.Add("Heating")
				If ControlContext.Pot.HeatTransfer.JacketCooling.value Then cmbOPHTMode.Items.Add("Cooling")
			Case "Coils"
				If ControlContext.Pot.HeatTransfer.CoilsHeating.value Then cmbOPHTMode.Items.Add("Heating")
				If ControlContext.Pot.HeatTransfer.CoilsCooling.value Then cmbOPHTMode.Items.Add("Cooling")
			Case "External exchanger"
				If ControlContext.Pot.HeatTransfer.ExtHXHeating.value Then cmbOPHTMode.Items.Add("Heating")
				If ControlContext.Pot.HeatTransfer.ExtHXCooling.value Then cmbOPHTMode.Items.Add("Cooling")
		End Select
		' A single option is chosen outright, so Jacket with only heating enabled selects
		' "Heating" whatever is stored. With zero or two options, the mode stored in the model at
		' Route is selected instead.
		If cmbOPHTMode.Items.Count = 1 Then
			cmbOPHTMode.SelectedItem = cmbOPHTMode.Items.Item(0)
		Else
			cmbOPHTMode.SelectedItem = ControlContext.resolve(Route).OPHTMode.value
		End If
	End Sub
	''' <summary>
	''' These helpers switch Visible rather than Enabled, and always for the label and its combo box
	''' together.
	''' </summary>
	Private Sub EnableOPCharge(ByVal state As Boolean)
		lblOPChargeStream.Visible = state
		cmbOPCharge.Visible = state
	End Sub
	Private Sub EnableOPSideDraw(ByVal state As Boolean)
		lblOPSideDraw.Visible = state
		cmbOPSideDraw.Visible = state
	End Sub
	Private Sub EnableOPPhase(ByVal state As Boolean)
		lblOPPhase.Visible = state
		cmbOPPhase.Visible = state
	End Sub
	Private Sub EnableOPHTMode(ByVal state As Boolean)
		lblOPHTMode.Visible = state
		cmbOPHTMode.Visible = state
	End Sub
	Private Sub EnableOPType(ByVal state As Boolean)
		lblOPType.Visible = state
		cmbOPType.Visible = state
	End Sub
#End Region

#Region " Event Handlers "
	Private Sub cmbPVType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPVType.SelectedValueChanged
		Dim cmb As ComboBox = CType(sender, ComboBox)
		' Builds a route of the form ACMAttribute("Index") so the selection is stored against this
		' controller's entry.
		Dim sRoute As String = ACMAttribute & "(""" & Index & """)"
		Utils.StringUpdate(cmb, sRoute, False, False)
		' Every listed type enables the set point and differs only in whether stage, phase and
		' component apply. Any unlisted type, a blank one included, hides or disables all four.
		Select Case CStr(cmb.SelectedItem)
			Case "Pot liquid level", "Drum liquid level", "Pot liquid mass holdup", "Pot liquid mole holdup", "Pot liquid volume"
				EnablePVSetPoint(True)
				EnablePVStage(False)
				EnablePVPhase(False)
				EnablePVComponent(False)
			Case "Stage liquid level"
				EnablePVSetPoint(True)
				EnablePVStage(True)
				EnablePVPhase(False)
				EnablePVComponent(False)
			Case "Stage temperature"
				EnablePVSetPoint(True)
				EnablePVStage(True)
				EnablePVPhase(False)
				EnablePVComponent(False)
			Case "Condenser temperature", "Pot temperature", "Pot pressure", "Pot duty", "2nd condenser temperature" _
			 , "Condenser liquid molar flow rate", "Condenser liquid mass flow rate", "Condenser vapor molar flow rate" _
			 , "Condenser vapor mass flow rate", "Jacket heating duty", "Jacket heating T diff", "Jacket cooling T diff" _
			 , "Jacket cooling duty", "Coils heating duty", "Coils heating T diff", "Coils cooling duty", "Coils cooling T diff" _
			 , "External exchanger heating duty", "External exchanger heating T diff" _
			 , "External exchanger cooling duty", "External exchanger cooling T diff" _
			 , "Column pressure drop"
				EnablePVSetPoint(True)
				EnablePVStage(False)
				EnablePVPhase(False)
				EnablePVComponent(False)
			Case "Pot mole fraction", "Pot mass fraction", "Condenser mole fraction", "Condenser mass fraction" _
			 , "2nd condenser mole fraction", "2nd condenser mass fraction"
				EnablePVSetPoint(True)
				EnablePVStage(False)
				EnablePVPhase(True)
				EnablePVComponent(True)
			Case "Stage mole fraction", "Stage mass fraction"
				EnablePVSetPoint(True)
				EnablePVStage(True)
				EnablePVPhase(True)
				EnablePVComponent(True)
			Case "Distillate mole fraction", "Distillate mass fraction"
				EnablePVSetPoint(True)
				EnablePVStage(False)
				EnablePVPhase(True)
				EnablePVComponent(True)
			Case "Reflux ratio"
				EnablePVSetPoint(True)
				EnablePVStage(False)
				' Reflux ratio asks for a phase only when the valid phases are anything other than
				' "Vapor-Liquid".
				If ControlContext.ValidPhases.value = "Vapor-Liquid" Then EnablePVPhase(False) Else EnablePVPhase(True)
				EnablePVComponent(False)
			Case Else
				EnablePVSetPoint(False)
				EnablePVStage(False)
				EnablePVPhase(False)
				EnablePVComponent(False)
		End Select
		' Phase choices are rebuilt only while the phase input applies. Otherwise both phase and
		' component fall back to the blank " " entry.
		If cmbPVPhase.Enabled Then
			SetPhaseOptions()
			EnsurePVPhase()
		Else
			cmbPVPhase.SelectedItem = " "
		End If
		If Not cmbPVComponent.Enabled Then
			cmbPVComponent.SelectedItem = " "
		End If
		' Validation is skipped during initialisation, while units are refreshed in either case.
		If Not isInitialising Then Validate()
		UpdatePVUOMs()
	End Sub
	Private Sub cmbPVType_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPVType.DropDown
		' When either external-exchanger option is on, the drop-down is made wide enough for the
		' longer matching label plus padding. Otherwise it matches the combo's own width.
		Dim isHR As Boolean = ControlContext.Pot.HeatTransfer.ExtHXHeating.value
		Dim isCR As Boolean = ControlContext.Pot.HeatTransfer.ExtHXCooling.value
		If isHR Or isCR Then
			Dim rf As Font = cmbPVType.Font
			Dim rg As System.Drawing.Graphics = cmbPVType.CreateGraphics
			Dim r As String
			If isHR Then
				r = "External exchanger heating T diff" & " XXX"
			Else
				r = "External exchanger cooling T diff" & " XXX"
			End If
			Dim w As Double = rg.MeasureString(r, rf).Width
			' The Graphics object from CreateGraphics is disposed once the width is measured.
			rg.Dispose()
			cmbPVType.DropDownWidth = CInt(w)
		Else
			cmbPVType.DropDownWidth = cmbPVType.Width
		End If
	End Sub
	Private Sub txtPVSetPoint_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPVSetPoint.Leave
		Try
			Dim sRoute As String
			Dim txt As TextBox = CType(sender, TextBox)
			' The set point lives under Cont("Index"), not under the ACMAttribute route used for
			' the type.
			sRoute = "Cont(""" & Index & """)"
			Utils.NumberUpdate(txt, sRoute, False)
			' Local and remote set points are compared numerically in current units and written
			' only when they differ. Non-numeric text makes the Double conversion throw before
			' Validate runs.
			If CType(ControlContext.resolve(sRoute).SPo.value("CurrentUnits"), Double) <> CType(txt.Text, Double) Then ControlContext.resolve(sRoute).SPo.value("CurrentUnits") = txt.Text
			If CType(ControlContext.resolve(sRoute).SPRemote.value("CurrentUnits"), Double) <> CType(txt.Text, Double) Then ControlContext.resolve(sRoute).SPRemote.value("CurrentUnits") = txt.Text
			Validate()
		Catch appex As BatchSepApplicationException
			BSTop.Trace("catch bsappex")
		Catch appex As ApplicationException
			BSTop.Trace("catch appex")
		Catch sysex As SystemException
			BSTop.Trace("catch sysex")
		End Try
	End Sub
#End Region

End Class
