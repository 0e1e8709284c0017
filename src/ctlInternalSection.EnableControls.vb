' Keeps the internal-section editor's panels and inputs consistent with the chosen section type,
' vendor tray type, bubble-cap specification, pass count and radio-button choices, and writes
' combo selections back to their parameters. EnableControls derives every Visible and Enabled
' state from current control values plus the flooding parameter, so it can be rerun after any
' change. TPSARNumberUpdate resolves the parameter named by a combo's Tag, optionally under a
' route prefix, and copies the selection into it. When it changes a value it sets the shared
' ReInit flag and, outside standalone mode, raises a "ReInit" parameter-changed notification.
Partial Class ctlInternalSection

    Inherits ATNodeControl

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Every state is assigned outright rather than toggled, so calling this repeatedly is harmless
    ''' and the order of earlier calls does not matter.
    ''' </summary>
    Private Sub EnableControls()

        ' Section type strings are matched exactly and case-sensitively; a type matching none of
        ' the listed strings hides all the type-specific frames and panels.
        fraTrays.Visible = cboSectionType.Text.Equals("Tray")

        fraPacking.Visible = cboSectionType.Text.Equals("Packing")

        'Leva U
        grpLevaCoef.Visible = cboSectionType.Text.Equals("Packing")

        pnlVPackSpec.Visible = cboSectionType.Text.Equals("Vendor Packing")

        pnlVTraySpec.Visible = cboSectionType.Text.Equals("Vendor Tray")

        ' Panels are gated by pass count: with 2 passes only panel B opens, C needs more than 2
        ' and D more than 3; panel A has no gate and stays usable.
        lblVTraySpecPanelB.Enabled = (nudVTraySpecPasses.Value > 1)
        ' The label's Enabled value holds the condition and the text box and unit combo copy it,
        ' so the label must be assigned first.
        txtVTraySpecPanelB.Enabled = lblVTraySpecPanelB.Enabled
        cboVTraySpecPanelBUOM.Enabled = lblVTraySpecPanelB.Enabled

        lblVTraySpecPanelC.Enabled = (nudVTraySpecPasses.Value > 2)
        txtVTraySpecPanelC.Enabled = lblVTraySpecPanelC.Enabled
        cboVTraySpecPanelCUOM.Enabled = lblVTraySpecPanelC.Enabled

        lblVTraySpecPanelD.Enabled = (nudVTraySpecPasses.Value > 3)
        txtVTraySpecPanelD.Enabled = lblVTraySpecPanelD.Enabled
        cboVTraySpecPanelDUOM.Enabled = lblVTraySpecPanelD.Enabled

        ' Deck selection applies only to Sieve, Glitsch Ballast and Nutter Float Valve trays.
        lblVTraySpecDeck.Enabled = cboVTraySpecType.Text.Equals("Sieve") Or cboVTraySpecType.Text.Equals("Glitsch Ballast") Or cboVTraySpecType.Text.Equals("Nutter Float Valve")
        cboVTraySpecDeck.Enabled = lblVTraySpecDeck.Enabled

        ' For packings
        '---------------------------------------------------
        txtVPackHETP.Enabled = rbHETP.Checked
        ' HETP and section height each follow their own radio button, so only the chosen way of
        ' sizing the packing can be edited.
        cboVPackHETPUOM.Enabled = rbHETP.Checked
        txtVPackSecHeight.Enabled = rbVPackSecHeight.Checked
        cboVPackSecHeightUOM.Enabled = rbVPackSecHeight.Checked

        pnlVPackDesign.Visible = cboSectionType.Text.Equals("Vendor Packing")

        pnlVTrayDesign.Visible = cboSectionType.Text.Equals("Vendor Tray")

        ' Flood calculation choice is offered only for Bubble Cap, Sieve and Glitsch Ballast
        ' trays.
        lblVTrayFloodCalc.Enabled = cboVTraySpecType.Text.Equals("Bubble Cap") Or cboVTraySpecType.Text.Equals("Sieve") Or cboVTraySpecType.Text.Equals("Glitsch Ballast")
        cboVTrayFloodCalc.Enabled = lblVTrayFloodCalc.Enabled

        fraVTraySieve.Visible = cboVTraySpecType.Text.Equals("Sieve")

        fraVTrayBubble.Visible = cboVTraySpecType.Text.Equals("Bubble Cap")

        ' Cap spacing is disabled only when both cap and row counts are given.
        lblVTrayBubbleSpace.Enabled = Not (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows"))
        txtVTrayBubbleSpace.Enabled = lblVTrayBubbleSpace.Enabled
        cboVTrayBubbleSpaceUOM.Enabled = lblVTrayBubbleSpace.Enabled

        ' Panel A's label copies this value, so it has to be set before that copy.
        lblVTrayBubblePanel.Enabled = Not (cboVTrayBubbleSpec.Text.Equals("None"))

        lblVTrayBubblePanelA.Enabled = lblVTrayBubblePanel.Enabled
        ' With spec "Number of caps" only the caps box opens and the rows box stays disabled;
        ' "Number of caps and number of rows" opens both.
        txtVTrayBubbleNumCapsA.Enabled = cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of caps")
        txtVTrayBubbleNumRowsA.Enabled = cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of rows")

        ' Panels B to D combine the spec rule with the same pass-count thresholds used for the
        ' tray panels.
        lblVTrayBubblePanelB.Enabled = (Not (cboVTrayBubbleSpec.Text.Equals("None"))) And (nudVTraySpecPasses.Value > 1)
        txtVTrayBubbleNumCapsB.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of caps")) And (nudVTraySpecPasses.Value > 1)
        txtVTrayBubbleNumRowsB.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of rows")) And (nudVTraySpecPasses.Value > 1)

        lblVTrayBubblePanelC.Enabled = (Not (cboVTrayBubbleSpec.Text.Equals("None"))) And (nudVTraySpecPasses.Value > 2)
        txtVTrayBubbleNumCapsC.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of caps")) And (nudVTraySpecPasses.Value > 2)
        txtVTrayBubbleNumRowsC.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of rows")) And (nudVTraySpecPasses.Value > 2)

        lblVTrayBubblePanelD.Enabled = (Not (cboVTrayBubbleSpec.Text.Equals("None"))) And (nudVTraySpecPasses.Value > 3)
        txtVTrayBubbleNumCapsD.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of caps")) And (nudVTraySpecPasses.Value > 3)
        txtVTrayBubbleNumRowsD.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of rows")) And (nudVTraySpecPasses.Value > 3)

        ' The header label is re-derived as the OR of panels A to D; each of those requires a spec
        ' other than "None", so the result equals the earlier value.
        lblVTrayBubblePanel.Enabled = lblVTrayBubblePanelA.Enabled Or _
             lblVTrayBubblePanelB.Enabled Or lblVTrayBubblePanelC.Enabled Or lblVTrayBubblePanelD.Enabled
        lblVTrayBubbleNumCaps.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of caps"))
        lblVTrayBubbleNumRows.Enabled = (cboVTrayBubbleSpec.Text.Equals("Number of caps and number of rows") Or _
             cboVTrayBubbleSpec.Text.Equals("Number of rows"))

        ' Valve details show for three valve tray types; OrElse short-circuits but gives the same
        ' result as Or here.
        fraVTrayValve.Visible = cboVTraySpecType.Text.Equals("Glitsch Ballast") OrElse cboVTraySpecType.Text.Equals("Koch Flexitray") OrElse cboVTraySpecType.Text.Equals("Nutter Float Valve")

        ' Valve thickness and material apply only to Glitsch Ballast, valve lift only to Nutter
        ' Float Valve.
        lblVTrayValveThickness.Enabled = cboVTraySpecType.Text.Equals("Glitsch Ballast")
        cboVTrayValveThickness.Enabled = lblVTrayValveThickness.Enabled
        lblVTrayValveMaterial.Enabled = lblVTrayValveThickness.Enabled
        cboVTrayValveMaterial.Enabled = lblVTrayValveThickness.Enabled
        lblVTrayValveLift.Enabled = cboVTraySpecType.Text.Equals("Nutter Float Valve")
        cboVTrayValveLift.Enabled = lblVTrayValveLift.Enabled

        ' Valve input is either a total area or per-panel valve counts, chosen by radio buttons.
        txtVTrayValveArea.Enabled = optVTrayValveArea.Checked
        cboVTrayValveAreaUOM.Enabled = txtVTrayValveArea.Enabled
        lblVTrayValveNumber.Enabled = optVTrayValvePanel.Checked

        lblVTrayValvePanelA.Enabled = lblVTrayValveNumber.Enabled
        txtVTrayValvePanelA.Enabled = lblVTrayValvePanelA.Enabled

        ' Per-panel counts need the count option selected and enough passes, using the same
        ' thresholds as the other panels.
        lblVTrayValvePanelB.Enabled = lblVTrayValveNumber.Enabled And nudVTraySpecPasses.Value > 1
        txtVTrayValvePanelB.Enabled = lblVTrayValvePanelB.Enabled

        lblVTrayValvePanelC.Enabled = lblVTrayValveNumber.Enabled And nudVTraySpecPasses.Value > 2
        txtVTrayValvePanelC.Enabled = lblVTrayValvePanelC.Enabled

        lblVTrayValvePanelD.Enabled = lblVTrayValveNumber.Enabled And nudVTraySpecPasses.Value > 3
        txtVTrayValvePanelD.Enabled = lblVTrayValvePanelD.Enabled

        ' Downcomer distance is editable only with more than two passes.
        lblVTrayDownDist.Enabled = nudVTraySpecPasses.Value > 2
        txtVTrayDownDist.Enabled = lblVTrayDownDist.Enabled
        cboVTrayDownDistUOM.Enabled = lblVTrayDownDist.Enabled

        lblVTrayDownEdge.Enabled = cboVTraySpecType.Text.Equals("Nutter Float Valve")
        cboVTrayDownEdge.Enabled = lblVTrayDownEdge.Enabled

        ' Disabling the frame also disables the controls it contains.
        fraVTrayDownOpt.Enabled = cboVTraySpecType.Text.Equals("Nutter Float Valve")

        '   CSPU-488
        Dim blnFlooding As Boolean
        Dim blnTrayPackingType As Boolean
        Dim strCtrlName As String

        ' Flooding is read from the parameter at Route plus the checkbox's Tag, not from the
        ' checkbox itself; only the text "Yes" counts as on.
        strCtrlName = Route & "." & chkFlooding.Tag
        blnFlooding = CStr(ControlContext.resolve(strCtrlName).value).Equals("Yes")

        ' Flooding inputs cover only the plain Tray and Packing types, not the vendor types.
        blnTrayPackingType = (cboSectionType.Text.Equals("Tray") OrElse cboSectionType.Text.Equals("Packing"))
        lblFloodCalcMethod.Visible = blnFlooding AndAlso blnTrayPackingType
        cmbFloodCalcMethod.Visible = blnFlooding AndAlso blnTrayPackingType
        ' Hole diameter and escape area are tray-only, pack factor is packing-only, and calc
        ' method and foam factor apply to both.
        lblFloodHoleD.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Tray")
        txtFloodHoleD.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Tray")
        cmbFloodHoleDUOM.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Tray")
        lblFloodPctEscapeArea.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Tray")
        txtFloodPctEscapeArea.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Tray")
        lblFloodFoamFactor.Visible = blnFlooding AndAlso blnTrayPackingType
        txtFloodFoamFactor.Visible = blnFlooding AndAlso blnTrayPackingType
        lblFloodPackFactor.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Packing")
        txtFloodPackFactor.Visible = blnFlooding AndAlso cboSectionType.Text.Equals("Packing")
    End Sub
    ''' <summary>
    ''' Pushes a combo's SelectedValue into its parameter; route, when given, prefixes the Tag path.
    ''' </summary>
    Private Sub TPSARNumberUpdate(ByVal theCombo As ComboBox, Optional ByVal route As String = "")

        If theCombo.Tag = "" Then Exit Sub 'Combo is not part of the Parameter Set
        Dim p As Object


        ' For route R and Tag T the resolved path is "R.T"; without a route the Tag alone is used.
        If route = "" Then
            p = ControlContext.Resolve(theCombo.Tag)
        Else
            p = ControlContext.Resolve(route & "." & theCombo.Tag)
        End If

        ' An unresolved path is ignored without error.
        If (Not p Is Nothing) Then
            ' Writing only on a real change keeps re-selecting the same item from setting ReInit.
            If Not (p.Value = theCombo.SelectedValue) Then

                If theCombo.SelectedValue IsNot Nothing Then

                    p.Value = theCombo.SelectedValue

                    ' ReInit is raised only when the flag turns from False to True; while it stays
                    ' True, further changes raise nothing.
                    If Not ControlContext.ReInit.value Then
                        ControlContext.ReInit.value = True
                        ' In standalone mode the flag is still set but no notification is raised.
                        If Not Utilities.IsStandAlone Then
                            ControlContext.RaiseParameterChanged("ReInit")
                        End If
                    End If
                Else
                    p.Value = 0   'Assume if combo contains strings, then select 0 will be one of the string value

                    ' The combo is set to 0 as well so it matches the value just stored.
                    theCombo.SelectedValue = 0
                    If Not ControlContext.ReInit.value Then
                        ControlContext.ReInit.value = True
                        If Not Utilities.IsStandAlone Then
                            ControlContext.RaiseParameterChanged("ReInit")
                        End If
                    End If
                End If
            End If
        End If

    End Sub
End Class
