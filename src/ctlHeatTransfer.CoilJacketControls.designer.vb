Partial Friend Class ctlHeatTransfer
    Inherits BatchSep.ctlABSForm

    Friend WithEvents txtCoilArea As System.Windows.Forms.TextBox
    Friend WithEvents lblCoilTop As System.Windows.Forms.Label
    Friend WithEvents lblCoilBottom As System.Windows.Forms.Label
    Friend WithEvents cmbCoilUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoilTopHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtCoilBottomHeight As System.Windows.Forms.TextBox
    Friend WithEvents rbCoilCool As System.Windows.Forms.RadioButton
    Friend WithEvents rbCoilHeat As System.Windows.Forms.RadioButton
    Friend WithEvents lblCoilMode As System.Windows.Forms.Label
    Friend WithEvents chkCoilCool As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoilHeat As System.Windows.Forms.CheckBox
    Friend WithEvents lblCoilArea As System.Windows.Forms.Label
    Friend WithEvents gpbJacket As System.Windows.Forms.GroupBox
    Friend WithEvents cmbJacketUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblJacketTop As System.Windows.Forms.Label
    Friend WithEvents lblJacketBottom As System.Windows.Forms.Label
    Friend WithEvents txtJacketTopHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtJacketBottomHeight As System.Windows.Forms.TextBox
    Friend WithEvents chkJacketCoversHead As System.Windows.Forms.CheckBox
    Friend WithEvents rbJacketCool As System.Windows.Forms.RadioButton
    Friend WithEvents rbJacketHeat As System.Windows.Forms.RadioButton
    Friend WithEvents lblJacketMode As System.Windows.Forms.Label
    Friend WithEvents chkJacketCool As System.Windows.Forms.CheckBox
    Friend WithEvents chkJacketHeat As System.Windows.Forms.CheckBox
End Class
