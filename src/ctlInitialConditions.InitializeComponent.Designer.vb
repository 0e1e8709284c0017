Partial Class ctlInitialConditions
  Inherits ctlABSForm

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlInitialConditions))
    Me.tabInitialConditions = New System.Windows.Forms.TabControl
    Me.tpgMain = New System.Windows.Forms.TabPage
    Me.cmbInert = New System.Windows.Forms.ComboBox
    Me.lblInert = New System.Windows.Forms.Label
    Me.cmbPressureUOM = New System.Windows.Forms.ComboBox
    Me.txtPressure = New System.Windows.Forms.TextBox
    Me.lblPressure = New System.Windows.Forms.Label
    Me.grpInitialPressure = New System.Windows.Forms.GroupBox
    Me.rdSpecifyInitialPressure = New System.Windows.Forms.RadioButton
    Me.rdUseVaporPressure = New System.Windows.Forms.RadioButton
    Me.txtLevel = New System.Windows.Forms.TextBox
    Me.cmbTemperatureUOM = New System.Windows.Forms.ComboBox
    Me.txtTemperature = New System.Windows.Forms.TextBox
    Me.lblLevel = New System.Windows.Forms.Label
    Me.lblTemperature = New System.Windows.Forms.Label
    Me.cmbCondition = New System.Windows.Forms.ComboBox
    Me.lblCondition = New System.Windows.Forms.Label
    Me.tpgInitialCharge = New System.Windows.Forms.TabPage
    Me.pnlCompositionOut = New System.Windows.Forms.Panel
    Me.pnlCompositionTop = New System.Windows.Forms.Panel
    Me.cmbFreshChargeUOM = New System.Windows.Forms.ComboBox
    Me.pnlCompositions = New System.Windows.Forms.Panel
    Me.grdInitComp = New BatchSep.ctlARMGridInf
    Me.txtFreshCharge = New System.Windows.Forms.TextBox
    Me.rbFreshCharge = New System.Windows.Forms.RadioButton
    Me.rbTotalCharge = New System.Windows.Forms.RadioButton
    Me.lblCompositionBasis = New System.Windows.Forms.Label
    Me.cmbTotalChargeUOM = New System.Windows.Forms.ComboBox
    Me.txtTotalCharge = New System.Windows.Forms.TextBox
    Me.cmbCompositionBasis = New System.Windows.Forms.ComboBox
    Me.pnlChargeTime = New System.Windows.Forms.Panel
    Me.pnlTotalCharge = New System.Windows.Forms.Panel
    Me.cmbFreshCharge1UOM = New System.Windows.Forms.ComboBox
    Me.txtFreshCharge1 = New System.Windows.Forms.TextBox
    Me.rbFreshCharge1 = New System.Windows.Forms.RadioButton
    Me.rbTotalCharge1 = New System.Windows.Forms.RadioButton
    Me.cmbTotalCharge1UOM = New System.Windows.Forms.ComboBox
    Me.txtTotalCharge1 = New System.Windows.Forms.TextBox
    Me.lblChargeBasis = New System.Windows.Forms.Label
    Me.cmbInitialChargeBasis = New System.Windows.Forms.ComboBox
    Me.rbInitialCharge = New System.Windows.Forms.RadioButton
    Me.rbInitialChargeTime = New System.Windows.Forms.RadioButton
    Me.cmbInitialChargeTimeUOM = New System.Windows.Forms.ComboBox
    Me.txtInitialChargeTime = New System.Windows.Forms.TextBox
    Me.tpgReceiverRecycle = New System.Windows.Forms.TabPage
    Me.lblRecycleHeader = New System.Windows.Forms.Label
    Me.pnlSDReceivers = New System.Windows.Forms.Panel
    Me.lblSDReceivers = New System.Windows.Forms.Label
    Me.clbSDReceivers = New System.Windows.Forms.CheckedListBox
    Me.pnlDistReceivers = New System.Windows.Forms.Panel
    Me.clbDistReceivers = New System.Windows.Forms.CheckedListBox
    Me.lblDistReceivers = New System.Windows.Forms.Label
    Me.tpgDistReceivers = New System.Windows.Forms.TabPage
    Me.pnlDRCompositions = New System.Windows.Forms.Panel
    Me.grdDRComp = New BatchSep.ctlARMGridInf
    Me.pnlDistRecHeader = New System.Windows.Forms.Panel
    Me.chkDRUpdate = New System.Windows.Forms.CheckBox
    Me.nudDRReceiver = New System.Windows.Forms.NumericUpDown
    Me.lblDRReceiver = New System.Windows.Forms.Label
    Me.lblDRTotalCharge = New System.Windows.Forms.Label
    Me.lblDRBasis = New System.Windows.Forms.Label
    Me.cmbDRTotalChargeUOM = New System.Windows.Forms.ComboBox
    Me.txtDRTotalCharge = New System.Windows.Forms.TextBox
    Me.cmbDRBasis = New System.Windows.Forms.ComboBox
    Me.tpgSDReceivers = New System.Windows.Forms.TabPage
    Me.pnlSDCompositions = New System.Windows.Forms.Panel
    Me.grdSDComp = New BatchSep.ctlARMGridInf
    Me.pnlSDRecHeader = New System.Windows.Forms.Panel
    Me.chkSDUpdate = New System.Windows.Forms.CheckBox
    Me.cmbSDReceiver = New System.Windows.Forms.ComboBox
    Me.lblSDReceiver = New System.Windows.Forms.Label
    Me.lblSDTotalCharge = New System.Windows.Forms.Label
    Me.lblSDBasis = New System.Windows.Forms.Label
    Me.cmbSDTotalChargeUOM = New System.Windows.Forms.ComboBox
    Me.txtSDTotalCharge = New System.Windows.Forms.TextBox
    Me.cmbSDBasis = New System.Windows.Forms.ComboBox
    Me.mnuContext = New System.Windows.Forms.ContextMenu
    Me.mnuCopy = New System.Windows.Forms.MenuItem
    Me.mnuPaste = New System.Windows.Forms.MenuItem
    Me.HelpProviderInitialConditions = New System.Windows.Forms.HelpProvider
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabInitialConditions.SuspendLayout()
    Me.tpgMain.SuspendLayout()
    Me.grpInitialPressure.SuspendLayout()
    Me.tpgInitialCharge.SuspendLayout()
    Me.pnlCompositionOut.SuspendLayout()
    Me.pnlCompositionTop.SuspendLayout()
    Me.pnlCompositions.SuspendLayout()
    Me.pnlChargeTime.SuspendLayout()
    Me.pnlTotalCharge.SuspendLayout()
    Me.tpgReceiverRecycle.SuspendLayout()
    Me.pnlSDReceivers.SuspendLayout()
    Me.pnlDistReceivers.SuspendLayout()
    Me.tpgDistReceivers.SuspendLayout()
    Me.pnlDRCompositions.SuspendLayout()
    Me.pnlDistRecHeader.SuspendLayout()
    CType(Me.nudDRReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tpgSDReceivers.SuspendLayout()
    Me.pnlSDCompositions.SuspendLayout()
    Me.pnlSDRecHeader.SuspendLayout()
    Me.SuspendLayout()
    '
    'imlImages
    '
    Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imlImages.Images.SetKeyName(0, "")
    '
    'tabInitialConditions
    '
    Me.tabInitialConditions.Controls.Add(Me.tpgMain)
    Me.tabInitialConditions.Controls.Add(Me.tpgInitialCharge)
    Me.tabInitialConditions.Controls.Add(Me.tpgReceiverRecycle)
    Me.tabInitialConditions.Controls.Add(Me.tpgDistReceivers)
    Me.tabInitialConditions.Controls.Add(Me.tpgSDReceivers)
    Me.tabInitialConditions.Dock = System.Windows.Forms.DockStyle.Fill
    Me.HelpProviderInitialConditions.SetHelpKeyword(Me.tabInitialConditions, "45")
    Me.HelpProviderInitialConditions.SetHelpNavigator(Me.tabInitialConditions, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tabInitialConditions.ImageList = Me.imlImages
    Me.tabInitialConditions.Location = New System.Drawing.Point(0, 0)
    Me.tabInitialConditions.Name = "tabInitialConditions"
    Me.tabInitialConditions.SelectedIndex = 0
    Me.HelpProviderInitialConditions.SetShowHelp(Me.tabInitialConditions, False)
    Me.tabInitialConditions.Size = New System.Drawing.Size(437, 256)
    Me.tabInitialConditions.TabIndex = 0
    '
    'tpgMain
    '
    Me.tpgMain.Controls.Add(Me.cmbInert)
    Me.tpgMain.Controls.Add(Me.lblInert)
    Me.tpgMain.Controls.Add(Me.cmbPressureUOM)
    Me.tpgMain.Controls.Add(Me.txtPressure)
    Me.tpgMain.Controls.Add(Me.lblPressure)
    Me.tpgMain.Controls.Add(Me.grpInitialPressure)
    Me.tpgMain.Controls.Add(Me.txtLevel)
    Me.tpgMain.Controls.Add(Me.cmbTemperatureUOM)
    Me.tpgMain.Controls.Add(Me.txtTemperature)
    Me.tpgMain.Controls.Add(Me.lblLevel)
    Me.tpgMain.Controls.Add(Me.lblTemperature)
    Me.tpgMain.Controls.Add(Me.cmbCondition)
    Me.tpgMain.Controls.Add(Me.lblCondition)
    Me.HelpProviderInitialConditions.SetHelpKeyword(Me.tpgMain, "79")
    Me.HelpProviderInitialConditions.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgMain.Location = New System.Drawing.Point(4, 23)
    Me.tpgMain.Name = "tpgMain"
    Me.HelpProviderInitialConditions.SetShowHelp(Me.tpgMain, False)
    Me.tpgMain.Size = New System.Drawing.Size(429, 229)
    Me.tpgMain.TabIndex = 0
    Me.tpgMain.Text = "Main"
    Me.tpgMain.UseVisualStyleBackColor = True
    '
    'cmbInert
    '
    Me.cmbInert.Location = New System.Drawing.Point(209, 191)
    Me.cmbInert.Name = "cmbInert"
    Me.cmbInert.Size = New System.Drawing.Size(152, 21)
    Me.cmbInert.TabIndex = 17
    Me.cmbInert.Tag = "Inert"
    '
    'lblInert
    '
    Me.lblInert.Location = New System.Drawing.Point(16, 193)
    Me.lblInert.Name = "lblInert"
    Me.lblInert.Size = New System.Drawing.Size(176, 23)
    Me.lblInert.TabIndex = 16
    Me.lblInert.Tag = "Inert"
    Me.lblInert.Text = "Inert component / pad gas:"
    '
    'cmbPressureUOM
    '
    Me.cmbPressureUOM.ItemHeight = 13
    Me.cmbPressureUOM.Location = New System.Drawing.Point(281, 147)
    Me.cmbPressureUOM.Name = "cmbPressureUOM"
    Me.cmbPressureUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbPressureUOM.TabIndex = 14
    Me.cmbPressureUOM.Tag = "PInitial1"
    '
    'txtPressure
    '
    Me.txtPressure.Location = New System.Drawing.Point(209, 147)
    Me.txtPressure.Name = "txtPressure"
    Me.txtPressure.Size = New System.Drawing.Size(72, 20)
    Me.txtPressure.TabIndex = 13
    Me.txtPressure.Tag = "PInitial1"
    '
    'lblPressure
    '
    Me.lblPressure.Location = New System.Drawing.Point(16, 149)
    Me.lblPressure.Name = "lblPressure"
    Me.lblPressure.Size = New System.Drawing.Size(176, 23)
    Me.lblPressure.TabIndex = 15
    Me.lblPressure.Tag = "PInitial1"
    Me.lblPressure.Text = "Initial pressure:"
    '
    'grpInitialPressure
    '
    Me.grpInitialPressure.Controls.Add(Me.rdSpecifyInitialPressure)
    Me.grpInitialPressure.Controls.Add(Me.rdUseVaporPressure)
    Me.grpInitialPressure.Location = New System.Drawing.Point(19, 40)
    Me.grpInitialPressure.Name = "grpInitialPressure"
    Me.grpInitialPressure.Size = New System.Drawing.Size(341, 66)
    Me.grpInitialPressure.TabIndex = 10
    Me.grpInitialPressure.TabStop = False
    Me.grpInitialPressure.Tag = "UsePadGas"
    Me.grpInitialPressure.Text = "Initial pressure specification"
    '
    'rdSpecifyInitialPressure
    '
    Me.rdSpecifyInitialPressure.AutoSize = True
    Me.rdSpecifyInitialPressure.Location = New System.Drawing.Point(7, 42)
    Me.rdSpecifyInitialPressure.Name = "rdSpecifyInitialPressure"
    Me.rdSpecifyInitialPressure.Size = New System.Drawing.Size(129, 17)
    Me.rdSpecifyInitialPressure.TabIndex = 1
    Me.rdSpecifyInitialPressure.TabStop = True
    Me.rdSpecifyInitialPressure.Tag = "True"
    Me.rdSpecifyInitialPressure.Text = "Specify initial pressure"
    Me.rdSpecifyInitialPressure.UseVisualStyleBackColor = True
    '
    'rdUseVaporPressure
    '
    Me.rdUseVaporPressure.AutoSize = True
    Me.rdUseVaporPressure.Location = New System.Drawing.Point(6, 19)
    Me.rdUseVaporPressure.Name = "rdUseVaporPressure"
    Me.rdUseVaporPressure.Size = New System.Drawing.Size(224, 17)
    Me.rdUseVaporPressure.TabIndex = 0
    Me.rdUseVaporPressure.TabStop = True
    Me.rdUseVaporPressure.Tag = "False"
    Me.rdUseVaporPressure.Text = "Set initial pressure equal to vapor pressure"
    Me.rdUseVaporPressure.UseVisualStyleBackColor = True
    '
    'txtLevel
    '
    Me.txtLevel.Location = New System.Drawing.Point(209, 169)
    Me.txtLevel.Name = "txtLevel"
    Me.txtLevel.Size = New System.Drawing.Size(72, 20)
    Me.txtLevel.TabIndex = 1
    Me.txtLevel.Tag = "DrumVolFracInitial"
    '
    'cmbTemperatureUOM
    '
    Me.cmbTemperatureUOM.Location = New System.Drawing.Point(281, 125)
    Me.cmbTemperatureUOM.Name = "cmbTemperatureUOM"
    Me.cmbTemperatureUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbTemperatureUOM.TabIndex = 3
    Me.cmbTemperatureUOM.Tag = "TInitial1"
    '
    'txtTemperature
    '
    Me.txtTemperature.Location = New System.Drawing.Point(209, 125)
    Me.txtTemperature.Name = "txtTemperature"
    Me.txtTemperature.Size = New System.Drawing.Size(72, 20)
    Me.txtTemperature.TabIndex = 2
    Me.txtTemperature.Tag = "TInitial1"
    '
    'lblLevel
    '
    Me.lblLevel.Location = New System.Drawing.Point(17, 171)
    Me.lblLevel.Name = "lblLevel"
    Me.lblLevel.Size = New System.Drawing.Size(176, 23)
    Me.lblLevel.TabIndex = 2
    Me.lblLevel.Tag = "DrumVolFracInitial"
    Me.lblLevel.Text = "Initial drum liquid volume fraction:"
    '
    'lblTemperature
    '
    Me.lblTemperature.Location = New System.Drawing.Point(16, 125)
    Me.lblTemperature.Name = "lblTemperature"
    Me.lblTemperature.Size = New System.Drawing.Size(176, 23)
    Me.lblTemperature.TabIndex = 4
    Me.lblTemperature.Tag = "TInitial1"
    Me.lblTemperature.Text = "Initial temperature:"
    '
    'cmbCondition
    '
    Me.cmbCondition.Location = New System.Drawing.Point(208, 16)
    Me.cmbCondition.Name = "cmbCondition"
    Me.cmbCondition.Size = New System.Drawing.Size(152, 21)
    Me.cmbCondition.TabIndex = 0
    Me.cmbCondition.Tag = "InitialCond"
    '
    'lblCondition
    '
    Me.lblCondition.Location = New System.Drawing.Point(16, 16)
    Me.lblCondition.Name = "lblCondition"
    Me.lblCondition.Size = New System.Drawing.Size(176, 23)
    Me.lblCondition.TabIndex = 0
    Me.lblCondition.Tag = "InitialCond"
    Me.lblCondition.Text = "Initial condition:"
    '
    'tpgInitialCharge
    '
    Me.tpgInitialCharge.Controls.Add(Me.pnlCompositionOut)
    Me.HelpProviderInitialConditions.SetHelpKeyword(Me.tpgInitialCharge, "77")
    Me.HelpProviderInitialConditions.SetHelpNavigator(Me.tpgInitialCharge, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgInitialCharge.Location = New System.Drawing.Point(4, 23)
    Me.tpgInitialCharge.Name = "tpgInitialCharge"
    Me.HelpProviderInitialConditions.SetShowHelp(Me.tpgInitialCharge, False)
    Me.tpgInitialCharge.Size = New System.Drawing.Size(429, 229)
    Me.tpgInitialCharge.TabIndex = 1
    Me.tpgInitialCharge.Text = "Initial Charge"
    Me.tpgInitialCharge.UseVisualStyleBackColor = True
    '
    'pnlCompositionOut
    '
    Me.pnlCompositionOut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlCompositionOut.Controls.Add(Me.pnlCompositionTop)
    Me.pnlCompositionOut.Controls.Add(Me.pnlChargeTime)
    Me.pnlCompositionOut.Location = New System.Drawing.Point(4, 3)
    Me.pnlCompositionOut.Name = "pnlCompositionOut"
    Me.pnlCompositionOut.Size = New System.Drawing.Size(803, 545)
    Me.pnlCompositionOut.TabIndex = 16
    '
    'pnlCompositionTop
    '
    Me.pnlCompositionTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.pnlCompositionTop.Controls.Add(Me.cmbFreshChargeUOM)
    Me.pnlCompositionTop.Controls.Add(Me.pnlCompositions)
    Me.pnlCompositionTop.Controls.Add(Me.txtFreshCharge)
    Me.pnlCompositionTop.Controls.Add(Me.rbFreshCharge)
    Me.pnlCompositionTop.Controls.Add(Me.rbTotalCharge)
    Me.pnlCompositionTop.Controls.Add(Me.lblCompositionBasis)
    Me.pnlCompositionTop.Controls.Add(Me.cmbTotalChargeUOM)
    Me.pnlCompositionTop.Controls.Add(Me.txtTotalCharge)
    Me.pnlCompositionTop.Controls.Add(Me.cmbCompositionBasis)
    Me.pnlCompositionTop.Location = New System.Drawing.Point(6, 3)
    Me.pnlCompositionTop.Name = "pnlCompositionTop"
    Me.pnlCompositionTop.Size = New System.Drawing.Size(416, 220)
    Me.pnlCompositionTop.TabIndex = 1
    '
    'cmbFreshChargeUOM
    '
    Me.cmbFreshChargeUOM.Enabled = False
    Me.cmbFreshChargeUOM.Location = New System.Drawing.Point(216, 56)
    Me.cmbFreshChargeUOM.Name = "cmbFreshChargeUOM"
    Me.cmbFreshChargeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbFreshChargeUOM.TabIndex = 8
    '
    'pnlCompositions
    '
    Me.pnlCompositions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.pnlCompositions.Controls.Add(Me.grdInitComp)
    Me.pnlCompositions.Location = New System.Drawing.Point(2, 86)
    Me.pnlCompositions.Name = "pnlCompositions"
    Me.pnlCompositions.Size = New System.Drawing.Size(294, 131)
    Me.pnlCompositions.TabIndex = 2
    '
    'grdInitComp
    '
    Me.grdInitComp.ACMAttribute = Nothing
    Me.grdInitComp.ACMEvents = Nothing
    Me.grdInitComp.ACMIntParamName = Nothing
    Me.grdInitComp.ACMIntSetName = Nothing
    Me.grdInitComp.ACMSetName = Nothing
    Me.grdInitComp.ACMValidAtt = Nothing
    Me.grdInitComp.AllowAddnewRow = False
    Me.grdInitComp.AllowDeleteRow = False
    Me.grdInitComp.AllowEdit = True
    Me.grdInitComp.AllowIndexEdit = False
    Me.grdInitComp.AllowTotalsRow = True
    Me.grdInitComp.AutoScroll = True
    Me.grdInitComp.AutoValueChange = False
    Me.grdInitComp.BSTop = Nothing
    Me.grdInitComp.ControlContext = Nothing
    Me.grdInitComp.DataSet = Nothing
    Me.grdInitComp.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdInitComp.FormName = Nothing
    Me.grdInitComp.HasSections = False
    Me.grdInitComp.HasUnitsRow = True
    Me.grdInitComp.HideIndexColumn = False
    Me.grdInitComp.HighStage = 1
    Me.grdInitComp.IndexColumnName = "Index"
    Me.grdInitComp.IndexIsComponentList = False
    Me.grdInitComp.IndexIsComponentSet = False
    Me.grdInitComp.IsEnabled = True
    Me.grdInitComp.IsInitialising = False
    Me.grdInitComp.IsInitialising = False
    Me.grdInitComp.isUpToDate = False
    Me.grdInitComp.Location = New System.Drawing.Point(0, 0)
    Me.grdInitComp.LowStage = 1
    Me.grdInitComp.Name = "grdInitComp"
    Me.grdInitComp.NextIndex = 1
    Me.grdInitComp.ParentRoute = Nothing
    Me.grdInitComp.Size = New System.Drawing.Size(294, 131)
    Me.grdInitComp.StageOverlapAllowed = False
    Me.grdInitComp.TabIndex = 24
    Me.grdInitComp.TableName = Nothing
    Me.grdInitComp.TreeNode = Nothing
    Me.grdInitComp.Valid = True
    '
    'txtFreshCharge
    '
    Me.txtFreshCharge.Enabled = False
    Me.txtFreshCharge.Location = New System.Drawing.Point(144, 56)
    Me.txtFreshCharge.Name = "txtFreshCharge"
    Me.txtFreshCharge.Size = New System.Drawing.Size(72, 20)
    Me.txtFreshCharge.TabIndex = 7
    Me.txtFreshCharge.Tag = ""
    '
    'rbFreshCharge
    '
    Me.rbFreshCharge.Location = New System.Drawing.Point(8, 56)
    Me.rbFreshCharge.Name = "rbFreshCharge"
    Me.rbFreshCharge.Size = New System.Drawing.Size(120, 24)
    Me.rbFreshCharge.TabIndex = 6
    Me.rbFreshCharge.Tag = "InitialChargeType"
    Me.rbFreshCharge.Text = "Total fresh charge"
    '
    'rbTotalCharge
    '
    Me.rbTotalCharge.Location = New System.Drawing.Point(8, 32)
    Me.rbTotalCharge.Name = "rbTotalCharge"
    Me.rbTotalCharge.Size = New System.Drawing.Size(120, 24)
    Me.rbTotalCharge.TabIndex = 5
    Me.rbTotalCharge.Tag = "InitialChargeType"
    Me.rbTotalCharge.Text = "Total initial charge"
    '
    'lblCompositionBasis
    '
    Me.lblCompositionBasis.Location = New System.Drawing.Point(8, 8)
    Me.lblCompositionBasis.Name = "lblCompositionBasis"
    Me.lblCompositionBasis.Size = New System.Drawing.Size(120, 23)
    Me.lblCompositionBasis.TabIndex = 0
    Me.lblCompositionBasis.Tag = "Pot.CompBasis"
    Me.lblCompositionBasis.Text = "Composition basis:"
    '
    'cmbTotalChargeUOM
    '
    Me.cmbTotalChargeUOM.Enabled = False
    Me.cmbTotalChargeUOM.Location = New System.Drawing.Point(216, 32)
    Me.cmbTotalChargeUOM.Name = "cmbTotalChargeUOM"
    Me.cmbTotalChargeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbTotalChargeUOM.TabIndex = 2
    '
    'txtTotalCharge
    '
    Me.txtTotalCharge.Enabled = False
    Me.txtTotalCharge.Location = New System.Drawing.Point(144, 32)
    Me.txtTotalCharge.Name = "txtTotalCharge"
    Me.txtTotalCharge.Size = New System.Drawing.Size(72, 20)
    Me.txtTotalCharge.TabIndex = 1
    Me.txtTotalCharge.Tag = ""
    '
    'cmbCompositionBasis
    '
    Me.cmbCompositionBasis.Location = New System.Drawing.Point(144, 8)
    Me.cmbCompositionBasis.Name = "cmbCompositionBasis"
    Me.cmbCompositionBasis.Size = New System.Drawing.Size(152, 21)
    Me.cmbCompositionBasis.TabIndex = 0
    Me.cmbCompositionBasis.Tag = "Pot.CompBasis"
    '
    'pnlChargeTime
    '
    Me.pnlChargeTime.Controls.Add(Me.pnlTotalCharge)
    Me.pnlChargeTime.Controls.Add(Me.rbInitialCharge)
    Me.pnlChargeTime.Controls.Add(Me.rbInitialChargeTime)
    Me.pnlChargeTime.Controls.Add(Me.cmbInitialChargeTimeUOM)
    Me.pnlChargeTime.Controls.Add(Me.txtInitialChargeTime)
    Me.pnlChargeTime.Location = New System.Drawing.Point(5, 0)
    Me.pnlChargeTime.Name = "pnlChargeTime"
    Me.pnlChargeTime.Size = New System.Drawing.Size(360, 248)
    Me.pnlChargeTime.TabIndex = 15
    '
    'pnlTotalCharge
    '
    Me.pnlTotalCharge.Controls.Add(Me.cmbFreshCharge1UOM)
    Me.pnlTotalCharge.Controls.Add(Me.txtFreshCharge1)
    Me.pnlTotalCharge.Controls.Add(Me.rbFreshCharge1)
    Me.pnlTotalCharge.Controls.Add(Me.rbTotalCharge1)
    Me.pnlTotalCharge.Controls.Add(Me.cmbTotalCharge1UOM)
    Me.pnlTotalCharge.Controls.Add(Me.txtTotalCharge1)
    Me.pnlTotalCharge.Controls.Add(Me.lblChargeBasis)
    Me.pnlTotalCharge.Controls.Add(Me.cmbInitialChargeBasis)
    Me.pnlTotalCharge.Location = New System.Drawing.Point(3, 60)
    Me.pnlTotalCharge.Name = "pnlTotalCharge"
    Me.pnlTotalCharge.Size = New System.Drawing.Size(343, 94)
    Me.pnlTotalCharge.TabIndex = 23
    '
    'cmbFreshCharge1UOM
    '
    Me.cmbFreshCharge1UOM.Enabled = False
    Me.cmbFreshCharge1UOM.Location = New System.Drawing.Point(249, 55)
    Me.cmbFreshCharge1UOM.Name = "cmbFreshCharge1UOM"
    Me.cmbFreshCharge1UOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbFreshCharge1UOM.TabIndex = 28
    '
    'txtFreshCharge1
    '
    Me.txtFreshCharge1.Enabled = False
    Me.txtFreshCharge1.Location = New System.Drawing.Point(177, 55)
    Me.txtFreshCharge1.Name = "txtFreshCharge1"
    Me.txtFreshCharge1.Size = New System.Drawing.Size(72, 20)
    Me.txtFreshCharge1.TabIndex = 27
    Me.txtFreshCharge1.Tag = ""
    '
    'rbFreshCharge1
    '
    Me.rbFreshCharge1.Location = New System.Drawing.Point(33, 55)
    Me.rbFreshCharge1.Name = "rbFreshCharge1"
    Me.rbFreshCharge1.Size = New System.Drawing.Size(120, 24)
    Me.rbFreshCharge1.TabIndex = 26
    Me.rbFreshCharge1.Tag = "InitialChargeType"
    Me.rbFreshCharge1.Text = "Total fresh charge"
    '
    'rbTotalCharge1
    '
    Me.rbTotalCharge1.Location = New System.Drawing.Point(33, 31)
    Me.rbTotalCharge1.Name = "rbTotalCharge1"
    Me.rbTotalCharge1.Size = New System.Drawing.Size(120, 24)
    Me.rbTotalCharge1.TabIndex = 25
    Me.rbTotalCharge1.Tag = "InitialChargeType"
    Me.rbTotalCharge1.Text = "Total initial charge"
    '
    'cmbTotalCharge1UOM
    '
    Me.cmbTotalCharge1UOM.Enabled = False
    Me.cmbTotalCharge1UOM.Location = New System.Drawing.Point(249, 31)
    Me.cmbTotalCharge1UOM.Name = "cmbTotalCharge1UOM"
    Me.cmbTotalCharge1UOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbTotalCharge1UOM.TabIndex = 24
    '
    'txtTotalCharge1
    '
    Me.txtTotalCharge1.Enabled = False
    Me.txtTotalCharge1.Location = New System.Drawing.Point(177, 31)
    Me.txtTotalCharge1.Name = "txtTotalCharge1"
    Me.txtTotalCharge1.Size = New System.Drawing.Size(72, 20)
    Me.txtTotalCharge1.TabIndex = 23
    Me.txtTotalCharge1.Tag = ""
    '
    'lblChargeBasis
    '
    Me.lblChargeBasis.Location = New System.Drawing.Point(30, 8)
    Me.lblChargeBasis.Name = "lblChargeBasis"
    Me.lblChargeBasis.Size = New System.Drawing.Size(93, 23)
    Me.lblChargeBasis.TabIndex = 22
    Me.lblChargeBasis.Tag = "ChargeBasis"
    Me.lblChargeBasis.Text = "Charge basis:"
    '
    'cmbInitialChargeBasis
    '
    Me.cmbInitialChargeBasis.Location = New System.Drawing.Point(177, 3)
    Me.cmbInitialChargeBasis.Name = "cmbInitialChargeBasis"
    Me.cmbInitialChargeBasis.Size = New System.Drawing.Size(152, 21)
    Me.cmbInitialChargeBasis.TabIndex = 21
    Me.cmbInitialChargeBasis.Tag = "Pot.HoldupBasis"
    '
    'rbInitialCharge
    '
    Me.rbInitialCharge.Location = New System.Drawing.Point(3, 30)
    Me.rbInitialCharge.Name = "rbInitialCharge"
    Me.rbInitialCharge.Size = New System.Drawing.Size(120, 24)
    Me.rbInitialCharge.TabIndex = 12
    Me.rbInitialCharge.Tag = "InitialChargeSpec"
    Me.rbInitialCharge.Text = "Specify total charge"
    '
    'rbInitialChargeTime
    '
    Me.rbInitialChargeTime.Location = New System.Drawing.Point(3, 6)
    Me.rbInitialChargeTime.Name = "rbInitialChargeTime"
    Me.rbInitialChargeTime.Size = New System.Drawing.Size(120, 24)
    Me.rbInitialChargeTime.TabIndex = 11
    Me.rbInitialChargeTime.Tag = "InitialChargeSpec"
    Me.rbInitialChargeTime.Text = "Specify charge time"
    '
    'cmbInitialChargeTimeUOM
    '
    Me.cmbInitialChargeTimeUOM.Enabled = False
    Me.cmbInitialChargeTimeUOM.Location = New System.Drawing.Point(249, 10)
    Me.cmbInitialChargeTimeUOM.Name = "cmbInitialChargeTimeUOM"
    Me.cmbInitialChargeTimeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbInitialChargeTimeUOM.TabIndex = 10
    Me.cmbInitialChargeTimeUOM.Tag = "InitialChargeTime"
    '
    'txtInitialChargeTime
    '
    Me.txtInitialChargeTime.Enabled = False
    Me.txtInitialChargeTime.Location = New System.Drawing.Point(177, 10)
    Me.txtInitialChargeTime.Name = "txtInitialChargeTime"
    Me.txtInitialChargeTime.Size = New System.Drawing.Size(72, 20)
    Me.txtInitialChargeTime.TabIndex = 9
    Me.txtInitialChargeTime.Tag = "InitialChargeTime"
    '
    'tpgReceiverRecycle
    '
    Me.tpgReceiverRecycle.Controls.Add(Me.lblRecycleHeader)
    Me.tpgReceiverRecycle.Controls.Add(Me.pnlSDReceivers)
    Me.tpgReceiverRecycle.Controls.Add(Me.pnlDistReceivers)
    Me.HelpProviderInitialConditions.SetHelpKeyword(Me.tpgReceiverRecycle, "131")
    Me.HelpProviderInitialConditions.SetHelpNavigator(Me.tpgReceiverRecycle, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgReceiverRecycle.Location = New System.Drawing.Point(4, 23)
    Me.tpgReceiverRecycle.Name = "tpgReceiverRecycle"
    Me.HelpProviderInitialConditions.SetShowHelp(Me.tpgReceiverRecycle, False)
    Me.tpgReceiverRecycle.Size = New System.Drawing.Size(429, 229)
    Me.tpgReceiverRecycle.TabIndex = 2
    Me.tpgReceiverRecycle.Text = "Receiver Recycle"
    Me.tpgReceiverRecycle.UseVisualStyleBackColor = True
    '
    'lblRecycleHeader
    '
    Me.lblRecycleHeader.Location = New System.Drawing.Point(0, 8)
    Me.lblRecycleHeader.Name = "lblRecycleHeader"
    Me.lblRecycleHeader.Size = New System.Drawing.Size(400, 23)
    Me.lblRecycleHeader.TabIndex = 2
    Me.lblRecycleHeader.Text = "Add Receiver Final Contents to Next Batch Initial Charge"
    Me.lblRecycleHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'pnlSDReceivers
    '
    Me.pnlSDReceivers.Controls.Add(Me.lblSDReceivers)
    Me.pnlSDReceivers.Controls.Add(Me.clbSDReceivers)
    Me.pnlSDReceivers.Location = New System.Drawing.Point(200, 32)
    Me.pnlSDReceivers.Name = "pnlSDReceivers"
    Me.pnlSDReceivers.Size = New System.Drawing.Size(200, 216)
    Me.pnlSDReceivers.TabIndex = 1
    '
    'lblSDReceivers
    '
    Me.lblSDReceivers.Location = New System.Drawing.Point(16, 8)
    Me.lblSDReceivers.Name = "lblSDReceivers"
    Me.lblSDReceivers.Size = New System.Drawing.Size(168, 23)
    Me.lblSDReceivers.TabIndex = 2
    Me.lblSDReceivers.Text = "Side draw receivers:"
    Me.lblSDReceivers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'clbSDReceivers
    '
    Me.clbSDReceivers.CheckOnClick = True
    Me.clbSDReceivers.Location = New System.Drawing.Point(16, 32)
    Me.clbSDReceivers.Name = "clbSDReceivers"
    Me.clbSDReceivers.Size = New System.Drawing.Size(168, 169)
    Me.clbSDReceivers.Sorted = True
    Me.clbSDReceivers.TabIndex = 0
    '
    'pnlDistReceivers
    '
    Me.pnlDistReceivers.Controls.Add(Me.clbDistReceivers)
    Me.pnlDistReceivers.Controls.Add(Me.lblDistReceivers)
    Me.pnlDistReceivers.Location = New System.Drawing.Point(0, 32)
    Me.pnlDistReceivers.Name = "pnlDistReceivers"
    Me.pnlDistReceivers.Size = New System.Drawing.Size(200, 216)
    Me.pnlDistReceivers.TabIndex = 0
    '
    'clbDistReceivers
    '
    Me.clbDistReceivers.CheckOnClick = True
    Me.clbDistReceivers.Location = New System.Drawing.Point(16, 32)
    Me.clbDistReceivers.Name = "clbDistReceivers"
    Me.clbDistReceivers.Size = New System.Drawing.Size(168, 169)
    Me.clbDistReceivers.TabIndex = 0
    '
    'lblDistReceivers
    '
    Me.lblDistReceivers.Location = New System.Drawing.Point(16, 8)
    Me.lblDistReceivers.Name = "lblDistReceivers"
    Me.lblDistReceivers.Size = New System.Drawing.Size(168, 23)
    Me.lblDistReceivers.TabIndex = 1
    Me.lblDistReceivers.Text = "Distillate receivers:"
    Me.lblDistReceivers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'tpgDistReceivers
    '
    Me.tpgDistReceivers.Controls.Add(Me.pnlDRCompositions)
    Me.tpgDistReceivers.Controls.Add(Me.pnlDistRecHeader)
    Me.HelpProviderInitialConditions.SetHelpKeyword(Me.tpgDistReceivers, "132")
    Me.HelpProviderInitialConditions.SetHelpNavigator(Me.tpgDistReceivers, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgDistReceivers.Location = New System.Drawing.Point(4, 23)
    Me.tpgDistReceivers.Name = "tpgDistReceivers"
    Me.HelpProviderInitialConditions.SetShowHelp(Me.tpgDistReceivers, False)
    Me.tpgDistReceivers.Size = New System.Drawing.Size(429, 229)
    Me.tpgDistReceivers.TabIndex = 3
    Me.tpgDistReceivers.Text = "Distillate Receivers"
    Me.tpgDistReceivers.UseVisualStyleBackColor = True
    '
    'pnlDRCompositions
    '
    Me.pnlDRCompositions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.pnlDRCompositions.Controls.Add(Me.grdDRComp)
    Me.pnlDRCompositions.Location = New System.Drawing.Point(3, 109)
    Me.pnlDRCompositions.Name = "pnlDRCompositions"
    Me.pnlDRCompositions.Size = New System.Drawing.Size(293, 119)
    Me.pnlDRCompositions.TabIndex = 1
    '
    'grdDRComp
    '
    Me.grdDRComp.ACMAttribute = Nothing
    Me.grdDRComp.ACMEvents = Nothing
    Me.grdDRComp.ACMIntParamName = Nothing
    Me.grdDRComp.ACMIntSetName = Nothing
    Me.grdDRComp.ACMSetName = Nothing
    Me.grdDRComp.ACMValidAtt = Nothing
    Me.grdDRComp.AllowAddnewRow = False
    Me.grdDRComp.AllowDeleteRow = False
    Me.grdDRComp.AllowEdit = True
    Me.grdDRComp.AllowIndexEdit = False
    Me.grdDRComp.AllowTotalsRow = True
    Me.grdDRComp.AutoScroll = True
    Me.grdDRComp.AutoValueChange = False
    Me.grdDRComp.BSTop = Nothing
    Me.grdDRComp.ControlContext = Nothing
    Me.grdDRComp.DataSet = Nothing
    Me.grdDRComp.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdDRComp.FormName = Nothing
    Me.grdDRComp.HasSections = False
    Me.grdDRComp.HasUnitsRow = True
    Me.grdDRComp.HideIndexColumn = False
    Me.grdDRComp.HighStage = 1
    Me.grdDRComp.IndexColumnName = "Index"
    Me.grdDRComp.IndexIsComponentList = False
    Me.grdDRComp.IndexIsComponentSet = False
    Me.grdDRComp.IsEnabled = True
    Me.grdDRComp.IsInitialising = False
    Me.grdDRComp.IsInitialising = False
    Me.grdDRComp.isUpToDate = False
    Me.grdDRComp.Location = New System.Drawing.Point(0, 0)
    Me.grdDRComp.LowStage = 1
    Me.grdDRComp.Name = "grdDRComp"
    Me.grdDRComp.NextIndex = 1
    Me.grdDRComp.ParentRoute = Nothing
    Me.grdDRComp.Size = New System.Drawing.Size(293, 119)
    Me.grdDRComp.StageOverlapAllowed = False
    Me.grdDRComp.TabIndex = 25
    Me.grdDRComp.TableName = Nothing
    Me.grdDRComp.TreeNode = Nothing
    Me.grdDRComp.Valid = True
    '
    'pnlDistRecHeader
    '
    Me.pnlDistRecHeader.Controls.Add(Me.chkDRUpdate)
    Me.pnlDistRecHeader.Controls.Add(Me.nudDRReceiver)
    Me.pnlDistRecHeader.Controls.Add(Me.lblDRReceiver)
    Me.pnlDistRecHeader.Controls.Add(Me.lblDRTotalCharge)
    Me.pnlDistRecHeader.Controls.Add(Me.lblDRBasis)
    Me.pnlDistRecHeader.Controls.Add(Me.cmbDRTotalChargeUOM)
    Me.pnlDistRecHeader.Controls.Add(Me.txtDRTotalCharge)
    Me.pnlDistRecHeader.Controls.Add(Me.cmbDRBasis)
    Me.pnlDistRecHeader.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlDistRecHeader.Location = New System.Drawing.Point(0, 0)
    Me.pnlDistRecHeader.Name = "pnlDistRecHeader"
    Me.pnlDistRecHeader.Size = New System.Drawing.Size(429, 104)
    Me.pnlDistRecHeader.TabIndex = 0
    '
    'chkDRUpdate
    '
    Me.chkDRUpdate.Location = New System.Drawing.Point(8, 79)
    Me.chkDRUpdate.Name = "chkDRUpdate"
    Me.chkDRUpdate.Size = New System.Drawing.Size(288, 24)
    Me.chkDRUpdate.TabIndex = 4
    Me.chkDRUpdate.Tag = ""
    Me.chkDRUpdate.Text = "Update intial values from previous batch results"
    '
    'nudDRReceiver
    '
    Me.nudDRReceiver.Location = New System.Drawing.Point(144, 32)
    Me.nudDRReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudDRReceiver.Name = "nudDRReceiver"
    Me.nudDRReceiver.Size = New System.Drawing.Size(48, 20)
    Me.nudDRReceiver.TabIndex = 1
    Me.nudDRReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'lblDRReceiver
    '
    Me.lblDRReceiver.Location = New System.Drawing.Point(8, 32)
    Me.lblDRReceiver.Name = "lblDRReceiver"
    Me.lblDRReceiver.Size = New System.Drawing.Size(120, 23)
    Me.lblDRReceiver.TabIndex = 10
    Me.lblDRReceiver.Text = "Receiver:"
    '
    'lblDRTotalCharge
    '
    Me.lblDRTotalCharge.Location = New System.Drawing.Point(8, 56)
    Me.lblDRTotalCharge.Name = "lblDRTotalCharge"
    Me.lblDRTotalCharge.Size = New System.Drawing.Size(120, 23)
    Me.lblDRTotalCharge.TabIndex = 9
    Me.lblDRTotalCharge.Text = "Total initial charge:"
    '
    'lblDRBasis
    '
    Me.lblDRBasis.Location = New System.Drawing.Point(8, 8)
    Me.lblDRBasis.Name = "lblDRBasis"
    Me.lblDRBasis.Size = New System.Drawing.Size(120, 23)
    Me.lblDRBasis.TabIndex = 8
    Me.lblDRBasis.Tag = "DistRecCompBasis"
    Me.lblDRBasis.Text = "Composition basis:"
    '
    'cmbDRTotalChargeUOM
    '
    Me.cmbDRTotalChargeUOM.Location = New System.Drawing.Point(216, 56)
    Me.cmbDRTotalChargeUOM.Name = "cmbDRTotalChargeUOM"
    Me.cmbDRTotalChargeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbDRTotalChargeUOM.TabIndex = 3
    '
    'txtDRTotalCharge
    '
    Me.txtDRTotalCharge.Location = New System.Drawing.Point(144, 56)
    Me.txtDRTotalCharge.Name = "txtDRTotalCharge"
    Me.txtDRTotalCharge.Size = New System.Drawing.Size(72, 20)
    Me.txtDRTotalCharge.TabIndex = 2
    Me.txtDRTotalCharge.Tag = ""
    '
    'cmbDRBasis
    '
    Me.cmbDRBasis.Location = New System.Drawing.Point(144, 8)
    Me.cmbDRBasis.Name = "cmbDRBasis"
    Me.cmbDRBasis.Size = New System.Drawing.Size(152, 21)
    Me.cmbDRBasis.TabIndex = 0
    Me.cmbDRBasis.Tag = "DistRecCompBasis"
    '
    'tpgSDReceivers
    '
    Me.tpgSDReceivers.Controls.Add(Me.pnlSDCompositions)
    Me.tpgSDReceivers.Controls.Add(Me.pnlSDRecHeader)
    Me.HelpProviderInitialConditions.SetHelpKeyword(Me.tpgSDReceivers, "133")
    Me.HelpProviderInitialConditions.SetHelpNavigator(Me.tpgSDReceivers, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgSDReceivers.Location = New System.Drawing.Point(4, 23)
    Me.tpgSDReceivers.Name = "tpgSDReceivers"
    Me.HelpProviderInitialConditions.SetShowHelp(Me.tpgSDReceivers, False)
    Me.tpgSDReceivers.Size = New System.Drawing.Size(429, 229)
    Me.tpgSDReceivers.TabIndex = 4
    Me.tpgSDReceivers.Text = "Side Draw Receivers"
    Me.tpgSDReceivers.UseVisualStyleBackColor = True
    '
    'pnlSDCompositions
    '
    Me.pnlSDCompositions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.pnlSDCompositions.Controls.Add(Me.grdSDComp)
    Me.pnlSDCompositions.Location = New System.Drawing.Point(8, 107)
    Me.pnlSDCompositions.Name = "pnlSDCompositions"
    Me.pnlSDCompositions.Size = New System.Drawing.Size(288, 119)
    Me.pnlSDCompositions.TabIndex = 1
    '
    'grdSDComp
    '
    Me.grdSDComp.ACMAttribute = Nothing
    Me.grdSDComp.ACMEvents = Nothing
    Me.grdSDComp.ACMIntParamName = Nothing
    Me.grdSDComp.ACMIntSetName = Nothing
    Me.grdSDComp.ACMSetName = Nothing
    Me.grdSDComp.ACMValidAtt = Nothing
    Me.grdSDComp.AllowAddnewRow = False
    Me.grdSDComp.AllowDeleteRow = False
    Me.grdSDComp.AllowEdit = True
    Me.grdSDComp.AllowIndexEdit = False
    Me.grdSDComp.AllowTotalsRow = True
    Me.grdSDComp.AutoScroll = True
    Me.grdSDComp.AutoValueChange = False
    Me.grdSDComp.BSTop = Nothing
    Me.grdSDComp.ControlContext = Nothing
    Me.grdSDComp.DataSet = Nothing
    Me.grdSDComp.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdSDComp.FormName = Nothing
    Me.grdSDComp.HasSections = False
    Me.grdSDComp.HasUnitsRow = True
    Me.grdSDComp.HideIndexColumn = False
    Me.grdSDComp.HighStage = 1
    Me.grdSDComp.IndexColumnName = "Index"
    Me.grdSDComp.IndexIsComponentList = False
    Me.grdSDComp.IndexIsComponentSet = False
    Me.grdSDComp.IsEnabled = True
    Me.grdSDComp.IsInitialising = False
    Me.grdSDComp.IsInitialising = False
    Me.grdSDComp.isUpToDate = False
    Me.grdSDComp.Location = New System.Drawing.Point(0, 0)
    Me.grdSDComp.LowStage = 1
    Me.grdSDComp.Name = "grdSDComp"
    Me.grdSDComp.NextIndex = 1
    Me.grdSDComp.ParentRoute = Nothing
    Me.grdSDComp.Size = New System.Drawing.Size(288, 119)
    Me.grdSDComp.StageOverlapAllowed = False
    Me.grdSDComp.TabIndex = 26
    Me.grdSDComp.TableName = Nothing
    Me.grdSDComp.TreeNode = Nothing
    Me.grdSDComp.Valid = True
    '
    'pnlSDRecHeader
    '
    Me.pnlSDRecHeader.Controls.Add(Me.chkSDUpdate)
    Me.pnlSDRecHeader.Controls.Add(Me.cmbSDReceiver)
    Me.pnlSDRecHeader.Controls.Add(Me.lblSDReceiver)
    Me.pnlSDRecHeader.Controls.Add(Me.lblSDTotalCharge)
    Me.pnlSDRecHeader.Controls.Add(Me.lblSDBasis)
    Me.pnlSDRecHeader.Controls.Add(Me.cmbSDTotalChargeUOM)
    Me.pnlSDRecHeader.Controls.Add(Me.txtSDTotalCharge)
    Me.pnlSDRecHeader.Controls.Add(Me.cmbSDBasis)
    Me.pnlSDRecHeader.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlSDRecHeader.Location = New System.Drawing.Point(0, 0)
    Me.pnlSDRecHeader.Name = "pnlSDRecHeader"
    Me.pnlSDRecHeader.Size = New System.Drawing.Size(429, 107)
    Me.pnlSDRecHeader.TabIndex = 0
    '
    'chkSDUpdate
    '
    Me.chkSDUpdate.Location = New System.Drawing.Point(8, 80)
    Me.chkSDUpdate.Name = "chkSDUpdate"
    Me.chkSDUpdate.Size = New System.Drawing.Size(288, 24)
    Me.chkSDUpdate.TabIndex = 4
    Me.chkSDUpdate.Tag = ""
    Me.chkSDUpdate.Text = "Update intial values from previous batch results"
    '
    'cmbSDReceiver
    '
    Me.cmbSDReceiver.Location = New System.Drawing.Point(144, 32)
    Me.cmbSDReceiver.Name = "cmbSDReceiver"
    Me.cmbSDReceiver.Size = New System.Drawing.Size(152, 21)
    Me.cmbSDReceiver.TabIndex = 1
    Me.cmbSDReceiver.Tag = ""
    '
    'lblSDReceiver
    '
    Me.lblSDReceiver.Location = New System.Drawing.Point(8, 32)
    Me.lblSDReceiver.Name = "lblSDReceiver"
    Me.lblSDReceiver.Size = New System.Drawing.Size(120, 23)
    Me.lblSDReceiver.TabIndex = 17
    Me.lblSDReceiver.Text = "Receiver:"
    '
    'lblSDTotalCharge
    '
    Me.lblSDTotalCharge.Location = New System.Drawing.Point(8, 56)
    Me.lblSDTotalCharge.Name = "lblSDTotalCharge"
    Me.lblSDTotalCharge.Size = New System.Drawing.Size(120, 23)
    Me.lblSDTotalCharge.TabIndex = 16
    Me.lblSDTotalCharge.Text = "Total initial charge:"
    '
    'lblSDBasis
    '
    Me.lblSDBasis.Location = New System.Drawing.Point(8, 8)
    Me.lblSDBasis.Name = "lblSDBasis"
    Me.lblSDBasis.Size = New System.Drawing.Size(120, 23)
    Me.lblSDBasis.TabIndex = 15
    Me.lblSDBasis.Tag = "SDRecCompBasis"
    Me.lblSDBasis.Text = "Composition basis:"
    '
    'cmbSDTotalChargeUOM
    '
    Me.cmbSDTotalChargeUOM.Location = New System.Drawing.Point(216, 56)
    Me.cmbSDTotalChargeUOM.Name = "cmbSDTotalChargeUOM"
    Me.cmbSDTotalChargeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbSDTotalChargeUOM.TabIndex = 3
    '
    'txtSDTotalCharge
    '
    Me.txtSDTotalCharge.Location = New System.Drawing.Point(144, 56)
    Me.txtSDTotalCharge.Name = "txtSDTotalCharge"
    Me.txtSDTotalCharge.Size = New System.Drawing.Size(72, 20)
    Me.txtSDTotalCharge.TabIndex = 2
    Me.txtSDTotalCharge.Tag = ""
    '
    'cmbSDBasis
    '
    Me.cmbSDBasis.Location = New System.Drawing.Point(144, 8)
    Me.cmbSDBasis.Name = "cmbSDBasis"
    Me.cmbSDBasis.Size = New System.Drawing.Size(152, 21)
    Me.cmbSDBasis.TabIndex = 0
    Me.cmbSDBasis.Tag = "SDRecCompBasis"
    '
    'mnuContext
    '
    Me.mnuContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuPaste})
    '
    'mnuCopy
    '
    Me.mnuCopy.Index = 0
    Me.mnuCopy.Text = "Copy"
    '
    'mnuPaste
    '
    Me.mnuPaste.Index = 1
    Me.mnuPaste.Text = "Paste"
    '
    'ctlInitialConditions
    '
    Me.Controls.Add(Me.tabInitialConditions)
    Me.Name = "ctlInitialConditions"
    Me.Size = New System.Drawing.Size(437, 256)
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabInitialConditions.ResumeLayout(False)
    Me.tpgMain.ResumeLayout(False)
    Me.tpgMain.PerformLayout()
    Me.grpInitialPressure.ResumeLayout(False)
    Me.grpInitialPressure.PerformLayout()
    Me.tpgInitialCharge.ResumeLayout(False)
    Me.pnlCompositionOut.ResumeLayout(False)
    Me.pnlCompositionTop.ResumeLayout(False)
    Me.pnlCompositionTop.PerformLayout()
    Me.pnlCompositions.ResumeLayout(False)
    Me.pnlChargeTime.ResumeLayout(False)
    Me.pnlChargeTime.PerformLayout()
    Me.pnlTotalCharge.ResumeLayout(False)
    Me.pnlTotalCharge.PerformLayout()
    Me.tpgReceiverRecycle.ResumeLayout(False)
    Me.pnlSDReceivers.ResumeLayout(False)
    Me.pnlDistReceivers.ResumeLayout(False)
    Me.tpgDistReceivers.ResumeLayout(False)
    Me.pnlDRCompositions.ResumeLayout(False)
    Me.pnlDistRecHeader.ResumeLayout(False)
    Me.pnlDistRecHeader.PerformLayout()
    CType(Me.nudDRReceiver, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tpgSDReceivers.ResumeLayout(False)
    Me.pnlSDCompositions.ResumeLayout(False)
    Me.pnlSDRecHeader.ResumeLayout(False)
    Me.pnlSDRecHeader.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
End Class
