' Event handlers for the setup control: configuration, reactions, simulation options, stage count,
' model detail, thermal specification, valid phases and key-component selection. Most handlers
' follow the same path: return early while isInitialising, copy the control's value into
' ControlContext through a Utils update helper, call Validate, and often set
' bReactorConfigChanged. A configuration switch is staged in ControlContext.NewConfiguration,
' checked, optionally confirmed by the user, executed, and then NewConfiguration is cleared. Key
' components move between paired list boxes in a standalone set and an APlus set, and both sets
' report the moved items through AddKeyComps and RemoveKeyComps.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System.Windows.Forms

Partial Friend Class ctlSetup
    Inherits ctlABSForm


    ''' <summary>
    ''' Raised for both the button being unchecked and the one being checked, so the work below is
    ''' gated on rb.Checked. The assignment of sender to a RadioButton relies on Option Strict Off
    ''' for its implicit conversion.
    ''' </summary>
    Private Sub rb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBatchDistillationColumn.CheckedChanged, rbTankOverheadCondenser.CheckedChanged, rbTank.CheckedChanged
        If isInitialising Then Exit Sub

        ' When any other tree node is selected the whole handler does nothing, including the
        ' enable and reset steps further down.
        If BSTop.tvwNodeTree.SelectedNode.Text <> "Configuration" Then Exit Sub


        Dim rb As RadioButton = sender

        'check if user wants to proceed with change
        If rb.Checked Then
            ' A non-empty NewConfiguration means a switch is already in progress, so any nested
            ' CheckedChanged raised before it is cleared at the end of this block skips the switch
            ' logic.
            If ControlContext.NewConfiguration.value.ToString.Trim = String.Empty Then
                ' The button's Tag carries the requested configuration. It must be stored before
                ' ValidateConfigSwitch runs, because the outcome is then read from ConfigSwitchOK
                ' and ConfigSwitchMsg.
                ControlContext.NewConfiguration.value = rb.Tag
                ControlContext.ValidateConfigSwitch()
                If ControlContext.ConfigSwitchOK.value Then
                    'continue switch
                    ControlContext.ExecuteConfigSwitch()
                    ' Outside standalone mode the change is pushed out. First Configuration is
                    ' reported, then ReInit is set to True before it is reported and raised as a
                    ' parameter change.
                    If Not Utilities.IsStandAlone Then
                        Utils.ACMValueChanged("Configuration")
                        ControlContext.ReInit.value = True
                        BSTop.ACMValueChanged("ReInit")
                        ControlContext.RaiseParameterChanged("ReInit")
                    End If
                Else
                    ' The switch was not judged OK, so ConfigSwitchMsg is shown with Yes/No
                    ' buttons and the switch goes ahead only on Yes.
                    Dim result As Integer = MsgBox(ControlContext.ConfigSwitchMsg.value & vbCrLf & "Do you wish to continue?", vbYesNo, My.Resources.ProductName)
                    If result = vbYes Then
                        ControlContext.ExecuteConfigSwitch()
                        If Not Utilities.IsStandAlone Then
                            Utils.ACMValueChanged("Configuration")
                            ControlContext.ReInit.value = True
                            BSTop.ACMValueChanged("ReInit")
                            ControlContext.RaiseParameterChanged("ReInit")
                        End If
                    Else
                        ' When the user declines, ExecuteConfigSwitch is not called and the
                        ' configuration radio group is reinitialised through
                        ' Utils.InitialiseRadio.
                        Utils.InitialiseRadio(grpConfiguration, "", Nothing)
                    End If
                End If
                ' Cleared after every outcome (OK, Yes or No) so the next user click can start a
                ' fresh switch.
                ControlContext.NewConfiguration.value = String.Empty
            End If
        End If

        ' Runs for every newly checked button, even a nested event that skipped the switch block.
        ' The order is: inter-phase transfer, reset of the model-detail radios, valid phases, then
        ' configuration enabling.
        If rb.Checked Then
            EnableInterPhaseMassTransfer()

            Utils.InitialiseRadio(grpModelDetail, "", Nothing)
            InitialiseValidPhases()

            EnableConfiguration()

            ' Tests the stored Configuration value rather than rb. After a declined switch it
            ' therefore reflects the configuration still in force, and only the exact text "Batch
            ' distillation column" enables reactions.
            If ControlContext.Configuration.value = "Batch distillation column" Then
                EnableReactions(True)
            Else
                EnableReactions(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the reactions flag, the stored reaction model and the Reactions tab in step with the
    ''' checkbox.
    ''' </summary>
    Private Sub chkReactions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReactions.CheckedChanged

        If isInitialising Then Exit Sub
        ' The checkbox state is written first, so the steps below act on an already-updated flag.
        Utils.BooleanUpdate(chkReactions, False)

        If (chkReactions.Checked = False) Then
            ' An existing reaction model is erased only when one is set, and the stages are then
            ' refreshed through UpdateStageReactionModel.
            If Not ControlContext.ReactionModel.value.ToString.Trim = String.Empty Then
                'erase stuff
                ControlContext.ReactionModel.value = ""
                ControlContext.UpdateStageReactionModel()
            End If
        End If

        If (chkReactions.Checked = True) Then
            EnableReactionsTab(True)
            Validate()
        Else
            ' The BatchSep library script DeleteRxnModelReference runs on every uncheck, even when
            ' the reaction model was already empty.
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "DeleteRxnModelReference")
            EnableReactionsTab(False)
        End If

    End Sub

    ''' <summary>
    ''' Hooked to Click rather than CheckedChanged, so setting Checked from code does not run it.
    ''' </summary>
    Private Sub rbSimulationOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSimulateExperiment.Click, rbExecuteOperatingSteps.Click

        If isInitialising Then Exit Sub
        ' The group's selection is written before HandleSimulationOptionsChange, so that method
        ' sees the new option.
        Utils.StringUpdate(grpSimOption, "", False, False)
        HandleSimulationOptionsChange()
        Validate()

    End Sub

    ''' <summary>
    ''' Writes the chosen experiment and revalidates; it is ignored during initialisation.
    ''' </summary>
    Private Sub cmbSimulateExperiment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSimulateExperiment.SelectedIndexChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(cmbSimulateExperiment, "", False, False)
        Validate()
    End Sub

    ''' <summary>
    ''' Enter commits the stage count at once. Setting Handled stops further default processing of
    ''' the key. This handler has no isInitialising check.
    ''' </summary>
    Private Sub nudNumberOfStages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudNumberOfStages.KeyPress
        Dim nud As NumericUpDown = sender

        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(nud, "", False, False) 'will update the ACM parameter with the number entered in the NumericUpDown
            Validate()

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Skips the update when the mouse pointer is still over the control. In that case the
    ''' Validated handler below remains the path that commits the value.
    ''' </summary>
    Private Sub nudNumberOfStages_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumberOfStages.Leave
        Dim nud As NumericUpDown = sender

        ' The pointer is converted to the control's client coordinates, while the upper limits
        ' come from Bounds. For example, with X=10, Y=20, Width=50 and Height=20 the limits are 60
        ' and 40, so a client point (30,10) counts as inside and returns.
        Dim p As Point = Control.MousePosition
        p = nud.PointToClient(p)
        Dim r As Rectangle = nud.Bounds
        Dim bound1 As Integer = 0
        Dim bound2 As Integer = 0
        Dim bound3 As Integer = CInt(r.X + r.Width)
        Dim bound4 As Integer = CInt(r.Y + r.Height)

        ' The bounds are computed before this check, but nothing is written while initialising.
        If isInitialising Then Exit Sub
        If (p.X > bound1 And p.X < bound3 And p.Y > bound2 And p.Y < bound4) Then
            Exit Sub
        End If

        Utils.NumberUpdate(nud, "", False, False) 'will update the ACM parameter with the number entered in the NumericUpDown
        Validate()

    End Sub

    ''' <summary>
    ''' Runs after focus leaves and validation succeeds, so a value already committed by Leave or
    ''' Enter is written and validated again here.
    ''' </summary>
    Private Sub nudNumberOfStages_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumberOfStages.Validated
        Dim nud As NumericUpDown = sender

        If isInitialising Then Exit Sub

        Utils.NumberUpdate(nud, "", False, False)
        Validate()

    End Sub

    ''' <summary>
    ''' Only the newly checked model-detail button acts; the unchecking event returns at once.
    ''' </summary>
    Private Sub rbShortcut_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDetailed.CheckedChanged, rbShortcut.CheckedChanged
        If isInitialising Then Exit Sub

        Dim rb As RadioButton = sender

        If Not rb.Checked Then
            Exit Sub
        End If

        'handle change
        Utils.StringUpdate(grpModelDetail, "", False, False)
        ' Configuration enabling is recomputed after the group value is stored, because it depends
        ' on the chosen model detail.
        EnableConfiguration()
        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' NumberUpdate runs before the isInitialising check, so the value is written even during
    ''' initialisation and only Validate is skipped.
    ''' </summary>
    Private Sub txtReactorVolume_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReactorVolume.Leave
        Utils.NumberUpdate(sender)
        If isInitialising Then Exit Sub
        Validate()
    End Sub

    Private Sub txtReactorVolume_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReactorVolume.KeyPress
        ' Enter commits the volume the same way Leave does. Handled suppresses further default
        ' handling of the key.
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' UnitsUpdate is given both the unit combo and the paired text box, so the unit change is
    ''' applied against the volume field.
    ''' </summary>
    Private Sub cmbReactorVolumeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReactorVolumeUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(CType(sender, ComboBox), txtReactorVolume, "", False)
        Validate()
    End Sub

    ''' <summary>
    ''' Both buttons raise this for check and uncheck. Only a checked button stores the group value,
    ''' and only outside initialisation.
    ''' </summary>
    Private Sub rbThermalSpecifications_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSpecifyTemperature.CheckedChanged, rbSpecifyDuty.CheckedChanged

        If CType(sender, RadioButton).Checked And (Not isInitialising) Then
            Utils.StringUpdate(grpShortcutSpecifications, "", False, False)
        End If

        ' Runs even during initialisation so the duty and temperature inputs match whichever
        ' button is checked. If neither is checked the enabled state is left unchanged.
        If rbSpecifyDuty.Checked Then
            EnableSpecifyDuty(True)
            EnableSpecifyTemperature(False)

        ElseIf rbSpecifyTemperature.Checked Then
            EnableSpecifyDuty(False)
            EnableSpecifyTemperature(True)
        End If

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Like the volume field, the duty value is written even while initialising; only validation
    ''' waits.
    ''' </summary>
    Private Sub txtSpecifyDuty_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecifyDuty.Leave
        Utils.NumberUpdate(sender)
        If isInitialising Then Exit Sub
        Validate()
    End Sub

    ''' <summary>
    ''' Enter commits the duty and marks the key handled.
    ''' </summary>
    Private Sub txtSpecifyDuty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSpecifyDuty.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the new duty unit against txtSpecifyDuty and revalidates.
    ''' </summary>
    Private Sub cmbSpecifyDutyUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSpecifyDutyUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(CType(sender, ComboBox), txtSpecifyDuty, "", False)
        Validate()
    End Sub

    ''' <summary>
    ''' The temperature value is written before the initialisation check, as with the other numeric
    ''' fields.
    ''' </summary>
    Private Sub txtSpecifyTemperature_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecifyTemperature.Leave
        Utils.NumberUpdate(sender)
        If isInitialising Then Exit Sub
        Validate()
    End Sub

    ''' <summary>
    ''' Enter commits the temperature and marks the key handled.
    ''' </summary>
    Private Sub txtSpecifyTemperature_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSpecifyTemperature.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the new temperature unit against txtSpecifyTemperature and revalidates.
    ''' </summary>
    Private Sub cmbSpecifyTemperatureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSpecifyTemperatureUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(CType(sender, ComboBox), txtSpecifyTemperature, "", False)
        Validate()
    End Sub

    ''' <summary>
    ''' Phase choice drives the water component, the Components tab and several dependent settings.
    ''' </summary>
    Private Sub cmbValidPhases_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValidPhases1.SelectedValueChanged
        Dim cmb As ComboBox = sender
        Select Case CStr(cmb.SelectedItem)
            ' For free-water options, the first component named exactly "WATER" or "H2O" becomes
            ' WaterID. With components N2, H2O, WATER the result is "H2O". If neither name is
            ' present, WaterID is left as it was.
            Case mVAPORLIQUIDFREEWATER, mVAPORLIQUIDFREEWATERCONDENSER
                For Each strComp As String In ControlContext.componentlist.components
                    If strComp = "WATER" Or strComp = "H2O" Then
                        ControlContext.Global.WaterID.value = strComp
                        Exit For
                    End If
                Next
        End Select

        ' The phase choice is stored before the enable calls below, so they read the new value.
        If Not isInitialising Then Utils.StringUpdate(cmb, "", False, False)

        'enable/disable components tab

        If cmb.SelectedItem = mVAPORLIQUIDLIQUID Or cmb.SelectedItem = mVAPORLIQUIDLIQUIDCONDENSER Then
            ' Vapor-liquid-liquid options enable component selection. Standalone mode uses the
            ' plain list set and any other mode uses the APlus set; every other phase option
            ' disables whichever set applies.
            If (Utilities.IsStandAlone) Then
                EnableComponents(True)
            Else
                EnableComponentsAPlus(True)
            End If

        Else
            If (Utilities.IsStandAlone) Then
                EnableComponents(False)
            Else
                EnableComponentsAPlus(False)
            End If
        End If

        ' Configuration, inter-phase transfer and phase-equilibrium handling are all re-evaluated
        ' because each depends on the valid phases.
        EnableConfiguration()
        EnableInterPhaseMassTransfer()
        HandleAssumePhaseEquilibriumChange()

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected items from all components to key components, then reports them through
    ''' AddKeyComps.
    ''' </summary>
    Private Sub btnAdd1Component_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd1Component.Click

        Dim SelObjColl As ListBox.SelectedObjectCollection = lstAllComponents.SelectedItems
        Dim KeyComp As String
        Dim KeyComps As New Collection

        ' With nothing selected, neither the lists nor the key components change.
        If SelObjColl.Count = 0 Then
            Exit Sub
        End If

        'IMPORTANT: grab all the objects first, ie foreach or collection.copyto array
        'Otherwise: you will manipulate the collection and result in an internal error or some other wacky behaviour!
        While SelObjColl.Count > 0

            ' Removing an item from the source list also drops it from SelectedItems. Item(0) is
            ' therefore always the next unmoved selection, and the loop ends once the selection is
            ' empty.
            KeyComp = SelObjColl.Item(0)
            lstKeyComponents.Items.Add(KeyComp)


            lstAllComponents.Items.Remove(KeyComp)
            KeyComps.Add(KeyComp)

        End While

        ' The add buttons are disabled once every component has been moved, while remove is
        ' enabled because at least one key component now exists.
        If lstAllComponents.Items.Count = 0 Then
            EnableAddButtons(False)
        Else
            EnableAddButtons(True)
        End If
        EnableRemoveButtons(True)
        ' AddKeyComps receives exactly the items moved in this click, in selection order.
        AddKeyComps(KeyComps)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Same move as the standalone add, using the APlus pair of lists and button helpers.
    ''' </summary>
    Private Sub btnAdd1ComponentAPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd1ComponentAPlus.Click

        Dim SelObjColl As ListBox.SelectedObjectCollection = lstAllComponentsAPlus.SelectedItems
        Dim KeyComp As String
        Dim KeyComps As New Collection

        If SelObjColl.Count = 0 Then
            Exit Sub
        End If

        'IMPORTANT: grab all the objects first, ie foreach or collection.copyto array
        'Otherwise: you will manipulate the collection and result in an internal error or some other wacky behaviour!
        While SelObjColl.Count > 0

            ' Each removal shrinks SelectedItems, so index 0 walks through the whole selection.
            KeyComp = SelObjColl.Item(0)
            lstKeyComponentsAPlus.Items.Add(KeyComp)
            lstAllComponentsAPlus.Items.Remove(KeyComp)

            KeyComps.Add(KeyComp)

        End While


        If lstAllComponentsAPlus.Items.Count = 0 Then
            EnableAddButtonsAPlus(False)
        Else
            EnableAddButtonsAPlus(True)
        End If
        EnableRemoveButtonsAPlus(True)
        ' Both list sets report through the same AddKeyComps.
        AddKeyComps(KeyComps)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Reverse move: the selected key components go back to the full list and are reported through
    ''' RemoveKeyComps.
    ''' </summary>
    Private Sub btnRemove1Component_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove1Component.Click

        Dim SelObjColl As ListBox.SelectedObjectCollection = lstKeyComponents.SelectedItems
        Dim KeyComponent As String
        Dim KeyComponents As New Collection

        If SelObjColl.Count = 0 Then
            Exit Sub
        End If

        'IMPORTANT: grab all the objects first, ie foreach or collection.copyto array
        'Otherwise: you will manipulate the collection and result in an internal error or some other wacky behaviour!
        While SelObjColl.Count > 0

            ' As in the add handlers, Remove shrinks SelectedItems, so index 0 is always the next
            ' item.
            KeyComponent = SelObjColl.Item(0)
            lstAllComponents.Items.Add(KeyComponent)
            lstKeyComponents.Items.Remove(KeyComponent)

            KeyComponents.Add(KeyComponent)

        End While

        ' Remove is disabled once no key components remain, while add is always enabled because
        ' something was just returned.
        If lstKeyComponents.Items.Count = 0 Then
            EnableRemoveButtons(False)
        Else
            EnableRemoveButtons(True)
        End If
        EnableAddButtons(True)
        RemoveKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' APlus mirror of the single remove, feeding the same RemoveKeyComps.
    ''' </summary>
    Private Sub btnRemove1ComponentAPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove1ComponentAPlus.Click

        Dim SelObjColl As ListBox.SelectedObjectCollection = lstKeyComponentsAPlus.SelectedItems
        Dim KeyComponent As String
        Dim KeyComponents As New Collection

        If SelObjColl.Count = 0 Then
            Exit Sub
        End If

        'IMPORTANT: grab all the objects first, ie foreach or collection.copyto array
        'Otherwise: you will manipulate the collection and result in an internal error or some other wacky behaviour!
        While SelObjColl.Count > 0

            ' Each removal from the APlus key list shrinks the selection, so the loop always takes
            ' index 0.
            KeyComponent = SelObjColl.Item(0)
            lstAllComponentsAPlus.Items.Add(KeyComponent)
            lstKeyComponentsAPlus.Items.Remove(KeyComponent)

            KeyComponents.Add(KeyComponent)

        End While

        If lstKeyComponentsAPlus.Items.Count = 0 Then
            EnableRemoveButtonsAPlus(False)
        Else
            EnableRemoveButtonsAPlus(True)
        End If
        EnableAddButtonsAPlus(True)
        RemoveKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Moves every remaining component into the key list. Enumeration only reads
    ''' lstAllComponents.Items, and the list is cleared after the loop.
    ''' </summary>
    Private Sub btnAddNComponents_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim KeyComponent As String
        Dim KeyComponents As New Collection

        For Each KeyComponent In lstAllComponents.Items
            lstKeyComponents.Items.Add(KeyComponent)
            KeyComponents.Add(KeyComponent)
        Next

        lstAllComponents.Items.Clear()

        EnableAddButtons(False)
        EnableRemoveButtons(True)
        ' Even an empty source list still calls AddKeyComps, with an empty collection.
        AddKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' APlus version of add-all: copies every item across, then clears the source list.
    ''' </summary>
    Private Sub btnAddNComponentsAPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNComponentsAPlus.Click

        Dim KeyComponent As String
        Dim KeyComponents As New Collection

        For Each KeyComponent In lstAllComponentsAPlus.Items
            lstKeyComponentsAPlus.Items.Add(KeyComponent)
            KeyComponents.Add(KeyComponent)
        Next

        lstAllComponentsAPlus.Items.Clear()

        EnableAddButtonsAPlus(False)
        EnableRemoveButtonsAPlus(True)
        AddKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Returns every key component to the full list, clears the key list and disables remove.
    ''' </summary>
    Private Sub btnRemoveNComponents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveNComponents.Click

        Dim KeyComponent As String
        Dim KeyComponents As New Collection

        For Each KeyComponent In lstKeyComponents.Items
            lstAllComponents.Items.Add(KeyComponent)
            KeyComponents.Add(KeyComponent)
        Next

        lstKeyComponents.Items.Clear()

        EnableAddButtons(True)
        EnableRemoveButtons(False)
        ' RemoveKeyComps receives all former key components; this can be an empty collection.
        RemoveKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' APlus version of remove-all, using the same pattern and RemoveKeyComps.
    ''' </summary>
    Private Sub btnRemoveNComponentsAPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveNComponentsAPlus.Click

        Dim KeyComponent As String
        Dim KeyComponents As New Collection

        For Each KeyComponent In lstKeyComponentsAPlus.Items
            lstAllComponentsAPlus.Items.Add(KeyComponent)
            KeyComponents.Add(KeyComponent)
        Next

        lstKeyComponentsAPlus.Items.Clear()

        EnableAddButtonsAPlus(True)
        EnableRemoveButtonsAPlus(False)
        RemoveKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking the full list adds its selected items as key components, the same as the
    ''' single-add button.
    ''' </summary>
    Private Sub lstAllComponents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllComponents.DoubleClick

        Dim SelObjColl As ListBox.SelectedObjectCollection = CType(sender, ListBox).SelectedItems
        Dim KeyComponent As String
        Dim KeyComponents As New Collection
        Dim i As Integer

        If SelObjColl.Count = 0 Then
            Exit Sub
        End If

        ' The selection is copied into a Collection first, so the moves below never change the
        ' collection being indexed.
        For i = 0 To SelObjColl.Count - 1
            KeyComponent = SelObjColl.Item(i)
            KeyComponents.Add(KeyComponent)
        Next

        ' Iterates the copy; removing from lstAllComponents here cannot disturb the loop.
        For Each KeyComponent In KeyComponents
            lstKeyComponents.Items.Add(KeyComponent)
            lstAllComponents.Items.Remove(KeyComponent)
        Next

        If lstAllComponents.Items.Count = 0 Then
            EnableAddButtons(False)
        Else
            EnableAddButtons(True)
        End If
        EnableRemoveButtons(True)
        AddKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

    ''' <summary>
    ''' APlus double-click: copies the selection first, then moves the items and reports them
    ''' through AddKeyComps.
    ''' </summary>
    Private Sub lstAllComponentsAplus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllComponentsAPlus.DoubleClick
        Dim SelObjColl As ListBox.SelectedObjectCollection = CType(sender, ListBox).SelectedItems
        Dim KeyComponent As String
        Dim KeyComponents As New Collection
        Dim i As Integer

        If SelObjColl.Count = 0 Then
            Exit Sub
        End If

        For i = 0 To SelObjColl.Count - 1
            KeyComponent = SelObjColl.Item(i)
            KeyComponents.Add(KeyComponent)
        Next

        ' Moves are driven by the copied Collection, not the live SelectedItems.
        For Each KeyComponent In KeyComponents
            lstKeyComponentsAPlus.Items.Add(KeyComponent)
            lstAllComponentsAPlus.Items.Remove(KeyComponent)
        Next

        If lstAllComponentsAPlus.Items.Count = 0 Then
            EnableAddButtonsAPlus(False)
        Else
            EnableAddButtonsAPlus(True)
        End If
        EnableRemoveButtonsAPlus(True)
        ' The shared AddKeyComps call is made only after both APlus lists are updated.
        AddKeyComps(KeyComponents)

        If Not isInitialising Then
            Validate()
            bReactorConfigChanged = True
        End If

    End Sub

End Class
