' Event handlers for the profile results tabs. Each basis combo, Current/Operating step radio
' button and op-step combo writes its choice into ControlContext, then rebuilds the affected table
' and refills its values, in that order. The per-tab unit combos work as a pair of steps.
' UpdateComboUnits fills the combo for the focused grid column and stores that column's variable
' path in its Tag. ChangeUnits then applies the picked unit to that path for every stage. The
' isNavigating flag makes the handlers ignore selections that the code sets itself.
Partial Friend Class ctlProfileResults
    Inherits ctlABSForm

    ''' <summary>
    ''' One entry per result column, held in the tab's list. VarPath is later passed to
    ''' String.Format with a stage number, so it carries the placeholder for the stage index.
    ''' UOMPath is resolved to read the allowed and current units.
    ''' </summary>
    Private Structure displayInfo
        Dim DisplayName As String
        Dim VarPath As String
        Dim UOMPath As String
        Dim ACMObject As Object
    End Structure

    ''' <summary>
    ''' Picks the unit combo, grid and column list from the text of the selected tab. On
    ''' Composition, or on any tab name not listed, activeCombo stays Nothing and the method does
    ''' nothing. Otherwise it refills the combo with the units allowed for the focused column and
    ''' preselects the unit now in use. It then sizes the combo and leaves the column's VarPath in
    ''' Tag for ChangeUnits.
    ''' </summary>
    Private Sub UpdateComboUnits()
        'For TPFQ tab select correct combo
        Dim activeCombo As ComboBox
        Dim activeGrid As ResultsGrid
        Dim activeList As ArrayList
        Select Case tabProfileResults.SelectedTab.Text
            Case "TPFQ" : activeCombo = tpfqUnits : activeGrid = grdTPFQ : activeList = listTPFQ
            Case "Composition"
            Case "Holdup" : activeCombo = holdupUnits : activeGrid = grdHoldup : activeList = listHoldup
            Case "Reactions" : activeCombo = reactionUnits : activeGrid = grdReactions : activeList = listReaction
            Case "Properties" : activeCombo = propertiesUnits : activeGrid = grdProperties : activeList = listProperties
        End Select
        Dim unit As String
        Dim variableUnitsInfo As Object
        Dim unitfrom As String

        'Populate units combo for Results Profile tab (depends on tab in which double-click is done)
        'Fill combo depending on field
        If activeCombo IsNot Nothing Then
            If activeCombo.Items.Count <> 0 Then
                activeCombo.Items.Clear()
            End If

            ' The list is offset by one from the grid columns: focused grid column 3 reads list
            ' item 2.
            Dim Var As displayInfo = CType(activeList.Item(activeGrid.FocusCell.Column - 1), displayInfo)

            ' ValidValues("units") is enumerated with For Each, so each item is added as one unit
            ' string.
            variableUnitsInfo = ControlContext.Resolve(Var.UOMPath).ValidValues("units")
            unitfrom = ControlContext.Resolve(Var.UOMPath).Units("CurrentUnits") 'extra references to resolve errors with lists; for some reason Resolve does not like the full path
            For Each unit In variableUnitsInfo
                'variableUnitsInfo doesn't give the number of allowed units for some reason (returns array of strings)
                activeCombo.Items.Add(unit)
            Next
            ' With the flag raised, setting SelectedItem does not reach ChangeUnits. Without it,
            ' merely opening the combo would write the units back and hide the combo.
            isNavigating = True
            activeCombo.SelectedItem = unitfrom
            isNavigating = False
            ' The combo is at least as wide as the column. For example, content needing 120 px
            ' over an 80 px column gives a 120 px combo; content needing 50 px gives 80 px.
            activeCombo.Width = Math.Max(Utilities.MaxUnitsComboContentWidth(activeCombo, activeGrid), (activeGrid.Columns(activeGrid.FocusCell.Column).Width))
            ' A non-empty Tag marks a pending unit change that ChangeUnits will act on.
            activeCombo.Tag = Var.VarPath
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs refreshes the results, except while the code itself is changing the
    ''' selection.
    ''' </summary>
    Private Sub tabProfileResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabProfileResults.SelectedIndexChanged
        If isNavigating Then Exit Sub
        UpdateResults()
    End Sub
    Private Sub cboCompView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompView.SelectedIndexChanged
        If isNavigating Then Exit Sub

        ' The table layout is rebuilt before the values are written into it.
        UpdateCompositionTable()
        UpdateCompositions()
    End Sub
    Private Sub cboCompBasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCompBasis.SelectedIndexChanged
        If isNavigating Then Exit Sub
        ' The basis is shared by all tabs, so it is pushed to ResultsBasis and the other basis
        ' combos before this tab redraws.
        UpdateComboBasis(cboCompBasis)
        UpdateCompositionTable()
        UpdateCompositions()
    End Sub
    Private Sub cboHoldupBasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHoldupBasis.SelectedIndexChanged
        If isNavigating Then Exit Sub
        ' Volume is a holdup-only basis. It is neither stored in ResultsBasis nor mirrored to the
        ' other combos, but the holdup table is still rebuilt with it.
        If Not Object.Equals(cboHoldupBasis.SelectedItem, "Volume") Then
            UpdateComboBasis(cboHoldupBasis)
        End If
        UpdateHoldupTable()
        UpdateHoldups()
    End Sub
    Private Sub cboTPFQBasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTPFQBasis.SelectedIndexChanged
        If isNavigating Then Exit Sub
        UpdateComboBasis(cboTPFQBasis)
        UpdateTPFQTable()
        UpdateTPFQ()
    End Sub
    Private Sub cboTPFQOpStep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTPFQOpStep.SelectedIndexChanged
        If isNavigating Then Exit Sub
        ' SelectedOpStep is one shared value, so the op step picked here also applies to the other
        ' tabs' views.
        ControlContext.SelectedOpStep.Value = cboTPFQOpStep.SelectedItem
        UpdateTPFQTable()
        UpdateTPFQ()
    End Sub
    Private Sub grdHoldup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdHoldup.Click
        CancelUnitsCombo(sender, holdupUnits)
    End Sub
    Private Sub holdupUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles holdupUnits.SelectedValueChanged
        ChangeUnits(holdupUnits)
    End Sub
    Private Sub grdProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdProperties.Click
        CancelUnitsCombo(sender, propertiesUnits)
    End Sub
    Private Sub propertiesUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles propertiesUnits.SelectedValueChanged
        ChangeUnits(propertiesUnits)
    End Sub
    Private Sub grdReactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdReactions.Click
        CancelUnitsCombo(sender, reactionUnits)
    End Sub
    Private Sub reactionUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reactionUnits.SelectedValueChanged
        ChangeUnits(reactionUnits)
    End Sub
    Private Sub grdTPFQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTPFQ.Click
        CancelUnitsCombo(sender, tpfqUnits)
    End Sub
    Private Sub tpfqUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpfqUnits.SelectedValueChanged
        ChangeUnits(tpfqUnits)
    End Sub
    ''' <summary>
    ''' Stores the chosen basis once in ResultsBasis, then mirrors the same item into each of the
    ''' other two basis combos. isNavigating is not raised here, so those combos' handlers run and
    ''' rebuild their own tables. Reassigning an item that a combo already shows does not raise the
    ''' event again, which ends the cascade.
    ''' </summary>
    Private Sub UpdateComboBasis(ByVal theCombo As ComboBox)
        'Updates the other combos
        ControlContext.Resolve("ResultsBasis").Value = theCombo.SelectedItem
        If cboCompBasis IsNot theCombo Then
            cboCompBasis.SelectedItem = theCombo.SelectedItem
        End If
        If cboHoldupBasis IsNot theCombo Then
            cboHoldupBasis.SelectedItem = theCombo.SelectedItem
        End If
        If cboTPFQBasis IsNot theCombo Then
            cboTPFQBasis.SelectedItem = theCombo.SelectedItem
        End If
    End Sub
    ''' <summary>
    ''' A click keeps the visible unit combo open only when it lands in row 1 on a column other than
    ''' 0. For example, row 1 column 3 keeps it; row 2 in any column, or row 1 column 0, hides it.
    ''' Clearing Tag stops a later selection from applying units.
    ''' </summary>
    Private Sub CancelUnitsCombo(ByVal sender As Object, ByVal combo As ComboBox)
        'If active units combo box and click outside of box of interest or DVar value then cancel units combo box
        Dim theGrid As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        Try
            If combo.Visible = True Then
                ' And binds tighter than OrElse, so this reads Row <> 1 OrElse (Column = 0 AndAlso
                ' Row = 1).
                If theGrid.MouseCell.Row <> 1 OrElse theGrid.MouseCell.Column = 0 AndAlso theGrid.MouseCell.Row = 1 Then
                    combo.Visible = False
                    combo.Tag = ""
                End If
            End If
        Catch ex As Exception
            combo.Visible = False
            combo.Tag = ""
        End Try
    End Sub
    ''' <summary>
    ''' Applies the selected unit to the stored path for every stage from arrayBase to numberStages.
    ''' For example, with arrayBase 1 and numberStages 3, String.Format fills the placeholder with
    ''' 1, 2 and 3 in turn. A stage whose path fails to resolve is skipped and the rest are still
    ''' updated. Selections made while isNavigating is set are ignored entirely.
    ''' </summary>
    Private Sub ChangeUnits(ByVal combo As ComboBox)
        'Sends changed units to control
        If isNavigating Then Exit Sub
        Dim j As Integer
        If combo.Tag <> "" Then
            For j = arrayBase To numberStages
                Try
                    ControlContext.Resolve(String.Format(combo.Tag, j)).Units = combo.SelectedItem
                Catch ex As Exception
                End Try
            Next
            ' The whole results view is refreshed once after all stages are set. Tag is then
            ' cleared, so a further change needs a new UpdateComboUnits.
            UpdateResults()
            combo.Tag = ""
        End If
        ' The combo is hidden even when no change was pending.
        combo.Visible = False
    End Sub
    ''' <summary>
    ''' Leaving a unit combo only hides it and leaves Tag as it was; units change only through a
    ''' selection.
    ''' </summary>
    Private Sub tpfqUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpfqUnits.Leave
        tpfqUnits.Visible = False
    End Sub
    Private Sub holdupUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles holdupUnits.Leave
        holdupUnits.Visible = False
    End Sub
    Private Sub propertiesUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles propertiesUnits.Leave
        propertiesUnits.Visible = False
    End Sub
    Private Sub reactionUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles reactionUnits.Leave
        reactionUnits.Visible = False
    End Sub

    ''' <summary>
    ''' None of the radio handlers test Checked, so each runs when its button is unchecked as well
    ''' as when it is checked. The Nothing test skips events raised while no context is attached.
    ''' ResultsView is one shared value, so the choice affects every tab. The op-step combo is
    ''' enabled only for the Operating step view.
    ''' </summary>
    Private Sub rbTPFQCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTPFQCurrent.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Current"
        cboTPFQOpStep.Enabled = False
        UpdateTPFQTable()
        UpdateTPFQ()
    End Sub
    Private Sub rbTPFQOp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTPFQOp.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Operating step"
        cboTPFQOpStep.Enabled = True
        UpdateTPFQTable()
        UpdateTPFQ()
    End Sub
    Private Sub rbCompCurrent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCompCurrent.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Current"
        cboCompOpStep.Enabled = False
        UpdateCompositionTable()
        UpdateCompositions()
    End Sub
    Private Sub rbCompOp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCompOp.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Operating step"
        cboCompOpStep.Enabled = True
        UpdateCompositionTable()
        UpdateCompositions()
    End Sub
    ''' <summary>
    ''' Same pattern as the TPFQ op-step combo, with an extra guard for a missing context before the
    ''' shared SelectedOpStep is written.
    ''' </summary>
    Private Sub cboCompOpStep_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCompOpStep.SelectedIndexChanged
        If isNavigating Then Exit Sub
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.SelectedOpStep.Value = cboCompOpStep.SelectedItem
        UpdateCompositionTable()
        UpdateCompositions()
    End Sub
    Private Sub rbHoldupCurrent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHoldupCurrent.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Current"
        cboHoldupOpStep.Enabled = False
        UpdateHoldupTable()
        UpdateHoldups()
    End Sub
    Private Sub rbHoldupOp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHoldupOp.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Operating step"
        cboHoldupOpStep.Enabled = True
        UpdateHoldupTable()
        UpdateHoldups()
    End Sub
    Private Sub cboHoldupOpStep_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHoldupOpStep.SelectedIndexChanged
        If ControlContext Is Nothing OrElse isNavigating Then Exit Sub
        ControlContext.SelectedOpStep.Value = cboHoldupOpStep.SelectedItem
        UpdateHoldupTable()
        UpdateHoldups()
    End Sub
    Private Sub rbPropCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPropCurrent.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Current"
        cboPropOpStep.Enabled = False
        UpdatePropertiesTable()
        UpdateProperties()
    End Sub
    Private Sub rbPropertiesOp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPropOp.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Operating step"
        cboPropOpStep.Enabled = True
        UpdatePropertiesTable()
        UpdateProperties()
    End Sub
    Private Sub cboPropOpStep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPropOpStep.SelectedIndexChanged
        If ControlContext Is Nothing OrElse isNavigating Then Exit Sub
        ControlContext.SelectedOpStep.Value = cboPropOpStep.SelectedItem
        UpdatePropertiesTable()
        UpdateProperties()
    End Sub
    ''' <summary>
    ''' The flooding tab follows the same pattern as the other tabs. It uses its own table builder
    ''' and its own value fill.
    ''' </summary>
    Private Sub rbFloodCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFloodCurrent.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Current"
        cboFloodOpStep.Enabled = False
        UpdateFloodingTable()
        UpdateFlooding()
    End Sub
    Private Sub rbFloodOp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFloodOp.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Operating step"
        cboFloodOpStep.Enabled = True
        UpdateFloodingTable()
        UpdateFlooding()
    End Sub
    Private Sub cboFloodOpStep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloodOpStep.SelectedIndexChanged
        If ControlContext Is Nothing OrElse isNavigating Then Exit Sub
        ControlContext.SelectedOpStep.Value = cboFloodOpStep.SelectedItem
        UpdateFloodingTable()
        UpdateFlooding()
    End Sub
    Private Sub rbReactionsCurrent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbReactionsCurrent.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Current"
        cboReactionsOpStep.Enabled = False
        UpdateReactionsTable()
        UpdateReactions()
    End Sub
    Private Sub rbReactionsOp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbReactionsOp.CheckedChanged
        If ControlContext Is Nothing Then Exit Sub
        ControlContext.ResultsView.value = "Operating step"
        cboReactionsOpStep.Enabled = True
        UpdateReactionsTable()
        UpdateReactions()
    End Sub
    Private Sub cboReactionsOpStep_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReactionsOpStep.SelectedIndexChanged
        If ControlContext Is Nothing OrElse isNavigating Then Exit Sub
        ControlContext.SelectedOpStep.Value = cboReactionsOpStep.SelectedItem
        UpdateReactionsTable()
        UpdateReactions()
    End Sub
    ''' <summary>
    ''' A help request on the tab control opens the HTML help for this control through Utilities.
    ''' </summary>
    Private Sub HH_tabProfileResults(sender As Object, e As HelpEventArgs) Handles tabProfileResults.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tabProfileResults, HelpProviderProfileResults)
    End Sub
End Class
