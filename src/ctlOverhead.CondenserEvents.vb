' Connects the condenser inputs of the overhead control to shared update helpers, so that each
' edit is stored and the form is validated again. Numeric text boxes commit their text through
' Utils.NumberUpdate when focus leaves them or Enter is pressed. Unit combos pass themselves and
' their paired text box to Utils.UnitsUpdate. Mode combos switch which input groups are enabled
' and record the choice with Utils.StringUpdate. The only state the handlers share is
' IsInitialising: while it is true, Validate is never called, and unit and mode recording is
' skipped, though text-box commits still run. The handlers cover two parallel sets of controls,
' the second with names ending in 2.
Partial Class ctlOverhead
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' The combo is paired with txtTSub, so UnitsUpdate receives both the new unit and the box
    ''' holding the value it applies to. The whole body is skipped while initialising, so loading a
    ''' unit into the combo neither records anything nor validates.
    ''' </summary>
    Private Sub cmbTSubUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTSubUOM.SelectedValueChanged
        If Not IsInitialising Then
            Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtTSub)
            If Not IsInitialising Then Validate()
        End If
    End Sub
    
    ''' <summary>
    ''' Leaving the box commits its text through NumberUpdate. Unlike the unit handlers, this commit
    ''' runs even during initialisation; only Validate is gated by the flag.
    ''' </summary>
    Private Sub txtVaporFraction_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtVaporFraction.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Enter (vbCr) commits exactly as leaving does. Here e.Handled is not set, so the carriage
    ''' return still reaches the text box, whereas most boxes below mark it handled.
    ''' </summary>
    Private Sub txtVaporFraction_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaporFraction.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
        End If
    End Sub
    
    ''' <summary>
    ''' Same commit-then-validate pattern as the vapour-fraction box; its unit combo below converts
    ''' against this box.
    ''' </summary>
    Private Sub txtCondensingCoeff_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondensingCoeff.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCondensingCoeff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondensingCoeff.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            ' Marking the key handled keeps the carriage return from being processed further by
            ' the text box after the value has been committed.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pairs the coefficient unit combo with txtCondensingCoeff, so a unit change is applied to
    ''' that box's value before validation.
    ''' </summary>
    Private Sub cmbCondensingCoeffUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondensingCoeffUOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCondensingCoeff)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    Private Sub txtSubcoolingCoeff_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Follows the same Enter-key pattern as the condensing coefficient box, including marking the
    ''' key handled.
    ''' </summary>
    Private Sub txtSubcoolingCoeff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Area value is committed on leaving; cmbAreaUOM below interprets it.
    ''' </summary>
    Private Sub txtArea_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArea.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtArea_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArea.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected area unit to txtArea; skipped entirely while initialising.
    ''' </summary>
    Private Sub cmbAreaUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAreaUOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtArea)
            If Not IsInitialising Then Validate()
        End If
    End Sub


    ''' <summary>
    ''' Coolant inlet temperature is committed on leaving, and Validate then runs only outside
    ''' initialisation.
    ''' </summary>
    Private Sub txtCoolantInletTemperature_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolantInletTemperature.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCoolantInletTemperature_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoolantInletTemperature.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pairs the temperature unit combo with txtCoolantInletTemperature.
    ''' </summary>
    Private Sub cmbCoolantInletTemperatureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolantInletTemperatureUOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCoolantInletTemperature)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' Coolant mass flow is committed through the same NumberUpdate path as the other numeric
    ''' boxes.
    ''' </summary>
    Private Sub txtCoolantMassFlow_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolantMassFlow.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCoolantMassFlow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoolantMassFlow.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected flow unit to txtCoolantMassFlow.
    ''' </summary>
    Private Sub cmbCoolantMassFlowUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolantMassFlowUOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCoolantMassFlow)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' Coolant heat capacity is committed on leaving.
    ''' </summary>
    Private Sub txtCoolantHeatCapacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolantHeatCapacity.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCoolantHeatCapacity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoolantHeatCapacity.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pairs the heat-capacity unit combo with txtCoolantHeatCapacity.
    ''' </summary>
    Private Sub cmbCoolantHeatCapacityUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolantHeatCapacityUOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCoolantHeatCapacity)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' Degree of subcooling is committed on leaving.
    ''' </summary>
    Private Sub txtDegreeSubcooling_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDegreeSubcooling.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtDegreeSubcooling_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDegreeSubcooling.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected unit to txtDegreeSubcooling.
    ''' </summary>
    Private Sub cmbDegreeSubcoolingUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDegreeSubcoolingUOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtDegreeSubcooling)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' Switches the second set of controls between total and partial condensing, then records the
    ''' choice and validates.
    ''' </summary>
    Private Sub cmbCondenserType2_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCondenserType2.SelectedValueChanged
        Dim aCombo As ComboBox = CType(sender, ComboBox)
        ' While the combo is disabled, a selection change neither toggles the partial inputs nor
        ' gets stored, but Validate still runs outside initialisation.
        If aCombo.Enabled Then
            ' Matching is on the displayed text. For example, choosing "Partial" calls
            ' EnablePartial2(True); text matching neither case leaves the enabled state unchanged.
            Select Case aCombo.SelectedItem.ToString
                Case Is = "Total" : EnablePartial2(False)
                Case Is = "Partial" : EnablePartial2(True)
            End Select
            ' The choice is stored only after the enabled state has been updated, and only when
            ' the change comes from outside initialisation.
            If Not IsInitialising Then Me.Utils.StringUpdate(aCombo)
        End If
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Chooses which single input group specifies the partial condenser in the second set.
    ''' </summary>
    Private Sub cmbPartialCondenserSpec2_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPartialCondenserSpec2.SelectedValueChanged
        Dim aCombo As ComboBox = CType(sender, ComboBox)
        If aCombo.Enabled Then
            Select Case aCombo.SelectedItem.ToString
                ' Each case enables exactly one of the three groups and disables the other two.
                ' For example, "Vapor fraction" leaves only the vapour-fraction inputs active, and
                ' "Coolant temperature" leaves only the coolant-temperature inputs active.
                Case Is = "Temperature" : EnablePartialTemperatures2(True) : EnablePartialVapor2(False) : EnableCoolantTemperatures2(False)
                Case Is = "Vapor fraction" : EnablePartialTemperatures2(False) : EnablePartialVapor2(True) : EnableCoolantTemperatures2(False)
                Case Is = "Coolant temperature" : EnablePartialTemperatures2(False) : EnablePartialVapor2(False) : EnableCoolantTemperatures2(True)
            End Select
            If Not IsInitialising Then Me.Utils.StringUpdate(aCombo)
        End If
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Unlike the other two mode combos, this one has no Enabled check, so it toggles the groups
    ''' and stores the choice whether or not the combo is enabled.
    ''' </summary>
    Private Sub cmbSubcooledSpec2_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSubcooledSpec2.SelectedValueChanged
        Dim aCombo As ComboBox = CType(sender, ComboBox)
        Select Case aCombo.SelectedItem.ToString
            ' "None" disables both the subcooled-temperature and degree-of-subcooling groups; each
            ' other case enables exactly one of them.
            Case Is = "None" : EnableSubcooledTemperatures2(False) : EnableSubcooledDegree2(False)
            Case Is = "Temperature" : EnableSubcooledTemperatures2(True) : EnableSubcooledDegree2(False)
            Case Is = "Degree of subcooling" : EnableSubcooledTemperatures2(False) : EnableSubcooledDegree2(True)
        End Select
        If Not IsInitialising Then Me.Utils.StringUpdate(aCombo)
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Second-set temperature is committed on leaving.
    ''' </summary>
    Private Sub txtTemperature2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperature2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtTemperature2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTemperature2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pairs cmbTemperatureUOM2 with txtTemperature2.
    ''' </summary>
    Private Sub cmbTemperatureUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTemperatureUOM2.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtTemperature2)
            If Not IsInitialising Then Validate()
        End If
    End Sub
    ''' <summary>
    ''' Second-set subcooled temperature is committed on leaving.
    ''' </summary>
    Private Sub txtTSub2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTSub2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtTSub2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTSub2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected unit to txtTSub2; skipped while initialising.
    ''' </summary>
    Private Sub cmbTSub2UOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTSub2UOM.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtTSub2)
            If Not IsInitialising Then Validate()
        End If
    End Sub
    
    ''' <summary>
    ''' Second-set vapour fraction is committed on leaving.
    ''' </summary>
    Private Sub txtVaporFraction2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVaporFraction2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' As with the first vapour-fraction box, e.Handled is not set, so the carriage return still
    ''' reaches the text box after the commit.
    ''' </summary>
    Private Sub txtVaporFraction2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaporFraction2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
        End If
    End Sub
    
    ''' <summary>
    ''' Second-set condensing coefficient is committed on leaving.
    ''' </summary>
    Private Sub txtCondensingCoeff2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondensingCoeff2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCondensingCoeff2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondensingCoeff2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pairs cmbCondensingCoeffUOM2 with txtCondensingCoeff2.
    ''' </summary>
    Private Sub cmbCondensingCoeffUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondensingCoeffUOM2.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCondensingCoeff2)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    Private Sub txtSubcoolingCoeff2_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    ''' <summary>
    ''' Commits and validates on Enter, marking the key handled like the other coefficient boxes.
    ''' </summary>
    Private Sub txtSubcoolingCoeff2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Second-set area is committed on leaving.
    ''' </summary>
    Private Sub txtArea2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArea2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtArea2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArea2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected area unit to txtArea2.
    ''' </summary>
    Private Sub cmbAreaUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAreaUOM2.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtArea2)
            If Not IsInitialising Then Validate()
        End If
    End Sub
    
    ''' <summary>
    ''' Second-set coolant inlet temperature is committed on leaving.
    ''' </summary>
    Private Sub txtCoolantInletTemperature2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolantInletTemperature2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCoolantInletTemperature2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoolantInletTemperature2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pairs cmbCoolantInletTemperatureUOM2 with txtCoolantInletTemperature2.
    ''' </summary>
    Private Sub cmbCoolantInletTemperatureUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolantInletTemperatureUOM2.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCoolantInletTemperature2)
            If Not IsInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' Second-set coolant mass flow is committed on leaving.
    ''' </summary>
    Private Sub txtCoolantMassFlow2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolantMassFlow2.Leave
        Me.Utils.NumberUpdate(sender)
        If Not IsInitialising Then Validate()
    End Sub
    Private Sub txtCoolantMassFlow2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoolantMassFlow2.KeyPress
        If e.KeyChar = vbCr Then
            Me.Utils.NumberUpdate(sender)
            If Not IsInitialising Then Validate()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected flow unit to txtCoolantMassFlow2 and validates, unless initialising.
    ''' </summary>
    Private Sub cmbCoolantMassFlowUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolantMassFlowUOM2.SelectedValueChanged
        If Not IsInitialising Then
            Me.Utils.UnitsUpdate(CType(sender, ComboBox), Me.txtCoolantMassFlow2)
            If Not IsInitialising Then Validate()
        End If
    End Sub

End Class
