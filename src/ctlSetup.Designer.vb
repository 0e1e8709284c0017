Partial Class ctlSetup
    Inherits BatchSep.ctlABSForm

    Friend WithEvents btnAdd1Component As System.Windows.Forms.Button
    Friend WithEvents lstAllComponents As System.Windows.Forms.ListBox
    Friend WithEvents lstKeyComponents As System.Windows.Forms.ListBox
    Friend WithEvents lblAllComponents As System.Windows.Forms.Label
    Friend WithEvents tpgReactions As System.Windows.Forms.TabPage
    Friend WithEvents grpReactions As System.Windows.Forms.GroupBox
    Friend WithEvents rbInPotOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbInAllStages As System.Windows.Forms.RadioButton
    Friend WithEvents cmbColumnReactionModel As System.Windows.Forms.ComboBox
    Friend WithEvents lblColumnReactionModel As System.Windows.Forms.Label
    Friend WithEvents grpCatalyst As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCatalystDensityUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCatalystDensity As System.Windows.Forms.TextBox
    Friend WithEvents cmbCatalystVolumeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCatalystVolume As System.Windows.Forms.TextBox
    Friend WithEvents rbCatalystDensity As System.Windows.Forms.RadioButton
    Friend WithEvents rbCatalystVolume As System.Windows.Forms.RadioButton
    Friend WithEvents chkIgnoreVolume As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCatalystMassUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCatalystMass As System.Windows.Forms.TextBox
    Friend WithEvents chkSolidCatalystPresent As System.Windows.Forms.CheckBox
    Friend WithEvents lblCatalystMass As System.Windows.Forms.Label
    Friend WithEvents grpConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents chkReactions As System.Windows.Forms.CheckBox
    Friend WithEvents rbTankOverheadCondenser As System.Windows.Forms.RadioButton
    Friend WithEvents rbTank As System.Windows.Forms.RadioButton
End Class
