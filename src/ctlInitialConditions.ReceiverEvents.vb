' Handles user and model events for the initial-conditions screen: charge text boxes, their unit
' combos, receiver checklists and the receiver recycle settings. Text boxes commit through
' Utils.NumberUpdate on Leave or Enter and then revalidate, and each unit combo passes itself with
' its paired text box to Utils.UnitsUpdate. The shared isInitialising flag makes handlers skip
' model writes, and the receiver selectors set it themselves while repopulating composition tables
' so that the repopulation does not write back. ACMValueChanged reacts to model variable changes
' by toggling the recycle tab, refreshing receiver lists and revalidating, and Validate runs the
' tab validators before the base validator.
Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

#Region " Initial Charge Tab "

    ''' <summary>
    ''' Commits the typed value only outside initialisation, then revalidates so the error text
    ''' shown by the tab validator reflects the new number.
    ''' </summary>
    Private Sub txtTotalCharge_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalCharge.Leave
        If Not isInitialising Then
            Call Utils.NumberUpdate(txtTotalCharge)
            Me.Validate()
        End If
    End Sub
    ''' <summary>
    ''' Enter commits the value just as Leave does, but without the isInitialising check; Handled
    ''' stops the text box from processing the carriage return any further.
    ''' </summary>
    Private Sub txtTotalCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalCharge.KeyPress
        If e.KeyChar = vbCr Then
            Call Utils.NumberUpdate(txtTotalCharge)
            Me.Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Focus entry shows the field's description in the BSTop help area.
    ''' </summary>
    Private Sub txtTotalCharge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalCharge.Enter
        Call BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' A unit change is applied against the paired text box so that it and the displayed number
    ''' stay together; it is skipped during initialisation.
    ''' </summary>
    Private Sub cmbTotalChargeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTotalChargeUOM.SelectedValueChanged
        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtTotalCharge)
        End If

    End Sub

#End Region

#Region " Return & Reflux Phases Tab "

    ''' <summary>
    ''' Same commit, unit and help pattern as the Initial Charge tab, bound to the second
    ''' total-charge box.
    ''' </summary>
    Private Sub txtTotalCharge1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalCharge1.Leave
        If Not isInitialising Then
            Call Utils.NumberUpdate(txtTotalCharge1)
            Me.Validate()
        End If
    End Sub
    Private Sub txtTotalCharge1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalCharge1.KeyPress
        If e.KeyChar = vbCr Then
            Call Utils.NumberUpdate(txtTotalCharge1)
            Me.Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtTotalCharge1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalCharge1.Enter
        Call BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbTotalCharge1UOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTotalCharge1UOM.SelectedValueChanged
        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtTotalCharge1)
        End If
    End Sub

#End Region

#Region " Valve, Fresh Charge & Cuts Tab "

    ''' <summary>
    ''' Same commit, unit and help pattern, bound to the fresh-charge box and its unit combo.
    ''' </summary>
    Private Sub txtFreshCharge_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreshCharge.Leave
        If Not isInitialising Then
            Call Utils.NumberUpdate(txtFreshCharge)
            Me.Validate()
        End If
    End Sub
    Private Sub txtFreshCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreshCharge.KeyPress
        If e.KeyChar = vbCr Then
            Call Utils.NumberUpdate(txtFreshCharge)
            Me.Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtFreshCharge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreshCharge.Enter
        Call BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbFreshChargeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFreshChargeUOM.SelectedValueChanged
        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtFreshCharge)
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so e.NewValue, not the list's current state,
    ''' is written to the model.
    ''' </summary>
    Private Sub clbDistReceivers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbDistReceivers.ItemCheck
        Dim clb As CheckedListBox = CType(sender, CheckedListBox)

        If Not isInitialising Then
            Dim s As String
            ' The item text is used as an unquoted index, e.g. item "3" gives the path
            ' DistRecv(3).AddToNextBatchIniCharge.
            Dim tag As String = CStr(clb.Items.Item(e.Index))
            s = "DistRecv(" & tag & ").AddToNextBatchIniCharge"
            ControlContext.resolve(s).value = e.NewValue

            'If this is done as a result of an operator action
            If Not ControlContext.ReInit.value Then
                ' ReInit is raised only on the first operator change; later checks find it already
                ' True and skip the notification, which is also skipped in stand-alone mode.
                ControlContext.ReInit.value = True
                If Not Utilities.IsStandAlone Then
                    ControlContext.RaiseParameterChanged("ReInit")
                End If
            End If

            Call Me.Validate()
        End If
    End Sub

#End Region

#Region " Receiver Recycle Tab "

    ''' <summary>
    ''' Same as the distillate list, but here the receiver is indexed by a quoted name, e.g. item R1
    ''' gives SDReceivers("R1").AddToNextBatchIniCharge.
    ''' </summary>
    Private Sub clbSDReceivers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbSDReceivers.ItemCheck
        Dim clb As CheckedListBox = CType(sender, CheckedListBox)
        If Not isInitialising Then
            Dim s As String = CStr(clb.Items.Item(e.Index))
            s = "SDReceivers(""" & s & """).AddToNextBatchIniCharge"
            ControlContext.resolve(s).value = e.NewValue

            If Not ControlContext.ReInit.value Then
                ControlContext.ReInit.value = True
                If Not Utilities.IsStandAlone Then
                    ControlContext.RaiseParameterChanged("ReInit")
                End If
            End If

            Call Me.Validate()
        End If
    End Sub

    ''' <summary>
    ''' EnableDR runs even during initialisation, so dependent controls follow the combo's Enabled
    ''' state while the form is being populated; only the model write is guarded.
    ''' </summary>
    Private Sub cmbDRBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDRBasis.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)

        ' Enable/Disable controls according to cmb Enabled status
        EnableDR(cmb.Enabled)

        'It does not validate any radio buttons so only call validation if not initialising
        If Not isInitialising Then
            Call Utils.StringUpdate(cmb)
        End If
    End Sub
    Private Sub cmbDRBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDRBasis.Enter
        Call BSTop.ShowDescription(sender)
    End Sub
    Private Sub cmbDRBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDRBasis.Leave
        Call BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' lastDRName holds the selected receiver number, not a name, and the composition table is
    ''' rebuilt for it.
    ''' </summary>
    Private Sub nudDRReceiver_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDRReceiver.ValueChanged
        If Not isInitialising Then
            Dim nUD As NumericUpDown = CType(sender, NumericUpDown)
            lastDRName = CInt(nUD.Value)

            ' The flag is raised around the repopulation so that change events fired by filling
            ' the table do not write back to the model.
            isInitialising = True
            Call Me.PopulateDRCompositionTable()
            isInitialising = False

            ' Enable/Disable controls according to cmb enabled status
            EnableDR(nUD.Enabled)

            ' This runs after the flag is cleared, so if it changes the check state,
            ' chkDRUpdate_CheckedChanged runs in full.
            Call Utils.InitialiseCheckBoxTrueFalse(chkDRUpdate)
        End If
    End Sub

    ''' <summary>
    ''' Enter refreshes the table for the typed number without rerunning EnableDR or the check box
    ''' initialisation, and does so regardless of isInitialising.
    ''' </summary>
    Private Sub nudDRReceiver_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudDRReceiver.KeyPress
        If e.KeyChar = vbCr Then
            Dim nud As NumericUpDown = CType(sender, NumericUpDown)
            lastDRName = CInt(nud.Value)

            isInitialising = True
            Call Me.PopulateDRCompositionTable()
            isInitialising = False
            e.Handled = True
        End If
    End Sub
    Private Sub nudDRReceiver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDRReceiver.Enter
        Call BSTop.ShowDescription(sender)
    End Sub
    Private Sub nudDRReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDRReceiver.Leave
        Call BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' Same commit pattern as the other charge boxes, passing the sender itself.
    ''' </summary>
    Private Sub txtDRTotalCharge_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDRTotalCharge.Leave
        If Not isInitialising Then
            Call Utils.NumberUpdate(sender)
            Me.Validate()
        End If
    End Sub
    Private Sub txtDRTotalCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDRTotalCharge.KeyPress
        If e.KeyChar = vbCr Then
            Call Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtDRTotalCharge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDRTotalCharge.Enter
        Call BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbDRTotalChargeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDRTotalChargeUOM.SelectedValueChanged
        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtDRTotalCharge)
        End If
    End Sub

    ''' <summary>
    ''' In Total reflux mode the receiver list is rebuilt from the model; otherwise the current
    ''' receiver's flag is forced to False, e.g. receiver 2 clears
    ''' DistRecv(2).AddToNextBatchIniCharge.
    ''' </summary>
    Private Sub chkDRUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDRUpdate.CheckedChanged
        'What we want to do:
        'if the check box is checked then we want the receiver to be added to the distillate recycle list.
        'If it is unchecked, we don't want it to be in the list

        If Not isInitialising Then
            Dim bool As CheckBox = CType(sender, CheckBox)

            'update the value
            Call Utils.BooleanUpdate(bool, False)

            'get the value indiating which radio button is selected
            If ControlContext.InitialCond.value = "Total reflux" Then
                Call InitialiseDistReceiversList()
            Else
                Dim s As String = "DistRecv(" & nudDRReceiver.Value.ToString & ").AddToNextBatchIniCharge"
                ControlContext.resolve(s).value = False
            End If
        End If

    End Sub
    Private Sub chkDRUpdate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDRUpdate.Enter
        Call BSTop.ShowDescription(sender)
    End Sub
    Private Sub chkDRUpdate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDRUpdate.Leave
        Call BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' Mirrors cmbDRBasis for the second receiver set: the enabling runs always, and the model
    ''' write only outside initialisation.
    ''' </summary>
    Private Sub cmbSDBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDBasis.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)

        ' Enable/Disable controls according to cmb enabled status
        EnableSD(cmb.Enabled)


        'It does not validate any radio buttons so only call validation if not initialising
        If Not isInitialising Then
            Call Utils.StringUpdate(cmb)
        End If
    End Sub
    Private Sub cmbSDBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDBasis.Enter
        Call BSTop.ShowDescription(sender)
    End Sub
    Private Sub cmbSDBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDBasis.Leave
        Call BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' lastSDName keeps the selected receiver name so that HandleSDChange can check whether it
    ''' still exists after the model's list changes.
    ''' </summary>
    Private Sub cmbSDReceiver_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDReceiver.SelectedValueChanged
        If Not isInitialising Then
            Dim cmb As ComboBox = CType(sender, ComboBox)
            lastSDName = CStr(cmb.SelectedItem)

            ' The flag is raised for the same reason as in nudDRReceiver_ValueChanged: to keep the
            ' table refill from writing back.
            isInitialising = True
            Call PopulateSDCompositionTable()
            isInitialising = False

            ' Enable/Disable controls according to cmb enabled status
            EnableSD(cmbSDReceiver.Enabled)

            Call Utils.InitialiseCheckBoxTrueFalse(chkSDUpdate)
        End If
    End Sub
    Private Sub cmbSDReceiver_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSDReceiver.Enter
        Call BSTop.ShowDescription(sender)
    End Sub
    Private Sub cmbSDReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDReceiver.Leave
        Call BSTop.ClearHelp()
    End Sub

    Private Sub txtSDTotalCharge_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDTotalCharge.Leave
        If Not isInitialising Then
            Call Utils.NumberUpdate(sender)
            Me.Validate()
        End If
    End Sub
    Private Sub txtSDTotalCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDTotalCharge.KeyPress
        If e.KeyChar = vbCr Then
            Call Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub
    Private Sub txtSDTotalCharge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDTotalCharge.Enter
        Call BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbSDTotalChargeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDTotalChargeUOM.SelectedValueChanged
        If Not isInitialising Then
            Call Utils.UnitsUpdate(sender, txtSDTotalCharge)
        End If
    End Sub

    ''' <summary>
    ''' In Total reflux mode, checking the box removes the receiver from clbSDReceivers and
    ''' unchecking adds it back, so a receiver is never in both places; the Contains guards stop
    ''' duplicates and removal of absent items.
    ''' </summary>
    Private Sub chkSDUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSDUpdate.CheckedChanged
        If Not isInitialising Then
            Dim bool As CheckBox = CType(sender, CheckBox)
            Dim tag As String = CStr(cmbSDReceiver.SelectedItem)
            ' The path is built from the selected item, e.g. R1 gives
            ' SDReceivers("R1").AddToNextBatchIniCharge; it is used only outside Total reflux
            ' mode, to clear the flag.
            Dim S As String = "SDReceivers(""" & cmbSDReceiver.SelectedItem & """).AddToNextBatchIniCharge"

            'update the value
            Call Utils.BooleanUpdate(bool, False)

            'get the value indiating which radio button is selected
            If ControlContext.InitialCond.value = "Total reflux" Then
                If bool.Checked Then
                    If clbSDReceivers.Items.Contains(tag) Then
                        clbSDReceivers.Items.Remove(tag)
                    End If
                Else
                    If Not clbSDReceivers.Items.Contains(tag) Then
                        clbSDReceivers.Items.Add(tag)
                    End If
                End If
            Else
                ControlContext.resolve(S).value = False
            End If
        End If
    End Sub
    Private Sub chkSDUpdate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSDUpdate.Enter
        Call BSTop.ShowDescription(sender)
    End Sub
    Private Sub chkSDUpdate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSDUpdate.Leave
        Call BSTop.ClearHelp()
    End Sub

#End Region

    ''' <summary>
    ''' Variable names containing _OP( or _TIME( in any case, e.g. x_op(1), are ignored before
    ''' dispatch; the remaining names must match a Case exactly.
    ''' </summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)
        If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then
            Exit Sub
        End If

        Select Case var
            ' ACMValidAtt is matched as a value, so whatever it currently holds routes to
            ' ValidAttHandler.
            Case ACMValidAtt
                Call ValidAttHandler(var)

            Case "PressureHoldups", "Condenser.CondenserType", _
                "Condenser.PartialSpec", "SimOption", "ABSRunMode"
                'validation done on tabcontrol validated
                Call Validate()

            ' The recycle tab is enabled and reinitialised only for the exact string "Total
            ' reflux"; any other value disables it without clearing it.
            Case "InitialCond"
                If ControlContext.resolve(var).value = "Total reflux" Then
                    tpgReceiverRecycle.Enabled = True
                    Call InitialiseRecycle()
                Else
                    tpgReceiverRecycle.Enabled = False
                End If
                Call Validate()

            Case "SDRec"
                'The options have changed. Check that there is still a receiver so named.
                Call HandleSDChange(var)
                Call Validate()

            ' lastDRName resets to 1 only when the new count drops below it, e.g. selected 4 with
            ' a count of 3 gives 1, while a count of 4 keeps 4.
            Case "NDistRecv"
                'The options have changed. Check that the selected receiver still exists.
                If ControlContext.resolve(var).value < lastDRName Then
                    lastDRName = 1
                End If

                Call InitialiseDistReceiversList()
                Call Validate()

        End Select
    End Sub
    ''' <summary>
    ''' The tab handler runs first, clearing ErrorMsg and running the page validators, then the base
    ''' validator runs; the return is Valid as it stands after both.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim e As New System.EventArgs

        ' Call tabpage subvalidate handlers, then call UI validator
        Call tabInitialConditions_Validated(tabInitialConditions, e)
        Call MyBase.Validate()


        Return Valid

    End Function
    ''' <summary>
    ''' The SDRec value is treated as a collection of receiver names.
    ''' </summary>
    Private Sub HandleSDChange(ByVal var As String)
        ' Check that the selected SDRec is on the list of receivers, 
        ' Otherwise reset

        Dim selectedVal As Object
        Dim bStillExists As Boolean

        selectedVal = ControlContext.resolve(var).value
        bStillExists = False
        ' An empty collection reinitialises the receivers and returns early, leaving lastSDName
        ' and the list untouched.
        If selectedVal.count = 0 Then
            Call InitialiseSDReceivers()
            Exit Sub
        End If

        ' Exact string comparison; the loop does not stop at a match, but the result is the same.
        For Each str As String In selectedVal
            If str = lastSDName Then
                bStillExists = True
            End If
        Next

        ' A vanished receiver clears the remembered name so that a later refresh does not try to
        ' reselect it.
        If Not bStillExists Then
            lastSDName = ""
        End If

        ' The recycle checklist is rebuilt only in Total reflux mode, the only mode in which that
        ' tab is enabled.
        If ControlContext.InitialCond.value = "Total reflux" Then
            Call InitialiseSDReceiversList()
        End If


    End Sub
    ''' <summary>
    ''' ErrorMsg is cleared first so that the tpgMain and tpgInitialCharge validators, the only
    ''' pages run here, build up messages from this pass alone, which are then shown through BSTop.
    ''' </summary>
    Private Sub tabInitialConditions_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabInitialConditions.Validated
        ErrorMsg = ""

        Call tpgMain_Validated(tpgMain, e)
        Call tpgInitialCharge_Validated(tpgInitialCharge, e)

        BSTop.ShowHelp(ErrorMsg)

    End Sub


End Class
