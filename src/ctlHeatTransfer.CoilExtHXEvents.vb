' Event handlers for the heat-transfer page's coils, external exchangers, heat loss and heat
' capacities. Ticking a coil or exchanger checkbox builds a ctlPotHT sub-panel on first use, adds
' it under this page's tree node and to the parent container, shares this page's context with it,
' and listens to its ValidChanged. Unticking sets that panel's valid attribute to True, unhooks it
' and disposes it. Radio buttons write 1.0 for heat or 0.0 for cool into HTModeCoils or
' HTModeExtHX. Unit combos convert their linked text boxes, and most handlers skip writes while
' isInitialising is set, then call Validate.
Imports SharedFunctions_NET


Partial Friend Class ctlHeatTransfer
	Inherits ctlABSForm


	' True if the update should not be activated


	Private Sub chkCoilCool_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCoilCool.CheckedChanged

		' The local deliberately shadows the field of the same name, so everything below works on
		' the checkbox that raised the event.
		Dim chkCoilCool As System.Windows.Forms.CheckBox = sender

		' While the form is being filled from stored data, the checkbox state is not written back,
		' but the panel and tree logic below still runs.
		If Not isInitialising Then
			Utils.BooleanUpdate(chkCoilCool, False)
		End If

		If chkCoilCool.Checked Then

			' The panel is built only when none exists, so a repeat Checked event reuses the live
			' instance instead of adding a second tree node and control.
			If CoilCool Is Nothing Then
				' In this file the second constructor argument is False for both cooling panels
				' and True for the exchanger heating panel.
				CoilCool = New ctlPotHT(ctlPotHT.EquipmentType.Coil, False)

                Dim n As TreeNode = New TreeNode("Coils Cooling")
                n.NodeFont = Utils.NormalFont
                CoilCool.TreeNode = n
				n.Tag = CoilCool
				' PositionNode decides the insertion index, so sibling equipment nodes keep a
				' consistent order whatever order the boxes are ticked in.
				TreeNode.Nodes.Insert(PositionNode(n), n)
				
				' All shared references, the DataSet and ACMValidAtt are assigned before
				' InitialiseFields is called, so that call already sees them.
				CoilCool.BSTop = Me.BSTop
				CoilCool.Utils = Me.Utils
                CoilCool.ControlContext = ControlContext
                CoilCool.ACMEvents = Me.ACMEvents

				CoilCool.DataSet = DataSet
				
				' This attribute name is resolved through ControlContext when the panel is
				' removed, so it must match an attribute the context knows.
				CoilCool.ACMValidAtt = "CoilsCoolingValid"
				
				Me.Parent.Controls.Add(CoilCool)
				CoilCool.Dock = DockStyle.Fill
				
				
				CoilCool.InitialiseFields()
				' Subscribing only after InitialiseFields means a ValidChanged raised
				' synchronously during initialisation does not reach CoilCoolValidChanged.
				AddHandler CoilCool.ValidChanged, AddressOf CoilCoolValidChanged
				
			End If

			' The mode choice is offered only when both heating and cooling coils exist. With
			' cooling alone the choice is locked, and outside initialisation the cool button is
			' forced on.
			If chkCoilHeat.Checked Then
				EnableCoilMode(True)
			Else
				EnableCoilMode(False)
				If Not isInitialising Then
					' Setting this raises rbCoilCool_CheckedChanged, which changes HTModeCoils
					' from 1.0 to 0.0 and validates.
					rbCoilCool.Checked = True
				End If
			End If


			' Coil geometry stays editable as long as at least one coil panel exists, and ticking
			' cooling guarantees that.
			EnableCoilGeometry(True)
			TreeNode.Expand()

		Else
			'Dispose of Tab Page
			If CoilCool IsNot Nothing Then

				' The removed panel's valid flag is forced to True, so it no longer counts as
				' invalid. The change is announced to the host only outside stand-alone mode.
				ControlContext.resolve(CoilCool.ACMValidAtt).value = True
				If Not Utilities.IsStandAlone Then
					ControlContext.RaiseParameterChanged(CoilCool.ACMValidAtt)
				End If
				' Teardown order matters: the handler is detached first so Delete and Dispose
				' cannot call back into this page. The field is set to Nothing last so the next
				' tick rebuilds the panel.
				RemoveHandler CoilCool.ValidChanged, AddressOf CoilCoolValidChanged
				TreeNode.Nodes.Remove(CoilCool.TreeNode)
				CoilCool.Delete()
				CoilCool.Dispose()
				CoilCool = Nothing
			End If


			' Unlike the forced cool selection above, this forced heat selection also runs during
			' initialisation.
			If chkCoilHeat.Checked Then
				EnableCoilMode(False)
				rbCoilHeat.Checked = True
            End If

            ' Geometry is disabled only when neither coil remains. For example, unticking cooling
            ' while heating is still ticked keeps geometry enabled and locks the mode to heat.
            If chkCoilHeat.Checked = True Then
                EnableCoilGeometry(True)
            Else
                EnableCoilGeometry(False)
            End If

        End If

        If Not isInitialising Then
            ' Each child node's font is reset after any add or remove, so every equipment node
            ' reflects its current state.
            For Each n As TreeNode In TreeNode.Nodes
                Utils.SetNodeFont(n)
            Next
        End If
        Validate()
    End Sub

    Private Sub rbCoilHeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCoilHeat.CheckedChanged
        ' CheckedChanged fires for the button losing its check as well as the one gaining it, so
        ' only the newly checked button acts.
        If CType(sender, RadioButton).Checked Then

            'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeCoils.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If ControlContext.Pot.HeatTransfer.HTModeCoils.value = 0.0# Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeCoils.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ControlContext.Pot.HeatTransfer.HTModeCoils.value = 1.0#
                'validate
                Validate()
            End If
        End If
    End Sub

    Private Sub rbCoilCool_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCoilCool.CheckedChanged


        ' This mirrors the heat button. For example, a stored HTModeCoils of 1.0 becomes 0.0 and
        ' triggers Validate, and a stored 0.0 causes no write.
        If CType(sender, RadioButton).Checked Then

            'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeCoils.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If ControlContext.Pot.HeatTransfer.HTModeCoils.value = 1.0# Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeCoils.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ControlContext.Pot.HeatTransfer.HTModeCoils.value = 0.0#
                'validate
                Validate()
            End If
        End If
    End Sub

    Private Sub cmbCoilUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoilUOM.SelectedValueChanged
        Dim cmb As ComboBox = sender
        If Not isInitialising Then
            ' bUpdating stays True across both height conversions and is cleared before Validate,
            ' so validation runs with it False.
            bUpdating = True
            ' The empty string and False are passed the same way in every UnitsUpdate call in this
            ' file.
            Utils.UnitsUpdate(cmb, txtCoilBottomHeight, "", False)
            Utils.UnitsUpdate(cmb, txtCoilTopHeight, "", False)
            bUpdating = False
            Validate()
        End If
    End Sub

    Private Sub cmbCoilAreaUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoilAreaUOM.SelectedValueChanged

        Dim cmb As ComboBox = sender
        If Not isInitialising Then
            ' Area units convert only the coil area box, and conversions are skipped during
            ' initialisation so loaded values are not rescaled.
            Utils.UnitsUpdate(cmb, txtCoilArea, "", False)
            Validate()
        End If
    End Sub


    ''' <summary>
    ''' This mirrors chkCoilCool_CheckedChanged for the exchanger heating panel, with the heat and
    ''' cool roles swapped.
    ''' </summary>
    Private Sub chkExtHXHeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExtHXHeat.CheckedChanged

        Dim chkExtHXHeat As System.Windows.Forms.CheckBox = sender

        If Not isInitialising Then
            Utils.BooleanUpdate(chkExtHXHeat, False)
        End If


        If chkExtHXHeat.Checked Then

            If ExtHXHeat Is Nothing Then

                ExtHXHeat = New ctlPotHT(ctlPotHT.EquipmentType.ExtHX, True)

                Dim n As New TreeNode("External Exchanger Heating")
                n.NodeFont = Utils.NormalFont
                ExtHXHeat.TreeNode = n
                n.Tag = ExtHXHeat
                TreeNode.Nodes.Insert(Me.PositionNode(n), n)

                ExtHXHeat.BSTop = Me.BSTop
				ExtHXHeat.Utils = Me.Utils
                ExtHXHeat.ControlContext = ControlContext
                ExtHXHeat.ACMEvents = Me.ACMEvents

                ExtHXHeat.DataSet = DataSet

                ExtHXHeat.ACMValidAtt = "ExtHXHeatingValid"

                Me.Parent.Controls.Add(ExtHXHeat)
                ExtHXHeat.Dock = DockStyle.Fill


                ExtHXHeat.InitialiseFields()
                AddHandler ExtHXHeat.ValidChanged, AddressOf ExtHXHeatValidChanged

            End If

            ' The mode choice is offered only when a cooling exchanger also exists. Otherwise heat
            ' is forced, but only outside initialisation.
            If chkExtHXCool.Checked Then
                EnableExtHXMode(True)
            Else
                EnableExtHXMode(False)
                If Not isInitialising Then
                    rbExtHXHeat.Checked = True
                End If
            End If

            EnableExtHXGeometry(True)
            TreeNode.Expand()

        Else

            'Dispose of Tab Page
            If ExtHXHeat IsNot Nothing Then
                ' The valid attribute is reset before teardown, so the host does not keep a stale
                ' invalid state for equipment that no longer exists.
                ControlContext.resolve(ExtHXHeat.ACMValidAtt).value = True
                If Not Utilities.IsStandAlone Then
                    ControlContext.RaiseParameterChanged(ExtHXHeat.ACMValidAtt)
                End If
                RemoveHandler ExtHXHeat.ValidChanged, AddressOf ExtHXHeatValidChanged
                TreeNode.Nodes.Remove(ExtHXHeat.TreeNode)
                ExtHXHeat.Delete()
                ExtHXHeat.Dispose()
                ExtHXHeat = Nothing
            End If
            ' If the cooling exchanger survives, the mode locks to cool. Exchanger geometry stays
            ' enabled only while it exists.
            If chkExtHXCool.Checked Then
                EnableExtHXMode(False)
                rbExtHXCool.Checked = True
            End If

            If chkExtHXCool.Checked = True Then
                EnableExtHXGeometry(True)
            Else
                EnableExtHXGeometry(False)
            End If

        End If

        If Not isInitialising Then
            For Each n As TreeNode In TreeNode.Nodes
                Utils.SetNodeFont(n)
            Next
        End If
        Validate()

    End Sub

    ''' <summary>
    ''' This mirrors the heating-exchanger handler for the cooling panel, which is created with
    ''' False as its second argument.
    ''' </summary>
    Private Sub chkExtHXCool_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExtHXCool.CheckedChanged

        Dim chkExtHXCool As System.Windows.Forms.CheckBox = sender

        If Not isInitialising Then
            Utils.BooleanUpdate(chkExtHXCool, False)
        End If

        If chkExtHXCool.Checked Then

            If ExtHXCool Is Nothing Then
                ExtHXCool = New ctlPotHT(ctlPotHT.EquipmentType.ExtHX, False)
                Dim n As New TreeNode("External Exchanger Cooling")
                n.NodeFont = Utils.NormalFont
                ExtHXCool.TreeNode = n
                n.Tag = ExtHXCool
                TreeNode.Nodes.Insert(Me.PositionNode(n), n)

                ExtHXCool.BSTop = Me.BSTop
				ExtHXCool.Utils = Me.Utils
                ExtHXCool.ControlContext = ControlContext
                ExtHXCool.ACMEvents = Me.ACMEvents


                ExtHXCool.DataSet = DataSet

                ' This name must differ from the heating panel's attribute so each exchanger
                ' reports its validity separately.
                ExtHXCool.ACMValidAtt = "ExtHXCoolingValid"

                Me.Parent.Controls.Add(ExtHXCool)
                ExtHXCool.Dock = DockStyle.Fill


                ExtHXCool.InitialiseFields()
                AddHandler ExtHXCool.ValidChanged, AddressOf ExtHXCoolValidChanged

            End If


            If chkExtHXHeat.Checked Then
                EnableExtHXMode(True)
            Else
                EnableExtHXMode(False)
                If Not isInitialising Then
                    ' This forces cool mode. Through rbExtHXCool_CheckedChanged it turns a stored
                    ' HTModeExtHX of 1.0 into 0.0.
                    rbExtHXCool.Checked = True
                End If
            End If

            EnableExtHXGeometry(True)
            TreeNode.Expand()

        Else

            'Dispose of Tab Page
            If ExtHXCool IsNot Nothing Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.resolve().value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'

                ControlContext.resolve(ExtHXCool.ACMValidAtt).value = True
                If Not Utilities.IsStandAlone Then
                    ControlContext.RaiseParameterChanged(ExtHXCool.ACMValidAtt)
                End If
                RemoveHandler ExtHXCool.ValidChanged, AddressOf ExtHXCoolValidChanged
                TreeNode.Nodes.Remove(ExtHXCool.TreeNode)
                ExtHXCool.Delete()
                ExtHXCool.Dispose()
                ExtHXCool = Nothing
            End If


            ' Once cooling is removed, a remaining heating exchanger fixes the mode to heat, even
            ' during initialisation.
            If chkExtHXHeat.Checked Then
                EnableExtHXMode(False)
                rbExtHXHeat.Checked = True
            End If

            If chkExtHXHeat.Checked = True Then
                EnableExtHXGeometry(True)
            Else
                EnableExtHXGeometry(False)
            End If

        End If

        If Not isInitialising Then
            For Each n As TreeNode In TreeNode.Nodes
                Utils.SetNodeFont(n)
            Next
        End If
        Validate()
    End Sub

    ''' <summary>
    ''' This handler acts only for the newly checked button and writes 1.0 only when HTModeExtHX is
    ''' currently 0.0.
    ''' </summary>
    Private Sub rbExtHXHeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExtHXHeat.CheckedChanged


        If CType(sender, RadioButton).Checked Then

            'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeExtHX.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If ControlContext.Pot.HeatTransfer.HTModeExtHX.value = 0.0# Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeExtHX.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ControlContext.Pot.HeatTransfer.HTModeExtHX.value = 1.0#
                'validate
                Validate()
            End If
        End If
    End Sub

	Private Sub rbExtHXCool_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExtHXCool.CheckedChanged

		' HTModeExtHX goes from 1.0 to 0.0 when cool is chosen. An unchanged value causes no write
		' and no validation.
		If CType(sender, RadioButton).Checked Then

			'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeExtHX.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If ControlContext.Pot.HeatTransfer.HTModeExtHX.value = 1.0# Then
				'UPGRADE_WARNING: Couldn't resolve default property of object ControlContext.Pot.HeatTransfer.HTModeExtHX.value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ControlContext.Pot.HeatTransfer.HTModeExtHX.value = 0.0#
                'validate
				Validate()
			End If
		End If
	End Sub


	Private Sub cmbExtHXMassFlowUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExtHXMassFlowUOM.SelectedValueChanged

		Dim cmb As ComboBox = sender

		If Not isInitialising Then
            ' Only the mass-flow box is converted to the newly selected unit, and nothing is
            ' converted while the form is loading.
            Utils.UnitsUpdate(cmb, txtExtHXMassFlow, "", False)
			Validate()
		End If
		

	End Sub


	Private Sub cmbExtHXAreaUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExtHXAreaUOM.SelectedValueChanged

		Dim cmb As ComboBox = sender

		If Not isInitialising Then
            ' This converts the exchanger area box and then revalidates, like the coil area
            ' handler.
            Utils.UnitsUpdate(cmb, txtExtHXArea, "", False)
			Validate()
		End If

	End Sub




	Private Sub chkHeatLoss_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeatLoss.CheckedChanged
		Dim chk As CheckBox = sender

		If Not isInitialising Then
			Utils.BooleanUpdate(chk, False)
		End If

		' The heat-loss inputs follow the checkbox on every change, including during
		' initialisation, so loaded state enables the right fields.
		EnableHeatLoss(chk.Checked)
		Validate()

	End Sub

	Private Sub chkHeatLoss_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeatLoss.Enter
		' Focus entering shows the control's description, and leaving clears it.
		BSTop.ShowDescription(sender)
	End Sub
	Private Sub chkHeatLoss_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeatLoss.Leave
		BSTop.ClearHelp()
	End Sub


	Private Sub chkHeatCapacities_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeatCapacities.CheckedChanged
		Dim chk As CheckBox = sender

		If Not isInitialising Then
			Utils.BooleanUpdate(chk, False)

        End If
		' Heat-capacity fields are enabled from the checkbox state whether or not the form is
		' initialising.
		EnableHeatCapacity(chk.Checked)
		Validate()

	End Sub


	Private Sub chkHeatCapacities_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeatCapacities.Enter
		BSTop.ShowDescription(sender)
	End Sub
	Private Sub chkHeatCapacities_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeatCapacities.Leave
		BSTop.ClearHelp()
	End Sub




    Private Sub txtAmbient_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmbient.Leave
        ' Leaving the box commits the typed number without validating. Pressing Enter below both
        ' commits and validates.
        Utils.NumberUpdate(sender)
    End Sub
    Private Sub txtAmbient_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmbient.KeyPress
        ' Marking the key as handled stops the TextBox from processing the carriage return itself.
        If CStr(e.KeyChar) = vbCr Then
            Utils.NumberUpdate(sender)
            Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtAmbient_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmbient.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbAmbientUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmbientUOM.SelectedValueChanged
        If Not isInitialising Then
            ' This ambient unit change converts the text box but does not call Validate, unlike
            ' the coil and exchanger unit handlers.
            Utils.UnitsUpdate(sender, txtAmbient, "", False)
        End If
    End Sub


    Private Sub txtDrumU_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrumU.Leave
        Utils.NumberUpdate(sender)
    End Sub
    Private Sub txtDrumU_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrumU.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            Utils.NumberUpdate(sender)
            Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtDrumU_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrumU.Enter
        BSTop.ShowDescription(sender)
    End Sub
    Private Sub cmbUUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUUOM.SelectedValueChanged
        If Not isInitialising Then
            ' The drum value is converted only when a reflux drum is configured. The pot value,
            ' which shares this unit combo, is always converted.
            If ControlContext.RefluxDrum.value = "Yes" Then
                Utils.UnitsUpdate(sender, txtDrumU, "", False)
            End If
            Utils.UnitsUpdate(sender, txtPotU, "", False)
        End If
    End Sub
    Private Sub txtPotU_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPotU.Leave
        Utils.NumberUpdate(sender)
    End Sub
    Private Sub txtPotU_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotU.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            Utils.NumberUpdate(sender)
            Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtPotU_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPotU.Enter
        BSTop.ShowDescription(sender)
    End Sub


    Private Sub txtDrumArea_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrumArea.Leave
        ' This handler uses the three-argument NumberUpdate on the drum area box, while the other
        ' text boxes pass only the sender.
        Utils.NumberUpdate(txtDrumArea, "", False)
    End Sub
    Private Sub txtDrumArea_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrumArea.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            Utils.NumberUpdate(txtDrumArea, "", False)
            Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtDrumArea_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrumArea.Enter
        BSTop.ShowDescription(sender)
    End Sub
    Private Sub cmbDrumAreaUOM_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDrumAreaUOM.SelectedValueChanged
        If Not isInitialising Then
            ' A change of drum area unit converts the stored area but does not revalidate.
            Utils.UnitsUpdate(sender, txtDrumArea, "", False)
        End If
    End Sub

    ''' <summary>
    ''' Grid edits, completed row additions and row changes each trigger Validate outside
    ''' initialisation, so bulk loading does not validate row by row.
    ''' </summary>
    Private Sub grdHeatLoss_TableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdHeatLoss.TableColumnChanged
        If Not isInitialising Then
            Validate()
        End If
    End Sub

    Private Sub grdHeatLoss_TableRowAddComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHeatLoss.TableRowAddComplete
        If Not isInitialising Then
            Validate()
        End If
    End Sub

    Private Sub grdHeatLoss_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdHeatLoss.TableRowChanged
        If Not isInitialising Then
            Validate()
        End If
    End Sub

    Private Sub grdHeatLoss_TableRowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdHeatLoss.TableRowDeleted
        If Not isInitialising Then
        End If
    End Sub

    ''' <summary>
    ''' Deletions are revalidated here once the delete completes, since TableRowDeleted takes no
    ''' action in either state.
    ''' </summary>
    Private Sub grdHeatLoss_TableRowDeleteComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHeatLoss.TableRowDeleteComplete
        If Not isInitialising Then
            Validate()
        End If
    End Sub
End Class
