Partial Class ctlReactionModel
    Inherits ATNodeControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlReactionModel))
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlReactions = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEditStoic = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.grpReactions = New System.Windows.Forms.GroupBox()
        Me.grdKinCfg = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSReactions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyWithHeadersTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSectionKineticSummary = New System.Windows.Forms.Panel()
        Me.grdKineticSummary = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSParameters = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMICopywithheadersParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMICopyParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMIPasteParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSectionDrivingForceSummary = New System.Windows.Forms.Panel()
        Me.grdDrivingForceSummary = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSDrivingForce = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMICopywithheaderDrivingForce = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMICopyDrivingForce = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMIPasteDrivingForce = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDrivingForceSummaryTitle = New System.Windows.Forms.Panel()
        Me.pnlDrivingForceSummaryLine = New System.Windows.Forms.Panel()
        Me.btnDrivingForceSummary = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblDrivingForceSummary = New System.Windows.Forms.Label()
        Me.pnlKineticSummaryTitle = New System.Windows.Forms.Panel()
        Me.btnKineticSummary = New System.Windows.Forms.Button()
        Me.pnlKineticSummaryLine = New System.Windows.Forms.Panel()
        Me.lblKineticSummary = New System.Windows.Forms.Label()
        Me.TabReactionModel = New System.Windows.Forms.TabControl()
        Me.tpgConfiguration = New System.Windows.Forms.TabPage()
        Me.tpgKinetics = New System.Windows.Forms.TabPage()
        Me.pnlCustom = New System.Windows.Forms.Panel()
        Me.btnCustomDelete = New System.Windows.Forms.Button()
        Me.btnRateExpression = New System.Windows.Forms.Button()
        Me.grpDefineEquations = New System.Windows.Forms.GroupBox()
        Me.grdDefineEquations = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.grpDefineVariables = New System.Windows.Forms.GroupBox()
        Me.grdDefineVariables = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlSectionKineticParam = New System.Windows.Forms.Panel()
        Me.ChkTo = New System.Windows.Forms.CheckBox()
        Me.CmbToUOM = New System.Windows.Forms.ComboBox()
        Me.CmbEUOM = New System.Windows.Forms.ComboBox()
        Me.TxtTo = New System.Windows.Forms.TextBox()
        Me.TxtE = New System.Windows.Forms.TextBox()
        Me.TxtN = New System.Windows.Forms.TextBox()
        Me.TxtK = New System.Windows.Forms.TextBox()
        Me.LabKineticFactor = New System.Windows.Forms.Label()
        Me.LabTo = New System.Windows.Forms.Label()
        Me.LabE = New System.Windows.Forms.Label()
        Me.LabN = New System.Windows.Forms.Label()
        Me.LabK = New System.Windows.Forms.Label()
        Me.pnlKineticParamTitle = New System.Windows.Forms.Panel()
        Me.pnlKineticParamLine = New System.Windows.Forms.Panel()
        Me.btnKineticParam = New System.Windows.Forms.Button()
        Me.lblKineticparam = New System.Windows.Forms.Label()
        Me.pnlDrivingForceTitle = New System.Windows.Forms.Panel()
        Me.btnDrivingForce = New System.Windows.Forms.Button()
        Me.pnlDrivingForceLine = New System.Windows.Forms.Panel()
        Me.lblDrivingForce = New System.Windows.Forms.Label()
        Me.pnlAdsorptionTitle = New System.Windows.Forms.Panel()
        Me.btnAdsorption = New System.Windows.Forms.Button()
        Me.pnlAdsorptionLine = New System.Windows.Forms.Panel()
        Me.lblFeed = New System.Windows.Forms.Label()
        Me.pnlEquilibriumTitle = New System.Windows.Forms.Panel()
        Me.btnEquilibrium = New System.Windows.Forms.Button()
        Me.pnlEquilLine = New System.Windows.Forms.Panel()
        Me.lblWithdrawal = New System.Windows.Forms.Label()
        Me.pnlSectionAdsorption = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAdsExpression = New System.Windows.Forms.TextBox()
        Me.FrmAdsConst = New System.Windows.Forms.GroupBox()
        Me.txtKAds = New System.Windows.Forms.TextBox()
        Me.CmbTerm = New System.Windows.Forms.ComboBox()
        Me.TxtAdsA = New System.Windows.Forms.TextBox()
        Me.TxtAdsB = New System.Windows.Forms.TextBox()
        Me.TxtAdsD = New System.Windows.Forms.TextBox()
        Me.TxtAdsC = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grpAdsConcExp = New System.Windows.Forms.GroupBox()
        Me.grdAdsConcExp = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cmdAdsExpRemove = New System.Windows.Forms.Button()
        Me.TxtAdsPower = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblAdsorption = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.CmbCBasis = New System.Windows.Forms.ComboBox()
        Me.grpLHHW = New System.Windows.Forms.GroupBox()
        Me.RichTextBox = New System.Windows.Forms.RichTextBox()
        Me.grpPowerlaw = New System.Windows.Forms.GroupBox()
        Me.lblPowerLaw = New System.Windows.Forms.Label()
        Me.lblKineticsReaction = New System.Windows.Forms.Label()
        Me.ChkReversible = New System.Windows.Forms.CheckBox()
        Me.cmbRxnClass = New System.Windows.Forms.ComboBox()
        Me.LabCBasis = New System.Windows.Forms.Label()
        Me.LabRBasis = New System.Windows.Forms.Label()
        Me.LabCUnit = New System.Windows.Forms.Label()
        Me.LabRUnit = New System.Windows.Forms.Label()
        Me.CmbPhase = New System.Windows.Forms.ComboBox()
        Me.CmbRBasis = New System.Windows.Forms.ComboBox()
        Me.CmbKineticsRxn = New System.Windows.Forms.ComboBox()
        Me.LabKClass = New System.Windows.Forms.Label()
        Me.LabRPhase = New System.Windows.Forms.Label()
        Me.cmbPresUnit = New System.Windows.Forms.ComboBox()
        Me.txtCUnit = New System.Windows.Forms.TextBox()
        Me.cmbRateUnitVol = New System.Windows.Forms.ComboBox()
        Me.cmbRateUnitCat = New System.Windows.Forms.ComboBox()
        Me.pnlSectionDrivingForce = New System.Windows.Forms.Panel()
        Me.grpOrderForward = New System.Windows.Forms.GroupBox()
        Me.grdOrderForward = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cmdRemoveForward = New System.Windows.Forms.Button()
        Me.lblRxnDirection2 = New System.Windows.Forms.Label()
        Me.grpRevOpt = New System.Windows.Forms.GroupBox()
        Me.optRevParamUser = New System.Windows.Forms.RadioButton()
        Me.optRevParamAuto = New System.Windows.Forms.RadioButton()
        Me.cmbRxnDirection = New System.Windows.Forms.ComboBox()
        Me.lblRxnDirection1 = New System.Windows.Forms.Label()
        Me.grpDrvConst = New System.Windows.Forms.GroupBox()
        Me.txtCf = New System.Windows.Forms.TextBox()
        Me.txtDf = New System.Windows.Forms.TextBox()
        Me.txtBf = New System.Windows.Forms.TextBox()
        Me.txtAf = New System.Windows.Forms.TextBox()
        Me.lblDf = New System.Windows.Forms.Label()
        Me.lblCf = New System.Windows.Forms.Label()
        Me.lblBf = New System.Windows.Forms.Label()
        Me.lblAf = New System.Windows.Forms.Label()
        Me.LblKfCorr = New System.Windows.Forms.Label()
        Me.grpDrvConstRev = New System.Windows.Forms.GroupBox()
        Me.txtAr = New System.Windows.Forms.TextBox()
        Me.txtBr = New System.Windows.Forms.TextBox()
        Me.txtDr = New System.Windows.Forms.TextBox()
        Me.txtCr = New System.Windows.Forms.TextBox()
        Me.lblKrCorr = New System.Windows.Forms.Label()
        Me.lblAr = New System.Windows.Forms.Label()
        Me.lblBr = New System.Windows.Forms.Label()
        Me.lblCr = New System.Windows.Forms.Label()
        Me.lblDr = New System.Windows.Forms.Label()
        Me.grpOrderReverse = New System.Windows.Forms.GroupBox()
        Me.grdOrderReverse = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cmdRemoveReverse = New System.Windows.Forms.Button()
        Me.pnlSectionEquil = New System.Windows.Forms.Panel()
        Me.optKeqCorr = New System.Windows.Forms.RadioButton()
        Me.OptKeqRig = New System.Windows.Forms.RadioButton()
        Me.txtTAppr = New System.Windows.Forms.TextBox()
        Me.cboTAppr = New System.Windows.Forms.ComboBox()
        Me.grpKeqCorr = New System.Windows.Forms.GroupBox()
        Me.txtAeq = New System.Windows.Forms.TextBox()
        Me.txtBeq = New System.Windows.Forms.TextBox()
        Me.txtDeq = New System.Windows.Forms.TextBox()
        Me.txtCeq = New System.Windows.Forms.TextBox()
        Me.LblKeqCorr = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tpgHeatOfReaction = New System.Windows.Forms.TabPage()
        Me.pnlSectionDHRxn = New System.Windows.Forms.Panel()
        Me.lblDhRxn = New System.Windows.Forms.Label()
        Me.cmbTRefUOM = New System.Windows.Forms.ComboBox()
        Me.txtTRef = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtdHRxn = New System.Windows.Forms.TextBox()
        Me.cmbdHRxnUOM = New System.Windows.Forms.ComboBox()
        Me.optDhRxnSpec = New System.Windows.Forms.RadioButton()
        Me.optdHRxnCalc = New System.Windows.Forms.RadioButton()
        Me.lblDHRReaction = New System.Windows.Forms.Label()
        Me.cboDHRRxn = New System.Windows.Forms.ComboBox()
        Me.tpgActivity = New System.Windows.Forms.TabPage()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.btnRxnDel = New System.Windows.Forms.Button()
        Me.grdRxnAct = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.grdActCls = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnActDel = New System.Windows.Forms.Button()
        Me.CMSOrderForward = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyWithHeadersForwardTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyForwardTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteForwardTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSOrderReverse = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopywithheadersReverseTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyReverseTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteReverseTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSAdsConcExp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopywithheadersAdsConcExpTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyAdsConcExpTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteAdsConcExpTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProviderReactionModel = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReactions.SuspendLayout()
        Me.grpReactions.SuspendLayout()
        CType(Me.grdKinCfg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSReactions.SuspendLayout()
        Me.pnlSectionKineticSummary.SuspendLayout()
        CType(Me.grdKineticSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSParameters.SuspendLayout()
        Me.pnlSectionDrivingForceSummary.SuspendLayout()
        CType(Me.grdDrivingForceSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSDrivingForce.SuspendLayout()
        Me.pnlDrivingForceSummaryTitle.SuspendLayout()
        Me.pnlKineticSummaryTitle.SuspendLayout()
        Me.TabReactionModel.SuspendLayout()
        Me.tpgConfiguration.SuspendLayout()
        Me.tpgKinetics.SuspendLayout()
        Me.pnlCustom.SuspendLayout()
        Me.grpDefineEquations.SuspendLayout()
        CType(Me.grdDefineEquations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefineVariables.SuspendLayout()
        CType(Me.grdDefineVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSectionKineticParam.SuspendLayout()
        Me.pnlKineticParamTitle.SuspendLayout()
        Me.pnlDrivingForceTitle.SuspendLayout()
        Me.pnlAdsorptionTitle.SuspendLayout()
        Me.pnlEquilibriumTitle.SuspendLayout()
        Me.pnlSectionAdsorption.SuspendLayout()
        Me.FrmAdsConst.SuspendLayout()
        Me.grpAdsConcExp.SuspendLayout()
        CType(Me.grdAdsConcExp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.grpLHHW.SuspendLayout()
        Me.grpPowerlaw.SuspendLayout()
        Me.pnlSectionDrivingForce.SuspendLayout()
        Me.grpOrderForward.SuspendLayout()
        CType(Me.grdOrderForward, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRevOpt.SuspendLayout()
        Me.grpDrvConst.SuspendLayout()
        Me.grpDrvConstRev.SuspendLayout()
        Me.grpOrderReverse.SuspendLayout()
        CType(Me.grdOrderReverse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSectionEquil.SuspendLayout()
        Me.grpKeqCorr.SuspendLayout()
        Me.tpgHeatOfReaction.SuspendLayout()
        Me.pnlSectionDHRxn.SuspendLayout()
        Me.tpgActivity.SuspendLayout()
        Me.Frame4.SuspendLayout()
        CType(Me.grdRxnAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        CType(Me.grdActCls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSOrderForward.SuspendLayout()
        Me.CMSOrderReverse.SuspendLayout()
        Me.CMSAdsConcExp.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "roundexclam.ico")
        '
        'pnlReactions
        '
        Me.pnlReactions.Controls.Add(Me.btnNew)
        Me.pnlReactions.Controls.Add(Me.btnEditStoic)
        Me.pnlReactions.Controls.Add(Me.btnDelete)
        Me.pnlReactions.Controls.Add(Me.grpReactions)
        Me.pnlReactions.Location = New System.Drawing.Point(0, 0)
        Me.pnlReactions.Name = "pnlReactions"
        Me.pnlReactions.Size = New System.Drawing.Size(731, 270)
        Me.pnlReactions.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNew.Location = New System.Drawing.Point(570, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNew.Size = New System.Drawing.Size(118, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New Reaction..."
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnEditStoic
        '
        Me.btnEditStoic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditStoic.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditStoic.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditStoic.Enabled = False
        Me.btnEditStoic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditStoic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditStoic.Location = New System.Drawing.Point(571, 44)
        Me.btnEditStoic.Name = "btnEditStoic"
        Me.btnEditStoic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditStoic.Size = New System.Drawing.Size(118, 23)
        Me.btnEditStoic.TabIndex = 2
        Me.btnEditStoic.Text = "Edit Stoichiometry..."
        Me.btnEditStoic.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.Location = New System.Drawing.Point(571, 73)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(118, 23)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'grpReactions
        '
        Me.grpReactions.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpReactions.Controls.Add(Me.grdKinCfg)
        Me.grpReactions.Location = New System.Drawing.Point(10, 9)
        Me.grpReactions.Name = "grpReactions"
        Me.grpReactions.Size = New System.Drawing.Size(553, 255)
        Me.grpReactions.TabIndex = 0
        Me.grpReactions.TabStop = False
        Me.grpReactions.Text = "Reactions"
        '
        'grdKinCfg
        '
        Me.grdKinCfg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdKinCfg.ContextMenuStrip = Me.CMSReactions
        Me.grdKinCfg.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Me.grdKinCfg.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance7
        Me.grdKinCfg.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdKinCfg.Location = New System.Drawing.Point(3, 16)
        Me.grdKinCfg.Name = "grdKinCfg"
        Me.grdKinCfg.Size = New System.Drawing.Size(547, 236)
        Me.grdKinCfg.TabIndex = 0
        '
        'CMSReactions
        '
        Me.CMSReactions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWithHeadersTSMI, Me.CopyTSMI, Me.PasteTSMI})
        Me.CMSReactions.Name = "ContextMenuStrip1"
        Me.CMSReactions.Size = New System.Drawing.Size(165, 70)
        '
        'CopyWithHeadersTSMI
        '
        Me.CopyWithHeadersTSMI.Name = "CopyWithHeadersTSMI"
        Me.CopyWithHeadersTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyWithHeadersTSMI.Text = "Copy with headers"
        '
        'CopyTSMI
        '
        Me.CopyTSMI.Name = "CopyTSMI"
        Me.CopyTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyTSMI.Text = "Copy"
        '
        'PasteTSMI
        '
        Me.PasteTSMI.Name = "PasteTSMI"
        Me.PasteTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteTSMI.Text = "Paste"
        '
        'pnlSectionKineticSummary
        '
        Me.pnlSectionKineticSummary.Controls.Add(Me.grdKineticSummary)
        Me.pnlSectionKineticSummary.Location = New System.Drawing.Point(6, 399)
        Me.pnlSectionKineticSummary.Name = "pnlSectionKineticSummary"
        Me.pnlSectionKineticSummary.Size = New System.Drawing.Size(745, 217)
        Me.pnlSectionKineticSummary.TabIndex = 4
        '
        'grdKineticSummary
        '
        Me.grdKineticSummary.ContextMenuStrip = Me.CMSParameters
        Me.grdKineticSummary.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        Me.grdKineticSummary.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance5
        Me.grdKineticSummary.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdKineticSummary.Location = New System.Drawing.Point(10, 0)
        Me.grdKineticSummary.Name = "grdKineticSummary"
        Me.grdKineticSummary.Size = New System.Drawing.Size(700, 195)
        Me.grdKineticSummary.TabIndex = 0
        '
        'CMSParameters
        '
        Me.CMSParameters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMICopywithheadersParameters, Me.TSMICopyParameters, Me.TSMIPasteParameters})
        Me.CMSParameters.Name = "ContextMenuStrip1"
        Me.CMSParameters.Size = New System.Drawing.Size(165, 70)
        '
        'TSMICopywithheadersParameters
        '
        Me.TSMICopywithheadersParameters.Enabled = False
        Me.TSMICopywithheadersParameters.Name = "TSMICopywithheadersParameters"
        Me.TSMICopywithheadersParameters.Size = New System.Drawing.Size(164, 22)
        Me.TSMICopywithheadersParameters.Text = "Copy with headers"
        '
        'TSMICopyParameters
        '
        Me.TSMICopyParameters.Name = "TSMICopyParameters"
        Me.TSMICopyParameters.Size = New System.Drawing.Size(164, 22)
        Me.TSMICopyParameters.Text = "Copy"
        '
        'TSMIPasteParameters
        '
        Me.TSMIPasteParameters.Name = "TSMIPasteParameters"
        Me.TSMIPasteParameters.Size = New System.Drawing.Size(164, 22)
        Me.TSMIPasteParameters.Text = "Paste"
        '
        'pnlSectionDrivingForceSummary
        '
        Me.pnlSectionDrivingForceSummary.Controls.Add(Me.grdDrivingForceSummary)
        Me.pnlSectionDrivingForceSummary.Location = New System.Drawing.Point(34, 441)
        Me.pnlSectionDrivingForceSummary.Name = "pnlSectionDrivingForceSummary"
        Me.pnlSectionDrivingForceSummary.Size = New System.Drawing.Size(745, 217)
        Me.pnlSectionDrivingForceSummary.TabIndex = 2
        '
        'grdDrivingForceSummary
        '
        Me.grdDrivingForceSummary.ContextMenuStrip = Me.CMSDrivingForce
        Me.grdDrivingForceSummary.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        Me.grdDrivingForceSummary.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance6
        Me.grdDrivingForceSummary.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdDrivingForceSummary.Location = New System.Drawing.Point(10, 0)
        Me.grdDrivingForceSummary.Name = "grdDrivingForceSummary"
        Me.grdDrivingForceSummary.Size = New System.Drawing.Size(700, 195)
        Me.grdDrivingForceSummary.TabIndex = 0
        '
        'CMSDrivingForce
        '
        Me.CMSDrivingForce.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMICopywithheaderDrivingForce, Me.TSMICopyDrivingForce, Me.TSMIPasteDrivingForce})
        Me.CMSDrivingForce.Name = "ContextMenuStrip1"
        Me.CMSDrivingForce.Size = New System.Drawing.Size(165, 70)
        '
        'TSMICopywithheaderDrivingForce
        '
        Me.TSMICopywithheaderDrivingForce.Name = "TSMICopywithheaderDrivingForce"
        Me.TSMICopywithheaderDrivingForce.Size = New System.Drawing.Size(164, 22)
        Me.TSMICopywithheaderDrivingForce.Text = "Copy with headers"
        '
        'TSMICopyDrivingForce
        '
        Me.TSMICopyDrivingForce.Name = "TSMICopyDrivingForce"
        Me.TSMICopyDrivingForce.Size = New System.Drawing.Size(164, 22)
        Me.TSMICopyDrivingForce.Text = "Copy"
        '
        'TSMIPasteDrivingForce
        '
        Me.TSMIPasteDrivingForce.Name = "TSMIPasteDrivingForce"
        Me.TSMIPasteDrivingForce.Size = New System.Drawing.Size(164, 22)
        Me.TSMIPasteDrivingForce.Text = "Paste"
        Me.TSMIPasteDrivingForce.Visible = False
        '
        'pnlDrivingForceSummaryTitle
        '
        Me.pnlDrivingForceSummaryTitle.Controls.Add(Me.pnlDrivingForceSummaryLine)
        Me.pnlDrivingForceSummaryTitle.Controls.Add(Me.btnDrivingForceSummary)
        Me.pnlDrivingForceSummaryTitle.Controls.Add(Me.lblDrivingForceSummary)
        Me.pnlDrivingForceSummaryTitle.Location = New System.Drawing.Point(0, 272)
        Me.pnlDrivingForceSummaryTitle.Name = "pnlDrivingForceSummaryTitle"
        Me.pnlDrivingForceSummaryTitle.Size = New System.Drawing.Size(700, 39)
        Me.pnlDrivingForceSummaryTitle.TabIndex = 1
        '
        'pnlDrivingForceSummaryLine
        '
        Me.pnlDrivingForceSummaryLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlDrivingForceSummaryLine.Location = New System.Drawing.Point(195, 23)
        Me.pnlDrivingForceSummaryLine.Name = "pnlDrivingForceSummaryLine"
        Me.pnlDrivingForceSummaryLine.Size = New System.Drawing.Size(506, 1)
        Me.pnlDrivingForceSummaryLine.TabIndex = 58
        '
        'btnDrivingForceSummary
        '
        Me.btnDrivingForceSummary.BackColor = System.Drawing.SystemColors.Window
        Me.btnDrivingForceSummary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDrivingForceSummary.ImageIndex = 1
        Me.btnDrivingForceSummary.ImageList = Me.ImageList1
        Me.btnDrivingForceSummary.Location = New System.Drawing.Point(10, 7)
        Me.btnDrivingForceSummary.Name = "btnDrivingForceSummary"
        Me.btnDrivingForceSummary.Size = New System.Drawing.Size(35, 23)
        Me.btnDrivingForceSummary.TabIndex = 0
        Me.btnDrivingForceSummary.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "expand.bmp")
        Me.ImageList1.Images.SetKeyName(1, "contract.bmp")
        '
        'lblDrivingForceSummary
        '
        Me.lblDrivingForceSummary.Location = New System.Drawing.Point(47, 13)
        Me.lblDrivingForceSummary.Name = "lblDrivingForceSummary"
        Me.lblDrivingForceSummary.Size = New System.Drawing.Size(128, 20)
        Me.lblDrivingForceSummary.TabIndex = 59
        Me.lblDrivingForceSummary.Text = "Driving Force Summary"
        '
        'pnlKineticSummaryTitle
        '
        Me.pnlKineticSummaryTitle.Controls.Add(Me.btnKineticSummary)
        Me.pnlKineticSummaryTitle.Controls.Add(Me.pnlKineticSummaryLine)
        Me.pnlKineticSummaryTitle.Controls.Add(Me.lblKineticSummary)
        Me.pnlKineticSummaryTitle.Location = New System.Drawing.Point(0, 308)
        Me.pnlKineticSummaryTitle.Name = "pnlKineticSummaryTitle"
        Me.pnlKineticSummaryTitle.Size = New System.Drawing.Size(700, 39)
        Me.pnlKineticSummaryTitle.TabIndex = 3
        '
        'btnKineticSummary
        '
        Me.btnKineticSummary.BackColor = System.Drawing.SystemColors.Window
        Me.btnKineticSummary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnKineticSummary.ImageIndex = 1
        Me.btnKineticSummary.ImageList = Me.ImageList1
        Me.btnKineticSummary.Location = New System.Drawing.Point(10, 7)
        Me.btnKineticSummary.Name = "btnKineticSummary"
        Me.btnKineticSummary.Size = New System.Drawing.Size(35, 23)
        Me.btnKineticSummary.TabIndex = 0
        Me.btnKineticSummary.UseVisualStyleBackColor = False
        '
        'pnlKineticSummaryLine
        '
        Me.pnlKineticSummaryLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlKineticSummaryLine.Location = New System.Drawing.Point(195, 23)
        Me.pnlKineticSummaryLine.Name = "pnlKineticSummaryLine"
        Me.pnlKineticSummaryLine.Size = New System.Drawing.Size(506, 1)
        Me.pnlKineticSummaryLine.TabIndex = 66
        '
        'lblKineticSummary
        '
        Me.lblKineticSummary.Location = New System.Drawing.Point(47, 13)
        Me.lblKineticSummary.Name = "lblKineticSummary"
        Me.lblKineticSummary.Size = New System.Drawing.Size(150, 20)
        Me.lblKineticSummary.TabIndex = 67
        Me.lblKineticSummary.Text = "Kinetic Parameters Summary"
        '
        'TabReactionModel
        '
        Me.TabReactionModel.Controls.Add(Me.tpgConfiguration)
        Me.TabReactionModel.Controls.Add(Me.tpgKinetics)
        Me.TabReactionModel.Controls.Add(Me.tpgHeatOfReaction)
        Me.TabReactionModel.Controls.Add(Me.tpgActivity)
        Me.TabReactionModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderReactionModel.SetHelpKeyword(Me.TabReactionModel, "10")
        Me.HelpProviderReactionModel.SetHelpNavigator(Me.TabReactionModel, System.Windows.Forms.HelpNavigator.TopicId)
        Me.TabReactionModel.ImageList = Me.imlImages
        Me.TabReactionModel.Location = New System.Drawing.Point(0, 0)
        Me.TabReactionModel.Name = "TabReactionModel"
        Me.TabReactionModel.RightToLeftLayout = True
        Me.TabReactionModel.SelectedIndex = 0
        Me.HelpProviderReactionModel.SetShowHelp(Me.TabReactionModel, False)
        Me.TabReactionModel.Size = New System.Drawing.Size(797, 521)
        Me.TabReactionModel.TabIndex = 5
        '
        'tpgConfiguration
        '
        Me.tpgConfiguration.AutoScroll = True
        Me.tpgConfiguration.Controls.Add(Me.pnlReactions)
        Me.tpgConfiguration.Controls.Add(Me.pnlSectionDrivingForceSummary)
        Me.tpgConfiguration.Controls.Add(Me.pnlDrivingForceSummaryTitle)
        Me.tpgConfiguration.Controls.Add(Me.pnlKineticSummaryTitle)
        Me.tpgConfiguration.Controls.Add(Me.pnlSectionKineticSummary)
        Me.HelpProviderReactionModel.SetHelpKeyword(Me.tpgConfiguration, "10")
        Me.HelpProviderReactionModel.SetHelpNavigator(Me.tpgConfiguration, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgConfiguration.Location = New System.Drawing.Point(4, 23)
        Me.tpgConfiguration.Name = "tpgConfiguration"
        Me.tpgConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderReactionModel.SetShowHelp(Me.tpgConfiguration, False)
        Me.tpgConfiguration.Size = New System.Drawing.Size(789, 494)
        Me.tpgConfiguration.TabIndex = 0
        Me.tpgConfiguration.Text = "Configuration"
        Me.tpgConfiguration.UseVisualStyleBackColor = True
        '
        'tpgKinetics
        '
        Me.tpgKinetics.AutoScroll = True
        Me.tpgKinetics.Controls.Add(Me.pnlCustom)
        Me.tpgKinetics.Controls.Add(Me.pnlSectionKineticParam)
        Me.tpgKinetics.Controls.Add(Me.pnlKineticParamTitle)
        Me.tpgKinetics.Controls.Add(Me.pnlDrivingForceTitle)
        Me.tpgKinetics.Controls.Add(Me.pnlAdsorptionTitle)
        Me.tpgKinetics.Controls.Add(Me.pnlEquilibriumTitle)
        Me.tpgKinetics.Controls.Add(Me.pnlSectionAdsorption)
        Me.tpgKinetics.Controls.Add(Me.pnlMain)
        Me.tpgKinetics.Controls.Add(Me.pnlSectionDrivingForce)
        Me.tpgKinetics.Controls.Add(Me.pnlSectionEquil)
        Me.HelpProviderReactionModel.SetHelpKeyword(Me.tpgKinetics, "11")
        Me.HelpProviderReactionModel.SetHelpNavigator(Me.tpgKinetics, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgKinetics.Location = New System.Drawing.Point(4, 23)
        Me.tpgKinetics.Name = "tpgKinetics"
        Me.tpgKinetics.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderReactionModel.SetShowHelp(Me.tpgKinetics, False)
        Me.tpgKinetics.Size = New System.Drawing.Size(789, 494)
        Me.tpgKinetics.TabIndex = 1
        Me.tpgKinetics.Text = "Kinetics"
        Me.tpgKinetics.UseVisualStyleBackColor = True
        '
        'pnlCustom
        '
        Me.pnlCustom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCustom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCustom.Controls.Add(Me.btnCustomDelete)
        Me.pnlCustom.Controls.Add(Me.btnRateExpression)
        Me.pnlCustom.Controls.Add(Me.grpDefineEquations)
        Me.pnlCustom.Controls.Add(Me.grpDefineVariables)
        Me.pnlCustom.Location = New System.Drawing.Point(4, 128)
        Me.pnlCustom.MinimumSize = New System.Drawing.Size(0, 304)
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Size = New System.Drawing.Size(673, 7761)
        Me.pnlCustom.TabIndex = 20
        '
        'btnCustomDelete
        '
        Me.btnCustomDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomDelete.Location = New System.Drawing.Point(560, 21)
        Me.btnCustomDelete.Name = "btnCustomDelete"
        Me.btnCustomDelete.Size = New System.Drawing.Size(105, 23)
        Me.btnCustomDelete.TabIndex = 7
        Me.btnCustomDelete.Text = "Delete"
        Me.btnCustomDelete.UseVisualStyleBackColor = True
        '
        'btnRateExpression
        '
        Me.btnRateExpression.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRateExpression.Location = New System.Drawing.Point(560, 227)
        Me.btnRateExpression.Name = "btnRateExpression"
        Me.btnRateExpression.Size = New System.Drawing.Size(105, 23)
        Me.btnRateExpression.TabIndex = 6
        Me.btnRateExpression.Text = "Validate equations"
        Me.btnRateExpression.UseVisualStyleBackColor = True
        '
        'grpDefineEquations
        '
        Me.grpDefineEquations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDefineEquations.Controls.Add(Me.grdDefineEquations)
        Me.grpDefineEquations.Location = New System.Drawing.Point(11, 206)
        Me.grpDefineEquations.Name = "grpDefineEquations"
        Me.grpDefineEquations.Size = New System.Drawing.Size(543, 132)
        Me.grpDefineEquations.TabIndex = 5
        Me.grpDefineEquations.TabStop = False
        Me.grpDefineEquations.Text = "Define equations"
        '
        'grdDefineEquations
        '
        Me.grdDefineEquations.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        Me.grdDefineEquations.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance9
        Me.grdDefineEquations.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdDefineEquations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDefineEquations.Location = New System.Drawing.Point(3, 16)
        Me.grdDefineEquations.Name = "grdDefineEquations"
        Me.grdDefineEquations.Size = New System.Drawing.Size(537, 113)
        Me.grdDefineEquations.TabIndex = 1
        Me.grdDefineEquations.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'grpDefineVariables
        '
        Me.grpDefineVariables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDefineVariables.Controls.Add(Me.grdDefineVariables)
        Me.grpDefineVariables.Location = New System.Drawing.Point(11, 3)
        Me.grpDefineVariables.Name = "grpDefineVariables"
        Me.grpDefineVariables.Size = New System.Drawing.Size(543, 187)
        Me.grpDefineVariables.TabIndex = 4
        Me.grpDefineVariables.TabStop = False
        Me.grpDefineVariables.Text = "Define variables"
        '
        'grdDefineVariables
        '
        Me.grdDefineVariables.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        Me.grdDefineVariables.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance10
        Me.grdDefineVariables.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdDefineVariables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDefineVariables.Location = New System.Drawing.Point(3, 16)
        Me.grdDefineVariables.Name = "grdDefineVariables"
        Me.grdDefineVariables.Size = New System.Drawing.Size(537, 168)
        Me.grdDefineVariables.TabIndex = 1
        Me.grdDefineVariables.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'pnlSectionKineticParam
        '
        Me.pnlSectionKineticParam.Controls.Add(Me.ChkTo)
        Me.pnlSectionKineticParam.Controls.Add(Me.CmbToUOM)
        Me.pnlSectionKineticParam.Controls.Add(Me.CmbEUOM)
        Me.pnlSectionKineticParam.Controls.Add(Me.TxtTo)
        Me.pnlSectionKineticParam.Controls.Add(Me.TxtE)
        Me.pnlSectionKineticParam.Controls.Add(Me.TxtN)
        Me.pnlSectionKineticParam.Controls.Add(Me.TxtK)
        Me.pnlSectionKineticParam.Controls.Add(Me.LabKineticFactor)
        Me.pnlSectionKineticParam.Controls.Add(Me.LabTo)
        Me.pnlSectionKineticParam.Controls.Add(Me.LabE)
        Me.pnlSectionKineticParam.Controls.Add(Me.LabN)
        Me.pnlSectionKineticParam.Controls.Add(Me.LabK)
        Me.pnlSectionKineticParam.Location = New System.Drawing.Point(20, 324)
        Me.pnlSectionKineticParam.Name = "pnlSectionKineticParam"
        Me.pnlSectionKineticParam.Size = New System.Drawing.Size(719, 104)
        Me.pnlSectionKineticParam.TabIndex = 13
        '
        'ChkTo
        '
        Me.ChkTo.BackColor = System.Drawing.SystemColors.Control
        Me.ChkTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkTo.Location = New System.Drawing.Point(12, 66)
        Me.ChkTo.Name = "ChkTo"
        Me.ChkTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkTo.Size = New System.Drawing.Size(178, 19)
        Me.ChkTo.TabIndex = 1
        Me.ChkTo.Text = "Use reference temperature"
        Me.ChkTo.UseVisualStyleBackColor = False
        '
        'CmbToUOM
        '
        Me.CmbToUOM.BackColor = System.Drawing.SystemColors.Window
        Me.CmbToUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbToUOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbToUOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbToUOM.Location = New System.Drawing.Point(290, 65)
        Me.CmbToUOM.Name = "CmbToUOM"
        Me.CmbToUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbToUOM.Size = New System.Drawing.Size(87, 22)
        Me.CmbToUOM.TabIndex = 5
        Me.CmbToUOM.Tag = "TRef"
        Me.CmbToUOM.Text = "C"
        '
        'CmbEUOM
        '
        Me.CmbEUOM.BackColor = System.Drawing.SystemColors.Window
        Me.CmbEUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbEUOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEUOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbEUOM.Location = New System.Drawing.Point(290, 37)
        Me.CmbEUOM.Name = "CmbEUOM"
        Me.CmbEUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbEUOM.Size = New System.Drawing.Size(87, 22)
        Me.CmbEUOM.TabIndex = 3
        Me.CmbEUOM.Tag = "Act_Energy"
        Me.CmbEUOM.Text = "kJ/mol"
        '
        'TxtTo
        '
        Me.TxtTo.AcceptsReturn = True
        Me.TxtTo.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtTo.Location = New System.Drawing.Point(222, 65)
        Me.TxtTo.MaxLength = 0
        Me.TxtTo.Name = "TxtTo"
        Me.TxtTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtTo.Size = New System.Drawing.Size(67, 20)
        Me.TxtTo.TabIndex = 4
        Me.TxtTo.Tag = "Tref"
        Me.TxtTo.Text = "TxtTo"
        '
        'TxtE
        '
        Me.TxtE.AcceptsReturn = True
        Me.TxtE.BackColor = System.Drawing.SystemColors.Window
        Me.TxtE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtE.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtE.Location = New System.Drawing.Point(222, 37)
        Me.TxtE.MaxLength = 0
        Me.TxtE.Name = "TxtE"
        Me.TxtE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtE.Size = New System.Drawing.Size(67, 20)
        Me.TxtE.TabIndex = 2
        Me.TxtE.Tag = "Act_Energy"
        Me.TxtE.Text = "TxtE"
        '
        'TxtN
        '
        Me.TxtN.AcceptsReturn = True
        Me.TxtN.BackColor = System.Drawing.SystemColors.Window
        Me.TxtN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtN.Location = New System.Drawing.Point(452, 66)
        Me.TxtN.MaxLength = 0
        Me.TxtN.Name = "TxtN"
        Me.TxtN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtN.Size = New System.Drawing.Size(67, 20)
        Me.TxtN.TabIndex = 6
        Me.TxtN.Tag = "Temp_exp"
        Me.TxtN.Text = "TxtN"
        '
        'TxtK
        '
        Me.TxtK.AcceptsReturn = True
        Me.TxtK.BackColor = System.Drawing.SystemColors.Window
        Me.TxtK.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtK.Location = New System.Drawing.Point(36, 37)
        Me.TxtK.MaxLength = 0
        Me.TxtK.Name = "TxtK"
        Me.TxtK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtK.Size = New System.Drawing.Size(67, 20)
        Me.TxtK.TabIndex = 0
        Me.TxtK.Tag = "Pre_exp"
        Me.TxtK.Text = "TxtK"
        '
        'LabKineticFactor
        '
        Me.LabKineticFactor.BackColor = System.Drawing.SystemColors.Control
        Me.LabKineticFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabKineticFactor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabKineticFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabKineticFactor.Location = New System.Drawing.Point(10, 11)
        Me.LabKineticFactor.Name = "LabKineticFactor"
        Me.LabKineticFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabKineticFactor.Size = New System.Drawing.Size(289, 22)
        Me.LabKineticFactor.TabIndex = 0
        Me.LabKineticFactor.Text = "Kinetic factor=[Ar(T/To)^n]exp[(-E/R)(1/T-1/To)]"
        '
        'LabTo
        '
        Me.LabTo.BackColor = System.Drawing.SystemColors.Control
        Me.LabTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabTo.Location = New System.Drawing.Point(193, 67)
        Me.LabTo.Name = "LabTo"
        Me.LabTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabTo.Size = New System.Drawing.Size(25, 16)
        Me.LabTo.TabIndex = 3
        Me.LabTo.Text = "To:"
        '
        'LabE
        '
        Me.LabE.BackColor = System.Drawing.SystemColors.Control
        Me.LabE.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabE.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabE.Location = New System.Drawing.Point(196, 40)
        Me.LabE.Name = "LabE"
        Me.LabE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabE.Size = New System.Drawing.Size(20, 16)
        Me.LabE.TabIndex = 2
        Me.LabE.Text = "E:"
        '
        'LabN
        '
        Me.LabN.BackColor = System.Drawing.SystemColors.Control
        Me.LabN.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabN.Location = New System.Drawing.Point(426, 69)
        Me.LabN.Name = "LabN"
        Me.LabN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabN.Size = New System.Drawing.Size(20, 16)
        Me.LabN.TabIndex = 4
        Me.LabN.Text = "n:"
        '
        'LabK
        '
        Me.LabK.BackColor = System.Drawing.SystemColors.Control
        Me.LabK.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabK.Location = New System.Drawing.Point(10, 40)
        Me.LabK.Name = "LabK"
        Me.LabK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabK.Size = New System.Drawing.Size(25, 16)
        Me.LabK.TabIndex = 1
        Me.LabK.Text = "Ar:"
        '
        'pnlKineticParamTitle
        '
        Me.pnlKineticParamTitle.Controls.Add(Me.pnlKineticParamLine)
        Me.pnlKineticParamTitle.Controls.Add(Me.btnKineticParam)
        Me.pnlKineticParamTitle.Controls.Add(Me.lblKineticparam)
        Me.pnlKineticParamTitle.Location = New System.Drawing.Point(0, 126)
        Me.pnlKineticParamTitle.Name = "pnlKineticParamTitle"
        Me.pnlKineticParamTitle.Size = New System.Drawing.Size(700, 39)
        Me.pnlKineticParamTitle.TabIndex = 12
        '
        'pnlKineticParamLine
        '
        Me.pnlKineticParamLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKineticParamLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlKineticParamLine.Location = New System.Drawing.Point(160, 23)
        Me.pnlKineticParamLine.Name = "pnlKineticParamLine"
        Me.pnlKineticParamLine.Size = New System.Drawing.Size(572, 1)
        Me.pnlKineticParamLine.TabIndex = 1
        '
        'btnKineticParam
        '
        Me.btnKineticParam.BackColor = System.Drawing.SystemColors.Window
        Me.btnKineticParam.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnKineticParam.ImageIndex = 1
        Me.btnKineticParam.ImageList = Me.ImageList1
        Me.btnKineticParam.Location = New System.Drawing.Point(10, 7)
        Me.btnKineticParam.Name = "btnKineticParam"
        Me.btnKineticParam.Size = New System.Drawing.Size(35, 23)
        Me.btnKineticParam.TabIndex = 1
        Me.btnKineticParam.UseVisualStyleBackColor = False
        '
        'lblKineticparam
        '
        Me.lblKineticparam.Location = New System.Drawing.Point(47, 13)
        Me.lblKineticparam.Name = "lblKineticparam"
        Me.lblKineticparam.Size = New System.Drawing.Size(100, 20)
        Me.lblKineticparam.TabIndex = 0
        Me.lblKineticparam.Text = "Kinetic Factor"
        '
        'pnlDrivingForceTitle
        '
        Me.pnlDrivingForceTitle.Controls.Add(Me.btnDrivingForce)
        Me.pnlDrivingForceTitle.Controls.Add(Me.pnlDrivingForceLine)
        Me.pnlDrivingForceTitle.Controls.Add(Me.lblDrivingForce)
        Me.pnlDrivingForceTitle.Location = New System.Drawing.Point(0, 162)
        Me.pnlDrivingForceTitle.Name = "pnlDrivingForceTitle"
        Me.pnlDrivingForceTitle.Size = New System.Drawing.Size(700, 39)
        Me.pnlDrivingForceTitle.TabIndex = 14
        '
        'btnDrivingForce
        '
        Me.btnDrivingForce.BackColor = System.Drawing.SystemColors.Window
        Me.btnDrivingForce.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDrivingForce.ImageIndex = 1
        Me.btnDrivingForce.ImageList = Me.ImageList1
        Me.btnDrivingForce.Location = New System.Drawing.Point(10, 7)
        Me.btnDrivingForce.Name = "btnDrivingForce"
        Me.btnDrivingForce.Size = New System.Drawing.Size(35, 23)
        Me.btnDrivingForce.TabIndex = 68
        Me.btnDrivingForce.UseVisualStyleBackColor = False
        '
        'pnlDrivingForceLine
        '
        Me.pnlDrivingForceLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDrivingForceLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlDrivingForceLine.Location = New System.Drawing.Point(160, 23)
        Me.pnlDrivingForceLine.Name = "pnlDrivingForceLine"
        Me.pnlDrivingForceLine.Size = New System.Drawing.Size(572, 1)
        Me.pnlDrivingForceLine.TabIndex = 1
        '
        'lblDrivingForce
        '
        Me.lblDrivingForce.Location = New System.Drawing.Point(47, 13)
        Me.lblDrivingForce.Name = "lblDrivingForce"
        Me.lblDrivingForce.Size = New System.Drawing.Size(100, 20)
        Me.lblDrivingForce.TabIndex = 0
        Me.lblDrivingForce.Text = "Driving Force"
        '
        'pnlAdsorptionTitle
        '
        Me.pnlAdsorptionTitle.Controls.Add(Me.btnAdsorption)
        Me.pnlAdsorptionTitle.Controls.Add(Me.pnlAdsorptionLine)
        Me.pnlAdsorptionTitle.Controls.Add(Me.lblFeed)
        Me.pnlAdsorptionTitle.Location = New System.Drawing.Point(0, 199)
        Me.pnlAdsorptionTitle.Name = "pnlAdsorptionTitle"
        Me.pnlAdsorptionTitle.Size = New System.Drawing.Size(700, 39)
        Me.pnlAdsorptionTitle.TabIndex = 16
        '
        'btnAdsorption
        '
        Me.btnAdsorption.BackColor = System.Drawing.SystemColors.Window
        Me.btnAdsorption.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAdsorption.ImageIndex = 1
        Me.btnAdsorption.ImageList = Me.ImageList1
        Me.btnAdsorption.Location = New System.Drawing.Point(10, 7)
        Me.btnAdsorption.Name = "btnAdsorption"
        Me.btnAdsorption.Size = New System.Drawing.Size(35, 23)
        Me.btnAdsorption.TabIndex = 69
        Me.btnAdsorption.UseVisualStyleBackColor = False
        '
        'pnlAdsorptionLine
        '
        Me.pnlAdsorptionLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAdsorptionLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlAdsorptionLine.Location = New System.Drawing.Point(160, 23)
        Me.pnlAdsorptionLine.Name = "pnlAdsorptionLine"
        Me.pnlAdsorptionLine.Size = New System.Drawing.Size(572, 1)
        Me.pnlAdsorptionLine.TabIndex = 1
        '
        'lblFeed
        '
        Me.lblFeed.Location = New System.Drawing.Point(47, 13)
        Me.lblFeed.Name = "lblFeed"
        Me.lblFeed.Size = New System.Drawing.Size(100, 20)
        Me.lblFeed.TabIndex = 0
        Me.lblFeed.Text = "LHHW Adsorption"
        '
        'pnlEquilibriumTitle
        '
        Me.pnlEquilibriumTitle.Controls.Add(Me.btnEquilibrium)
        Me.pnlEquilibriumTitle.Controls.Add(Me.pnlEquilLine)
        Me.pnlEquilibriumTitle.Controls.Add(Me.lblWithdrawal)
        Me.pnlEquilibriumTitle.Location = New System.Drawing.Point(0, 236)
        Me.pnlEquilibriumTitle.Name = "pnlEquilibriumTitle"
        Me.pnlEquilibriumTitle.Size = New System.Drawing.Size(700, 39)
        Me.pnlEquilibriumTitle.TabIndex = 18
        '
        'btnEquilibrium
        '
        Me.btnEquilibrium.BackColor = System.Drawing.SystemColors.Window
        Me.btnEquilibrium.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnEquilibrium.ImageIndex = 1
        Me.btnEquilibrium.ImageList = Me.ImageList1
        Me.btnEquilibrium.Location = New System.Drawing.Point(10, 7)
        Me.btnEquilibrium.Name = "btnEquilibrium"
        Me.btnEquilibrium.Size = New System.Drawing.Size(35, 23)
        Me.btnEquilibrium.TabIndex = 70
        Me.btnEquilibrium.UseVisualStyleBackColor = False
        '
        'pnlEquilLine
        '
        Me.pnlEquilLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEquilLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.pnlEquilLine.Location = New System.Drawing.Point(160, 23)
        Me.pnlEquilLine.Name = "pnlEquilLine"
        Me.pnlEquilLine.Size = New System.Drawing.Size(572, 1)
        Me.pnlEquilLine.TabIndex = 1
        '
        'lblWithdrawal
        '
        Me.lblWithdrawal.Location = New System.Drawing.Point(47, 13)
        Me.lblWithdrawal.Name = "lblWithdrawal"
        Me.lblWithdrawal.Size = New System.Drawing.Size(108, 20)
        Me.lblWithdrawal.TabIndex = 0
        Me.lblWithdrawal.Text = "Equilibrium Constant"
        '
        'pnlSectionAdsorption
        '
        Me.pnlSectionAdsorption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSectionAdsorption.Controls.Add(Me.Label1)
        Me.pnlSectionAdsorption.Controls.Add(Me.txtAdsExpression)
        Me.pnlSectionAdsorption.Controls.Add(Me.FrmAdsConst)
        Me.pnlSectionAdsorption.Controls.Add(Me.grpAdsConcExp)
        Me.pnlSectionAdsorption.Controls.Add(Me.TxtAdsPower)
        Me.pnlSectionAdsorption.Controls.Add(Me.Label5)
        Me.pnlSectionAdsorption.Controls.Add(Me.lblAdsorption)
        Me.pnlSectionAdsorption.Location = New System.Drawing.Point(20, 472)
        Me.pnlSectionAdsorption.Name = "pnlSectionAdsorption"
        Me.pnlSectionAdsorption.Size = New System.Drawing.Size(555, 385)
        Me.pnlSectionAdsorption.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Adsorption expression:"
        '
        'txtAdsExpression
        '
        Me.txtAdsExpression.AcceptsReturn = True
        Me.txtAdsExpression.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdsExpression.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtAdsExpression.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdsExpression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdsExpression.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdsExpression.Location = New System.Drawing.Point(136, 25)
        Me.txtAdsExpression.MaxLength = 0
        Me.txtAdsExpression.Name = "txtAdsExpression"
        Me.txtAdsExpression.ReadOnly = True
        Me.txtAdsExpression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdsExpression.Size = New System.Drawing.Size(350, 20)
        Me.txtAdsExpression.TabIndex = 31
        Me.txtAdsExpression.TabStop = False
        '
        'FrmAdsConst
        '
        Me.FrmAdsConst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrmAdsConst.BackColor = System.Drawing.SystemColors.Control
        Me.FrmAdsConst.Controls.Add(Me.txtKAds)
        Me.FrmAdsConst.Controls.Add(Me.CmbTerm)
        Me.FrmAdsConst.Controls.Add(Me.TxtAdsA)
        Me.FrmAdsConst.Controls.Add(Me.TxtAdsB)
        Me.FrmAdsConst.Controls.Add(Me.TxtAdsD)
        Me.FrmAdsConst.Controls.Add(Me.TxtAdsC)
        Me.FrmAdsConst.Controls.Add(Me.Label7)
        Me.FrmAdsConst.Controls.Add(Me.Label8)
        Me.FrmAdsConst.Controls.Add(Me.Label9)
        Me.FrmAdsConst.Controls.Add(Me.Label11)
        Me.FrmAdsConst.Controls.Add(Me.Label12)
        Me.FrmAdsConst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrmAdsConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmAdsConst.Location = New System.Drawing.Point(12, 288)
        Me.FrmAdsConst.Name = "FrmAdsConst"
        Me.FrmAdsConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrmAdsConst.Size = New System.Drawing.Size(478, 81)
        Me.FrmAdsConst.TabIndex = 4
        Me.FrmAdsConst.TabStop = False
        Me.FrmAdsConst.Text = "Adsorption const. [lnKi =A+B/T+C ln(T)+DT,T in (K)]"
        '
        'txtKAds
        '
        Me.txtKAds.AcceptsReturn = True
        Me.txtKAds.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtKAds.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKAds.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKAds.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKAds.Location = New System.Drawing.Point(11, 53)
        Me.txtKAds.MaxLength = 0
        Me.txtKAds.Name = "txtKAds"
        Me.txtKAds.ReadOnly = True
        Me.txtKAds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKAds.Size = New System.Drawing.Size(360, 20)
        Me.txtKAds.TabIndex = 4
        Me.txtKAds.TabStop = False
        '
        'CmbTerm
        '
        Me.CmbTerm.BackColor = System.Drawing.SystemColors.Window
        Me.CmbTerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbTerm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTerm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbTerm.Location = New System.Drawing.Point(336, 0)
        Me.CmbTerm.Name = "CmbTerm"
        Me.CmbTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbTerm.Size = New System.Drawing.Size(34, 22)
        Me.CmbTerm.TabIndex = 0
        '
        'TxtAdsA
        '
        Me.TxtAdsA.AcceptsReturn = True
        Me.TxtAdsA.BackColor = System.Drawing.SystemColors.Window
        Me.TxtAdsA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtAdsA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdsA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtAdsA.Location = New System.Drawing.Point(27, 27)
        Me.TxtAdsA.MaxLength = 0
        Me.TxtAdsA.Name = "TxtAdsA"
        Me.TxtAdsA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtAdsA.Size = New System.Drawing.Size(67, 20)
        Me.TxtAdsA.TabIndex = 1
        Me.TxtAdsA.Text = "0"
        '
        'TxtAdsB
        '
        Me.TxtAdsB.AcceptsReturn = True
        Me.TxtAdsB.BackColor = System.Drawing.SystemColors.Window
        Me.TxtAdsB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtAdsB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdsB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtAdsB.Location = New System.Drawing.Point(118, 27)
        Me.TxtAdsB.MaxLength = 0
        Me.TxtAdsB.Name = "TxtAdsB"
        Me.TxtAdsB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtAdsB.Size = New System.Drawing.Size(67, 20)
        Me.TxtAdsB.TabIndex = 2
        Me.TxtAdsB.Text = "0"
        '
        'TxtAdsD
        '
        Me.TxtAdsD.AcceptsReturn = True
        Me.TxtAdsD.BackColor = System.Drawing.SystemColors.Window
        Me.TxtAdsD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtAdsD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdsD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtAdsD.Location = New System.Drawing.Point(304, 27)
        Me.TxtAdsD.MaxLength = 0
        Me.TxtAdsD.Name = "TxtAdsD"
        Me.TxtAdsD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtAdsD.Size = New System.Drawing.Size(67, 20)
        Me.TxtAdsD.TabIndex = 4
        Me.TxtAdsD.Text = "0"
        '
        'TxtAdsC
        '
        Me.TxtAdsC.AcceptsReturn = True
        Me.TxtAdsC.BackColor = System.Drawing.SystemColors.Window
        Me.TxtAdsC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtAdsC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdsC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtAdsC.Location = New System.Drawing.Point(213, 27)
        Me.TxtAdsC.MaxLength = 0
        Me.TxtAdsC.Name = "TxtAdsC"
        Me.TxtAdsC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtAdsC.Size = New System.Drawing.Size(67, 20)
        Me.TxtAdsC.TabIndex = 3
        Me.TxtAdsC.Text = "0"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(287, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(49, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Term No:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(17, 16)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "A:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(100, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(17, 16)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "B:"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(193, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(17, 16)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "C:"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(287, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(17, 16)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "D:"
        '
        'grpAdsConcExp
        '
        Me.grpAdsConcExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAdsConcExp.Controls.Add(Me.grdAdsConcExp)
        Me.grpAdsConcExp.Controls.Add(Me.cmdAdsExpRemove)
        Me.grpAdsConcExp.Location = New System.Drawing.Point(11, 72)
        Me.grpAdsConcExp.Name = "grpAdsConcExp"
        Me.grpAdsConcExp.Size = New System.Drawing.Size(479, 210)
        Me.grpAdsConcExp.TabIndex = 3
        Me.grpAdsConcExp.TabStop = False
        Me.grpAdsConcExp.Text = "Concentration exponents"
        '
        'grdAdsConcExp
        '
        Me.grdAdsConcExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAdsConcExp.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Me.grdAdsConcExp.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance3
        Me.grdAdsConcExp.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdAdsConcExp.Location = New System.Drawing.Point(7, 20)
        Me.grdAdsConcExp.Name = "grdAdsConcExp"
        Me.grdAdsConcExp.Size = New System.Drawing.Size(466, 155)
        Me.grdAdsConcExp.TabIndex = 0
        Me.grdAdsConcExp.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'cmdAdsExpRemove
        '
        Me.cmdAdsExpRemove.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAdsExpRemove.Location = New System.Drawing.Point(191, 181)
        Me.cmdAdsExpRemove.Name = "cmdAdsExpRemove"
        Me.cmdAdsExpRemove.Size = New System.Drawing.Size(97, 23)
        Me.cmdAdsExpRemove.TabIndex = 1
        Me.cmdAdsExpRemove.Text = "Remove"
        Me.cmdAdsExpRemove.UseVisualStyleBackColor = True
        '
        'TxtAdsPower
        '
        Me.TxtAdsPower.AcceptsReturn = True
        Me.TxtAdsPower.BackColor = System.Drawing.SystemColors.Window
        Me.TxtAdsPower.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtAdsPower.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdsPower.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtAdsPower.Location = New System.Drawing.Point(191, 49)
        Me.TxtAdsPower.MaxLength = 0
        Me.TxtAdsPower.Name = "TxtAdsPower"
        Me.TxtAdsPower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtAdsPower.Size = New System.Drawing.Size(100, 20)
        Me.TxtAdsPower.TabIndex = 0
        Me.TxtAdsPower.Tag = ".Ads_Power"
        Me.TxtAdsPower.Text = "0"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(11, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(185, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Adsorption expression exponent:"
        '
        'lblAdsorption
        '
        Me.lblAdsorption.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdsorption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdsorption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdsorption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdsorption.Location = New System.Drawing.Point(8, 5)
        Me.lblAdsorption.Name = "lblAdsorption"
        Me.lblAdsorption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdsorption.Size = New System.Drawing.Size(393, 17)
        Me.lblAdsorption.TabIndex = 0
        Me.lblAdsorption.Text = " Adsorption =  [Term1+Term2 +....]^Ads. Exp ;   Termi=Ki*[C1]^n1*[C2]^n2..."
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.CmbCBasis)
        Me.pnlMain.Controls.Add(Me.grpLHHW)
        Me.pnlMain.Controls.Add(Me.grpPowerlaw)
        Me.pnlMain.Controls.Add(Me.lblKineticsReaction)
        Me.pnlMain.Controls.Add(Me.ChkReversible)
        Me.pnlMain.Controls.Add(Me.cmbRxnClass)
        Me.pnlMain.Controls.Add(Me.LabCBasis)
        Me.pnlMain.Controls.Add(Me.LabRBasis)
        Me.pnlMain.Controls.Add(Me.LabCUnit)
        Me.pnlMain.Controls.Add(Me.LabRUnit)
        Me.pnlMain.Controls.Add(Me.CmbPhase)
        Me.pnlMain.Controls.Add(Me.CmbRBasis)
        Me.pnlMain.Controls.Add(Me.CmbKineticsRxn)
        Me.pnlMain.Controls.Add(Me.LabKClass)
        Me.pnlMain.Controls.Add(Me.LabRPhase)
        Me.pnlMain.Controls.Add(Me.cmbPresUnit)
        Me.pnlMain.Controls.Add(Me.txtCUnit)
        Me.pnlMain.Controls.Add(Me.cmbRateUnitVol)
        Me.pnlMain.Controls.Add(Me.cmbRateUnitCat)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(719, 122)
        Me.pnlMain.TabIndex = 11
        '
        'CmbCBasis
        '
        Me.CmbCBasis.BackColor = System.Drawing.SystemColors.Window
        Me.CmbCBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbCBasis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCBasis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbCBasis.Location = New System.Drawing.Point(149, 63)
        Me.CmbCBasis.Name = "CmbCBasis"
        Me.CmbCBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbCBasis.Size = New System.Drawing.Size(97, 22)
        Me.CmbCBasis.TabIndex = 2
        Me.CmbCBasis.Text = "CboCBasis"
        '
        'grpLHHW
        '
        Me.grpLHHW.BackColor = System.Drawing.Color.Transparent
        Me.grpLHHW.Controls.Add(Me.RichTextBox)
        Me.grpLHHW.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLHHW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpLHHW.Location = New System.Drawing.Point(493, 9)
        Me.grpLHHW.Name = "grpLHHW"
        Me.grpLHHW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpLHHW.Size = New System.Drawing.Size(208, 78)
        Me.grpLHHW.TabIndex = 1
        Me.grpLHHW.TabStop = False
        Me.grpLHHW.Text = "LHHW kinetic expression"
        '
        'RichTextBox
        '
        Me.RichTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox.Location = New System.Drawing.Point(9, 18)
        Me.RichTextBox.Name = "RichTextBox"
        Me.RichTextBox.Size = New System.Drawing.Size(183, 55)
        Me.RichTextBox.TabIndex = 0
        Me.RichTextBox.TabStop = False
        Me.RichTextBox.Text = "             [Kinetic factor][Driving force] " & Global.Microsoft.VisualBasic.ChrW(10) & " Rate=    _____________________" &
    Global.Microsoft.VisualBasic.ChrW(10) & "                      [ Adsorption]"
        '
        'grpPowerlaw
        '
        Me.grpPowerlaw.BackColor = System.Drawing.SystemColors.Control
        Me.grpPowerlaw.Controls.Add(Me.lblPowerLaw)
        Me.grpPowerlaw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPowerlaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPowerlaw.Location = New System.Drawing.Point(493, 6)
        Me.grpPowerlaw.Name = "grpPowerlaw"
        Me.grpPowerlaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpPowerlaw.Size = New System.Drawing.Size(208, 49)
        Me.grpPowerlaw.TabIndex = 152
        Me.grpPowerlaw.TabStop = False
        Me.grpPowerlaw.Text = "Powerlaw kinetic expression"
        '
        'lblPowerLaw
        '
        Me.lblPowerLaw.BackColor = System.Drawing.SystemColors.Control
        Me.lblPowerLaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPowerLaw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPowerLaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPowerLaw.Location = New System.Drawing.Point(6, 20)
        Me.lblPowerLaw.Name = "lblPowerLaw"
        Me.lblPowerLaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPowerLaw.Size = New System.Drawing.Size(181, 16)
        Me.lblPowerLaw.TabIndex = 0
        Me.lblPowerLaw.Text = "Rate=[Kinetic factor][Driving force] "
        '
        'lblKineticsReaction
        '
        Me.lblKineticsReaction.AutoSize = True
        Me.lblKineticsReaction.Location = New System.Drawing.Point(10, 9)
        Me.lblKineticsReaction.Name = "lblKineticsReaction"
        Me.lblKineticsReaction.Size = New System.Drawing.Size(62, 13)
        Me.lblKineticsReaction.TabIndex = 0
        Me.lblKineticsReaction.Text = "Reaction:   "
        '
        'ChkReversible
        '
        Me.ChkReversible.AutoSize = True
        Me.ChkReversible.Location = New System.Drawing.Point(493, 93)
        Me.ChkReversible.Name = "ChkReversible"
        Me.ChkReversible.Size = New System.Drawing.Size(127, 17)
        Me.ChkReversible.TabIndex = 9
        Me.ChkReversible.Text = "Reaction is reversible"
        Me.ChkReversible.UseVisualStyleBackColor = True
        '
        'cmbRxnClass
        '
        Me.cmbRxnClass.FormattingEnabled = True
        Me.cmbRxnClass.Location = New System.Drawing.Point(389, 36)
        Me.cmbRxnClass.Name = "cmbRxnClass"
        Me.cmbRxnClass.Size = New System.Drawing.Size(97, 21)
        Me.cmbRxnClass.TabIndex = 4
        '
        'LabCBasis
        '
        Me.LabCBasis.BackColor = System.Drawing.Color.Transparent
        Me.LabCBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabCBasis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCBasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabCBasis.Location = New System.Drawing.Point(10, 66)
        Me.LabCBasis.Name = "LabCBasis"
        Me.LabCBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabCBasis.Size = New System.Drawing.Size(145, 17)
        Me.LabCBasis.TabIndex = 2
        Me.LabCBasis.Text = "Concentration basis:"
        '
        'LabRBasis
        '
        Me.LabRBasis.BackColor = System.Drawing.Color.Transparent
        Me.LabRBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabRBasis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRBasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabRBasis.Location = New System.Drawing.Point(10, 96)
        Me.LabRBasis.Name = "LabRBasis"
        Me.LabRBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabRBasis.Size = New System.Drawing.Size(65, 20)
        Me.LabRBasis.TabIndex = 3
        Me.LabRBasis.Text = "Rate basis:"
        '
        'LabCUnit
        '
        Me.LabCUnit.BackColor = System.Drawing.Color.Transparent
        Me.LabCUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabCUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabCUnit.Location = New System.Drawing.Point(271, 66)
        Me.LabCUnit.Name = "LabCUnit"
        Me.LabCUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabCUnit.Size = New System.Drawing.Size(112, 19)
        Me.LabCUnit.TabIndex = 5
        Me.LabCUnit.Text = "Concentration units:"
        '
        'LabRUnit
        '
        Me.LabRUnit.BackColor = System.Drawing.Color.Transparent
        Me.LabRUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabRUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabRUnit.Location = New System.Drawing.Point(271, 93)
        Me.LabRUnit.Name = "LabRUnit"
        Me.LabRUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabRUnit.Size = New System.Drawing.Size(80, 19)
        Me.LabRUnit.TabIndex = 6
        Me.LabRUnit.Text = "Rate units:"
        '
        'CmbPhase
        '
        Me.CmbPhase.BackColor = System.Drawing.SystemColors.Window
        Me.CmbPhase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbPhase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPhase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbPhase.Location = New System.Drawing.Point(149, 35)
        Me.CmbPhase.Name = "CmbPhase"
        Me.CmbPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbPhase.Size = New System.Drawing.Size(97, 22)
        Me.CmbPhase.TabIndex = 1
        Me.CmbPhase.Text = "CboPhase"
        '
        'CmbRBasis
        '
        Me.CmbRBasis.BackColor = System.Drawing.SystemColors.Window
        Me.CmbRBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbRBasis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbRBasis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbRBasis.Location = New System.Drawing.Point(149, 93)
        Me.CmbRBasis.Name = "CmbRBasis"
        Me.CmbRBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbRBasis.Size = New System.Drawing.Size(97, 22)
        Me.CmbRBasis.TabIndex = 3
        Me.CmbRBasis.Text = "CboRBasis"
        '
        'CmbKineticsRxn
        '
        Me.CmbKineticsRxn.BackColor = System.Drawing.SystemColors.Window
        Me.CmbKineticsRxn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbKineticsRxn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbKineticsRxn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbKineticsRxn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbKineticsRxn.Location = New System.Drawing.Point(149, 9)
        Me.CmbKineticsRxn.Name = "CmbKineticsRxn"
        Me.CmbKineticsRxn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbKineticsRxn.Size = New System.Drawing.Size(338, 22)
        Me.CmbKineticsRxn.TabIndex = 0
        '
        'LabKClass
        '
        Me.LabKClass.BackColor = System.Drawing.Color.Transparent
        Me.LabKClass.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabKClass.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabKClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabKClass.Location = New System.Drawing.Point(271, 41)
        Me.LabKClass.Name = "LabKClass"
        Me.LabKClass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabKClass.Size = New System.Drawing.Size(82, 17)
        Me.LabKClass.TabIndex = 4
        Me.LabKClass.Text = "Reaction class:"
        '
        'LabRPhase
        '
        Me.LabRPhase.BackColor = System.Drawing.Color.Transparent
        Me.LabRPhase.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabRPhase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabRPhase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabRPhase.Location = New System.Drawing.Point(10, 38)
        Me.LabRPhase.Name = "LabRPhase"
        Me.LabRPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabRPhase.Size = New System.Drawing.Size(91, 24)
        Me.LabRPhase.TabIndex = 1
        Me.LabRPhase.Text = "Reaction phase:"
        '
        'cmbPresUnit
        '
        Me.cmbPresUnit.FormattingEnabled = True
        Me.cmbPresUnit.Location = New System.Drawing.Point(389, 64)
        Me.cmbPresUnit.Name = "cmbPresUnit"
        Me.cmbPresUnit.Size = New System.Drawing.Size(97, 21)
        Me.cmbPresUnit.TabIndex = 5
        '
        'txtCUnit
        '
        Me.txtCUnit.AcceptsReturn = True
        Me.txtCUnit.BackColor = System.Drawing.SystemColors.Control
        Me.txtCUnit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCUnit.Location = New System.Drawing.Point(389, 66)
        Me.txtCUnit.MaxLength = 0
        Me.txtCUnit.Name = "txtCUnit"
        Me.txtCUnit.ReadOnly = True
        Me.txtCUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCUnit.Size = New System.Drawing.Size(97, 20)
        Me.txtCUnit.TabIndex = 6
        Me.txtCUnit.Text = "kmol/m3"
        '
        'cmbRateUnitVol
        '
        Me.cmbRateUnitVol.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRateUnitVol.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRateUnitVol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRateUnitVol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRateUnitVol.Location = New System.Drawing.Point(389, 90)
        Me.cmbRateUnitVol.Name = "cmbRateUnitVol"
        Me.cmbRateUnitVol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRateUnitVol.Size = New System.Drawing.Size(97, 22)
        Me.cmbRateUnitVol.TabIndex = 7
        Me.cmbRateUnitVol.Text = "CboRateUnitVol"
        '
        'cmbRateUnitCat
        '
        Me.cmbRateUnitCat.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRateUnitCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRateUnitCat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRateUnitCat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRateUnitCat.Location = New System.Drawing.Point(389, 90)
        Me.cmbRateUnitCat.Name = "cmbRateUnitCat"
        Me.cmbRateUnitCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRateUnitCat.Size = New System.Drawing.Size(97, 22)
        Me.cmbRateUnitCat.TabIndex = 8
        Me.cmbRateUnitCat.Text = "CboRateUnitCat"
        '
        'pnlSectionDrivingForce
        '
        Me.pnlSectionDrivingForce.Controls.Add(Me.grpOrderForward)
        Me.pnlSectionDrivingForce.Controls.Add(Me.lblRxnDirection2)
        Me.pnlSectionDrivingForce.Controls.Add(Me.grpRevOpt)
        Me.pnlSectionDrivingForce.Controls.Add(Me.cmbRxnDirection)
        Me.pnlSectionDrivingForce.Controls.Add(Me.lblRxnDirection1)
        Me.pnlSectionDrivingForce.Controls.Add(Me.grpDrvConst)
        Me.pnlSectionDrivingForce.Controls.Add(Me.grpDrvConstRev)
        Me.pnlSectionDrivingForce.Controls.Add(Me.grpOrderReverse)
        Me.pnlSectionDrivingForce.Location = New System.Drawing.Point(60, 312)
        Me.pnlSectionDrivingForce.Name = "pnlSectionDrivingForce"
        Me.pnlSectionDrivingForce.Size = New System.Drawing.Size(719, 381)
        Me.pnlSectionDrivingForce.TabIndex = 15
        '
        'grpOrderForward
        '
        Me.grpOrderForward.Controls.Add(Me.grdOrderForward)
        Me.grpOrderForward.Controls.Add(Me.cmdRemoveForward)
        Me.grpOrderForward.Location = New System.Drawing.Point(10, 201)
        Me.grpOrderForward.Name = "grpOrderForward"
        Me.grpOrderForward.Size = New System.Drawing.Size(289, 168)
        Me.grpOrderForward.TabIndex = 4
        Me.grpOrderForward.TabStop = False
        Me.grpOrderForward.Text = "Reaction order for forward reaction"
        '
        'grdOrderForward
        '
        Me.grdOrderForward.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        Me.grdOrderForward.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance8
        Me.grdOrderForward.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdOrderForward.Location = New System.Drawing.Point(5, 18)
        Me.grdOrderForward.Name = "grdOrderForward"
        Me.grdOrderForward.Size = New System.Drawing.Size(279, 112)
        Me.grdOrderForward.TabIndex = 0
        Me.grdOrderForward.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'cmdRemoveForward
        '
        Me.cmdRemoveForward.Location = New System.Drawing.Point(107, 139)
        Me.cmdRemoveForward.Name = "cmdRemoveForward"
        Me.cmdRemoveForward.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemoveForward.TabIndex = 1
        Me.cmdRemoveForward.Text = "Remove"
        Me.cmdRemoveForward.UseVisualStyleBackColor = True
        '
        'lblRxnDirection2
        '
        Me.lblRxnDirection2.BackColor = System.Drawing.SystemColors.Control
        Me.lblRxnDirection2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRxnDirection2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRxnDirection2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRxnDirection2.Location = New System.Drawing.Point(238, 100)
        Me.lblRxnDirection2.Name = "lblRxnDirection2"
        Me.lblRxnDirection2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRxnDirection2.Size = New System.Drawing.Size(117, 16)
        Me.lblRxnDirection2.TabIndex = 53
        Me.lblRxnDirection2.Text = "reaction"
        '
        'grpRevOpt
        '
        Me.grpRevOpt.BackColor = System.Drawing.SystemColors.Control
        Me.grpRevOpt.Controls.Add(Me.optRevParamUser)
        Me.grpRevOpt.Controls.Add(Me.optRevParamAuto)
        Me.grpRevOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRevOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpRevOpt.Location = New System.Drawing.Point(10, 12)
        Me.grpRevOpt.Name = "grpRevOpt"
        Me.grpRevOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpRevOpt.Size = New System.Drawing.Size(391, 76)
        Me.grpRevOpt.TabIndex = 0
        Me.grpRevOpt.TabStop = False
        Me.grpRevOpt.Text = "Reverse rate calculation option"
        '
        'optRevParamUser
        '
        Me.optRevParamUser.BackColor = System.Drawing.SystemColors.Control
        Me.optRevParamUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRevParamUser.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRevParamUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRevParamUser.Location = New System.Drawing.Point(8, 36)
        Me.optRevParamUser.Name = "optRevParamUser"
        Me.optRevParamUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRevParamUser.Size = New System.Drawing.Size(366, 34)
        Me.optRevParamUser.TabIndex = 1
        Me.optRevParamUser.TabStop = True
        Me.optRevParamUser.Text = "Specify rate const. and conc. exponents for forward and reverse reactions"
        Me.optRevParamUser.UseVisualStyleBackColor = False
        '
        'optRevParamAuto
        '
        Me.optRevParamAuto.BackColor = System.Drawing.SystemColors.Control
        Me.optRevParamAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRevParamAuto.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRevParamAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRevParamAuto.Location = New System.Drawing.Point(8, 16)
        Me.optRevParamAuto.Name = "optRevParamAuto"
        Me.optRevParamAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRevParamAuto.Size = New System.Drawing.Size(353, 20)
        Me.optRevParamAuto.TabIndex = 0
        Me.optRevParamAuto.TabStop = True
        Me.optRevParamAuto.Text = "Compute reverse rate using microscopic reversibility "
        Me.optRevParamAuto.UseVisualStyleBackColor = False
        '
        'cmbRxnDirection
        '
        Me.cmbRxnDirection.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRxnDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRxnDirection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRxnDirection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRxnDirection.Location = New System.Drawing.Point(132, 96)
        Me.cmbRxnDirection.Name = "cmbRxnDirection"
        Me.cmbRxnDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRxnDirection.Size = New System.Drawing.Size(100, 22)
        Me.cmbRxnDirection.TabIndex = 1
        '
        'lblRxnDirection1
        '
        Me.lblRxnDirection1.BackColor = System.Drawing.SystemColors.Control
        Me.lblRxnDirection1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRxnDirection1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRxnDirection1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRxnDirection1.Location = New System.Drawing.Point(10, 100)
        Me.lblRxnDirection1.Name = "lblRxnDirection1"
        Me.lblRxnDirection1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRxnDirection1.Size = New System.Drawing.Size(127, 16)
        Me.lblRxnDirection1.TabIndex = 2
        Me.lblRxnDirection1.Text = "Specify parameters for"
        '
        'grpDrvConst
        '
        Me.grpDrvConst.BackColor = System.Drawing.SystemColors.Control
        Me.grpDrvConst.Controls.Add(Me.txtCf)
        Me.grpDrvConst.Controls.Add(Me.txtDf)
        Me.grpDrvConst.Controls.Add(Me.txtBf)
        Me.grpDrvConst.Controls.Add(Me.txtAf)
        Me.grpDrvConst.Controls.Add(Me.lblDf)
        Me.grpDrvConst.Controls.Add(Me.lblCf)
        Me.grpDrvConst.Controls.Add(Me.lblBf)
        Me.grpDrvConst.Controls.Add(Me.lblAf)
        Me.grpDrvConst.Controls.Add(Me.LblKfCorr)
        Me.grpDrvConst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDrvConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDrvConst.Location = New System.Drawing.Point(10, 128)
        Me.grpDrvConst.Name = "grpDrvConst"
        Me.grpDrvConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDrvConst.Size = New System.Drawing.Size(391, 67)
        Me.grpDrvConst.TabIndex = 3
        Me.grpDrvConst.TabStop = False
        Me.grpDrvConst.Text = "Coefficients for forward driving force constant"
        '
        'txtCf
        '
        Me.txtCf.AcceptsReturn = True
        Me.txtCf.BackColor = System.Drawing.SystemColors.Window
        Me.txtCf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCf.Location = New System.Drawing.Point(216, 40)
        Me.txtCf.MaxLength = 0
        Me.txtCf.Name = "txtCf"
        Me.txtCf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCf.Size = New System.Drawing.Size(57, 20)
        Me.txtCf.TabIndex = 2
        Me.txtCf.Tag = ".Cf"
        '
        'txtDf
        '
        Me.txtDf.AcceptsReturn = True
        Me.txtDf.BackColor = System.Drawing.SystemColors.Window
        Me.txtDf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDf.Location = New System.Drawing.Point(304, 40)
        Me.txtDf.MaxLength = 0
        Me.txtDf.Name = "txtDf"
        Me.txtDf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDf.Size = New System.Drawing.Size(57, 20)
        Me.txtDf.TabIndex = 3
        Me.txtDf.Tag = ".Df"
        '
        'txtBf
        '
        Me.txtBf.AcceptsReturn = True
        Me.txtBf.BackColor = System.Drawing.SystemColors.Window
        Me.txtBf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBf.Location = New System.Drawing.Point(122, 40)
        Me.txtBf.MaxLength = 0
        Me.txtBf.Name = "txtBf"
        Me.txtBf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBf.Size = New System.Drawing.Size(57, 20)
        Me.txtBf.TabIndex = 1
        Me.txtBf.Tag = ".Bf"
        '
        'txtAf
        '
        Me.txtAf.AcceptsReturn = True
        Me.txtAf.BackColor = System.Drawing.SystemColors.Window
        Me.txtAf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAf.Location = New System.Drawing.Point(31, 40)
        Me.txtAf.MaxLength = 0
        Me.txtAf.Name = "txtAf"
        Me.txtAf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAf.Size = New System.Drawing.Size(57, 20)
        Me.txtAf.TabIndex = 0
        Me.txtAf.Tag = ".Af"
        '
        'lblDf
        '
        Me.lblDf.BackColor = System.Drawing.SystemColors.Control
        Me.lblDf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDf.Location = New System.Drawing.Point(283, 43)
        Me.lblDf.Name = "lblDf"
        Me.lblDf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDf.Size = New System.Drawing.Size(17, 16)
        Me.lblDf.TabIndex = 32
        Me.lblDf.Text = "D:"
        '
        'lblCf
        '
        Me.lblCf.BackColor = System.Drawing.SystemColors.Control
        Me.lblCf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCf.Location = New System.Drawing.Point(193, 43)
        Me.lblCf.Name = "lblCf"
        Me.lblCf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCf.Size = New System.Drawing.Size(17, 16)
        Me.lblCf.TabIndex = 31
        Me.lblCf.Text = "C:"
        '
        'lblBf
        '
        Me.lblBf.BackColor = System.Drawing.SystemColors.Control
        Me.lblBf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBf.Location = New System.Drawing.Point(100, 43)
        Me.lblBf.Name = "lblBf"
        Me.lblBf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBf.Size = New System.Drawing.Size(17, 16)
        Me.lblBf.TabIndex = 30
        Me.lblBf.Text = "B:"
        '
        'lblAf
        '
        Me.lblAf.BackColor = System.Drawing.SystemColors.Control
        Me.lblAf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAf.Location = New System.Drawing.Point(8, 43)
        Me.lblAf.Name = "lblAf"
        Me.lblAf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAf.Size = New System.Drawing.Size(17, 16)
        Me.lblAf.TabIndex = 29
        Me.lblAf.Text = "A:"
        '
        'LblKfCorr
        '
        Me.LblKfCorr.BackColor = System.Drawing.SystemColors.Control
        Me.LblKfCorr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblKfCorr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKfCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKfCorr.Location = New System.Drawing.Point(8, 16)
        Me.LblKfCorr.Name = "LblKfCorr"
        Me.LblKfCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblKfCorr.Size = New System.Drawing.Size(193, 16)
        Me.LblKfCorr.TabIndex = 28
        Me.LblKfCorr.Text = "lnK=A + B/T + C ln(T) + DT, T in (K)"
        '
        'grpDrvConstRev
        '
        Me.grpDrvConstRev.BackColor = System.Drawing.SystemColors.Control
        Me.grpDrvConstRev.Controls.Add(Me.txtAr)
        Me.grpDrvConstRev.Controls.Add(Me.txtBr)
        Me.grpDrvConstRev.Controls.Add(Me.txtDr)
        Me.grpDrvConstRev.Controls.Add(Me.txtCr)
        Me.grpDrvConstRev.Controls.Add(Me.lblKrCorr)
        Me.grpDrvConstRev.Controls.Add(Me.lblAr)
        Me.grpDrvConstRev.Controls.Add(Me.lblBr)
        Me.grpDrvConstRev.Controls.Add(Me.lblCr)
        Me.grpDrvConstRev.Controls.Add(Me.lblDr)
        Me.grpDrvConstRev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDrvConstRev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDrvConstRev.Location = New System.Drawing.Point(10, 128)
        Me.grpDrvConstRev.Name = "grpDrvConstRev"
        Me.grpDrvConstRev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDrvConstRev.Size = New System.Drawing.Size(380, 67)
        Me.grpDrvConstRev.TabIndex = 2
        Me.grpDrvConstRev.TabStop = False
        Me.grpDrvConstRev.Text = "Coefficients for reverse driving force constant"
        '
        'txtAr
        '
        Me.txtAr.AcceptsReturn = True
        Me.txtAr.BackColor = System.Drawing.SystemColors.Window
        Me.txtAr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAr.Location = New System.Drawing.Point(31, 40)
        Me.txtAr.MaxLength = 0
        Me.txtAr.Name = "txtAr"
        Me.txtAr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAr.Size = New System.Drawing.Size(57, 20)
        Me.txtAr.TabIndex = 11
        Me.txtAr.Tag = ".Ar"
        '
        'txtBr
        '
        Me.txtBr.AcceptsReturn = True
        Me.txtBr.BackColor = System.Drawing.SystemColors.Window
        Me.txtBr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBr.Location = New System.Drawing.Point(122, 40)
        Me.txtBr.MaxLength = 0
        Me.txtBr.Name = "txtBr"
        Me.txtBr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBr.Size = New System.Drawing.Size(57, 20)
        Me.txtBr.TabIndex = 12
        Me.txtBr.Tag = ".Br"
        '
        'txtDr
        '
        Me.txtDr.AcceptsReturn = True
        Me.txtDr.BackColor = System.Drawing.SystemColors.Window
        Me.txtDr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDr.Location = New System.Drawing.Point(304, 40)
        Me.txtDr.MaxLength = 0
        Me.txtDr.Name = "txtDr"
        Me.txtDr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDr.Size = New System.Drawing.Size(57, 20)
        Me.txtDr.TabIndex = 14
        Me.txtDr.Tag = ".Dr"
        '
        'txtCr
        '
        Me.txtCr.AcceptsReturn = True
        Me.txtCr.BackColor = System.Drawing.SystemColors.Window
        Me.txtCr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCr.Location = New System.Drawing.Point(216, 40)
        Me.txtCr.MaxLength = 0
        Me.txtCr.Name = "txtCr"
        Me.txtCr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCr.Size = New System.Drawing.Size(57, 20)
        Me.txtCr.TabIndex = 0
        Me.txtCr.Tag = ".Cr"
        '
        'lblKrCorr
        '
        Me.lblKrCorr.BackColor = System.Drawing.SystemColors.Control
        Me.lblKrCorr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKrCorr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKrCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKrCorr.Location = New System.Drawing.Point(8, 16)
        Me.lblKrCorr.Name = "lblKrCorr"
        Me.lblKrCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKrCorr.Size = New System.Drawing.Size(193, 16)
        Me.lblKrCorr.TabIndex = 41
        Me.lblKrCorr.Text = "lnK=A + B/T + C ln(T) + DT, T in (K)"
        '
        'lblAr
        '
        Me.lblAr.BackColor = System.Drawing.SystemColors.Control
        Me.lblAr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAr.Location = New System.Drawing.Point(8, 43)
        Me.lblAr.Name = "lblAr"
        Me.lblAr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAr.Size = New System.Drawing.Size(17, 16)
        Me.lblAr.TabIndex = 40
        Me.lblAr.Text = "A:"
        '
        'lblBr
        '
        Me.lblBr.BackColor = System.Drawing.SystemColors.Control
        Me.lblBr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBr.Location = New System.Drawing.Point(100, 43)
        Me.lblBr.Name = "lblBr"
        Me.lblBr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBr.Size = New System.Drawing.Size(17, 16)
        Me.lblBr.TabIndex = 39
        Me.lblBr.Text = "B:"
        '
        'lblCr
        '
        Me.lblCr.BackColor = System.Drawing.SystemColors.Control
        Me.lblCr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCr.Location = New System.Drawing.Point(193, 43)
        Me.lblCr.Name = "lblCr"
        Me.lblCr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCr.Size = New System.Drawing.Size(17, 16)
        Me.lblCr.TabIndex = 38
        Me.lblCr.Text = "C:"
        '
        'lblDr
        '
        Me.lblDr.BackColor = System.Drawing.SystemColors.Control
        Me.lblDr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDr.Location = New System.Drawing.Point(283, 43)
        Me.lblDr.Name = "lblDr"
        Me.lblDr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDr.Size = New System.Drawing.Size(17, 16)
        Me.lblDr.TabIndex = 37
        Me.lblDr.Text = "D:"
        '
        'grpOrderReverse
        '
        Me.grpOrderReverse.Controls.Add(Me.grdOrderReverse)
        Me.grpOrderReverse.Controls.Add(Me.cmdRemoveReverse)
        Me.grpOrderReverse.Location = New System.Drawing.Point(10, 201)
        Me.grpOrderReverse.Name = "grpOrderReverse"
        Me.grpOrderReverse.Size = New System.Drawing.Size(289, 168)
        Me.grpOrderReverse.TabIndex = 51
        Me.grpOrderReverse.TabStop = False
        Me.grpOrderReverse.Text = "Reaction order for reverse reaction"
        '
        'grdOrderReverse
        '
        Me.grdOrderReverse.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Me.grdOrderReverse.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance2
        Me.grdOrderReverse.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdOrderReverse.Location = New System.Drawing.Point(5, 18)
        Me.grdOrderReverse.Name = "grdOrderReverse"
        Me.grdOrderReverse.Size = New System.Drawing.Size(279, 112)
        Me.grdOrderReverse.TabIndex = 3
        '
        'cmdRemoveReverse
        '
        Me.cmdRemoveReverse.Location = New System.Drawing.Point(107, 139)
        Me.cmdRemoveReverse.Name = "cmdRemoveReverse"
        Me.cmdRemoveReverse.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemoveReverse.TabIndex = 2
        Me.cmdRemoveReverse.Text = "Remove"
        Me.cmdRemoveReverse.UseVisualStyleBackColor = True
        '
        'pnlSectionEquil
        '
        Me.pnlSectionEquil.Controls.Add(Me.optKeqCorr)
        Me.pnlSectionEquil.Controls.Add(Me.OptKeqRig)
        Me.pnlSectionEquil.Controls.Add(Me.txtTAppr)
        Me.pnlSectionEquil.Controls.Add(Me.cboTAppr)
        Me.pnlSectionEquil.Controls.Add(Me.grpKeqCorr)
        Me.pnlSectionEquil.Controls.Add(Me.Label23)
        Me.pnlSectionEquil.Location = New System.Drawing.Point(0, 353)
        Me.pnlSectionEquil.Name = "pnlSectionEquil"
        Me.pnlSectionEquil.Size = New System.Drawing.Size(718, 191)
        Me.pnlSectionEquil.TabIndex = 19
        '
        'optKeqCorr
        '
        Me.optKeqCorr.BackColor = System.Drawing.SystemColors.Control
        Me.optKeqCorr.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeqCorr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optKeqCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeqCorr.Location = New System.Drawing.Point(14, 65)
        Me.optKeqCorr.Name = "optKeqCorr"
        Me.optKeqCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeqCorr.Size = New System.Drawing.Size(234, 17)
        Me.optKeqCorr.TabIndex = 2
        Me.optKeqCorr.TabStop = True
        Me.optKeqCorr.Text = "Compute Keq from built-in expression"
        Me.optKeqCorr.UseVisualStyleBackColor = False
        '
        'OptKeqRig
        '
        Me.OptKeqRig.BackColor = System.Drawing.SystemColors.Control
        Me.OptKeqRig.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptKeqRig.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptKeqRig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptKeqRig.Location = New System.Drawing.Point(14, 45)
        Me.OptKeqRig.Name = "OptKeqRig"
        Me.OptKeqRig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptKeqRig.Size = New System.Drawing.Size(369, 17)
        Me.OptKeqRig.TabIndex = 1
        Me.OptKeqRig.TabStop = True
        Me.OptKeqRig.Text = "Compute Keq from Gibbs energies (rigorous properties only)"
        Me.OptKeqRig.UseVisualStyleBackColor = False
        '
        'txtTAppr
        '
        Me.txtTAppr.AcceptsReturn = True
        Me.txtTAppr.BackColor = System.Drawing.SystemColors.Window
        Me.txtTAppr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTAppr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTAppr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTAppr.Location = New System.Drawing.Point(220, 10)
        Me.txtTAppr.MaxLength = 0
        Me.txtTAppr.Name = "txtTAppr"
        Me.txtTAppr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTAppr.Size = New System.Drawing.Size(67, 20)
        Me.txtTAppr.TabIndex = 0
        Me.txtTAppr.Tag = "DTEq(1)"
        Me.txtTAppr.Text = "0"
        '
        'cboTAppr
        '
        Me.cboTAppr.BackColor = System.Drawing.SystemColors.Window
        Me.cboTAppr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTAppr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTAppr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTAppr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTAppr.Location = New System.Drawing.Point(289, 10)
        Me.cboTAppr.Name = "cboTAppr"
        Me.cboTAppr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTAppr.Size = New System.Drawing.Size(67, 22)
        Me.cboTAppr.TabIndex = 1
        Me.cboTAppr.Tag = "DTEq(1)"
        '
        'grpKeqCorr
        '
        Me.grpKeqCorr.BackColor = System.Drawing.SystemColors.Control
        Me.grpKeqCorr.Controls.Add(Me.txtAeq)
        Me.grpKeqCorr.Controls.Add(Me.txtBeq)
        Me.grpKeqCorr.Controls.Add(Me.txtDeq)
        Me.grpKeqCorr.Controls.Add(Me.txtCeq)
        Me.grpKeqCorr.Controls.Add(Me.LblKeqCorr)
        Me.grpKeqCorr.Controls.Add(Me.Label22)
        Me.grpKeqCorr.Controls.Add(Me.Label21)
        Me.grpKeqCorr.Controls.Add(Me.Label20)
        Me.grpKeqCorr.Controls.Add(Me.Label19)
        Me.grpKeqCorr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpKeqCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpKeqCorr.Location = New System.Drawing.Point(14, 93)
        Me.grpKeqCorr.Name = "grpKeqCorr"
        Me.grpKeqCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpKeqCorr.Size = New System.Drawing.Size(377, 78)
        Me.grpKeqCorr.TabIndex = 3
        Me.grpKeqCorr.TabStop = False
        Me.grpKeqCorr.Text = "Built-in Keq expression"
        '
        'txtAeq
        '
        Me.txtAeq.AcceptsReturn = True
        Me.txtAeq.BackColor = System.Drawing.SystemColors.Window
        Me.txtAeq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAeq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAeq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAeq.Location = New System.Drawing.Point(31, 39)
        Me.txtAeq.MaxLength = 0
        Me.txtAeq.Name = "txtAeq"
        Me.txtAeq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAeq.Size = New System.Drawing.Size(57, 20)
        Me.txtAeq.TabIndex = 0
        Me.txtAeq.Tag = "KeqCoef(1,1)"
        '
        'txtBeq
        '
        Me.txtBeq.AcceptsReturn = True
        Me.txtBeq.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeq.Location = New System.Drawing.Point(122, 39)
        Me.txtBeq.MaxLength = 0
        Me.txtBeq.Name = "txtBeq"
        Me.txtBeq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeq.Size = New System.Drawing.Size(57, 20)
        Me.txtBeq.TabIndex = 1
        Me.txtBeq.Tag = "KeqCoef(1,2)"
        '
        'txtDeq
        '
        Me.txtDeq.AcceptsReturn = True
        Me.txtDeq.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeq.Location = New System.Drawing.Point(304, 39)
        Me.txtDeq.MaxLength = 0
        Me.txtDeq.Name = "txtDeq"
        Me.txtDeq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeq.Size = New System.Drawing.Size(57, 20)
        Me.txtDeq.TabIndex = 3
        Me.txtDeq.Tag = "KeqCoef(1,4)"
        '
        'txtCeq
        '
        Me.txtCeq.AcceptsReturn = True
        Me.txtCeq.BackColor = System.Drawing.SystemColors.Window
        Me.txtCeq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCeq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCeq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCeq.Location = New System.Drawing.Point(216, 39)
        Me.txtCeq.MaxLength = 0
        Me.txtCeq.Name = "txtCeq"
        Me.txtCeq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCeq.Size = New System.Drawing.Size(57, 20)
        Me.txtCeq.TabIndex = 2
        Me.txtCeq.Tag = "KeqCoef(1,3)"
        '
        'LblKeqCorr
        '
        Me.LblKeqCorr.BackColor = System.Drawing.SystemColors.Control
        Me.LblKeqCorr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblKeqCorr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKeqCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKeqCorr.Location = New System.Drawing.Point(8, 16)
        Me.LblKeqCorr.Name = "LblKeqCorr"
        Me.LblKeqCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblKeqCorr.Size = New System.Drawing.Size(193, 16)
        Me.LblKeqCorr.TabIndex = 102
        Me.LblKeqCorr.Text = "lnKeq=A + B/T + C ln(T) + DT, T in (K)"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(17, 16)
        Me.Label22.TabIndex = 101
        Me.Label22.Text = "A:"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(100, 42)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(17, 16)
        Me.Label21.TabIndex = 100
        Me.Label21.Text = "B:"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(193, 42)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(17, 16)
        Me.Label20.TabIndex = 99
        Me.Label20.Text = "C:"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(283, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(17, 16)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "D:"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(11, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(198, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Temperature approach to equilibrium:"
        '
        'tpgHeatOfReaction
        '
        Me.tpgHeatOfReaction.Controls.Add(Me.pnlSectionDHRxn)
        Me.tpgHeatOfReaction.Controls.Add(Me.lblDHRReaction)
        Me.tpgHeatOfReaction.Controls.Add(Me.cboDHRRxn)
        Me.HelpProviderReactionModel.SetHelpKeyword(Me.tpgHeatOfReaction, "12")
        Me.HelpProviderReactionModel.SetHelpNavigator(Me.tpgHeatOfReaction, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgHeatOfReaction.Location = New System.Drawing.Point(4, 23)
        Me.tpgHeatOfReaction.Name = "tpgHeatOfReaction"
        Me.HelpProviderReactionModel.SetShowHelp(Me.tpgHeatOfReaction, False)
        Me.tpgHeatOfReaction.Size = New System.Drawing.Size(789, 494)
        Me.tpgHeatOfReaction.TabIndex = 2
        Me.tpgHeatOfReaction.Text = "Heat of Reaction"
        Me.tpgHeatOfReaction.UseVisualStyleBackColor = True
        '
        'pnlSectionDHRxn
        '
        Me.pnlSectionDHRxn.Controls.Add(Me.lblDhRxn)
        Me.pnlSectionDHRxn.Controls.Add(Me.cmbTRefUOM)
        Me.pnlSectionDHRxn.Controls.Add(Me.txtTRef)
        Me.pnlSectionDHRxn.Controls.Add(Me.Label31)
        Me.pnlSectionDHRxn.Controls.Add(Me.txtdHRxn)
        Me.pnlSectionDHRxn.Controls.Add(Me.cmbdHRxnUOM)
        Me.pnlSectionDHRxn.Controls.Add(Me.optDhRxnSpec)
        Me.pnlSectionDHRxn.Controls.Add(Me.optdHRxnCalc)
        Me.pnlSectionDHRxn.Location = New System.Drawing.Point(0, 50)
        Me.pnlSectionDHRxn.Name = "pnlSectionDHRxn"
        Me.pnlSectionDHRxn.Size = New System.Drawing.Size(640, 113)
        Me.pnlSectionDHRxn.TabIndex = 14
        '
        'lblDhRxn
        '
        Me.lblDhRxn.BackColor = System.Drawing.SystemColors.Control
        Me.lblDhRxn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDhRxn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDhRxn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDhRxn.Location = New System.Drawing.Point(10, 59)
        Me.lblDhRxn.Name = "lblDhRxn"
        Me.lblDhRxn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDhRxn.Size = New System.Drawing.Size(127, 16)
        Me.lblDhRxn.TabIndex = 143
        Me.lblDhRxn.Text = "Heat of reaction:"
        '
        'cmbTRefUOM
        '
        Me.cmbTRefUOM.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTRefUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTRefUOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTRefUOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTRefUOM.Location = New System.Drawing.Point(222, 81)
        Me.cmbTRefUOM.Name = "cmbTRefUOM"
        Me.cmbTRefUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTRefUOM.Size = New System.Drawing.Size(67, 22)
        Me.cmbTRefUOM.TabIndex = 4
        Me.cmbTRefUOM.Tag = "Tref_dH"
        '
        'txtTRef
        '
        Me.txtTRef.AcceptsReturn = True
        Me.txtTRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtTRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTRef.Location = New System.Drawing.Point(155, 82)
        Me.txtTRef.MaxLength = 0
        Me.txtTRef.Name = "txtTRef"
        Me.txtTRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTRef.Size = New System.Drawing.Size(67, 20)
        Me.txtTRef.TabIndex = 3
        Me.txtTRef.Tag = "Tref_dH"
        Me.txtTRef.Text = "25"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(10, 84)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(127, 16)
        Me.Label31.TabIndex = 142
        Me.Label31.Text = "Reference temperature:"
        '
        'txtdHRxn
        '
        Me.txtdHRxn.AcceptsReturn = True
        Me.txtdHRxn.BackColor = System.Drawing.SystemColors.Window
        Me.txtdHRxn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdHRxn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdHRxn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdHRxn.Location = New System.Drawing.Point(155, 56)
        Me.txtdHRxn.MaxLength = 0
        Me.txtdHRxn.Name = "txtdHRxn"
        Me.txtdHRxn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdHRxn.Size = New System.Drawing.Size(67, 20)
        Me.txtdHRxn.TabIndex = 1
        Me.txtdHRxn.Tag = "dHRxnRef"
        '
        'cmbdHRxnUOM
        '
        Me.cmbdHRxnUOM.BackColor = System.Drawing.SystemColors.Window
        Me.cmbdHRxnUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbdHRxnUOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbdHRxnUOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdHRxnUOM.Location = New System.Drawing.Point(222, 55)
        Me.cmbdHRxnUOM.Name = "cmbdHRxnUOM"
        Me.cmbdHRxnUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdHRxnUOM.Size = New System.Drawing.Size(67, 22)
        Me.cmbdHRxnUOM.TabIndex = 2
        Me.cmbdHRxnUOM.Tag = "dHRxnRef"
        Me.cmbdHRxnUOM.Text = "kJ/mol"
        '
        'optDhRxnSpec
        '
        Me.optDhRxnSpec.BackColor = System.Drawing.SystemColors.Control
        Me.optDhRxnSpec.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDhRxnSpec.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDhRxnSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDhRxnSpec.Location = New System.Drawing.Point(12, 28)
        Me.optDhRxnSpec.Name = "optDhRxnSpec"
        Me.optDhRxnSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDhRxnSpec.Size = New System.Drawing.Size(167, 17)
        Me.optDhRxnSpec.TabIndex = 136
        Me.optDhRxnSpec.TabStop = True
        Me.optDhRxnSpec.Text = "Specify heat of reaction"
        Me.optDhRxnSpec.UseVisualStyleBackColor = False
        '
        'optdHRxnCalc
        '
        Me.optdHRxnCalc.BackColor = System.Drawing.SystemColors.Control
        Me.optdHRxnCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.optdHRxnCalc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optdHRxnCalc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdHRxnCalc.Location = New System.Drawing.Point(12, 5)
        Me.optdHRxnCalc.Name = "optdHRxnCalc"
        Me.optdHRxnCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optdHRxnCalc.Size = New System.Drawing.Size(272, 17)
        Me.optdHRxnCalc.TabIndex = 0
        Me.optdHRxnCalc.TabStop = True
        Me.optdHRxnCalc.Text = "Compute heat of reaction (rigorous properties only)"
        Me.optdHRxnCalc.UseVisualStyleBackColor = False
        '
        'lblDHRReaction
        '
        Me.lblDHRReaction.AutoSize = True
        Me.lblDHRReaction.Location = New System.Drawing.Point(10, 9)
        Me.lblDHRReaction.Name = "lblDHRReaction"
        Me.lblDHRReaction.Size = New System.Drawing.Size(62, 13)
        Me.lblDHRReaction.TabIndex = 13
        Me.lblDHRReaction.Text = "Reaction:   "
        '
        'cboDHRRxn
        '
        Me.cboDHRRxn.BackColor = System.Drawing.SystemColors.Window
        Me.cboDHRRxn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDHRRxn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDHRRxn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDHRRxn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDHRRxn.Location = New System.Drawing.Point(119, 9)
        Me.cboDHRRxn.Name = "cboDHRRxn"
        Me.cboDHRRxn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDHRRxn.Size = New System.Drawing.Size(371, 22)
        Me.cboDHRRxn.TabIndex = 12
        '
        'tpgActivity
        '
        Me.tpgActivity.Controls.Add(Me.Frame4)
        Me.tpgActivity.Controls.Add(Me.Frame3)
        Me.HelpProviderReactionModel.SetHelpKeyword(Me.tpgActivity, "14")
        Me.HelpProviderReactionModel.SetHelpNavigator(Me.tpgActivity, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgActivity.Location = New System.Drawing.Point(4, 23)
        Me.tpgActivity.Name = "tpgActivity"
        Me.HelpProviderReactionModel.SetShowHelp(Me.tpgActivity, False)
        Me.tpgActivity.Size = New System.Drawing.Size(789, 494)
        Me.tpgActivity.TabIndex = 3
        Me.tpgActivity.Text = "Activity"
        Me.tpgActivity.UseVisualStyleBackColor = True
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.btnRxnDel)
        Me.Frame4.Controls.Add(Me.grdRxnAct)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(10, 122)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(528, 119)
        Me.Frame4.TabIndex = 42
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Select activity "
        '
        'btnRxnDel
        '
        Me.btnRxnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRxnDel.BackColor = System.Drawing.SystemColors.Control
        Me.btnRxnDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRxnDel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRxnDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRxnDel.Location = New System.Drawing.Point(468, 80)
        Me.btnRxnDel.Name = "btnRxnDel"
        Me.btnRxnDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRxnDel.Size = New System.Drawing.Size(47, 25)
        Me.btnRxnDel.TabIndex = 144
        Me.btnRxnDel.Text = "&Delete"
        Me.btnRxnDel.UseVisualStyleBackColor = False
        '
        'grdRxnAct
        '
        Me.grdRxnAct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRxnAct.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Me.grdRxnAct.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance1
        Me.grdRxnAct.Location = New System.Drawing.Point(6, 16)
        Me.grdRxnAct.Name = "grdRxnAct"
        Me.grdRxnAct.Size = New System.Drawing.Size(455, 89)
        Me.grdRxnAct.TabIndex = 144
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.grdActCls)
        Me.Frame3.Controls.Add(Me.btnActDel)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(10, 9)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(528, 112)
        Me.Frame3.TabIndex = 41
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Define activity"
        '
        'grdActCls
        '
        Me.grdActCls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdActCls.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        Me.grdActCls.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance4
        Me.grdActCls.Location = New System.Drawing.Point(6, 16)
        Me.grdActCls.Name = "grdActCls"
        Me.grdActCls.Size = New System.Drawing.Size(455, 83)
        Me.grdActCls.TabIndex = 143
        '
        'btnActDel
        '
        Me.btnActDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnActDel.BackColor = System.Drawing.SystemColors.Control
        Me.btnActDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnActDel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnActDel.Location = New System.Drawing.Point(468, 75)
        Me.btnActDel.Name = "btnActDel"
        Me.btnActDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnActDel.Size = New System.Drawing.Size(47, 25)
        Me.btnActDel.TabIndex = 70
        Me.btnActDel.Text = "&Delete"
        Me.btnActDel.UseVisualStyleBackColor = False
        '
        'CMSOrderForward
        '
        Me.CMSOrderForward.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWithHeadersForwardTSMI, Me.CopyForwardTSMI, Me.PasteForwardTSMI})
        Me.CMSOrderForward.Name = "ContextMenuStrip1"
        Me.CMSOrderForward.Size = New System.Drawing.Size(165, 70)
        '
        'CopyWithHeadersForwardTSMI
        '
        Me.CopyWithHeadersForwardTSMI.Enabled = False
        Me.CopyWithHeadersForwardTSMI.Name = "CopyWithHeadersForwardTSMI"
        Me.CopyWithHeadersForwardTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyWithHeadersForwardTSMI.Text = "Copy with headers"
        '
        'CopyForwardTSMI
        '
        Me.CopyForwardTSMI.Name = "CopyForwardTSMI"
        Me.CopyForwardTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyForwardTSMI.Text = "Copy"
        '
        'PasteForwardTSMI
        '
        Me.PasteForwardTSMI.Name = "PasteForwardTSMI"
        Me.PasteForwardTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteForwardTSMI.Text = "Paste"
        '
        'CMSOrderReverse
        '
        Me.CMSOrderReverse.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopywithheadersReverseTSMI, Me.CopyReverseTSMI, Me.PasteReverseTSMI})
        Me.CMSOrderReverse.Name = "ContextMenuStrip1"
        Me.CMSOrderReverse.Size = New System.Drawing.Size(165, 70)
        '
        'CopywithheadersReverseTSMI
        '
        Me.CopywithheadersReverseTSMI.Enabled = False
        Me.CopywithheadersReverseTSMI.Name = "CopywithheadersReverseTSMI"
        Me.CopywithheadersReverseTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopywithheadersReverseTSMI.Text = "Copy with headers"
        '
        'CopyReverseTSMI
        '
        Me.CopyReverseTSMI.Name = "CopyReverseTSMI"
        Me.CopyReverseTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyReverseTSMI.Text = "Copy"
        '
        'PasteReverseTSMI
        '
        Me.PasteReverseTSMI.Name = "PasteReverseTSMI"
        Me.PasteReverseTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteReverseTSMI.Text = "Paste"
        '
        'CMSAdsConcExp
        '
        Me.CMSAdsConcExp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopywithheadersAdsConcExpTSMI, Me.CopyAdsConcExpTSMI, Me.PasteAdsConcExpTSMI})
        Me.CMSAdsConcExp.Name = "ContextMenuStrip1"
        Me.CMSAdsConcExp.Size = New System.Drawing.Size(165, 70)
        '
        'CopywithheadersAdsConcExpTSMI
        '
        Me.CopywithheadersAdsConcExpTSMI.Enabled = False
        Me.CopywithheadersAdsConcExpTSMI.Name = "CopywithheadersAdsConcExpTSMI"
        Me.CopywithheadersAdsConcExpTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopywithheadersAdsConcExpTSMI.Text = "Copy with headers"
        '
        'CopyAdsConcExpTSMI
        '
        Me.CopyAdsConcExpTSMI.Name = "CopyAdsConcExpTSMI"
        Me.CopyAdsConcExpTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyAdsConcExpTSMI.Text = "Copy"
        '
        'PasteAdsConcExpTSMI
        '
        Me.PasteAdsConcExpTSMI.Name = "PasteAdsConcExpTSMI"
        Me.PasteAdsConcExpTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteAdsConcExpTSMI.Text = "Paste"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'ctlReactionModel
        '
        Me.Controls.Add(Me.TabReactionModel)
        Me.Name = "ctlReactionModel"
        Me.Size = New System.Drawing.Size(797, 521)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReactions.ResumeLayout(False)
        Me.grpReactions.ResumeLayout(False)
        CType(Me.grdKinCfg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSReactions.ResumeLayout(False)
        Me.pnlSectionKineticSummary.ResumeLayout(False)
        CType(Me.grdKineticSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSParameters.ResumeLayout(False)
        Me.pnlSectionDrivingForceSummary.ResumeLayout(False)
        CType(Me.grdDrivingForceSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSDrivingForce.ResumeLayout(False)
        Me.pnlDrivingForceSummaryTitle.ResumeLayout(False)
        Me.pnlKineticSummaryTitle.ResumeLayout(False)
        Me.TabReactionModel.ResumeLayout(False)
        Me.tpgConfiguration.ResumeLayout(False)
        Me.tpgKinetics.ResumeLayout(False)
        Me.pnlCustom.ResumeLayout(False)
        Me.grpDefineEquations.ResumeLayout(False)
        CType(Me.grdDefineEquations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefineVariables.ResumeLayout(False)
        CType(Me.grdDefineVariables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSectionKineticParam.ResumeLayout(False)
        Me.pnlSectionKineticParam.PerformLayout()
        Me.pnlKineticParamTitle.ResumeLayout(False)
        Me.pnlDrivingForceTitle.ResumeLayout(False)
        Me.pnlAdsorptionTitle.ResumeLayout(False)
        Me.pnlEquilibriumTitle.ResumeLayout(False)
        Me.pnlSectionAdsorption.ResumeLayout(False)
        Me.pnlSectionAdsorption.PerformLayout()
        Me.FrmAdsConst.ResumeLayout(False)
        Me.FrmAdsConst.PerformLayout()
        Me.grpAdsConcExp.ResumeLayout(False)
        CType(Me.grdAdsConcExp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.grpLHHW.ResumeLayout(False)
        Me.grpPowerlaw.ResumeLayout(False)
        Me.pnlSectionDrivingForce.ResumeLayout(False)
        Me.grpOrderForward.ResumeLayout(False)
        CType(Me.grdOrderForward, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRevOpt.ResumeLayout(False)
        Me.grpDrvConst.ResumeLayout(False)
        Me.grpDrvConst.PerformLayout()
        Me.grpDrvConstRev.ResumeLayout(False)
        Me.grpDrvConstRev.PerformLayout()
        Me.grpOrderReverse.ResumeLayout(False)
        CType(Me.grdOrderReverse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSectionEquil.ResumeLayout(False)
        Me.pnlSectionEquil.PerformLayout()
        Me.grpKeqCorr.ResumeLayout(False)
        Me.grpKeqCorr.PerformLayout()
        Me.tpgHeatOfReaction.ResumeLayout(False)
        Me.tpgHeatOfReaction.PerformLayout()
        Me.pnlSectionDHRxn.ResumeLayout(False)
        Me.pnlSectionDHRxn.PerformLayout()
        Me.tpgActivity.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        CType(Me.grdRxnAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        CType(Me.grdActCls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSOrderForward.ResumeLayout(False)
        Me.CMSOrderReverse.ResumeLayout(False)
        Me.CMSAdsConcExp.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
