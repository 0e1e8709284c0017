Option Strict On
Option Explicit On


Partial Class ctlReactionModel
    Inherits ATNodeControl

    Friend WithEvents pnlReactions As System.Windows.Forms.Panel
    Friend WithEvents grpReactions As System.Windows.Forms.GroupBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnEditStoic As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents pnlSectionKineticSummary As System.Windows.Forms.Panel
    Friend WithEvents pnlSectionDrivingForceSummary As System.Windows.Forms.Panel
    Friend WithEvents pnlDrivingForceSummaryTitle As System.Windows.Forms.Panel
    Friend WithEvents pnlDrivingForceSummaryLine As System.Windows.Forms.Panel
    Friend WithEvents btnDrivingForceSummary As System.Windows.Forms.Button
    Friend WithEvents lblDrivingForceSummary As System.Windows.Forms.Label
    Friend WithEvents pnlKineticSummaryTitle As System.Windows.Forms.Panel
    Friend WithEvents btnKineticSummary As System.Windows.Forms.Button
    Friend WithEvents pnlKineticSummaryLine As System.Windows.Forms.Panel
    Friend WithEvents lblKineticSummary As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents grdKinCfg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdKineticSummary As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdDrivingForceSummary As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents CMSReactions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyWithHeadersTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSDrivingForce As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSMICopywithheaderDrivingForce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMICopyDrivingForce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMIPasteDrivingForce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSParameters As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSMICopywithheadersParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMICopyParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMIPasteParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabReactionModel As System.Windows.Forms.TabControl
    Friend WithEvents tpgConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents tpgKinetics As System.Windows.Forms.TabPage
    Friend WithEvents tpgHeatOfReaction As System.Windows.Forms.TabPage
    Friend WithEvents tpgActivity As System.Windows.Forms.TabPage
    Friend WithEvents pnlKineticParamTitle As Panel
    Friend WithEvents pnlKineticParamLine As Panel
    Friend WithEvents btnKineticParam As Button
    Friend WithEvents lblKineticparam As Label
End Class
