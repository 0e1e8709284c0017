Partial Class ctlPotHT
	Inherits ATNodeControl

	Friend WithEvents tabPotHT As System.Windows.Forms.TabControl
	Friend WithEvents tpgPotHT As System.Windows.Forms.TabPage
    Friend WithEvents lblExtHXFracVap As System.Windows.Forms.Label
    Friend WithEvents txtExtHXFracVap As System.Windows.Forms.TextBox
End Class
