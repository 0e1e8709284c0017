Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

    Friend WithEvents cmbDRTotalChargeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtDRTotalCharge As System.Windows.Forms.TextBox
    Friend WithEvents lblDRReceiver As System.Windows.Forms.Label
    Friend WithEvents nudDRReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlSDRecHeader As System.Windows.Forms.Panel
    Friend WithEvents lblSDReceiver As System.Windows.Forms.Label
    Friend WithEvents lblSDTotalCharge As System.Windows.Forms.Label
    Friend WithEvents lblSDBasis As System.Windows.Forms.Label
    Friend WithEvents cmbSDTotalChargeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtSDTotalCharge As System.Windows.Forms.TextBox
    Friend WithEvents cmbSDBasis As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSDReceiver As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDRCompositions As System.Windows.Forms.Panel
    Friend WithEvents pnlSDCompositions As System.Windows.Forms.Panel
    Friend WithEvents chkDRUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkSDUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents lblRecycleHeader As System.Windows.Forms.Label
    Friend WithEvents tpgInitialCharge As System.Windows.Forms.TabPage
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
End Class
