Partial Class ctlInternalSection
    Inherits ATNodeControl

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label

    Public Sub New(ByVal nodeName As String)
        isInitialising = True
        InitializeComponent()
        Index = nodeName
        isInitialising = False
        AddHandler nudStartStage.Enter, AddressOf txt_Enter
        AddHandler nudStartStage.KeyPress, AddressOf nud_KeyPress
        AddHandler nudStartStage.ValueChanged, AddressOf nud_ValueChanged
        AddHandler nudStartStage.Validated, AddressOf nud_Validated
        AddHandler nudEndStage.Enter, AddressOf txt_Enter
        AddHandler nudEndStage.KeyPress, AddressOf nud_KeyPress
        AddHandler nudEndStage.ValueChanged, AddressOf nud_ValueChanged
        AddHandler nudEndStage.Validated, AddressOf nud_Validated
        AddHandler cboSectionType.Enter, AddressOf txt_Enter
        AddHandler cboSectionType.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtPackDia.Enter, AddressOf txt_Enter
        AddHandler txtPackDia.Leave, AddressOf txt_Leave
        AddHandler txtPackDia.KeyPress, AddressOf txt_KeyPress
        AddHandler txtPackDia.Leave, AddressOf txt_Leave
        AddHandler txtPackHETP.Enter, AddressOf txt_Enter
        AddHandler txtPackHETP.Leave, AddressOf txt_Leave
        AddHandler txtPackHETP.KeyPress, AddressOf txt_KeyPress
        AddHandler txtPackHETP.Leave, AddressOf txt_Leave
        AddHandler txtPackVoidage.Enter, AddressOf txt_Enter
        AddHandler txtPackVoidage.Leave, AddressOf txt_Leave
        AddHandler txtPackVoidage.KeyPress, AddressOf txt_KeyPress
        AddHandler txtPackVoidage.Leave, AddressOf txt_Leave
        AddHandler txtPackSpecSurf.Enter, AddressOf txt_Enter
        AddHandler txtPackSpecSurf.Leave, AddressOf txt_Leave
        AddHandler txtPackSpecSurf.KeyPress, AddressOf txt_KeyPress
        AddHandler txtPackSpecSurf.Leave, AddressOf txt_Leave
        AddHandler cboPackDiaUOM.Enter, AddressOf txt_Enter
        AddHandler cboPackDiaUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboPackHETPUOM.Enter, AddressOf txt_Enter
        AddHandler cboPackHETPUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboPackSpecSurfUOM.Enter, AddressOf txt_Enter
        AddHandler cboPackSpecSurfUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtC2_Leva.Enter, AddressOf txt_Enter
        AddHandler txtC2_Leva.Leave, AddressOf txt_Leave
        AddHandler txtC2_Leva.KeyPress, AddressOf txt_KeyPress
        AddHandler txtC2_Leva.Leave, AddressOf txt_Leave
        AddHandler txtC3_Leva.Enter, AddressOf txt_Enter
        AddHandler txtC3_Leva.Leave, AddressOf txt_Leave
        AddHandler txtC3_Leva.KeyPress, AddressOf txt_KeyPress
        AddHandler txtC3_Leva.Leave, AddressOf txt_Leave
        AddHandler cmbFloodCalcMethod.Enter, AddressOf txt_Enter
        AddHandler cmbFloodCalcMethod.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtFloodHoleD.Enter, AddressOf txt_Enter
        AddHandler txtFloodHoleD.Leave, AddressOf txt_Leave
        AddHandler txtFloodHoleD.KeyPress, AddressOf txt_KeyPress
        AddHandler txtFloodHoleD.Leave, AddressOf txt_Leave
        AddHandler txtFloodFoamFactor.Enter, AddressOf txt_Enter
        AddHandler txtFloodFoamFactor.Leave, AddressOf txt_Leave
        AddHandler txtFloodFoamFactor.KeyPress, AddressOf txt_KeyPress
        AddHandler txtFloodFoamFactor.Leave, AddressOf txt_Leave
        AddHandler txtFloodPackFactor.Enter, AddressOf txt_Enter
        AddHandler txtFloodPackFactor.Leave, AddressOf txt_Leave
        AddHandler txtFloodPackFactor.KeyPress, AddressOf txt_KeyPress
        AddHandler txtFloodPackFactor.Leave, AddressOf txt_Leave
        AddHandler txtFloodPctEscapeArea.Enter, AddressOf txt_Enter
        AddHandler txtFloodPctEscapeArea.Leave, AddressOf txt_Leave
        AddHandler txtFloodPctEscapeArea.KeyPress, AddressOf txt_KeyPress
        AddHandler txtFloodPctEscapeArea.Leave, AddressOf txt_Leave
        AddHandler cmbFloodHoleDUOM.Enter, AddressOf txt_Enter
        AddHandler cmbFloodHoleDUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtTrayDia.Enter, AddressOf txt_Enter
        AddHandler txtTrayDia.Leave, AddressOf txt_Leave
        AddHandler txtTrayDia.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTrayDia.Leave, AddressOf txt_Leave
        AddHandler txtTraySpacing.Enter, AddressOf txt_Enter
        AddHandler txtTraySpacing.Leave, AddressOf txt_Leave
        AddHandler txtTraySpacing.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTraySpacing.Leave, AddressOf txt_Leave
        AddHandler txtTrayWeirHeight.Enter, AddressOf txt_Enter
        AddHandler txtTrayWeirHeight.Leave, AddressOf txt_Leave
        AddHandler txtTrayWeirHeight.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTrayWeirHeight.Leave, AddressOf txt_Leave
        AddHandler txtTrayLwD.Enter, AddressOf txt_Enter
        AddHandler txtTrayLwD.Leave, AddressOf txt_Leave
        AddHandler txtTrayLwD.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTrayLwD.Leave, AddressOf txt_Leave
        AddHandler txtTrayPcntAA.Enter, AddressOf txt_Enter
        AddHandler txtTrayPcntAA.Leave, AddressOf txt_Leave
        AddHandler txtTrayPcntAA.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTrayPcntAA.Leave, AddressOf txt_Leave
        AddHandler txtTrayPcntHA.Enter, AddressOf txt_Enter
        AddHandler txtTrayPcntHA.Leave, AddressOf txt_Leave
        AddHandler txtTrayPcntHA.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTrayPcntHA.Leave, AddressOf txt_Leave
        AddHandler txtTrayDisCoeff.Enter, AddressOf txt_Enter
        AddHandler txtTrayDisCoeff.Leave, AddressOf txt_Leave
        AddHandler txtTrayDisCoeff.KeyPress, AddressOf txt_KeyPress
        AddHandler txtTrayDisCoeff.Leave, AddressOf txt_Leave
        AddHandler cboTrayDiaUOM.Enter, AddressOf txt_Enter
        AddHandler cboTrayDiaUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboTraySpacingUOM.Enter, AddressOf txt_Enter
        AddHandler cboTraySpacingUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboTrayWeirHeightUOM.Enter, AddressOf txt_Enter
        AddHandler cboTrayWeirHeightUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboTrayPcntAAUOM.Enter, AddressOf txt_Enter
        AddHandler cboTrayPcntAAUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboTrayPcntHAUOM.Enter, AddressOf txt_Enter
        AddHandler cboTrayPcntHAUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVPackType.Enter, AddressOf txt_Enter
        AddHandler cboVPackType.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVPackVendor.Enter, AddressOf txt_Enter
        AddHandler cboVPackVendor.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVPackMaterial.Enter, AddressOf txt_Enter
        AddHandler cboVPackMaterial.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVPackDimen.Enter, AddressOf txt_Enter
        AddHandler cboVPackDimen.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackSecDia.Enter, AddressOf txt_Enter
        AddHandler txtVPackSecDia.Leave, AddressOf txt_Leave
        AddHandler txtVPackSecDia.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackSecDia.Leave, AddressOf txt_Leave
        AddHandler cboVPackSecDiaUOM.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackFac.Enter, AddressOf txt_Enter
        AddHandler txtVPackFac.Leave, AddressOf txt_Leave
        AddHandler txtVPackFac.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackFac.Leave, AddressOf txt_Leave
        AddHandler cboVPackFacUOM.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackShtThck.Enter, AddressOf txt_Enter
        AddHandler txtVPackShtThck.Leave, AddressOf txt_Leave
        AddHandler txtVPackShtThck.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackShtThck.Leave, AddressOf txt_Leave
        AddHandler cboVPackShtThckUOM.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackSize.Enter, AddressOf txt_Enter
        AddHandler txtVPackSize.Leave, AddressOf txt_Leave
        AddHandler txtVPackSize.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackSize.Leave, AddressOf txt_Leave
        AddHandler cboVPackSizeUOM.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackSecHeight.Enter, AddressOf txt_Enter
        AddHandler txtVPackSecHeight.Leave, AddressOf txt_Leave
        AddHandler txtVPackSecHeight.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackSecHeight.Leave, AddressOf txt_Leave
        AddHandler cboVPackSecHeightUOM.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackHETP.Enter, AddressOf txt_Enter
        AddHandler txtVPackHETP.Leave, AddressOf txt_Leave
        AddHandler txtVPackHETP.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackHETP.Leave, AddressOf txt_Leave
        AddHandler cboVPackHETPUOM.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackCapacity.Enter, AddressOf txt_Enter
        AddHandler txtVPackCapacity.Leave, AddressOf txt_Leave
        AddHandler txtVPackCapacity.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackCapacity.Leave, AddressOf txt_Leave
        AddHandler cboVPackCapacityUOM.Enter, AddressOf txt_Enter
        AddHandler cboVPackCapacityUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackFoaming.Enter, AddressOf txt_Enter
        AddHandler txtVPackFoaming.Leave, AddressOf txt_Leave
        AddHandler txtVPackFoaming.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackFoaming.Leave, AddressOf txt_Leave
        AddHandler cboVPackPressureCalc.Enter, AddressOf txt_Enter
        AddHandler cboVPackPressureCalc.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackSurfArea.Enter, AddressOf txt_Enter
        AddHandler txtVPackSurfArea.Leave, AddressOf txt_Leave
        AddHandler txtVPackSurfArea.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackSurfArea.Leave, AddressOf txt_Leave
        AddHandler cboVPackSurfAreaUOM.Enter, AddressOf txt_Enter
        AddHandler cboVPackSurfAreaUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVPackVoidFrac.Enter, AddressOf txt_Enter
        AddHandler txtVPackVoidFrac.Leave, AddressOf txt_Leave
        AddHandler txtVPackVoidFrac.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackVoidFrac.Leave, AddressOf txt_Leave
        AddHandler txtVPackStichlParam1.Enter, AddressOf txt_Enter
        AddHandler txtVPackStichlParam1.Leave, AddressOf txt_Leave
        AddHandler txtVPackStichlParam1.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackStichlParam1.Leave, AddressOf txt_Leave
        AddHandler txtVPackStichlParam2.Enter, AddressOf txt_Enter
        AddHandler txtVPackStichlParam2.Leave, AddressOf txt_Leave
        AddHandler txtVPackStichlParam2.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackStichlParam2.Leave, AddressOf txt_Leave
        AddHandler txtVPackStichlParam3.Enter, AddressOf txt_Enter
        AddHandler txtVPackStichlParam3.Leave, AddressOf txt_Leave
        AddHandler txtVPackStichlParam3.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVPackStichlParam3.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecType.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecType.SelectedIndexChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler nudVTraySpecPasses.Enter, AddressOf txt_Enter
        AddHandler nudVTraySpecPasses.KeyPress, AddressOf nud_KeyPress
        AddHandler nudVTraySpecPasses.ValueChanged, AddressOf nud_ValueChanged
        AddHandler txtVTraySpecDia.Enter, AddressOf txt_Enter
        AddHandler txtVTraySpecDia.Leave, AddressOf txt_Leave
        AddHandler txtVTraySpecDia.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySpecDia.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecDiaUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecDiaUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySpecSpace.Enter, AddressOf txt_Enter
        AddHandler txtVTraySpecSpace.Leave, AddressOf txt_Leave
        AddHandler txtVTraySpecSpace.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySpecSpace.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecSpaceUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecSpaceUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTraySpecDeck.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecDeck.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySpecPanelA.Enter, AddressOf txt_Enter
        AddHandler txtVTraySpecPanelA.Leave, AddressOf txt_Leave
        AddHandler txtVTraySpecPanelA.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySpecPanelA.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecPanelAUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecPanelAUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySpecPanelB.Enter, AddressOf txt_Enter
        AddHandler txtVTraySpecPanelB.Leave, AddressOf txt_Leave
        AddHandler txtVTraySpecPanelB.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySpecPanelB.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecPanelBUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecPanelBUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySpecPanelC.Enter, AddressOf txt_Enter
        AddHandler txtVTraySpecPanelC.Leave, AddressOf txt_Leave
        AddHandler txtVTraySpecPanelC.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySpecPanelC.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecPanelCUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecPanelCUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySpecPanelD.Enter, AddressOf txt_Enter
        AddHandler txtVTraySpecPanelD.Leave, AddressOf txt_Leave
        AddHandler txtVTraySpecPanelD.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySpecPanelD.Leave, AddressOf txt_Leave
        AddHandler cboVTraySpecPanelDUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySpecPanelDUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTrayFoaming.Enter, AddressOf txt_Enter
        AddHandler txtVTrayFoaming.Leave, AddressOf txt_Leave
        AddHandler txtVTrayFoaming.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayFoaming.Leave, AddressOf txt_Leave
        AddHandler txtVTraySecEff.Enter, AddressOf txt_Enter
        AddHandler txtVTraySecEff.Leave, AddressOf txt_Leave
        AddHandler txtVTraySecEff.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySecEff.Leave, AddressOf txt_Leave
        AddHandler cboVTrayFloodCalc.Enter, AddressOf txt_Enter
        AddHandler cboVTrayFloodCalc.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySieveDia.Enter, AddressOf txt_Enter
        AddHandler txtVTraySieveDia.Leave, AddressOf txt_Leave
        AddHandler txtVTraySieveDia.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySieveDia.Leave, AddressOf txt_Leave
        AddHandler cboVTraySieveDiaUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTraySieveDiaUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTraySieveArea.Enter, AddressOf txt_Enter
        AddHandler txtVTraySieveArea.Leave, AddressOf txt_Leave
        AddHandler txtVTraySieveArea.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTraySieveArea.Leave, AddressOf txt_Leave
        AddHandler cboVTrayBubbleDia.Enter, AddressOf txt_Enter
        AddHandler cboVTrayBubbleDia.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTrayBubbleSkirt.Enter, AddressOf txt_Enter
        AddHandler cboVTrayBubbleSkirt.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTrayBubbleSpace.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleSpace.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleSpace.KeyPress, AddressOf txt_KeyPress
        AddHandler cboVTrayBubbleSpaceUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTrayBubbleSpaceUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTrayBubbleSpec.Enter, AddressOf txt_Enter
        AddHandler cboVTrayBubbleSpec.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTrayBubbleNumCapsA.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumCapsA.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsA.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumCapsA.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsB.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumCapsB.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsB.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumCapsB.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsC.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumCapsC.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsC.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumCapsC.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsD.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumCapsD.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumCapsD.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumCapsD.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsA.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumRowsA.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsA.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumRowsA.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsB.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumRowsB.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsB.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumRowsB.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsC.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumRowsC.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsC.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumRowsC.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsD.Enter, AddressOf txt_Enter
        AddHandler txtVTrayBubbleNumRowsD.Leave, AddressOf txt_Leave
        AddHandler txtVTrayBubbleNumRowsD.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayBubbleNumRowsD.Leave, AddressOf txt_Leave
        AddHandler cboVTrayValveType.Enter, AddressOf txt_Enter
        AddHandler cboVTrayValveType.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTrayValveThickness.Enter, AddressOf txt_Enter
        AddHandler cboVTrayValveThickness.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTrayValveMaterial.Enter, AddressOf txt_Enter
        AddHandler cboVTrayValveMaterial.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTrayValveLift.Enter, AddressOf txt_Enter
        AddHandler cboVTrayValveLift.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTrayValveArea.Enter, AddressOf txt_Enter
        AddHandler txtVTrayValveArea.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValveArea.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayValveArea.Leave, AddressOf txt_Leave
        AddHandler cboVTrayValveAreaUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTrayValveAreaUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler optVTrayValveArea.Click, AddressOf opt_Click
        AddHandler optVTrayValvePanel.Click, AddressOf opt_Click
        AddHandler txtVTrayValvePanelA.Enter, AddressOf txt_Enter
        AddHandler txtVTrayValvePanelA.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelA.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayValvePanelA.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelB.Enter, AddressOf txt_Enter
        AddHandler txtVTrayValvePanelB.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelB.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayValvePanelB.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelC.Enter, AddressOf txt_Enter
        AddHandler txtVTrayValvePanelC.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelC.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayValvePanelC.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelD.Enter, AddressOf txt_Enter
        AddHandler txtVTrayValvePanelD.Leave, AddressOf txt_Leave
        AddHandler txtVTrayValvePanelD.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayValvePanelD.Leave, AddressOf txt_Leave
        AddHandler txtVTrayDownDist.Enter, AddressOf txt_Enter
        AddHandler txtVTrayDownDist.Leave, AddressOf txt_Leave
        AddHandler txtVTrayDownDist.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayDownDist.Leave, AddressOf txt_Leave
        AddHandler cboVTrayDownDistUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTrayDownDistUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler cboVTrayDownEdge.Enter, AddressOf txt_Enter
        AddHandler cboVTrayDownEdge.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler txtVTrayDownOptRT.Enter, AddressOf txt_Enter
        AddHandler txtVTrayDownOptRT.Leave, AddressOf txt_Leave
        AddHandler txtVTrayDownOptRT.KeyPress, AddressOf txt_KeyPress
        AddHandler txtVTrayDownOptRT.Leave, AddressOf txt_Leave
        AddHandler cboVTrayDownOptRTUOM.Enter, AddressOf txt_Enter
        AddHandler cboVTrayDownOptRTUOM.SelectedValueChanged, AddressOf cbo_SelectedIndexChanged
        AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
    End Sub
End Class
