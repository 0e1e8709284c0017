' Handles the heat-transfer form's enable and disable rules and the checkbox and radio events that
' add or remove the jacket and coil heating and cooling sub-pages. Checking a jacket or coil box
' builds a ctlPotHT page the first time, gives it the form's Utils, BSTop, ControlContext,
' ACMEvents and DataSet, inserts its tree node and subscribes to its ValidChanged event.
' Unchecking sets the page's validity attribute to True in ControlContext, then unhooks, removes
' and disposes the page. The heating and cooling boxes for the same equipment check each other to
' decide whether the mode radio buttons are enabled and whether the geometry inputs stay on. The
' isInitialising flag holds back writes to the model and forced radio selection while fields are
' being loaded.
Partial Friend Class ctlHeatTransfer
    Inherits ctlABSForm

    Private Sub EnableHeatLoss(ByVal state As Boolean)
        lblAmbient.Enabled = state
        txtAmbient.Enabled = state
        cmbAmbientUOM.Enabled = state
        ' Reflux drum loss fields are enabled only when state is True and RefluxDrum is "Yes";
        ' every other combination disables them.
        If state And ControlContext.RefluxDrum.value = "Yes" Then
            EnableLossReflux(True)
        Else
            EnableLossReflux(False)
        End If
        lblPotHL.Enabled = state
        lblHeatTransferCoeff.Enabled = state
        txtPotU.Enabled = state
        cmbUUOM.Enabled = state
        ' With two stages or a "Pot" configuration the grid is disabled even when state is True,
        ' so NStageAct = 2 with state True still gives a disabled grid.
        If ControlContext.NStageAct.value = 2 Or ControlContext.Configuration.value = "Pot" Then
            grdHeatLoss.Enabled = False
        Else
            grdHeatLoss.Enabled = state
        End If
        ' When enabled the info marker on the checkbox is cleared; when disabled, the Info entry
        ' keyed by the checkbox name is shown beside it.
        If state Then
            infoProvider.SetError(chkHeatLoss, "")
        Else
            Dim item As InfoItem = Info(chkHeatLoss.Name)
            infoProvider.SetError(chkHeatLoss, item.Info)
        End If
    End Sub

    ''' <summary>
    ''' Drum U always follows state. The drum area fields are switched on only when PressureHoldups
    ''' is not "Calculated" and are switched off whenever state is False, so enabling under
    ''' "Calculated" leaves the area fields as they were.
    ''' </summary>
    Private Sub EnableLossReflux(ByVal state As Boolean)
        lblDrumHL.Enabled = state
        txtDrumU.Enabled = state
        If state Then
            ApplyToolTips(txtDrumU, "")
            If ControlContext.PressureHoldups.value <> "Calculated" Then
                lblArea.Enabled = state
                txtDrumArea.Enabled = state
                cmbDrumAreaUOM.Enabled = state
                ApplyToolTips(lblArea, "")
                ApplyToolTips(txtDrumArea, "")
                ApplyToolTips(cmbDrumAreaUOM, "")
            End If
        Else
            lblArea.Enabled = False
            txtDrumArea.Enabled = False
            cmbDrumAreaUOM.Enabled = False
        End If
    End Sub

    Private Sub EnableHeatCapacity(ByVal state As Boolean)
        If state Then
            ' Drum mass and heat capacity fields follow state only when RefluxDrum is "Yes";
            ' otherwise they are disabled.
            If ControlContext.RefluxDrum.value = "Yes" Then
                EnableCapacityReflux(True)
            Else
                EnableCapacityReflux(False)
            End If
        Else
            EnableCapacityReflux(False)
        End If
        lblMass.Enabled = state
        lblHeatCapacity.Enabled = state
        lblPot.Enabled = state
        txtPotMass.Enabled = state
        txtPotHeatCapacity.Enabled = state
        cmbMassUOM.Enabled = state
        cmbHeatCapacityUOM.Enabled = state
        ' Same two-stage or "Pot" rule as the heat-loss grid: the capacity grid stays disabled
        ' there whatever state is.
        If ControlContext.Configuration.value = "Pot" Or ControlContext.NStageAct.value = 2 Then
            grdHeatCap.Enabled = False
        Else
            grdHeatCap.Enabled = state
        End If
        If state Then
            infoProvider.SetError(chkHeatCapacities, "")
        Else
            Dim item As InfoItem = Info(chkHeatCapacities.Name)
            infoProvider.SetError(chkHeatCapacities, item.Info)
        End If
    End Sub

    Private Sub EnableCapacityReflux(ByVal state As Boolean)
        lblDrum.Enabled = state
        txtDrumMass.Enabled = state
        txtDrumHeatCapacity.Enabled = state
        ' Tooltips are applied only when enabling; disabling just greys the drum fields.
        If state Then
            ApplyToolTips(txtDrumMass, "")
            ApplyToolTips(txtDrumHeatCapacity, "")
        End If
    End Sub

    Private Sub EnableTwoGrids(ByVal state As Boolean)
        grdHeatLoss.Visible = state
        grdHeatCap.Visible = state
    End Sub

    Private Sub EnableSideDutiesTab(ByVal state As Boolean)
        tpgSideDuties.Enabled = state
    End Sub

    Private Sub EnableFixFilmCoefficient(ByVal state As Boolean)
        'state is to fix film coefficient.
        'disable SiederTate group and combo

        grpSiederTate.Enabled = Not state
        cmbAgitator.Enabled = Not state
        cmbAgitatorConditions.Enabled = Not state
        txtAgitatorDiameter.Enabled = Not state
        cmbAgitatorDiameterUOM.Enabled = Not state
        txtAgitatorRotationRate.Enabled = Not state
        cmbAgitatorRotationRateUOM.Enabled = Not state

        txtNusseltDiameterDn.Enabled = Not state
        cmbNusseltDiameterDnUOM.Enabled = Not state
        txtCoefficientf.Enabled = Not state
        txtReynoldsExponentA.Enabled = Not state
        txtPrandtlExponentB.Enabled = Not state
        txtViscosityExponentC.Enabled = Not state

        txtScaleResistance.Enabled = Not state
        cmbScaleResistanceUOM.Enabled = Not state

        ' Wall heat-transfer inputs only apply once at least one jacket page exists. With no
        ' jacket page they are disabled whatever state is, so with only coils and state False they
        ' stay off.
        If (Not (JacketCool Is Nothing) Or Not (JacketHeat Is Nothing)) Then
            grpWallHeatTransfer.Enabled = Not state
            txtVesselWallThickness.Enabled = Not state
            cmbVesselWallThicknessUOM.Enabled = Not state
            txtVesselWallThermalConductivity.Enabled = Not state
            cmbVesselWallThermalConductUOM.Enabled = Not state
        Else
            grpWallHeatTransfer.Enabled = False
            txtVesselWallThickness.Enabled = False
            cmbVesselWallThicknessUOM.Enabled = False
            txtVesselWallThermalConductivity.Enabled = False
            cmbVesselWallThermalConductUOM.Enabled = False
        End If
    End Sub

    Private Sub chkJacketHeat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJacketHeat.CheckedChanged

        Dim aChk As CheckBox = CType(sender, CheckBox)
        ' The checkbox value is written back to the model only for user changes, not while fields
        ' are being loaded.
        If Not isInitialising Then Utils.BooleanUpdate(aChk, False)

        If aChk.Checked Then
            ' Jacket Heating needs Jacket head and heat transfer data
            If JacketHeat Is Nothing Then
                ' The page is built once and reused while the box stays checked; it passes True
                ' here where the cooling page passes False.
                JacketHeat = New ctlPotHT(ctlPotHT.EquipmentType.Jacket, True)
                Dim TV As New TreeNode("Jacket Heating")
                TV.NodeFont = Utils.NormalFont
                JacketHeat.TreeNode = TV
                TV.Tag = JacketHeat
                TreeNode.Nodes.Insert(PositionNode(TV), TV)
                JacketHeat.Utils = Me.Utils
                JacketHeat.BSTop = Me.BSTop
                JacketHeat.ControlContext = ControlContext
                JacketHeat.ACMEvents = ACMEvents
                JacketHeat.DataSet = DataSet
                ' The model attribute through which this page reports validity. The same attribute
                ' is forced to True when the page is removed.
                JacketHeat.ACMValidAtt = "JacketHeatingValid"
                Parent.Controls.Add(JacketHeat)
                JacketHeat.Dock = DockStyle.Fill
                ' The handler is hooked before InitialiseFields here, whereas the cooling page
                ' hooks it after, so any ValidChanged raised during initialisation reaches
                ' JacketHeat_ValidChanged.
                AddHandler JacketHeat.ValidChanged, AddressOf JacketHeat_ValidChanged
                JacketHeat.InitialiseFields()
                ' Jacket geometry is initialised only when the heating page is created; the
                ' cooling branch does not call this.
                InitialiseJacketGeometry()
            End If
            'If there is a cooling jacket we have two modes
            'Otherwise we have only heating
            If Me.chkJacketCool.Checked Then
                EnableJacketMode(True)
            Else
                EnableJacketMode(False)
                If Not isInitialising Then Me.rbJacketHeat.Checked = True
            End If
            ' At least this jacket exists, so the jacket geometry inputs are needed.
            EnableJacketGeometry(True)
            TreeNode.Expand()
        Else
            If Not (JacketHeat Is Nothing) Then
                ' The validity attribute is set to True before the page goes, so a removed page
                ' cannot leave the model flagged invalid. The change is raised only outside
                ' stand-alone mode.
                ControlContext.resolve(JacketHeat.ACMValidAtt).value = True
                If Not Utilities.IsStandAlone Then ControlContext.RaiseParameterChanged(JacketHeat.ACMValidAtt)
                ' The handler is unhooked and the tree node removed before Delete and Dispose, and
                ' the field is then cleared so a later check rebuilds the page.
                RemoveHandler JacketHeat.ValidChanged, AddressOf JacketHeat_ValidChanged
                TreeNode.Nodes.Remove(JacketHeat.TreeNode)
                JacketHeat.Delete()
                JacketHeat.Dispose()
                JacketHeat = Nothing
            End If
            ' Only cooling remains, so the mode choice is disabled and cooling is selected. This
            ' is not guarded by isInitialising, so it can write HTModeJacket = 0 during loading.
            If Me.chkJacketCool.Checked Then
                EnableJacketMode(False)
                Me.rbJacketCool.Checked = True
            End If
            'Geometry is needed for one of the sets of duties
            If Me.chkJacketCool.Checked Then
                EnableJacketGeometry(True)
            Else
                EnableJacketGeometry(False)
            End If
        End If
        ' The font of every child node is refreshed after a page is added or removed, outside
        ' loading.
        If Not isInitialising Then
            For Each node As TreeNode In Me.TreeNode.Nodes
                Utils.SetNodeFont(node)
            Next
        End If

        Validate()
    End Sub

    ''' <summary>
    ''' Mirrors the heating handler for the cooling jacket. Here the ValidChanged handler is hooked
    ''' after InitialiseFields, no geometry initialiser is called, and the attribute is
    ''' JacketCoolingValid.
    ''' </summary>
    Private Sub chkJacketCool_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJacketCool.CheckedChanged

        Dim aChk As CheckBox = CType(sender, CheckBox)
        If Not isInitialising Then Utils.BooleanUpdate(aChk, False)

        If aChk.Checked Then
            ' Jacket Cooling needs Jacket head and heat transfer data
            If JacketCool Is Nothing Then
                JacketCool = New ctlPotHT(ctlPotHT.EquipmentType.Jacket, False)
                Dim TV As New TreeNode("Jacket Cooling")
                TV.NodeFont = Utils.NormalFont
                JacketCool.TreeNode = TV
                TV.Tag = JacketCool
                TreeNode.Nodes.Insert(PositionNode(TV), TV)
                JacketCool.BSTop = BSTop
                JacketCool.Utils = Utils
                JacketCool.ControlContext = ControlContext
                JacketCool.ACMEvents = ACMEvents
                JacketCool.DataSet = DataSet
                JacketCool.ACMValidAtt = "JacketCoolingValid"
                Parent.Controls.Add(JacketCool)
                JacketCool.Dock = DockStyle.Fill
                JacketCool.InitialiseFields()
                AddHandler JacketCool.ValidChanged, AddressOf JacketCool_ValidChanged
            End If
            'If there is a heating jacket we have two modes
            'Otherwise we have only cooling
            If Me.chkJacketHeat.Checked Then
                EnableJacketMode(True)
            Else
                EnableJacketMode(False)
                ' Checking rbJacketCool makes its handler write HTModeJacket = 0 if it was 1.
                If Not isInitialising Then Me.rbJacketCool.Checked = True
            End If
            EnableJacketGeometry(True)
            TreeNode.Expand()
        Else
            If Not (JacketCool Is Nothing) Then
                ControlContext.resolve(JacketCool.ACMValidAtt).value = True
                If Not Utilities.IsStandAlone Then ControlContext.RaiseParameterChanged(JacketCool.ACMValidAtt)
                RemoveHandler JacketCool.ValidChanged, AddressOf JacketCool_ValidChanged
                TreeNode.Nodes.Remove(JacketCool.TreeNode)
                JacketCool.Delete()
                JacketCool.Dispose()
                JacketCool = Nothing
            End If
            ' Heating remains alone, so the mode buttons are disabled and heating is selected,
            ' which sets HTModeJacket to 1 if it was 0.
            If Me.chkJacketHeat.Checked Then
                EnableJacketMode(False)
                Me.rbJacketHeat.Checked = True
            End If
            'Geometry is needed for one of the sets of duties
            If Me.chkJacketHeat.Checked Then
                EnableJacketGeometry(True)
            Else
                EnableJacketGeometry(False)
            End If
        End If

        If Not isInitialising Then
            For Each node As TreeNode In Me.TreeNode.Nodes
                Utils.SetNodeFont(node)
            Next
        End If

        Validate()
    End Sub

    ''' <summary>
    ''' HTModeJacket holds 1.0 for heating and 0.0 for cooling, as these two handlers write. A value
    ''' is written only when the checked button disagrees with the stored one: with 0 stored,
    ''' checking heating writes 1.0 and validates. The unchecked button's event then does nothing,
    ''' and reselecting the current mode changes nothing.
    ''' </summary>
    Private Sub rbJacketHeat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbJacketHeat.CheckedChanged

        'sets state to which parameter sets are affected
        If CType(sender, RadioButton).Checked AndAlso ControlContext.Pot.HeatTransfer.HTModeJacket.value = 0.0 Then
            ControlContext.Pot.HeatTransfer.HTModeJacket.value = 1.0
            Validate()
        End If
    End Sub

    Private Sub rbJacketCool_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbJacketCool.CheckedChanged

        If CType(sender, RadioButton).Checked AndAlso ControlContext.Pot.HeatTransfer.HTModeJacket.value = 1.0 Then
            ControlContext.Pot.HeatTransfer.HTModeJacket.value = 0.0
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Checking sets the bottom height to a formatted zero and pushes it to the model even during
    ''' loading, then locks the field. Unchecking only unlocks it and keeps the zero.
    ''' </summary>
    Private Sub chkJacketCoversHead_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJacketCoversHead.CheckedChanged

        Dim aChk As CheckBox = CType(sender, CheckBox)
        If aChk.Checked Then
            txtJacketBottomHeight.Text = Utilities.FormatValue(0.0)
            Utils.NumberUpdate(txtJacketBottomHeight, "", False)
            lblJacketBottom.Enabled = False
            txtJacketBottomHeight.Enabled = False
        Else
            lblJacketBottom.Enabled = True
            txtJacketBottomHeight.Enabled = True
        End If
        ' The checkbox value is written and the form validated only for user changes.
        If Not isInitialising Then
            Utils.BooleanUpdate(aChk, False)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' A unit change converts both jacket heights with the same combo. bUpdating is True only for
    ''' the span of the two conversions.
    ''' </summary>
    Private Sub cmbJacketUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJacketUOM.SelectedValueChanged

        Dim cmb As ComboBox = CType(sender, ComboBox)
        If Not isInitialising Then
            bUpdating = True
            Utils.UnitsUpdate(cmb, txtJacketBottomHeight, "", False)
            Utils.UnitsUpdate(cmb, txtJacketTopHeight, "", False)
            bUpdating = False
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Shared by seven numeric text boxes; the typed value is committed to the model and validated
    ''' when focus leaves.
    ''' </summary>
    Private Sub HeightField_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJacketTopHeight.Leave, txtJacketBottomHeight.Leave, _
txtCoilTopHeight.Leave, txtCoilBottomHeight.Leave, txtCoilArea.Leave, txtExtHXArea.Leave, txtExtHXMassFlow.Leave
        Dim aTxt As TextBox = CType(sender, TextBox)
        If Not isInitialising Then
            Utils.NumberUpdate(aTxt, "", False)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the value exactly as leaving the field does; other keys pass through
    ''' untouched.
    ''' </summary>
    Private Sub HeightField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJacketTopHeight.KeyPress, txtJacketBottomHeight.KeyPress, _
txtCoilTopHeight.KeyPress, txtCoilBottomHeight.KeyPress, txtCoilArea.KeyPress, txtExtHXArea.KeyPress, txtExtHXMassFlow.KeyPress
        Dim aTxt As TextBox = CType(sender, TextBox)
        If Not (isInitialising) Then
            If e.KeyChar = vbCr Then
                Utils.NumberUpdate(aTxt, "", False)
                Validate()
                'stop DING
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the jacket heating handler for coils. It uses the Coil equipment type, the
    ''' CoilsHeatingValid attribute, the rbCoilHeat and rbCoilCool buttons and the coil geometry,
    ''' hooks ValidChanged after InitialiseFields and calls no geometry initialiser.
    ''' </summary>
    Private Sub chkCoilHeat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCoilHeat.CheckedChanged

        Dim aChk As CheckBox = CType(sender, CheckBox)
        If Not isInitialising Then Utils.BooleanUpdate(aChk, False)

        If aChk.Checked Then
            If CoilHeat Is Nothing Then
                CoilHeat = New ctlPotHT(ctlPotHT.EquipmentType.Coil, True)
                Dim TV As New TreeNode("Coils Heating")
                TV.NodeFont = Utils.NormalFont
                CoilHeat.TreeNode = TV
                TV.Tag = CoilHeat
                TreeNode.Nodes.Insert(PositionNode(TV), TV)
                CoilHeat.BSTop = BSTop
                CoilHeat.Utils = Utils
                CoilHeat.ControlContext = ControlContext
                CoilHeat.ACMEvents = ACMEvents
                CoilHeat.DataSet = DataSet
                CoilHeat.ACMValidAtt = "CoilsHeatingValid"
                Parent.Controls.Add(CoilHeat)
                CoilHeat.Dock = DockStyle.Fill
                CoilHeat.InitialiseFields()
                AddHandler CoilHeat.ValidChanged, AddressOf CoilHeat_ValidChanged
            End If
            'If there is a cooling coil we have two modes
            'Otherwise we have only heating
            If Me.chkCoilCool.Checked Then
                EnableCoilMode(True)
            Else
                EnableCoilMode(False)
                If Not isInitialising Then Me.rbCoilHeat.Checked = True
            End If
            EnableCoilGeometry(True)
            TreeNode.Expand()
        Else
            ' As for the jackets, the validity attribute is set to True and raised before the coil
            ' page is unhooked, removed and disposed.
            If Not (CoilHeat Is Nothing) Then
                ControlContext.resolve(CoilHeat.ACMValidAtt).value = True
                If Not Utilities.IsStandAlone Then ControlContext.RaiseParameterChanged(CoilHeat.ACMValidAtt)
                RemoveHandler CoilHeat.ValidChanged, AddressOf CoilHeat_ValidChanged
                TreeNode.Nodes.Remove(CoilHeat.TreeNode)
                CoilHeat.Delete()
                CoilHeat.Dispose()
                CoilHeat = Nothing
            End If
            ' Only coil cooling remains, so the mode choice is disabled and cooling is selected,
            ' even during loading.
            If Me.chkCoilCool.Checked Then
                EnableCoilMode(False)
                Me.rbCoilCool.Checked = True
            End If
            'Geometry is needed for one of the sets of duties
            If Me.chkCoilCool.Checked Then
                EnableCoilGeometry(True)
            Else
                EnableCoilGeometry(False)
            End If
        End If
        If Not isInitialising Then
            'adjust node font if drawn or not
            For Each node As TreeNode In Me.TreeNode.Nodes
                Utils.SetNodeFont(node)
            Next
        End If

        Validate()
    End Sub

End Class
