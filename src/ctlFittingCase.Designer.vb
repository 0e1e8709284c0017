Partial Class ctlFittingCase
    Inherits ATNodeControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFittingCase))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PaintElement1 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim GradientEffect1 As Infragistics.UltraChart.Resources.Appearance.GradientEffect = New Infragistics.UltraChart.Resources.Appearance.GradientEffect()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlSectionEstimatedParam = New System.Windows.Forms.Panel()
        Me.btnUpdateModelFromEstimates = New System.Windows.Forms.Button()
        Me.grdEstimatedParam = New BatchSep.ctlARMGridInf()
        Me.CMSChart = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMICopyChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSectionCorrelation = New System.Windows.Forms.Panel()
        Me.grdCorrelation = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSCorrelation = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyWithHeadersTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabFittingCase = New System.Windows.Forms.TabControl()
        Me.tpgConfigure = New System.Windows.Forms.TabPage()
        Me.grpRtbStatus = New System.Windows.Forms.GroupBox()
        Me.txtWSSError = New System.Windows.Forms.TextBox()
        Me.rtbStatus = New System.Windows.Forms.RichTextBox()
        Me.lblWSSError = New System.Windows.Forms.Label()
        Me.btnInitializeEstimates = New System.Windows.Forms.Button()
        Me.lblReactionModel = New System.Windows.Forms.Label()
        Me.grpExperiments = New System.Windows.Forms.GroupBox()
        Me.grdExperiments = New BatchSep.ctlARMGridInf()
        Me.cmbReactionModel = New System.Windows.Forms.ComboBox()
        Me.grpParameterEstimates = New System.Windows.Forms.GroupBox()
        Me.grdParameterEstimates = New BatchSep.ctlARMGridInf()
        Me.btnInterrupt = New System.Windows.Forms.Button()
        Me.btnFit = New System.Windows.Forms.Button()
        Me.grpSelectParams = New System.Windows.Forms.GroupBox()
        Me.btnRemoveN = New System.Windows.Forms.Button()
        Me.btnRemove1 = New System.Windows.Forms.Button()
        Me.btnAddN = New System.Windows.Forms.Button()
        Me.btnAdd1 = New System.Windows.Forms.Button()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.lstSelectedParams = New System.Windows.Forms.ListBox()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.lstAvailableParams = New System.Windows.Forms.ListBox()
        Me.grpFittingOptions = New System.Windows.Forms.GroupBox()
        Me.rbOrders = New System.Windows.Forms.RadioButton()
        Me.rbCustom = New System.Windows.Forms.RadioButton()
        Me.rbHeatsOfReaction = New System.Windows.Forms.RadioButton()
        Me.rbArrhenius = New System.Windows.Forms.RadioButton()
        Me.rbRateConstants = New System.Windows.Forms.RadioButton()
        Me.tpgResults = New System.Windows.Forms.TabPage()
        Me.grpCorrelation = New System.Windows.Forms.GroupBox()
        Me.grpEstimatedPara = New System.Windows.Forms.GroupBox()
        Me.tpgPredictedVsMeasured = New System.Windows.Forms.TabPage()
        Me.grpComparison = New System.Windows.Forms.GroupBox()
        Me.pnlSectionComparison = New System.Windows.Forms.Panel()
        Me.grdComparison = New BatchSep.ctlARMGridInf()
        Me.chrtComparison = New Infragistics.Win.UltraWinChart.UltraChart()
        Me.cmbMeasurement = New System.Windows.Forms.ComboBox()
        Me.lblMeasurement = New System.Windows.Forms.Label()
        Me.cmbExperiment = New System.Windows.Forms.ComboBox()
        Me.lblExperiment = New System.Windows.Forms.Label()
        Me.HelpProviderFittingCase = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSectionEstimatedParam.SuspendLayout()
        Me.CMSChart.SuspendLayout()
        Me.pnlSectionCorrelation.SuspendLayout()
        CType(Me.grdCorrelation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSCorrelation.SuspendLayout()
        Me.TabFittingCase.SuspendLayout()
        Me.tpgConfigure.SuspendLayout()
        Me.grpRtbStatus.SuspendLayout()
        Me.grpExperiments.SuspendLayout()
        Me.grpParameterEstimates.SuspendLayout()
        Me.grpSelectParams.SuspendLayout()
        Me.grpFittingOptions.SuspendLayout()
        Me.tpgResults.SuspendLayout()
        Me.grpCorrelation.SuspendLayout()
        Me.grpEstimatedPara.SuspendLayout()
        Me.tpgPredictedVsMeasured.SuspendLayout()
        Me.grpComparison.SuspendLayout()
        Me.pnlSectionComparison.SuspendLayout()
        CType(Me.chrtComparison, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "roundexclam.ico")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "expand.bmp")
        Me.ImageList1.Images.SetKeyName(1, "contract.bmp")
        '
        'pnlSectionEstimatedParam
        '
        Me.pnlSectionEstimatedParam.Controls.Add(Me.btnUpdateModelFromEstimates)
        Me.pnlSectionEstimatedParam.Controls.Add(Me.grdEstimatedParam)
        Me.pnlSectionEstimatedParam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSectionEstimatedParam.Location = New System.Drawing.Point(3, 16)
        Me.pnlSectionEstimatedParam.Name = "pnlSectionEstimatedParam"
        Me.pnlSectionEstimatedParam.Size = New System.Drawing.Size(1156, 435)
        Me.pnlSectionEstimatedParam.TabIndex = 3
        '
        'btnUpdateModelFromEstimates
        '
        Me.btnUpdateModelFromEstimates.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateModelFromEstimates.Location = New System.Drawing.Point(6, 409)
        Me.btnUpdateModelFromEstimates.Name = "btnUpdateModelFromEstimates"
        Me.btnUpdateModelFromEstimates.Size = New System.Drawing.Size(206, 23)
        Me.btnUpdateModelFromEstimates.TabIndex = 1
        Me.btnUpdateModelFromEstimates.Text = "Update Model From Estimates"
        Me.btnUpdateModelFromEstimates.UseVisualStyleBackColor = True
        '
        'grdEstimatedParam
        '
        Me.grdEstimatedParam.ACMAttribute = Nothing
        Me.grdEstimatedParam.ACMEvents = Nothing
        Me.grdEstimatedParam.ACMIntParamName = Nothing
        Me.grdEstimatedParam.ACMIntSetName = Nothing
        Me.grdEstimatedParam.ACMSetName = Nothing
        Me.grdEstimatedParam.ACMValidAtt = Nothing
        Me.grdEstimatedParam.AllowAddnewRow = False
        Me.grdEstimatedParam.AllowDeleteRow = False
        Me.grdEstimatedParam.AllowEdit = True
        Me.grdEstimatedParam.AllowIndexEdit = False
        Me.grdEstimatedParam.AllowTotalsRow = False
        Me.grdEstimatedParam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEstimatedParam.AutoScroll = True
        Me.grdEstimatedParam.AutoValueChange = False
        Me.grdEstimatedParam.BSTop = Nothing
        Me.grdEstimatedParam.ControlContext = Nothing
        Me.grdEstimatedParam.DataSet = Nothing
        Me.grdEstimatedParam.FormName = Nothing
        Me.grdEstimatedParam.HasSections = False
        Me.grdEstimatedParam.HasUnitsRow = True
        Me.grdEstimatedParam.HideIndexColumn = False
        Me.grdEstimatedParam.HighStage = 1
        Me.grdEstimatedParam.IndexColumnName = "Component"
        Me.grdEstimatedParam.IndexIsComponentList = False
        Me.grdEstimatedParam.IndexIsComponentSet = False
        Me.grdEstimatedParam.IsEnabled = True
        Me.grdEstimatedParam.IsInitialising = False
        Me.grdEstimatedParam.IsInitialising = False
        Me.grdEstimatedParam.isUpToDate = False
        Me.grdEstimatedParam.Location = New System.Drawing.Point(6, 1)
        Me.grdEstimatedParam.LowStage = 1
        Me.grdEstimatedParam.Name = "grdEstimatedParam"
        Me.grdEstimatedParam.NextIndex = 1
        Me.grdEstimatedParam.ParentRoute = Nothing
        Me.grdEstimatedParam.Size = New System.Drawing.Size(1147, 391)
        Me.grdEstimatedParam.StageOverlapAllowed = False
        Me.grdEstimatedParam.TabIndex = 0
        Me.grdEstimatedParam.TableName = Nothing
        Me.grdEstimatedParam.TreeNode = Nothing
        Me.grdEstimatedParam.Valid = True
        '
        'CMSChart
        '
        Me.CMSChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMICopyChart})
        Me.CMSChart.Name = "ContextMenuStrip1"
        Me.CMSChart.Size = New System.Drawing.Size(103, 26)
        '
        'TSMICopyChart
        '
        Me.TSMICopyChart.Name = "TSMICopyChart"
        Me.TSMICopyChart.Size = New System.Drawing.Size(102, 22)
        Me.TSMICopyChart.Text = "Copy"
        '
        'pnlSectionCorrelation
        '
        Me.pnlSectionCorrelation.Controls.Add(Me.grdCorrelation)
        Me.pnlSectionCorrelation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSectionCorrelation.Location = New System.Drawing.Point(3, 16)
        Me.pnlSectionCorrelation.Name = "pnlSectionCorrelation"
        Me.pnlSectionCorrelation.Size = New System.Drawing.Size(1156, 282)
        Me.pnlSectionCorrelation.TabIndex = 5
        '
        'grdCorrelation
        '
        Me.grdCorrelation.ContextMenuStrip = Me.CMSCorrelation
        Appearance3.BackColor = System.Drawing.SystemColors.Control
        Me.grdCorrelation.DisplayLayout.Appearance = Appearance3
        Me.grdCorrelation.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy
        Appearance1.BackColor = System.Drawing.SystemColors.Control
        Me.grdCorrelation.DisplayLayout.Override.CellAppearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Me.grdCorrelation.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance2
        Me.grdCorrelation.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdCorrelation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCorrelation.Location = New System.Drawing.Point(0, 0)
        Me.grdCorrelation.Name = "grdCorrelation"
        Me.grdCorrelation.Size = New System.Drawing.Size(1156, 282)
        Me.grdCorrelation.TabIndex = 0
        '
        'CMSCorrelation
        '
        Me.CMSCorrelation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWithHeadersTSMI, Me.CopyTSMI, Me.PasteTSMI})
        Me.CMSCorrelation.Name = "ContextMenuStrip1"
        Me.CMSCorrelation.Size = New System.Drawing.Size(173, 70)
        '
        'CopyWithHeadersTSMI
        '
        Me.CopyWithHeadersTSMI.Enabled = False
        Me.CopyWithHeadersTSMI.Name = "CopyWithHeadersTSMI"
        Me.CopyWithHeadersTSMI.Size = New System.Drawing.Size(172, 22)
        Me.CopyWithHeadersTSMI.Text = "Copy with headers"
        '
        'CopyTSMI
        '
        Me.CopyTSMI.Name = "CopyTSMI"
        Me.CopyTSMI.Size = New System.Drawing.Size(172, 22)
        Me.CopyTSMI.Text = "Copy"
        '
        'PasteTSMI
        '
        Me.PasteTSMI.Enabled = False
        Me.PasteTSMI.Name = "PasteTSMI"
        Me.PasteTSMI.Size = New System.Drawing.Size(172, 22)
        Me.PasteTSMI.Text = "Paste"
        '
        'TabFittingCase
        '
        Me.TabFittingCase.Controls.Add(Me.tpgConfigure)
        Me.TabFittingCase.Controls.Add(Me.tpgResults)
        Me.TabFittingCase.Controls.Add(Me.tpgPredictedVsMeasured)
        Me.TabFittingCase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabFittingCase.ImageList = Me.imlImages
        Me.TabFittingCase.Location = New System.Drawing.Point(0, 0)
        Me.TabFittingCase.Name = "TabFittingCase"
        Me.TabFittingCase.SelectedIndex = 0
        Me.TabFittingCase.Size = New System.Drawing.Size(1182, 812)
        Me.TabFittingCase.TabIndex = 8
        '
        'tpgConfigure
        '
        Me.tpgConfigure.AutoScroll = True
        Me.tpgConfigure.Controls.Add(Me.grpRtbStatus)
        Me.tpgConfigure.Controls.Add(Me.btnInitializeEstimates)
        Me.tpgConfigure.Controls.Add(Me.lblReactionModel)
        Me.tpgConfigure.Controls.Add(Me.grpExperiments)
        Me.tpgConfigure.Controls.Add(Me.cmbReactionModel)
        Me.tpgConfigure.Controls.Add(Me.grpParameterEstimates)
        Me.tpgConfigure.Controls.Add(Me.btnInterrupt)
        Me.tpgConfigure.Controls.Add(Me.btnFit)
        Me.tpgConfigure.Controls.Add(Me.grpSelectParams)
        Me.tpgConfigure.Controls.Add(Me.grpFittingOptions)
        Me.HelpProviderFittingCase.SetHelpKeyword(Me.tpgConfigure, "50")
        Me.HelpProviderFittingCase.SetHelpNavigator(Me.tpgConfigure, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgConfigure.Location = New System.Drawing.Point(4, 23)
        Me.tpgConfigure.Name = "tpgConfigure"
        Me.tpgConfigure.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderFittingCase.SetShowHelp(Me.tpgConfigure, False)
        Me.tpgConfigure.Size = New System.Drawing.Size(1174, 785)
        Me.tpgConfigure.TabIndex = 0
        Me.tpgConfigure.Text = "Configure"
        Me.tpgConfigure.UseVisualStyleBackColor = True
        '
        'grpRtbStatus
        '
        Me.grpRtbStatus.Controls.Add(Me.txtWSSError)
        Me.grpRtbStatus.Controls.Add(Me.rtbStatus)
        Me.grpRtbStatus.Controls.Add(Me.lblWSSError)
        Me.grpRtbStatus.Location = New System.Drawing.Point(474, 553)
        Me.grpRtbStatus.Name = "grpRtbStatus"
        Me.grpRtbStatus.Size = New System.Drawing.Size(271, 59)
        Me.grpRtbStatus.TabIndex = 8
        Me.grpRtbStatus.TabStop = False
        Me.grpRtbStatus.Text = "Status"
        '
        'txtWSSError
        '
        Me.txtWSSError.BackColor = System.Drawing.SystemColors.Control
        Me.txtWSSError.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWSSError.Location = New System.Drawing.Point(142, 36)
        Me.txtWSSError.Name = "txtWSSError"
        Me.txtWSSError.ReadOnly = True
        Me.txtWSSError.Size = New System.Drawing.Size(101, 13)
        Me.txtWSSError.TabIndex = 19
        Me.txtWSSError.TabStop = False
        '
        'rtbStatus
        '
        Me.rtbStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rtbStatus.Location = New System.Drawing.Point(5, 16)
        Me.rtbStatus.Name = "rtbStatus"
        Me.rtbStatus.ReadOnly = True
        Me.rtbStatus.Size = New System.Drawing.Size(260, 17)
        Me.rtbStatus.TabIndex = 16
        Me.rtbStatus.TabStop = False
        Me.rtbStatus.Text = "Ready to fit"
        '
        'lblWSSError
        '
        Me.lblWSSError.AutoSize = True
        Me.lblWSSError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWSSError.Location = New System.Drawing.Point(3, 36)
        Me.lblWSSError.Name = "lblWSSError"
        Me.lblWSSError.Size = New System.Drawing.Size(133, 13)
        Me.lblWSSError.TabIndex = 18
        Me.lblWSSError.Text = "Sum of Squares of Errors:  "
        '
        'btnInitializeEstimates
        '
        Me.btnInitializeEstimates.Location = New System.Drawing.Point(10, 568)
        Me.btnInitializeEstimates.Name = "btnInitializeEstimates"
        Me.btnInitializeEstimates.Size = New System.Drawing.Size(211, 23)
        Me.btnInitializeEstimates.TabIndex = 5
        Me.btnInitializeEstimates.Text = "Initialize Estimates From Reaction Model"
        Me.btnInitializeEstimates.UseVisualStyleBackColor = True
        '
        'lblReactionModel
        '
        Me.lblReactionModel.Location = New System.Drawing.Point(10, 9)
        Me.lblReactionModel.Name = "lblReactionModel"
        Me.lblReactionModel.Size = New System.Drawing.Size(174, 13)
        Me.lblReactionModel.TabIndex = 8
        Me.lblReactionModel.Text = "Reaction model to be  fitted:"
        '
        'grpExperiments
        '
        Me.grpExperiments.Controls.Add(Me.grdExperiments)
        Me.grpExperiments.Location = New System.Drawing.Point(10, 240)
        Me.grpExperiments.Name = "grpExperiments"
        Me.grpExperiments.Size = New System.Drawing.Size(735, 119)
        Me.grpExperiments.TabIndex = 3
        Me.grpExperiments.TabStop = False
        Me.grpExperiments.Text = "Selected experiments"
        '
        'grdExperiments
        '
        Me.grdExperiments.ACMAttribute = Nothing
        Me.grdExperiments.ACMEvents = Nothing
        Me.grdExperiments.ACMIntParamName = Nothing
        Me.grdExperiments.ACMIntSetName = Nothing
        Me.grdExperiments.ACMSetName = Nothing
        Me.grdExperiments.ACMValidAtt = Nothing
        Me.grdExperiments.AllowAddnewRow = False
        Me.grdExperiments.AllowDeleteRow = False
        Me.grdExperiments.AllowEdit = True
        Me.grdExperiments.AllowIndexEdit = False
        Me.grdExperiments.AllowTotalsRow = False
        Me.grdExperiments.AutoScroll = True
        Me.grdExperiments.AutoValueChange = False
        Me.grdExperiments.BSTop = Nothing
        Me.grdExperiments.ControlContext = Nothing
        Me.grdExperiments.DataSet = Nothing
        Me.grdExperiments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExperiments.FormName = Nothing
        Me.grdExperiments.HasSections = False
        Me.grdExperiments.HasUnitsRow = True
        Me.grdExperiments.HideIndexColumn = False
        Me.grdExperiments.HighStage = 1
        Me.grdExperiments.IndexColumnName = "Component"
        Me.grdExperiments.IndexIsComponentList = False
        Me.grdExperiments.IndexIsComponentSet = False
        Me.grdExperiments.IsEnabled = True
        Me.grdExperiments.IsInitialising = False
        Me.grdExperiments.IsInitialising = False
        Me.grdExperiments.isUpToDate = False
        Me.grdExperiments.Location = New System.Drawing.Point(3, 16)
        Me.grdExperiments.LowStage = 1
        Me.grdExperiments.Name = "grdExperiments"
        Me.grdExperiments.NextIndex = 1
        Me.grdExperiments.ParentRoute = Nothing
        Me.grdExperiments.Size = New System.Drawing.Size(729, 100)
        Me.grdExperiments.StageOverlapAllowed = False
        Me.grdExperiments.TabIndex = 0
        Me.grdExperiments.TableName = Nothing
        Me.grdExperiments.TreeNode = Nothing
        Me.grdExperiments.Valid = True
        '
        'cmbReactionModel
        '
        Me.cmbReactionModel.FormattingEnabled = True
        Me.cmbReactionModel.Location = New System.Drawing.Point(190, 6)
        Me.cmbReactionModel.Name = "cmbReactionModel"
        Me.cmbReactionModel.Size = New System.Drawing.Size(121, 21)
        Me.cmbReactionModel.TabIndex = 0
        Me.cmbReactionModel.Tag = "ReactionModel"
        '
        'grpParameterEstimates
        '
        Me.grpParameterEstimates.Controls.Add(Me.grdParameterEstimates)
        Me.grpParameterEstimates.Location = New System.Drawing.Point(10, 374)
        Me.grpParameterEstimates.Name = "grpParameterEstimates"
        Me.grpParameterEstimates.Size = New System.Drawing.Size(735, 145)
        Me.grpParameterEstimates.TabIndex = 4
        Me.grpParameterEstimates.TabStop = False
        Me.grpParameterEstimates.Text = "Parameter estimates"
        '
        'grdParameterEstimates
        '
        Me.grdParameterEstimates.ACMAttribute = Nothing
        Me.grdParameterEstimates.ACMEvents = Nothing
        Me.grdParameterEstimates.ACMIntParamName = Nothing
        Me.grdParameterEstimates.ACMIntSetName = Nothing
        Me.grdParameterEstimates.ACMSetName = Nothing
        Me.grdParameterEstimates.ACMValidAtt = Nothing
        Me.grdParameterEstimates.AllowAddnewRow = False
        Me.grdParameterEstimates.AllowDeleteRow = False
        Me.grdParameterEstimates.AllowEdit = True
        Me.grdParameterEstimates.AllowIndexEdit = False
        Me.grdParameterEstimates.AllowTotalsRow = False
        Me.grdParameterEstimates.AutoScroll = True
        Me.grdParameterEstimates.AutoValueChange = False
        Me.grdParameterEstimates.BSTop = Nothing
        Me.grdParameterEstimates.ControlContext = Nothing
        Me.grdParameterEstimates.DataSet = Nothing
        Me.grdParameterEstimates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdParameterEstimates.FormName = Nothing
        Me.grdParameterEstimates.HasSections = False
        Me.grdParameterEstimates.HasUnitsRow = True
        Me.grdParameterEstimates.HideIndexColumn = False
        Me.grdParameterEstimates.HighStage = 1
        Me.grdParameterEstimates.IndexColumnName = "Component"
        Me.grdParameterEstimates.IndexIsComponentList = False
        Me.grdParameterEstimates.IndexIsComponentSet = False
        Me.grdParameterEstimates.IsEnabled = True
        Me.grdParameterEstimates.IsInitialising = False
        Me.grdParameterEstimates.IsInitialising = False
        Me.grdParameterEstimates.isUpToDate = False
        Me.grdParameterEstimates.Location = New System.Drawing.Point(3, 16)
        Me.grdParameterEstimates.LowStage = 1
        Me.grdParameterEstimates.Name = "grdParameterEstimates"
        Me.grdParameterEstimates.NextIndex = 1
        Me.grdParameterEstimates.ParentRoute = Nothing
        Me.grdParameterEstimates.Size = New System.Drawing.Size(729, 126)
        Me.grdParameterEstimates.StageOverlapAllowed = False
        Me.grdParameterEstimates.TabIndex = 0
        Me.grdParameterEstimates.TableName = Nothing
        Me.grdParameterEstimates.TreeNode = Nothing
        Me.grdParameterEstimates.Valid = True
        '
        'btnInterrupt
        '
        Me.btnInterrupt.Enabled = False
        Me.btnInterrupt.Location = New System.Drawing.Point(663, 9)
        Me.btnInterrupt.Name = "btnInterrupt"
        Me.btnInterrupt.Size = New System.Drawing.Size(75, 23)
        Me.btnInterrupt.TabIndex = 7
        Me.btnInterrupt.Text = "Interrupt"
        Me.btnInterrupt.UseVisualStyleBackColor = True
        '
        'btnFit
        '
        Me.btnFit.Location = New System.Drawing.Point(664, 9)
        Me.btnFit.Name = "btnFit"
        Me.btnFit.Size = New System.Drawing.Size(75, 23)
        Me.btnFit.TabIndex = 6
        Me.btnFit.Text = "Fit"
        Me.btnFit.UseVisualStyleBackColor = True
        '
        'grpSelectParams
        '
        Me.grpSelectParams.Controls.Add(Me.btnRemoveN)
        Me.grpSelectParams.Controls.Add(Me.btnRemove1)
        Me.grpSelectParams.Controls.Add(Me.btnAddN)
        Me.grpSelectParams.Controls.Add(Me.btnAdd1)
        Me.grpSelectParams.Controls.Add(Me.lblSelected)
        Me.grpSelectParams.Controls.Add(Me.lstSelectedParams)
        Me.grpSelectParams.Controls.Add(Me.lblAvailable)
        Me.grpSelectParams.Controls.Add(Me.lstAvailableParams)
        Me.grpSelectParams.Location = New System.Drawing.Point(263, 42)
        Me.grpSelectParams.Name = "grpSelectParams"
        Me.grpSelectParams.Size = New System.Drawing.Size(481, 183)
        Me.grpSelectParams.TabIndex = 2
        Me.grpSelectParams.TabStop = False
        Me.grpSelectParams.Text = "Parameters to be fitted"
        '
        'btnRemoveN
        '
        Me.btnRemoveN.Location = New System.Drawing.Point(226, 126)
        Me.btnRemoveN.Name = "btnRemoveN"
        Me.btnRemoveN.Size = New System.Drawing.Size(31, 23)
        Me.btnRemoveN.TabIndex = 4
        Me.btnRemoveN.Text = "<<"
        Me.btnRemoveN.UseVisualStyleBackColor = True
        '
        'btnRemove1
        '
        Me.btnRemove1.Location = New System.Drawing.Point(226, 97)
        Me.btnRemove1.Name = "btnRemove1"
        Me.btnRemove1.Size = New System.Drawing.Size(31, 23)
        Me.btnRemove1.TabIndex = 3
        Me.btnRemove1.Text = "<"
        Me.btnRemove1.UseVisualStyleBackColor = True
        '
        'btnAddN
        '
        Me.btnAddN.Location = New System.Drawing.Point(226, 68)
        Me.btnAddN.Name = "btnAddN"
        Me.btnAddN.Size = New System.Drawing.Size(31, 23)
        Me.btnAddN.TabIndex = 2
        Me.btnAddN.Text = ">>"
        Me.btnAddN.UseVisualStyleBackColor = True
        '
        'btnAdd1
        '
        Me.btnAdd1.Location = New System.Drawing.Point(226, 39)
        Me.btnAdd1.Name = "btnAdd1"
        Me.btnAdd1.Size = New System.Drawing.Size(31, 23)
        Me.btnAdd1.TabIndex = 1
        Me.btnAdd1.Text = ">"
        Me.btnAdd1.UseVisualStyleBackColor = True
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(337, 16)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(49, 13)
        Me.lblSelected.TabIndex = 1
        Me.lblSelected.Text = "Selected"
        '
        'lstSelectedParams
        '
        Me.lstSelectedParams.BackColor = System.Drawing.SystemColors.Control
        Me.lstSelectedParams.FormattingEnabled = True
        Me.lstSelectedParams.HorizontalScrollbar = True
        Me.lstSelectedParams.Location = New System.Drawing.Point(261, 35)
        Me.lstSelectedParams.Name = "lstSelectedParams"
        Me.lstSelectedParams.Size = New System.Drawing.Size(214, 134)
        Me.lstSelectedParams.TabIndex = 5
        Me.lstSelectedParams.Tag = "SelectedVarsSet"
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.Location = New System.Drawing.Point(69, 16)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(50, 13)
        Me.lblAvailable.TabIndex = 0
        Me.lblAvailable.Text = "Available"
        '
        'lstAvailableParams
        '
        Me.lstAvailableParams.BackColor = System.Drawing.SystemColors.Control
        Me.lstAvailableParams.FormattingEnabled = True
        Me.lstAvailableParams.HorizontalScrollbar = True
        Me.lstAvailableParams.Location = New System.Drawing.Point(6, 35)
        Me.lstAvailableParams.Name = "lstAvailableParams"
        Me.lstAvailableParams.Size = New System.Drawing.Size(215, 134)
        Me.lstAvailableParams.TabIndex = 0
        Me.lstAvailableParams.Tag = "UnSelectedVarsSet"
        '
        'grpFittingOptions
        '
        Me.grpFittingOptions.Controls.Add(Me.rbOrders)
        Me.grpFittingOptions.Controls.Add(Me.rbCustom)
        Me.grpFittingOptions.Controls.Add(Me.rbHeatsOfReaction)
        Me.grpFittingOptions.Controls.Add(Me.rbArrhenius)
        Me.grpFittingOptions.Controls.Add(Me.rbRateConstants)
        Me.grpFittingOptions.Location = New System.Drawing.Point(10, 42)
        Me.grpFittingOptions.Name = "grpFittingOptions"
        Me.grpFittingOptions.Size = New System.Drawing.Size(244, 183)
        Me.grpFittingOptions.TabIndex = 1
        Me.grpFittingOptions.TabStop = False
        Me.grpFittingOptions.Tag = "FittingOption"
        Me.grpFittingOptions.Text = "Fitting options"
        '
        'rbOrders
        '
        Me.rbOrders.Location = New System.Drawing.Point(10, 41)
        Me.rbOrders.Name = "rbOrders"
        Me.rbOrders.Size = New System.Drawing.Size(222, 34)
        Me.rbOrders.TabIndex = 1
        Me.rbOrders.TabStop = True
        Me.rbOrders.Tag = "Reaction orders and K"
        Me.rbOrders.Text = "Reaction orders && rate constants at experiment temperature"
        Me.rbOrders.UseVisualStyleBackColor = True
        '
        'rbCustom
        '
        Me.rbCustom.AutoSize = True
        Me.rbCustom.Location = New System.Drawing.Point(10, 134)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(204, 17)
        Me.rbCustom.TabIndex = 4
        Me.rbCustom.TabStop = True
        Me.rbCustom.Tag = "Custom"
        Me.rbCustom.Text = "Custom. Select parameters to be fitted"
        Me.rbCustom.UseVisualStyleBackColor = True
        '
        'rbHeatsOfReaction
        '
        Me.rbHeatsOfReaction.AutoSize = True
        Me.rbHeatsOfReaction.Location = New System.Drawing.Point(10, 106)
        Me.rbHeatsOfReaction.Name = "rbHeatsOfReaction"
        Me.rbHeatsOfReaction.Size = New System.Drawing.Size(106, 17)
        Me.rbHeatsOfReaction.TabIndex = 3
        Me.rbHeatsOfReaction.TabStop = True
        Me.rbHeatsOfReaction.Tag = "Heats of reaction"
        Me.rbHeatsOfReaction.Text = "Heats of reaction"
        Me.rbHeatsOfReaction.UseVisualStyleBackColor = True
        '
        'rbArrhenius
        '
        Me.rbArrhenius.AutoSize = True
        Me.rbArrhenius.Location = New System.Drawing.Point(10, 78)
        Me.rbArrhenius.Name = "rbArrhenius"
        Me.rbArrhenius.Size = New System.Drawing.Size(118, 17)
        Me.rbArrhenius.TabIndex = 2
        Me.rbArrhenius.TabStop = True
        Me.rbArrhenius.Tag = "Arrhenius constants"
        Me.rbArrhenius.Text = "Arrhenius constants"
        Me.rbArrhenius.UseVisualStyleBackColor = True
        '
        'rbRateConstants
        '
        Me.rbRateConstants.AutoSize = True
        Me.rbRateConstants.Location = New System.Drawing.Point(10, 19)
        Me.rbRateConstants.Name = "rbRateConstants"
        Me.rbRateConstants.Size = New System.Drawing.Size(222, 17)
        Me.rbRateConstants.TabIndex = 0
        Me.rbRateConstants.TabStop = True
        Me.rbRateConstants.Tag = "Rate constants"
        Me.rbRateConstants.Text = "Rate constants at experiment temperature"
        Me.rbRateConstants.UseVisualStyleBackColor = True
        '
        'tpgResults
        '
        Me.tpgResults.AutoScroll = True
        Me.tpgResults.Controls.Add(Me.grpCorrelation)
        Me.tpgResults.Controls.Add(Me.grpEstimatedPara)
        Me.HelpProviderFittingCase.SetHelpKeyword(Me.tpgResults, "51")
        Me.HelpProviderFittingCase.SetHelpNavigator(Me.tpgResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgResults.Location = New System.Drawing.Point(4, 23)
        Me.tpgResults.Name = "tpgResults"
        Me.tpgResults.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderFittingCase.SetShowHelp(Me.tpgResults, False)
        Me.tpgResults.Size = New System.Drawing.Size(1174, 785)
        Me.tpgResults.TabIndex = 1
        Me.tpgResults.Text = "Estimated Parameters"
        Me.tpgResults.UseVisualStyleBackColor = True
        '
        'grpCorrelation
        '
        Me.grpCorrelation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCorrelation.Controls.Add(Me.pnlSectionCorrelation)
        Me.grpCorrelation.Location = New System.Drawing.Point(6, 476)
        Me.grpCorrelation.Name = "grpCorrelation"
        Me.grpCorrelation.Size = New System.Drawing.Size(1162, 301)
        Me.grpCorrelation.TabIndex = 9
        Me.grpCorrelation.TabStop = False
        Me.grpCorrelation.Text = "Correlation matrix"
        '
        'grpEstimatedPara
        '
        Me.grpEstimatedPara.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEstimatedPara.Controls.Add(Me.pnlSectionEstimatedParam)
        Me.grpEstimatedPara.Location = New System.Drawing.Point(6, 6)
        Me.grpEstimatedPara.MinimumSize = New System.Drawing.Size(500, 200)
        Me.grpEstimatedPara.Name = "grpEstimatedPara"
        Me.grpEstimatedPara.Size = New System.Drawing.Size(1162, 454)
        Me.grpEstimatedPara.TabIndex = 8
        Me.grpEstimatedPara.TabStop = False
        Me.grpEstimatedPara.Text = "Estimated parameters"
        '
        'tpgPredictedVsMeasured
        '
        Me.tpgPredictedVsMeasured.Controls.Add(Me.grpComparison)
        Me.HelpProviderFittingCase.SetHelpKeyword(Me.tpgPredictedVsMeasured, "52")
        Me.HelpProviderFittingCase.SetHelpNavigator(Me.tpgPredictedVsMeasured, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgPredictedVsMeasured.Location = New System.Drawing.Point(4, 23)
        Me.tpgPredictedVsMeasured.Name = "tpgPredictedVsMeasured"
        Me.tpgPredictedVsMeasured.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderFittingCase.SetShowHelp(Me.tpgPredictedVsMeasured, False)
        Me.tpgPredictedVsMeasured.Size = New System.Drawing.Size(1174, 785)
        Me.tpgPredictedVsMeasured.TabIndex = 2
        Me.tpgPredictedVsMeasured.Text = "Predicted vs Measured"
        Me.tpgPredictedVsMeasured.UseVisualStyleBackColor = True
        '
        'grpComparison
        '
        Me.grpComparison.Controls.Add(Me.pnlSectionComparison)
        Me.grpComparison.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpComparison.Location = New System.Drawing.Point(3, 3)
        Me.grpComparison.Name = "grpComparison"
        Me.grpComparison.Size = New System.Drawing.Size(1168, 779)
        Me.grpComparison.TabIndex = 11
        Me.grpComparison.TabStop = False
        Me.grpComparison.Text = "Comparison of predicted && measured"
        '
        'pnlSectionComparison
        '
        Me.pnlSectionComparison.Controls.Add(Me.grdComparison)
        Me.pnlSectionComparison.Controls.Add(Me.chrtComparison)
        Me.pnlSectionComparison.Controls.Add(Me.cmbMeasurement)
        Me.pnlSectionComparison.Controls.Add(Me.lblMeasurement)
        Me.pnlSectionComparison.Controls.Add(Me.cmbExperiment)
        Me.pnlSectionComparison.Controls.Add(Me.lblExperiment)
        Me.pnlSectionComparison.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSectionComparison.Location = New System.Drawing.Point(3, 16)
        Me.pnlSectionComparison.Name = "pnlSectionComparison"
        Me.pnlSectionComparison.Size = New System.Drawing.Size(1162, 760)
        Me.pnlSectionComparison.TabIndex = 7
        '
        'grdComparison
        '
        Me.grdComparison.ACMAttribute = Nothing
        Me.grdComparison.ACMEvents = Nothing
        Me.grdComparison.ACMIntParamName = Nothing
        Me.grdComparison.ACMIntSetName = Nothing
        Me.grdComparison.ACMSetName = Nothing
        Me.grdComparison.ACMValidAtt = Nothing
        Me.grdComparison.AllowAddnewRow = False
        Me.grdComparison.AllowDeleteRow = False
        Me.grdComparison.AllowEdit = True
        Me.grdComparison.AllowIndexEdit = False
        Me.grdComparison.AllowTotalsRow = False
        Me.grdComparison.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComparison.AutoScroll = True
        Me.grdComparison.AutoValueChange = False
        Me.grdComparison.BSTop = Nothing
        Me.grdComparison.ControlContext = Nothing
        Me.grdComparison.DataSet = Nothing
        Me.grdComparison.FormName = Nothing
        Me.grdComparison.HasSections = False
        Me.grdComparison.HasUnitsRow = True
        Me.grdComparison.HideIndexColumn = False
        Me.grdComparison.HighStage = 1
        Me.grdComparison.IndexColumnName = "Component"
        Me.grdComparison.IndexIsComponentList = False
        Me.grdComparison.IndexIsComponentSet = False
        Me.grdComparison.IsEnabled = True
        Me.grdComparison.IsInitialising = False
        Me.grdComparison.IsInitialising = False
        Me.grdComparison.isUpToDate = False
        Me.grdComparison.Location = New System.Drawing.Point(3, 53)
        Me.grdComparison.LowStage = 1
        Me.grdComparison.Name = "grdComparison"
        Me.grdComparison.NextIndex = 1
        Me.grdComparison.ParentRoute = Nothing
        Me.grdComparison.Size = New System.Drawing.Size(1145, 408)
        Me.grdComparison.StageOverlapAllowed = False
        Me.grdComparison.TabIndex = 2
        Me.grdComparison.TableName = Nothing
        Me.grdComparison.TreeNode = Nothing
        Me.grdComparison.Valid = True
        '
        'chrtComparison
        '
        Me.chrtComparison.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chrtComparison.Axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        PaintElement1.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        PaintElement1.Fill = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.chrtComparison.Axis.PE = PaintElement1
        Me.chrtComparison.Axis.X.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.X.Labels.FontColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chrtComparison.Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chrtComparison.Axis.X.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chrtComparison.Axis.X.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.X.Labels.SeriesLabels.FontColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Axis.X.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.X.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.X.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.X.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.X.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.X.LineThickness = 1
        Me.chrtComparison.Axis.X.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.X.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chrtComparison.Axis.X.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.X.MajorGridLines.Visible = True
        Me.chrtComparison.Axis.X.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.X.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chrtComparison.Axis.X.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.X.MinorGridLines.Visible = False
        Me.chrtComparison.Axis.X.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chrtComparison.Axis.X.Visible = True
        Me.chrtComparison.Axis.X2.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.X2.Labels.FontColor = System.Drawing.Color.Gray
        Me.chrtComparison.Axis.X2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chrtComparison.Axis.X2.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chrtComparison.Axis.X2.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.X2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chrtComparison.Axis.X2.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.X2.Labels.SeriesLabels.FontColor = System.Drawing.Color.Gray
        Me.chrtComparison.Axis.X2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.X2.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.X2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.X2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.X2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.X2.Labels.Visible = False
        Me.chrtComparison.Axis.X2.LineThickness = 1
        Me.chrtComparison.Axis.X2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.X2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chrtComparison.Axis.X2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.X2.MajorGridLines.Visible = True
        Me.chrtComparison.Axis.X2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.X2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chrtComparison.Axis.X2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.X2.MinorGridLines.Visible = False
        Me.chrtComparison.Axis.X2.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chrtComparison.Axis.X2.Visible = False
        Me.chrtComparison.Axis.Y.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Y.Labels.FontColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chrtComparison.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chrtComparison.Axis.Y.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Y.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.Y.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Y.Labels.SeriesLabels.FontColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Axis.Y.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Y.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Y.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chrtComparison.Axis.Y.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Y.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Y.LineThickness = 1
        Me.chrtComparison.Axis.Y.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Y.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chrtComparison.Axis.Y.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Y.MajorGridLines.Visible = True
        Me.chrtComparison.Axis.Y.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Y.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chrtComparison.Axis.Y.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Y.MinorGridLines.Visible = False
        Me.chrtComparison.Axis.Y.TickmarkInterval = 40
        Me.chrtComparison.Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chrtComparison.Axis.Y.Visible = True
        Me.chrtComparison.Axis.Y2.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Y2.Labels.FontColor = System.Drawing.Color.Gray
        Me.chrtComparison.Axis.Y2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chrtComparison.Axis.Y2.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chrtComparison.Axis.Y2.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Y2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.Y2.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Y2.Labels.SeriesLabels.FontColor = System.Drawing.Color.Gray
        Me.chrtComparison.Axis.Y2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Y2.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Y2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chrtComparison.Axis.Y2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Y2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Y2.Labels.Visible = False
        Me.chrtComparison.Axis.Y2.LineThickness = 1
        Me.chrtComparison.Axis.Y2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Y2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chrtComparison.Axis.Y2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Y2.MajorGridLines.Visible = True
        Me.chrtComparison.Axis.Y2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Y2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chrtComparison.Axis.Y2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Y2.MinorGridLines.Visible = False
        Me.chrtComparison.Axis.Y2.TickmarkInterval = 40
        Me.chrtComparison.Axis.Y2.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chrtComparison.Axis.Y2.Visible = False
        Me.chrtComparison.Axis.Z.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Z.Labels.FontColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Axis.Z.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chrtComparison.Axis.Z.Labels.ItemFormatString = ""
        Me.chrtComparison.Axis.Z.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Z.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.Z.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Z.Labels.SeriesLabels.FontColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Axis.Z.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Z.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Z.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.Z.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Z.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Z.LineThickness = 1
        Me.chrtComparison.Axis.Z.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Z.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chrtComparison.Axis.Z.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Z.MajorGridLines.Visible = True
        Me.chrtComparison.Axis.Z.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Z.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chrtComparison.Axis.Z.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Z.MinorGridLines.Visible = False
        Me.chrtComparison.Axis.Z.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chrtComparison.Axis.Z.Visible = False
        Me.chrtComparison.Axis.Z2.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Z2.Labels.FontColor = System.Drawing.Color.Gray
        Me.chrtComparison.Axis.Z2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chrtComparison.Axis.Z2.Labels.ItemFormatString = ""
        Me.chrtComparison.Axis.Z2.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.Z2.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chrtComparison.Axis.Z2.Labels.SeriesLabels.FontColor = System.Drawing.Color.Gray
        Me.chrtComparison.Axis.Z2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Z2.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chrtComparison.Axis.Z2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chrtComparison.Axis.Z2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Z2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chrtComparison.Axis.Z2.Labels.Visible = False
        Me.chrtComparison.Axis.Z2.LineThickness = 1
        Me.chrtComparison.Axis.Z2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Z2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chrtComparison.Axis.Z2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Z2.MajorGridLines.Visible = True
        Me.chrtComparison.Axis.Z2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chrtComparison.Axis.Z2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chrtComparison.Axis.Z2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chrtComparison.Axis.Z2.MinorGridLines.Visible = False
        Me.chrtComparison.Axis.Z2.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chrtComparison.Axis.Z2.Visible = False
        Me.chrtComparison.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.chrtComparison.ColorModel.AlphaLevel = CType(150, Byte)
        Me.chrtComparison.ColorModel.ColorBegin = System.Drawing.Color.Pink
        Me.chrtComparison.ColorModel.ColorEnd = System.Drawing.Color.DarkRed
        Me.chrtComparison.ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.LinearRange
        Me.chrtComparison.ContextMenuStrip = Me.CMSChart
        Me.chrtComparison.Effects.Effects.Add(GradientEffect1)
        Me.chrtComparison.EmptyChartText = ""
        Me.chrtComparison.Location = New System.Drawing.Point(6, 466)
        Me.chrtComparison.Name = "chrtComparison"
        Me.chrtComparison.Size = New System.Drawing.Size(1142, 290)
        Me.chrtComparison.TabIndex = 72
        Me.chrtComparison.Tooltips.HighlightFillColor = System.Drawing.Color.DimGray
        Me.chrtComparison.Tooltips.HighlightOutlineColor = System.Drawing.Color.DarkGray
        '
        'cmbMeasurement
        '
        Me.cmbMeasurement.FormattingEnabled = True
        Me.cmbMeasurement.Location = New System.Drawing.Point(94, 30)
        Me.cmbMeasurement.Name = "cmbMeasurement"
        Me.cmbMeasurement.Size = New System.Drawing.Size(280, 21)
        Me.cmbMeasurement.TabIndex = 1
        Me.cmbMeasurement.Tag = "MeasurementDescriptionSet"
        '
        'lblMeasurement
        '
        Me.lblMeasurement.Location = New System.Drawing.Point(6, 33)
        Me.lblMeasurement.Name = "lblMeasurement"
        Me.lblMeasurement.Size = New System.Drawing.Size(84, 23)
        Me.lblMeasurement.TabIndex = 1
        Me.lblMeasurement.Text = "Measurement:"
        '
        'cmbExperiment
        '
        Me.cmbExperiment.FormattingEnabled = True
        Me.cmbExperiment.Location = New System.Drawing.Point(94, 6)
        Me.cmbExperiment.Name = "cmbExperiment"
        Me.cmbExperiment.Size = New System.Drawing.Size(280, 21)
        Me.cmbExperiment.TabIndex = 0
        Me.cmbExperiment.Tag = "ActiveExperimentsSet"
        '
        'lblExperiment
        '
        Me.lblExperiment.Location = New System.Drawing.Point(6, 7)
        Me.lblExperiment.Name = "lblExperiment"
        Me.lblExperiment.Size = New System.Drawing.Size(66, 23)
        Me.lblExperiment.TabIndex = 17
        Me.lblExperiment.Text = "Experiment:"
        '
        'ctlFittingCase
        '
        Me.Controls.Add(Me.TabFittingCase)
        Me.Name = "ctlFittingCase"
        Me.Size = New System.Drawing.Size(1182, 812)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSectionEstimatedParam.ResumeLayout(False)
        Me.CMSChart.ResumeLayout(False)
        Me.pnlSectionCorrelation.ResumeLayout(False)
        CType(Me.grdCorrelation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSCorrelation.ResumeLayout(False)
        Me.TabFittingCase.ResumeLayout(False)
        Me.tpgConfigure.ResumeLayout(False)
        Me.grpRtbStatus.ResumeLayout(False)
        Me.grpRtbStatus.PerformLayout()
        Me.grpExperiments.ResumeLayout(False)
        Me.grpParameterEstimates.ResumeLayout(False)
        Me.grpSelectParams.ResumeLayout(False)
        Me.grpSelectParams.PerformLayout()
        Me.grpFittingOptions.ResumeLayout(False)
        Me.grpFittingOptions.PerformLayout()
        Me.tpgResults.ResumeLayout(False)
        Me.grpCorrelation.ResumeLayout(False)
        Me.grpEstimatedPara.ResumeLayout(False)
        Me.tpgPredictedVsMeasured.ResumeLayout(False)
        Me.grpComparison.ResumeLayout(False)
        Me.pnlSectionComparison.ResumeLayout(False)
        CType(Me.chrtComparison, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
