Partial Class ctlOperatingSteps
    Inherits BatchSep.ATNodeControl

    Friend WithEvents cmbValueUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCondition As System.Windows.Forms.ComboBox
    Friend WithEvents lblReceiver As System.Windows.Forms.Label
    Friend WithEvents lblSideDraw As System.Windows.Forms.Label
    Friend WithEvents cmbSideDraw As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEndCondition As System.Windows.Forms.ComboBox
    Friend WithEvents txtDuration As System.Windows.Forms.TextBox
    Friend WithEvents cmbDurationUOM As System.Windows.Forms.ComboBox
    Friend WithEvents nudReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents cmbLoc As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDepends As System.Windows.Forms.ComboBox
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents grdParms As System.Windows.Forms.DataGrid
    Friend WithEvents cmbVar As System.Windows.Forms.ComboBox
End Class
