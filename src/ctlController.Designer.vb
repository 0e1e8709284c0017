Partial Class ctlController
    Inherits BatchSep.ATNodeControl

    Friend WithEvents txtOPMax As System.Windows.Forms.TextBox
    Friend WithEvents gpbTuning As System.Windows.Forms.GroupBox
    Friend WithEvents lblGain As System.Windows.Forms.Label
    Friend WithEvents lblITime As System.Windows.Forms.Label
    Friend WithEvents lblDTime As System.Windows.Forms.Label
    Friend WithEvents lblLag As System.Windows.Forms.Label
    Friend WithEvents txtGain As System.Windows.Forms.TextBox
    Friend WithEvents txtITime As System.Windows.Forms.TextBox
    Friend WithEvents txtDTime As System.Windows.Forms.TextBox
    Friend WithEvents txtLag As System.Windows.Forms.TextBox
    Friend WithEvents cmbITimeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDTimeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLagUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblPVSetPoint As System.Windows.Forms.Label
    Friend WithEvents txtPVSetPoint As System.Windows.Forms.TextBox
    Friend WithEvents txtPVSetPointUOM As System.Windows.Forms.TextBox
    Friend WithEvents txtPVMinUOM As System.Windows.Forms.TextBox
    Friend WithEvents txtPVMaxUOM As System.Windows.Forms.TextBox
    Friend WithEvents txtOPMinUOM As System.Windows.Forms.TextBox
    Friend WithEvents txtOPMaxUOM As System.Windows.Forms.TextBox
    Friend WithEvents gpbAction As System.Windows.Forms.GroupBox
    Friend WithEvents rbDirect As System.Windows.Forms.RadioButton
    Friend WithEvents rbReverse As System.Windows.Forms.RadioButton
    Friend WithEvents cmbOPSideDraw As System.Windows.Forms.ComboBox
    Friend WithEvents lblOPSideDraw As System.Windows.Forms.Label
    Friend WithEvents lblOPLoc As System.Windows.Forms.Label
    Friend WithEvents cmbOPLoc As System.Windows.Forms.ComboBox
    Friend WithEvents lblOPHTMode As System.Windows.Forms.Label
    Friend WithEvents chkPVTrack As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProviderController As System.Windows.Forms.HelpProvider
    Friend WithEvents ChkCascade As System.Windows.Forms.CheckBox
    Friend WithEvents cmbOPHTMode As System.Windows.Forms.ComboBox
End Class
