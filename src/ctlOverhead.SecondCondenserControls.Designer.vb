Partial Class ctlOverhead
    Inherits BatchSep.ctlABSForm

    Friend WithEvents cmbSubcooledSpec2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtDegreeSubcooling2 As System.Windows.Forms.TextBox
    Friend WithEvents grpCondSpec2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCondensingCoeffUOM2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCoolantHeatCapacityUOM2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCoolantMassFlowUOM2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCoolantInletTemperatureUOM2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAreaUOM2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoolantHeatCapacity2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCoolantMassFlow2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCoolantInletTemperature2 As System.Windows.Forms.TextBox
    Friend WithEvents txtArea2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCondensingCoeff2 As System.Windows.Forms.TextBox
    Friend WithEvents txtVaporFraction2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbTemperatureUOM2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtTemperature2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCoolantHeatCapacity2 As System.Windows.Forms.Label
    Friend WithEvents lblCoolantMassFlow2 As System.Windows.Forms.Label
    Friend WithEvents lblCoolantInletTemperature2 As System.Windows.Forms.Label
    Friend WithEvents lblArea2 As System.Windows.Forms.Label
    Friend WithEvents lblCondensing2 As System.Windows.Forms.Label
    Friend WithEvents lblVaporFraction2 As System.Windows.Forms.Label
    Friend WithEvents lblTemperature2 As System.Windows.Forms.Label
    Friend WithEvents lblCondenserType2 As System.Windows.Forms.Label
    Friend WithEvents cmbCondenserType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPartialCondenserSpec2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPartialCondenserSpec2 As System.Windows.Forms.Label
    Friend WithEvents tpgReflux As TabPage
    Friend WithEvents gpbGeometry As GroupBox
    Friend WithEvents rbRefluxDV As RadioButton
    Friend WithEvents cmbVolumeUOM As ComboBox
    Friend WithEvents txtVolume As TextBox
    Friend WithEvents lblVolume As Label
    Friend WithEvents cmbHeadType As ComboBox
    Friend WithEvents cmbDiameterUOM As ComboBox
    Friend WithEvents cmbLengthUOM As ComboBox
    Friend WithEvents txtDiameter As TextBox
    Friend WithEvents txtLength As TextBox
    Friend WithEvents cmbOrientation As ComboBox
    Friend WithEvents lblHeadType As Label
    Friend WithEvents lblDiameter As Label
    Friend WithEvents lblLength As Label
    Friend WithEvents lblOrientation As Label
    Friend WithEvents rbRefluxLV As RadioButton
End Class
