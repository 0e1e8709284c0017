' Declares the Windows Forms controls of a user control derived from ctlABSForm: a tab control
' whose pages hold labels, panels, radio buttons, text boxes paired with combo boxes, three
' ctlARMGridInf grids and two checked list boxes. Every control field is declared WithEvents, so
' methods of this partial class can bind to its events with a Handles clause, and assigning a new
' instance to a field moves those bindings to it. The fields hold Nothing until assigned, so code
' touching them must run after they are created. RMBRow and RMBCol are the only private Integer
' state and start at zero.
Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

    Private RMBCol As Integer
    Friend WithEvents pnlChargeTime As System.Windows.Forms.Panel
    Friend WithEvents rbInitialCharge As System.Windows.Forms.RadioButton
    Friend WithEvents rbInitialChargeTime As System.Windows.Forms.RadioButton
    Friend WithEvents cmbInitialChargeTimeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtInitialChargeTime As System.Windows.Forms.TextBox
    Friend WithEvents pnlTotalCharge As System.Windows.Forms.Panel
    Friend WithEvents cmbFreshCharge1UOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtFreshCharge1 As System.Windows.Forms.TextBox
    Friend WithEvents rbFreshCharge1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTotalCharge1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTotalCharge1UOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtTotalCharge1 As System.Windows.Forms.TextBox
    Friend WithEvents lblChargeBasis As System.Windows.Forms.Label
    Friend WithEvents cmbInitialChargeBasis As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCompositionOut As System.Windows.Forms.Panel
    Friend WithEvents pnlCompositionTop As System.Windows.Forms.Panel
    Friend WithEvents cmbFreshChargeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtFreshCharge As System.Windows.Forms.TextBox
    Friend WithEvents rbFreshCharge As System.Windows.Forms.RadioButton
    Friend WithEvents rbTotalCharge As System.Windows.Forms.RadioButton
    Friend WithEvents lblCompositionBasis As System.Windows.Forms.Label
    Friend WithEvents cmbTotalChargeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtTotalCharge As System.Windows.Forms.TextBox
    Friend WithEvents cmbCompositionBasis As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCompositions As System.Windows.Forms.Panel
    Friend WithEvents grpInitialPressure As System.Windows.Forms.GroupBox
    Friend WithEvents rdSpecifyInitialPressure As System.Windows.Forms.RadioButton
    Friend WithEvents rdUseVaporPressure As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Three fields share the grid type ctlARMGridInf, so a Handles clause on any of them binds to
    ''' that type's events.
    ''' </summary>
    Friend WithEvents grdInitComp As ctlARMGridInf
    Friend WithEvents grdDRComp As ctlARMGridInf
    Friend WithEvents grdSDComp As ctlARMGridInf
    Friend WithEvents cmbInert As System.Windows.Forms.ComboBox
    Friend WithEvents lblInert As System.Windows.Forms.Label
    Friend WithEvents cmbPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtPressure As System.Windows.Forms.TextBox
    Friend WithEvents lblPressure As System.Windows.Forms.Label
    ''' <summary>
    ''' A HelpProvider attaches help strings or topics to the controls registered with it and shows
    ''' them when the user presses F1 on a focused control.
    ''' </summary>
    Friend WithEvents HelpProviderInitialConditions As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' Private, so only code in this class can change it; like RMBCol it defaults to 0, so a stored
    ''' zero looks the same as a value never set.
    ''' </summary>
    Private RMBRow As Integer
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The four TabPage fields below appear only once they are added to this control's TabPages
    ''' collection.
    ''' </summary>
    Friend WithEvents tabInitialConditions As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents cmbCondition As System.Windows.Forms.ComboBox
    Friend WithEvents lblTemperature As System.Windows.Forms.Label
    Friend WithEvents txtTemperature As System.Windows.Forms.TextBox
    Friend WithEvents cmbTemperatureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblLevel As System.Windows.Forms.Label
    Friend WithEvents txtLevel As System.Windows.Forms.TextBox
    Friend WithEvents tpgReceiverRecycle As System.Windows.Forms.TabPage
    Friend WithEvents tpgDistReceivers As System.Windows.Forms.TabPage
    Friend WithEvents tpgSDReceivers As System.Windows.Forms.TabPage
    Friend WithEvents pnlDistReceivers As System.Windows.Forms.Panel
    ''' <summary>
    ''' A CheckedListBox keeps checked state per item, read through CheckedItems or CheckedIndices
    ''' rather than SelectedItem.
    ''' </summary>
    Friend WithEvents clbDistReceivers As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblDistReceivers As System.Windows.Forms.Label
    Friend WithEvents pnlSDReceivers As System.Windows.Forms.Panel
    Friend WithEvents clbSDReceivers As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSDReceivers As System.Windows.Forms.Label
    Friend WithEvents pnlDistRecHeader As System.Windows.Forms.Panel
    Friend WithEvents lblDRBasis As System.Windows.Forms.Label
    Friend WithEvents cmbDRBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblDRTotalCharge As System.Windows.Forms.Label
End Class
