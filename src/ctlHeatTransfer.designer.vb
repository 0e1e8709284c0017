Partial Class ctlHeatTransfer
    Inherits ctlABSForm
#Region " Windows Form Designer generated code "

    Friend WithEvents tpgHeatLoss As System.Windows.Forms.TabPage
    Friend WithEvents tpgHeatCapacity As System.Windows.Forms.TabPage
    Friend WithEvents pnlHeatLoss As System.Windows.Forms.Panel
    Friend WithEvents txtPotU As System.Windows.Forms.TextBox
    Friend WithEvents txtDrumU As System.Windows.Forms.TextBox
    Friend WithEvents pnlHeatCapacity As System.Windows.Forms.Panel
    Friend WithEvents cmbHeatCapacityUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMassUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtPotHeatCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtDrumHeatCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtPotMass As System.Windows.Forms.TextBox
    Friend WithEvents txtDrumMass As System.Windows.Forms.TextBox
    Friend WithEvents lblPot As System.Windows.Forms.Label
    Friend WithEvents lblDrum As System.Windows.Forms.Label
    Friend WithEvents lblHeatCapacity As System.Windows.Forms.Label
    Friend WithEvents lblMass As System.Windows.Forms.Label
    Friend WithEvents pnlStageloss As System.Windows.Forms.Panel
    Friend WithEvents pnlStageHeatCapacities As System.Windows.Forms.Panel
    Friend WithEvents lblAmbient As System.Windows.Forms.Label
    Friend WithEvents txtAmbient As System.Windows.Forms.TextBox
    Friend WithEvents cmbAmbientUOM As System.Windows.Forms.ComboBox
    Friend WithEvents tpgSideDuties As System.Windows.Forms.TabPage
    Friend WithEvents pnlSideDuties As System.Windows.Forms.Panel
    Friend WithEvents cmbDrumAreaUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents lblHeatTransferCoeff As System.Windows.Forms.Label
    Friend WithEvents lblDrumHL As System.Windows.Forms.Label
    Friend WithEvents lblPotHL As System.Windows.Forms.Label
    Friend WithEvents txtDrumArea As System.Windows.Forms.TextBox
    Friend WithEvents tpgConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents gpbExtHX As System.Windows.Forms.GroupBox
    Friend WithEvents lblExtHXMassFlow As System.Windows.Forms.Label
    Friend WithEvents cmbExtHXMassFlowUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtExtHXMassFlow As System.Windows.Forms.TextBox
    Friend WithEvents cmbExtHXAreaUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtExtHXArea As System.Windows.Forms.TextBox
    Friend WithEvents lblExtHXArea As System.Windows.Forms.Label
    Friend WithEvents rbExtHXCool As System.Windows.Forms.RadioButton
    Friend WithEvents rbExtHXHeat As System.Windows.Forms.RadioButton
    Friend WithEvents lblExtHXMode As System.Windows.Forms.Label
    Friend WithEvents chkExtHXCool As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtHXHeat As System.Windows.Forms.CheckBox
    Friend WithEvents gpbCoil As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCoilAreaUOM As System.Windows.Forms.ComboBox

#End Region

End Class
