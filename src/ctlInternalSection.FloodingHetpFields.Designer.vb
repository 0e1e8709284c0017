Partial Class ctlInternalSection
    Inherits BatchSep.ATNodeControl

    Friend WithEvents txtFloodHoleD As System.Windows.Forms.TextBox
    Friend WithEvents cmbFloodHoleDUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtFloodFoamFactor As System.Windows.Forms.TextBox
    Friend WithEvents txtFloodPctEscapeArea As System.Windows.Forms.TextBox
    Friend WithEvents txtFloodPackFactor As System.Windows.Forms.TextBox
    Friend WithEvents LblvPackSize As System.Windows.Forms.Label
    Friend WithEvents txtVPackSize As System.Windows.Forms.TextBox
    Friend WithEvents cboVPackSizeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblVHETP As System.Windows.Forms.Label
    Friend WithEvents txtVPackHETP As System.Windows.Forms.TextBox
    Friend WithEvents cboVPackHETPUOM As System.Windows.Forms.ComboBox
    Friend WithEvents rbVPackSecHeight As System.Windows.Forms.RadioButton
    Friend WithEvents cboTrayPcntHAUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cboTrayPcntAAUOM As System.Windows.Forms.ComboBox
    Friend WithEvents rbHETP As System.Windows.Forms.RadioButton
End Class
