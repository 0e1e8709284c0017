Partial Class ctlExperiment
    Inherits ATNodeControl

    Friend WithEvents grdMeasurements As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnInsertOneRow As System.Windows.Forms.Button
    Friend WithEvents btnRemoveRowOrCol As System.Windows.Forms.Button
    Friend WithEvents btnMeasExport As System.Windows.Forms.Button
    Friend WithEvents btnMeasImport As System.Windows.Forms.Button
    Friend WithEvents btnMeasInclude As System.Windows.Forms.Button
    Friend WithEvents btnMeasExclude As System.Windows.Forms.Button
    Friend WithEvents grdReactorComposition As BatchSep.ctlARMGridInf
    Friend WithEvents cmbReactorCompChargeBasis As System.Windows.Forms.ComboBox
    Friend WithEvents grpComposition As System.Windows.Forms.GroupBox
    Friend WithEvents txtExpDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblChargeCompBasis As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabExperiment As System.Windows.Forms.TabControl
    Friend WithEvents tpgDescription As System.Windows.Forms.TabPage
    Friend WithEvents tpgReactorConditions As System.Windows.Forms.TabPage
    Friend WithEvents tpgMeasurements As System.Windows.Forms.TabPage
End Class
