Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

#Region " End condition fields "

    ' The end condition fields live under OpStep("name"). Edits are step edits (isOpStep), so
    ' ReInit is left alone in stand-alone mode. While the page loads, InitialiseFields sets up
    ' the dependent fields itself, so the change handlers do nothing then.

    Private ReadOnly Property StepRoute() As String
        Get
            Return ACMAttribute & "(" & DQ & Index & DQ & ")"
        End Get
    End Property

    ''' <summary>
    ''' Elapsed time or a trigger: the duration or the trigger group is enabled to match.
    ''' </summary>
    Private Sub cmbEndCondition_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndCondition.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), StepRoute, True)
        SetLocationOptions()
        SetTriggerOptions()
        Validate()
    End Sub

    ''' <summary>
    ''' The trigger location decides whether a stage, receiver or side draw is asked for.
    ''' </summary>
    Private Sub cmbLocation_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), StepRoute, True)
        SetLocationOptions()
        Validate()
    End Sub

    ''' <summary>
    ''' The trigger variable decides which threshold the value and its units stand for.
    ''' </summary>
    Private Sub cmbVariable_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVariable.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), StepRoute, True)
        SetTriggerOptions()
        Validate()
    End Sub

    Private Sub cmbTrigger_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbComponent.SelectedValueChanged, _
            cmbCondition.SelectedValueChanged, cmbSideDraw.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.StringUpdate(CType(sender, ComboBox), StepRoute, True)
        Validate()
    End Sub

    ''' <summary>
    ''' The component is checked only while it is enabled, so its check follows the switch.
    ''' </summary>
    Private Sub cmbComponent_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbComponent.EnabledChanged
        If Not isInitialising Then Validate()
    End Sub

    ''' <summary>
    ''' Side draws can be added or renamed elsewhere, so the list is reloaded when it is shown.
    ''' </summary>
    Private Sub cmbSideDraw_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSideDraw.VisibleChanged
        If Not cmbSideDraw.Visible OrElse ControlContext Is Nothing Then Exit Sub
        Dim wasInitialising As Boolean = isInitialising
        isInitialising = True
        Utils.InitialiseCombo(cmbSideDraw, StepRoute, Nothing)
        isInitialising = wasInitialising
    End Sub

    Private Sub nudTrigger_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudStage.ValueChanged, nudReceiver.ValueChanged
        If isInitialising Then Exit Sub
        Utils.NumberUpdate(CType(sender, NumericUpDown), StepRoute, True)
        Validate()
    End Sub

    Private Sub nudTrigger_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudStage.KeyPress, nudReceiver.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(CType(sender, NumericUpDown), StepRoute, True)
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtEndField_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDuration.Leave, txtMaxDuration.Leave, txtValue.Leave
        BSTop.ClearHelp()
        ' The trigger value has no variable while no trigger variable is chosen.
        If CStr(CType(sender, TextBox).Tag) = "" Then Exit Sub
        Utils.NumberUpdate(CType(sender, TextBox), StepRoute, True)
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtEndField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDuration.KeyPress, txtMaxDuration.KeyPress, txtValue.KeyPress
        If e.KeyChar = vbCr Then
            If CStr(CType(sender, TextBox).Tag) <> "" Then
                Utils.NumberUpdate(CType(sender, TextBox), StepRoute, True)
                If Not isInitialising Then Validate()
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub cmbDurationUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDurationUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(CType(sender, ComboBox), txtDuration, StepRoute, False)
    End Sub

    Private Sub cmbMaxDurationUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaxDurationUOM.SelectedValueChanged
        If isInitialising Then Exit Sub
        Utils.UnitsUpdate(CType(sender, ComboBox), txtMaxDuration, StepRoute, False)
    End Sub

    Private Sub cmbValueUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValueUOM.SelectedValueChanged
        If isInitialising OrElse CStr(txtValue.Tag) = "" Then Exit Sub
        Utils.UnitsUpdate(CType(sender, ComboBox), txtValue, StepRoute, False)
    End Sub

    ' Entering a field shows its description; leaving clears it.
    Private Sub EndField_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndCondition.Enter, cmbLocation.Enter, _
            cmbVariable.Enter, cmbComponent.Enter, cmbCondition.Enter, cmbSideDraw.Enter, nudStage.Enter, nudReceiver.Enter, _
            txtDuration.Enter, txtMaxDuration.Enter, txtValue.Enter
        If CStr(CType(sender, Control).Tag) <> "" Then BSTop.ShowDescription(CType(sender, Control), StepRoute)
    End Sub

    Private Sub EndField_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndCondition.Leave, cmbLocation.Leave, _
            cmbVariable.Leave, cmbComponent.Leave, cmbCondition.Leave, cmbSideDraw.Leave, nudStage.Leave, nudReceiver.Leave
        BSTop.ClearHelp()
    End Sub

#End Region

#Region " Changed parameters grid "

    ''' <summary>
    ''' Moving to another row loads its location, dependency and variable into the header combos;
    ''' the new-row line leaves only the location open. On the value cell of a mode, dump or
    ''' receiver change, the matching picker is shown over the cell.
    ''' </summary>
    Private Sub grdParms_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdParms.CurrentCellChanged
        If isInitialising Then Exit Sub
        ModeCombo.Visible = False
        DumpModeCombo.Visible = False
        Nud.Visible = False
        HTModeCombo.Visible = False

        Dim cell As DataGridCell = grdParms.CurrentCell
        If cell.RowNumber > DataTable.Rows.Count - 1 Then
            ' The new-row line: a location picked now starts a new change (cmbLoc_SelectedValueChanged).
            mRow = -1
            isNavigating = True
            cmbLoc.SelectedIndex = -1
            isNavigating = False
            cmbLoc.Enabled = True
            cmbDepends.Enabled = False
            cmbVar.Enabled = False
            Exit Sub
        End If
        mRow = cell.RowNumber
        InitialiseCombos()

        ' Column 1 of the style is the new value.
        If cell.ColumnNumber <> 1 Then Exit Sub
        Dim row As DataRow = DataTable.Rows(mRow)
        Dim val As String = CStr(row("Value"))
        Select Case CStr(row("ValueTag"))
            Case "NewMode"
                DisplayModeCombo(val)
            Case "NewHTMode"
                DisplayHTModeCombo(val)
            Case "NewDumptoReceiver"
                DisplayDumpModeCombo(val)
            Case "NewLiquidRec", "NewLiquid1Rec", "NewLiquid2Rec", "NewVaporRec", _
                 "NewRefDumpLRec", "NewRefDumpL1Rec", "NewRefDumpL2Rec"
                DisplayNud(val)
        End Select
    End Sub

    ''' <summary>
    ''' The header combos can be used only while the grid can.
    ''' </summary>
    Private Sub grdParms_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdParms.EnabledChanged
        If isInitialising Then Exit Sub
        cmbLoc.Enabled = grdParms.Enabled AndAlso DataTable.Rows.Count > 0
        If Not grdParms.Enabled Then
            cmbDepends.Enabled = False
            cmbVar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The view does not allow deletes, so Delete removes the current change here;
    ''' mDataTable_RowDeleting takes it out of the step's Vars set.
    ''' </summary>
    Private Sub grdParms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdParms.KeyDown
        If e.KeyCode <> Keys.Delete OrElse mRow < 0 OrElse mRow > DataTable.Rows.Count - 1 Then Exit Sub
        ModeCombo.Visible = False
        DumpModeCombo.Visible = False
        Nud.Visible = False
        HTModeCombo.Visible = False
        DataTable.Rows(mRow).Delete()
        DataTable.AcceptChanges()
        Utils.FlagOpStepsDirty()
        If mRow > DataTable.Rows.Count - 1 Then mRow = DataTable.Rows.Count - 1
        InitialiseCombos()
        Utils.ResizeGrid(grdParms)
        Validate()
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A click on a row header makes that row current, so its change is loaded as for a cell.
    ''' </summary>
    Private Sub grdParms_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdParms.MouseDown
        Dim hit As DataGrid.HitTestInfo = grdParms.HitTest(e.X, e.Y)
        If hit.Type = DataGrid.HitTestType.RowHeader AndAlso hit.Row >= 0 Then
            grdParms.CurrentCell = New DataGridCell(hit.Row, 0)
        End If
    End Sub

    Private Sub grdParms_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdParms.Validated
        If Not isInitialising Then Validate()
    End Sub

#End Region

End Class
