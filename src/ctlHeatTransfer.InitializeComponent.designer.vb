Partial Class ctlHeatTransfer
    Inherits ctlABSForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlHeatTransfer))
        Me.tabHeatTransfer = New System.Windows.Forms.TabControl
        Me.tpgConfiguration = New System.Windows.Forms.TabPage
        Me.pnlHeatLossHeatCapacity = New System.Windows.Forms.Panel
        Me.chkHeatCapacities = New System.Windows.Forms.CheckBox
        Me.chkHeatLoss = New System.Windows.Forms.CheckBox
        Me.gpbExtHX = New System.Windows.Forms.GroupBox
        Me.lblExtHXMassFlow = New System.Windows.Forms.Label
        Me.cmbExtHXMassFlowUOM = New System.Windows.Forms.ComboBox
        Me.txtExtHXMassFlow = New System.Windows.Forms.TextBox
        Me.cmbExtHXAreaUOM = New System.Windows.Forms.ComboBox
        Me.txtExtHXArea = New System.Windows.Forms.TextBox
        Me.lblExtHXArea = New System.Windows.Forms.Label
        Me.rbExtHXCool = New System.Windows.Forms.RadioButton
        Me.rbExtHXHeat = New System.Windows.Forms.RadioButton
        Me.lblExtHXMode = New System.Windows.Forms.Label
        Me.chkExtHXCool = New System.Windows.Forms.CheckBox
        Me.chkExtHXHeat = New System.Windows.Forms.CheckBox
        Me.gpbCoil = New System.Windows.Forms.GroupBox
        Me.cmbCoilAreaUOM = New System.Windows.Forms.ComboBox
        Me.txtCoilArea = New System.Windows.Forms.TextBox
        Me.lblCoilTop = New System.Windows.Forms.Label
        Me.lblCoilBottom = New System.Windows.Forms.Label
        Me.cmbCoilUOM = New System.Windows.Forms.ComboBox
        Me.txtCoilTopHeight = New System.Windows.Forms.TextBox
        Me.txtCoilBottomHeight = New System.Windows.Forms.TextBox
        Me.rbCoilCool = New System.Windows.Forms.RadioButton
        Me.rbCoilHeat = New System.Windows.Forms.RadioButton
        Me.lblCoilMode = New System.Windows.Forms.Label
        Me.chkCoilCool = New System.Windows.Forms.CheckBox
        Me.chkCoilHeat = New System.Windows.Forms.CheckBox
        Me.lblCoilArea = New System.Windows.Forms.Label
        Me.gpbJacket = New System.Windows.Forms.GroupBox
        Me.cmbJacketUOM = New System.Windows.Forms.ComboBox
        Me.lblJacketTop = New System.Windows.Forms.Label
        Me.lblJacketBottom = New System.Windows.Forms.Label
        Me.txtJacketTopHeight = New System.Windows.Forms.TextBox
        Me.txtJacketBottomHeight = New System.Windows.Forms.TextBox
        Me.chkJacketCoversHead = New System.Windows.Forms.CheckBox
        Me.rbJacketCool = New System.Windows.Forms.RadioButton
        Me.rbJacketHeat = New System.Windows.Forms.RadioButton
        Me.lblJacketMode = New System.Windows.Forms.Label
        Me.chkJacketCool = New System.Windows.Forms.CheckBox
        Me.chkJacketHeat = New System.Windows.Forms.CheckBox
        Me.tpgHeatLoss = New System.Windows.Forms.TabPage
        Me.pnlStageloss = New System.Windows.Forms.Panel
        Me.grdHeatLoss = New BatchSep.ctlARMGridInf
        Me.pnlHeatLoss = New System.Windows.Forms.Panel
        Me.txtDrumArea = New System.Windows.Forms.TextBox
        Me.lblPotHL = New System.Windows.Forms.Label
        Me.lblDrumHL = New System.Windows.Forms.Label
        Me.cmbAmbientUOM = New System.Windows.Forms.ComboBox
        Me.txtAmbient = New System.Windows.Forms.TextBox
        Me.lblAmbient = New System.Windows.Forms.Label
        Me.cmbDrumAreaUOM = New System.Windows.Forms.ComboBox
        Me.cmbUUOM = New System.Windows.Forms.ComboBox
        Me.txtPotU = New System.Windows.Forms.TextBox
        Me.txtDrumU = New System.Windows.Forms.TextBox
        Me.lblArea = New System.Windows.Forms.Label
        Me.lblHeatTransferCoeff = New System.Windows.Forms.Label
        Me.tpgHeatCapacity = New System.Windows.Forms.TabPage
        Me.pnlStageHeatCapacities = New System.Windows.Forms.Panel
        Me.grdHeatCap = New BatchSep.ctlARMGridInf
        Me.pnlHeatCapacity = New System.Windows.Forms.Panel
        Me.cmbHeatCapacityUOM = New System.Windows.Forms.ComboBox
        Me.cmbMassUOM = New System.Windows.Forms.ComboBox
        Me.txtPotHeatCapacity = New System.Windows.Forms.TextBox
        Me.txtDrumHeatCapacity = New System.Windows.Forms.TextBox
        Me.txtPotMass = New System.Windows.Forms.TextBox
        Me.txtDrumMass = New System.Windows.Forms.TextBox
        Me.lblPot = New System.Windows.Forms.Label
        Me.lblDrum = New System.Windows.Forms.Label
        Me.lblHeatCapacity = New System.Windows.Forms.Label
        Me.lblMass = New System.Windows.Forms.Label
        Me.tpgSideDuties = New System.Windows.Forms.TabPage
        Me.pnlSideDuties = New System.Windows.Forms.Panel
        Me.grdSideDuty = New BatchSep.ctlARMGridInf
        Me.tpgProcessSideHTC = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbFixedFilmHeatTransferCoefficientUOM = New System.Windows.Forms.ComboBox
        Me.txtFixedFilmHeatTransferCoefficient = New System.Windows.Forms.TextBox
        Me.rbCalculateFilmHeatTransferCoefficient = New System.Windows.Forms.RadioButton
        Me.rbFixedFilmHeatTransferCoefficient = New System.Windows.Forms.RadioButton
        Me.grpWallHeatTransfer = New System.Windows.Forms.GroupBox
        Me.lblScaleResistance = New System.Windows.Forms.Label
        Me.cmbScaleResistanceUOM = New System.Windows.Forms.ComboBox
        Me.txtScaleResistance = New System.Windows.Forms.TextBox
        Me.lblVesselWallThermalConductivity = New System.Windows.Forms.Label
        Me.cmbVesselWallThermalConductUOM = New System.Windows.Forms.ComboBox
        Me.cmbVesselWallThicknessUOM = New System.Windows.Forms.ComboBox
        Me.txtVesselWallThermalConductivity = New System.Windows.Forms.TextBox
        Me.txtVesselWallThickness = New System.Windows.Forms.TextBox
        Me.lblVEsselWallThickness = New System.Windows.Forms.Label
        Me.grpSiederTate = New System.Windows.Forms.GroupBox
        Me.lblViscosityExponentC = New System.Windows.Forms.Label
        Me.txtViscosityExponentC = New System.Windows.Forms.TextBox
        Me.lblPrandtlExponentB = New System.Windows.Forms.Label
        Me.txtPrandtlExponentB = New System.Windows.Forms.TextBox
        Me.txtReynoldsExponentA = New System.Windows.Forms.TextBox
        Me.lblReynoldsExponentA = New System.Windows.Forms.Label
        Me.txtCoefficientf = New System.Windows.Forms.TextBox
        Me.lblCoefficientf = New System.Windows.Forms.Label
        Me.lblNusseltDiameterDn = New System.Windows.Forms.Label
        Me.cmbNusseltDiameterDnUOM = New System.Windows.Forms.ComboBox
        Me.txtNusseltDiameterDn = New System.Windows.Forms.TextBox
        Me.lblAgitatorRotationRate = New System.Windows.Forms.Label
        Me.cmbAgitatorRotationRateUOM = New System.Windows.Forms.ComboBox
        Me.txtAgitatorRotationRate = New System.Windows.Forms.TextBox
        Me.cmbAgitatorDiameterUOM = New System.Windows.Forms.ComboBox
        Me.txtAgitatorDiameter = New System.Windows.Forms.TextBox
        Me.lblAgitatorDiameter = New System.Windows.Forms.Label
        Me.cmbAgitatorConditions = New System.Windows.Forms.ComboBox
        Me.cmbAgitator = New System.Windows.Forms.ComboBox
        Me.lblAgitatorConditions = New System.Windows.Forms.Label
        Me.lblAgitator = New System.Windows.Forms.Label
        Me.HelpProviderHeatTransfer = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHeatTransfer.SuspendLayout()
        Me.tpgConfiguration.SuspendLayout()
        Me.pnlHeatLossHeatCapacity.SuspendLayout()
        Me.gpbExtHX.SuspendLayout()
        Me.gpbCoil.SuspendLayout()
        Me.gpbJacket.SuspendLayout()
        Me.tpgHeatLoss.SuspendLayout()
        Me.pnlStageloss.SuspendLayout()
        Me.pnlHeatLoss.SuspendLayout()
        Me.tpgHeatCapacity.SuspendLayout()
        Me.pnlStageHeatCapacities.SuspendLayout()
        Me.pnlHeatCapacity.SuspendLayout()
        Me.tpgSideDuties.SuspendLayout()
        Me.pnlSideDuties.SuspendLayout()
        Me.tpgProcessSideHTC.SuspendLayout()
        Me.grpWallHeatTransfer.SuspendLayout()
        Me.grpSiederTate.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabHeatTransfer
        '
        Me.tabHeatTransfer.Controls.Add(Me.tpgConfiguration)
        Me.tabHeatTransfer.Controls.Add(Me.tpgHeatLoss)
        Me.tabHeatTransfer.Controls.Add(Me.tpgHeatCapacity)
        Me.tabHeatTransfer.Controls.Add(Me.tpgSideDuties)
        Me.tabHeatTransfer.Controls.Add(Me.tpgProcessSideHTC)
        Me.tabHeatTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me.tabHeatTransfer, "62")
        Me.HelpProviderHeatTransfer.SetHelpNavigator(Me.tabHeatTransfer, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabHeatTransfer.ImageList = Me.imlImages
        Me.tabHeatTransfer.Location = New System.Drawing.Point(0, 0)
        Me.tabHeatTransfer.Name = "tabHeatTransfer"
        Me.tabHeatTransfer.SelectedIndex = 0
        Me.HelpProviderHeatTransfer.SetShowHelp(Me.tabHeatTransfer, False)
        Me.tabHeatTransfer.Size = New System.Drawing.Size(481, 464)
        Me.tabHeatTransfer.TabIndex = 0
        '
        'tpgConfiguration
        '
        Me.tpgConfiguration.AutoScroll = True
        Me.tpgConfiguration.Controls.Add(Me.pnlHeatLossHeatCapacity)
        Me.tpgConfiguration.Controls.Add(Me.gpbExtHX)
        Me.tpgConfiguration.Controls.Add(Me.gpbCoil)
        Me.tpgConfiguration.Controls.Add(Me.gpbJacket)
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me.tpgConfiguration, "19")
        Me.HelpProviderHeatTransfer.SetHelpNavigator(Me.tpgConfiguration, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgConfiguration.Location = New System.Drawing.Point(4, 23)
        Me.tpgConfiguration.Name = "tpgConfiguration"
        Me.HelpProviderHeatTransfer.SetShowHelp(Me.tpgConfiguration, False)
        Me.tpgConfiguration.Size = New System.Drawing.Size(473, 437)
        Me.tpgConfiguration.TabIndex = 3
        Me.tpgConfiguration.Text = "Configuration"
        Me.tpgConfiguration.UseVisualStyleBackColor = True
        '
        'pnlHeatLossHeatCapacity
        '
        Me.pnlHeatLossHeatCapacity.Controls.Add(Me.chkHeatCapacities)
        Me.pnlHeatLossHeatCapacity.Controls.Add(Me.chkHeatLoss)
        Me.pnlHeatLossHeatCapacity.Location = New System.Drawing.Point(0, 249)
        Me.pnlHeatLossHeatCapacity.Name = "pnlHeatLossHeatCapacity"
        Me.pnlHeatLossHeatCapacity.Size = New System.Drawing.Size(418, 54)
        Me.pnlHeatLossHeatCapacity.TabIndex = 6
        '
        'chkHeatCapacities
        '
        Me.chkHeatCapacities.Location = New System.Drawing.Point(24, 27)
        Me.chkHeatCapacities.Name = "chkHeatCapacities"
        Me.chkHeatCapacities.Size = New System.Drawing.Size(290, 24)
        Me.chkHeatCapacities.TabIndex = 7
        Me.chkHeatCapacities.Tag = "HeatCap"
        Me.chkHeatCapacities.Text = "Model vessel heat capacities"
        '
        'chkHeatLoss
        '
        Me.chkHeatLoss.Location = New System.Drawing.Point(24, 3)
        Me.chkHeatLoss.Name = "chkHeatLoss"
        Me.chkHeatLoss.Size = New System.Drawing.Size(290, 24)
        Me.chkHeatLoss.TabIndex = 6
        Me.chkHeatLoss.Tag = "HeatLoss"
        Me.chkHeatLoss.Text = "Model heat loss to the environment"
        '
        'gpbExtHX
        '
        Me.gpbExtHX.Controls.Add(Me.lblExtHXMassFlow)
        Me.gpbExtHX.Controls.Add(Me.cmbExtHXMassFlowUOM)
        Me.gpbExtHX.Controls.Add(Me.txtExtHXMassFlow)
        Me.gpbExtHX.Controls.Add(Me.cmbExtHXAreaUOM)
        Me.gpbExtHX.Controls.Add(Me.txtExtHXArea)
        Me.gpbExtHX.Controls.Add(Me.lblExtHXArea)
        Me.gpbExtHX.Controls.Add(Me.rbExtHXCool)
        Me.gpbExtHX.Controls.Add(Me.rbExtHXHeat)
        Me.gpbExtHX.Controls.Add(Me.lblExtHXMode)
        Me.gpbExtHX.Controls.Add(Me.chkExtHXCool)
        Me.gpbExtHX.Controls.Add(Me.chkExtHXHeat)
        Me.gpbExtHX.Location = New System.Drawing.Point(0, 166)
        Me.gpbExtHX.Name = "gpbExtHX"
        Me.gpbExtHX.Size = New System.Drawing.Size(418, 80)
        Me.gpbExtHX.TabIndex = 5
        Me.gpbExtHX.TabStop = False
        Me.gpbExtHX.Text = "External Exchanger"
        '
        'lblExtHXMassFlow
        '
        Me.lblExtHXMassFlow.Enabled = False
        Me.lblExtHXMassFlow.Location = New System.Drawing.Point(120, 52)
        Me.lblExtHXMassFlow.Name = "lblExtHXMassFlow"
        Me.lblExtHXMassFlow.Size = New System.Drawing.Size(104, 23)
        Me.lblExtHXMassFlow.TabIndex = 107
        Me.lblExtHXMassFlow.Tag = "Pot.HeatTransfer.FMExtHX"
        Me.lblExtHXMassFlow.Text = "Mass flow from pot:"
        '
        'cmbExtHXMassFlowUOM
        '
        Me.cmbExtHXMassFlowUOM.Enabled = False
        Me.cmbExtHXMassFlowUOM.Location = New System.Drawing.Point(296, 52)
        Me.cmbExtHXMassFlowUOM.Name = "cmbExtHXMassFlowUOM"
        Me.cmbExtHXMassFlowUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbExtHXMassFlowUOM.TabIndex = 106
        Me.cmbExtHXMassFlowUOM.Tag = "Pot.HeatTransfer.FMExtHX"
        '
        'txtExtHXMassFlow
        '
        Me.txtExtHXMassFlow.Enabled = False
        Me.txtExtHXMassFlow.Location = New System.Drawing.Point(224, 52)
        Me.txtExtHXMassFlow.Name = "txtExtHXMassFlow"
        Me.txtExtHXMassFlow.Size = New System.Drawing.Size(72, 20)
        Me.txtExtHXMassFlow.TabIndex = 105
        Me.txtExtHXMassFlow.Tag = "Pot.HeatTransfer.FMExtHX"
        '
        'cmbExtHXAreaUOM
        '
        Me.cmbExtHXAreaUOM.Enabled = False
        Me.cmbExtHXAreaUOM.Location = New System.Drawing.Point(296, 28)
        Me.cmbExtHXAreaUOM.Name = "cmbExtHXAreaUOM"
        Me.cmbExtHXAreaUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbExtHXAreaUOM.TabIndex = 104
        Me.cmbExtHXAreaUOM.Tag = "Pot.HeatTransfer.AExtHX"
        '
        'txtExtHXArea
        '
        Me.txtExtHXArea.Enabled = False
        Me.txtExtHXArea.Location = New System.Drawing.Point(224, 28)
        Me.txtExtHXArea.Name = "txtExtHXArea"
        Me.txtExtHXArea.Size = New System.Drawing.Size(72, 20)
        Me.txtExtHXArea.TabIndex = 103
        Me.txtExtHXArea.Tag = "Pot.HeatTransfer.AExtHX"
        '
        'lblExtHXArea
        '
        Me.lblExtHXArea.Enabled = False
        Me.lblExtHXArea.Location = New System.Drawing.Point(120, 28)
        Me.lblExtHXArea.Name = "lblExtHXArea"
        Me.lblExtHXArea.Size = New System.Drawing.Size(104, 23)
        Me.lblExtHXArea.TabIndex = 9
        Me.lblExtHXArea.Tag = "Pot.HeatTransfer.AExtHX"
        Me.lblExtHXArea.Text = "Heat transfer area:"
        '
        'rbExtHXCool
        '
        Me.rbExtHXCool.Location = New System.Drawing.Point(88, 48)
        Me.rbExtHXCool.Name = "rbExtHXCool"
        Me.rbExtHXCool.Size = New System.Drawing.Size(16, 24)
        Me.rbExtHXCool.TabIndex = 8
        Me.rbExtHXCool.Visible = False
        '
        'rbExtHXHeat
        '
        Me.rbExtHXHeat.Location = New System.Drawing.Point(88, 24)
        Me.rbExtHXHeat.Name = "rbExtHXHeat"
        Me.rbExtHXHeat.Size = New System.Drawing.Size(16, 24)
        Me.rbExtHXHeat.TabIndex = 7
        Me.rbExtHXHeat.Visible = False
        '
        'lblExtHXMode
        '
        Me.lblExtHXMode.Location = New System.Drawing.Point(64, 16)
        Me.lblExtHXMode.Name = "lblExtHXMode"
        Me.lblExtHXMode.Size = New System.Drawing.Size(72, 8)
        Me.lblExtHXMode.TabIndex = 6
        Me.lblExtHXMode.Text = "Initial mode:"
        Me.lblExtHXMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExtHXMode.Visible = False
        '
        'chkExtHXCool
        '
        Me.chkExtHXCool.Location = New System.Drawing.Point(24, 48)
        Me.chkExtHXCool.Name = "chkExtHXCool"
        Me.chkExtHXCool.Size = New System.Drawing.Size(64, 24)
        Me.chkExtHXCool.TabIndex = 5
        Me.chkExtHXCool.Tag = "Pot.HeatTransfer.ExtHXCooling"
        Me.chkExtHXCool.Text = "Cooling"
        '
        'chkExtHXHeat
        '
        Me.chkExtHXHeat.Location = New System.Drawing.Point(24, 24)
        Me.chkExtHXHeat.Name = "chkExtHXHeat"
        Me.chkExtHXHeat.Size = New System.Drawing.Size(64, 24)
        Me.chkExtHXHeat.TabIndex = 4
        Me.chkExtHXHeat.Tag = "Pot.HeatTransfer.ExtHXHeating"
        Me.chkExtHXHeat.Text = "Heating"
        '
        'gpbCoil
        '
        Me.gpbCoil.Controls.Add(Me.cmbCoilAreaUOM)
        Me.gpbCoil.Controls.Add(Me.txtCoilArea)
        Me.gpbCoil.Controls.Add(Me.lblCoilTop)
        Me.gpbCoil.Controls.Add(Me.lblCoilBottom)
        Me.gpbCoil.Controls.Add(Me.cmbCoilUOM)
        Me.gpbCoil.Controls.Add(Me.txtCoilTopHeight)
        Me.gpbCoil.Controls.Add(Me.txtCoilBottomHeight)
        Me.gpbCoil.Controls.Add(Me.rbCoilCool)
        Me.gpbCoil.Controls.Add(Me.rbCoilHeat)
        Me.gpbCoil.Controls.Add(Me.lblCoilMode)
        Me.gpbCoil.Controls.Add(Me.chkCoilCool)
        Me.gpbCoil.Controls.Add(Me.chkCoilHeat)
        Me.gpbCoil.Controls.Add(Me.lblCoilArea)
        Me.gpbCoil.Location = New System.Drawing.Point(0, 75)
        Me.gpbCoil.Name = "gpbCoil"
        Me.gpbCoil.Size = New System.Drawing.Size(418, 88)
        Me.gpbCoil.TabIndex = 4
        Me.gpbCoil.TabStop = False
        Me.gpbCoil.Text = "Coils"
        '
        'cmbCoilAreaUOM
        '
        Me.cmbCoilAreaUOM.Enabled = False
        Me.cmbCoilAreaUOM.Location = New System.Drawing.Point(272, 64)
        Me.cmbCoilAreaUOM.Name = "cmbCoilAreaUOM"
        Me.cmbCoilAreaUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoilAreaUOM.TabIndex = 101
        Me.cmbCoilAreaUOM.Tag = "Pot.HeatTransfer.ACoils"
        '
        'txtCoilArea
        '
        Me.txtCoilArea.Enabled = False
        Me.txtCoilArea.Location = New System.Drawing.Point(200, 64)
        Me.txtCoilArea.Name = "txtCoilArea"
        Me.txtCoilArea.Size = New System.Drawing.Size(72, 20)
        Me.txtCoilArea.TabIndex = 100
        Me.txtCoilArea.Tag = "Pot.Heattransfer.ACoils"
        '
        'lblCoilTop
        '
        Me.lblCoilTop.Enabled = False
        Me.lblCoilTop.Location = New System.Drawing.Point(200, 16)
        Me.lblCoilTop.Name = "lblCoilTop"
        Me.lblCoilTop.Size = New System.Drawing.Size(72, 23)
        Me.lblCoilTop.TabIndex = 99
        Me.lblCoilTop.Tag = "Pot.HeatTransfer.LHighCoils"
        Me.lblCoilTop.Text = "Top height:"
        Me.lblCoilTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCoilBottom
        '
        Me.lblCoilBottom.Enabled = False
        Me.lblCoilBottom.Location = New System.Drawing.Point(120, 16)
        Me.lblCoilBottom.Name = "lblCoilBottom"
        Me.lblCoilBottom.Size = New System.Drawing.Size(80, 23)
        Me.lblCoilBottom.TabIndex = 98
        Me.lblCoilBottom.Tag = "Pot.HeatTransfer.LLowCoils"
        Me.lblCoilBottom.Text = "Bottom height:"
        Me.lblCoilBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbCoilUOM
        '
        Me.cmbCoilUOM.Enabled = False
        Me.cmbCoilUOM.Location = New System.Drawing.Point(272, 40)
        Me.cmbCoilUOM.Name = "cmbCoilUOM"
        Me.cmbCoilUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoilUOM.TabIndex = 89
        Me.cmbCoilUOM.Tag = "Pot.HeatTransfer.LLowCoils"
        '
        'txtCoilTopHeight
        '
        Me.txtCoilTopHeight.Enabled = False
        Me.txtCoilTopHeight.Location = New System.Drawing.Point(200, 40)
        Me.txtCoilTopHeight.Name = "txtCoilTopHeight"
        Me.txtCoilTopHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtCoilTopHeight.TabIndex = 88
        Me.txtCoilTopHeight.Tag = "Pot.HeatTransfer.LHighCoils"
        '
        'txtCoilBottomHeight
        '
        Me.txtCoilBottomHeight.Enabled = False
        Me.txtCoilBottomHeight.Location = New System.Drawing.Point(128, 40)
        Me.txtCoilBottomHeight.Name = "txtCoilBottomHeight"
        Me.txtCoilBottomHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtCoilBottomHeight.TabIndex = 87
        Me.txtCoilBottomHeight.Tag = "Pot.HeatTransfer.LLowCoils"
        '
        'rbCoilCool
        '
        Me.rbCoilCool.Location = New System.Drawing.Point(88, 40)
        Me.rbCoilCool.Name = "rbCoilCool"
        Me.rbCoilCool.Size = New System.Drawing.Size(16, 24)
        Me.rbCoilCool.TabIndex = 7
        Me.rbCoilCool.Visible = False
        '
        'rbCoilHeat
        '
        Me.rbCoilHeat.Location = New System.Drawing.Point(88, 16)
        Me.rbCoilHeat.Name = "rbCoilHeat"
        Me.rbCoilHeat.Size = New System.Drawing.Size(16, 24)
        Me.rbCoilHeat.TabIndex = 6
        Me.rbCoilHeat.Visible = False
        '
        'lblCoilMode
        '
        Me.lblCoilMode.Location = New System.Drawing.Point(64, 8)
        Me.lblCoilMode.Name = "lblCoilMode"
        Me.lblCoilMode.Size = New System.Drawing.Size(80, 8)
        Me.lblCoilMode.TabIndex = 5
        Me.lblCoilMode.Text = "Initial mode:"
        Me.lblCoilMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCoilMode.Visible = False
        '
        'chkCoilCool
        '
        Me.chkCoilCool.Location = New System.Drawing.Point(24, 40)
        Me.chkCoilCool.Name = "chkCoilCool"
        Me.chkCoilCool.Size = New System.Drawing.Size(64, 24)
        Me.chkCoilCool.TabIndex = 3
        Me.chkCoilCool.Tag = "Pot.HeatTransfer.CoilsCooling"
        Me.chkCoilCool.Text = "Cooling"
        '
        'chkCoilHeat
        '
        Me.chkCoilHeat.Location = New System.Drawing.Point(24, 16)
        Me.chkCoilHeat.Name = "chkCoilHeat"
        Me.chkCoilHeat.Size = New System.Drawing.Size(64, 24)
        Me.chkCoilHeat.TabIndex = 2
        Me.chkCoilHeat.Tag = "Pot.HeatTransfer.CoilsHeating"
        Me.chkCoilHeat.Text = "Heating"
        '
        'lblCoilArea
        '
        Me.lblCoilArea.Enabled = False
        Me.lblCoilArea.Location = New System.Drawing.Point(128, 60)
        Me.lblCoilArea.Name = "lblCoilArea"
        Me.lblCoilArea.Size = New System.Drawing.Size(56, 23)
        Me.lblCoilArea.TabIndex = 102
        Me.lblCoilArea.Tag = "Pot.Heattransfer.ACoils"
        Me.lblCoilArea.Text = "Coil area:"
        Me.lblCoilArea.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gpbJacket
        '
        Me.gpbJacket.Controls.Add(Me.cmbJacketUOM)
        Me.gpbJacket.Controls.Add(Me.lblJacketTop)
        Me.gpbJacket.Controls.Add(Me.lblJacketBottom)
        Me.gpbJacket.Controls.Add(Me.txtJacketTopHeight)
        Me.gpbJacket.Controls.Add(Me.txtJacketBottomHeight)
        Me.gpbJacket.Controls.Add(Me.chkJacketCoversHead)
        Me.gpbJacket.Controls.Add(Me.rbJacketCool)
        Me.gpbJacket.Controls.Add(Me.rbJacketHeat)
        Me.gpbJacket.Controls.Add(Me.lblJacketMode)
        Me.gpbJacket.Controls.Add(Me.chkJacketCool)
        Me.gpbJacket.Controls.Add(Me.chkJacketHeat)
        Me.gpbJacket.Location = New System.Drawing.Point(0, 0)
        Me.gpbJacket.Name = "gpbJacket"
        Me.gpbJacket.Size = New System.Drawing.Size(418, 72)
        Me.gpbJacket.TabIndex = 3
        Me.gpbJacket.TabStop = False
        Me.gpbJacket.Text = "Jacket"
        '
        'cmbJacketUOM
        '
        Me.cmbJacketUOM.Enabled = False
        Me.cmbJacketUOM.Location = New System.Drawing.Point(272, 40)
        Me.cmbJacketUOM.Name = "cmbJacketUOM"
        Me.cmbJacketUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbJacketUOM.TabIndex = 98
        Me.cmbJacketUOM.Tag = "Pot.HeatTransfer.LHighJacket"
        '
        'lblJacketTop
        '
        Me.lblJacketTop.Enabled = False
        Me.lblJacketTop.Location = New System.Drawing.Point(200, 16)
        Me.lblJacketTop.Name = "lblJacketTop"
        Me.lblJacketTop.Size = New System.Drawing.Size(72, 23)
        Me.lblJacketTop.TabIndex = 97
        Me.lblJacketTop.Tag = "Pot.HeatTransfer.LHighJacket"
        Me.lblJacketTop.Text = "Top height:"
        Me.lblJacketTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJacketBottom
        '
        Me.lblJacketBottom.Enabled = False
        Me.lblJacketBottom.Location = New System.Drawing.Point(120, 16)
        Me.lblJacketBottom.Name = "lblJacketBottom"
        Me.lblJacketBottom.Size = New System.Drawing.Size(80, 23)
        Me.lblJacketBottom.TabIndex = 96
        Me.lblJacketBottom.Tag = "Pot.HeatTransfer.LLowJacket"
        Me.lblJacketBottom.Text = "Bottom height:"
        Me.lblJacketBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtJacketTopHeight
        '
        Me.txtJacketTopHeight.Enabled = False
        Me.txtJacketTopHeight.Location = New System.Drawing.Point(200, 40)
        Me.txtJacketTopHeight.Name = "txtJacketTopHeight"
        Me.txtJacketTopHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtJacketTopHeight.TabIndex = 86
        Me.txtJacketTopHeight.Tag = "Pot.HeatTransfer.LHighJacket"
        '
        'txtJacketBottomHeight
        '
        Me.txtJacketBottomHeight.Enabled = False
        Me.txtJacketBottomHeight.Location = New System.Drawing.Point(128, 40)
        Me.txtJacketBottomHeight.Name = "txtJacketBottomHeight"
        Me.txtJacketBottomHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtJacketBottomHeight.TabIndex = 85
        Me.txtJacketBottomHeight.Tag = "Pot.HeatTransfer.LLowJacket"
        '
        'chkJacketCoversHead
        '
        Me.chkJacketCoversHead.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJacketCoversHead.Enabled = False
        Me.chkJacketCoversHead.Location = New System.Drawing.Point(278, 16)
        Me.chkJacketCoversHead.Name = "chkJacketCoversHead"
        Me.chkJacketCoversHead.Size = New System.Drawing.Size(130, 24)
        Me.chkJacketCoversHead.TabIndex = 84
        Me.chkJacketCoversHead.Tag = "Pot.HeatTransfer.JacketCoversHead"
        Me.chkJacketCoversHead.Text = "Jacket covers bottom"
        '
        'rbJacketCool
        '
        Me.rbJacketCool.Location = New System.Drawing.Point(88, 40)
        Me.rbJacketCool.Name = "rbJacketCool"
        Me.rbJacketCool.Size = New System.Drawing.Size(16, 24)
        Me.rbJacketCool.TabIndex = 4
        Me.rbJacketCool.Visible = False
        '
        'rbJacketHeat
        '
        Me.rbJacketHeat.Location = New System.Drawing.Point(88, 16)
        Me.rbJacketHeat.Name = "rbJacketHeat"
        Me.rbJacketHeat.Size = New System.Drawing.Size(16, 24)
        Me.rbJacketHeat.TabIndex = 3
        Me.rbJacketHeat.Tag = "Pot.HeatTransfer.HTModeJacket"
        Me.rbJacketHeat.Visible = False
        '
        'lblJacketMode
        '
        Me.lblJacketMode.Location = New System.Drawing.Point(64, 8)
        Me.lblJacketMode.Name = "lblJacketMode"
        Me.lblJacketMode.Size = New System.Drawing.Size(72, 8)
        Me.lblJacketMode.TabIndex = 2
        Me.lblJacketMode.Text = "Initial mode:"
        Me.lblJacketMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJacketMode.Visible = False
        '
        'chkJacketCool
        '
        Me.chkJacketCool.Location = New System.Drawing.Point(24, 40)
        Me.chkJacketCool.Name = "chkJacketCool"
        Me.chkJacketCool.Size = New System.Drawing.Size(64, 24)
        Me.chkJacketCool.TabIndex = 1
        Me.chkJacketCool.Tag = "Pot.HeatTransfer.JacketCooling"
        Me.chkJacketCool.Text = "Cooling"
        '
        'chkJacketHeat
        '
        Me.chkJacketHeat.Location = New System.Drawing.Point(24, 16)
        Me.chkJacketHeat.Name = "chkJacketHeat"
        Me.chkJacketHeat.Size = New System.Drawing.Size(64, 24)
        Me.chkJacketHeat.TabIndex = 0
        Me.chkJacketHeat.Tag = "Pot.HeatTransfer.JacketHeating"
        Me.chkJacketHeat.Text = "Heating"
        '
        'tpgHeatLoss
        '
        Me.tpgHeatLoss.Controls.Add(Me.pnlStageloss)
        Me.tpgHeatLoss.Controls.Add(Me.pnlHeatLoss)
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me.tpgHeatLoss, "104")
        Me.HelpProviderHeatTransfer.SetHelpNavigator(Me.tpgHeatLoss, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgHeatLoss.Location = New System.Drawing.Point(4, 23)
        Me.tpgHeatLoss.Name = "tpgHeatLoss"
        Me.HelpProviderHeatTransfer.SetShowHelp(Me.tpgHeatLoss, False)
        Me.tpgHeatLoss.Size = New System.Drawing.Size(473, 437)
        Me.tpgHeatLoss.TabIndex = 0
        Me.tpgHeatLoss.Text = "Heat Loss"
        Me.tpgHeatLoss.UseVisualStyleBackColor = True
        '
        'pnlStageloss
        '
        Me.pnlStageloss.Controls.Add(Me.grdHeatLoss)
        Me.pnlStageloss.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStageloss.Location = New System.Drawing.Point(0, 102)
        Me.pnlStageloss.Name = "pnlStageloss"
        Me.pnlStageloss.Size = New System.Drawing.Size(473, 335)
        Me.pnlStageloss.TabIndex = 1
        '
        'grdHeatLoss
        '
        Me.grdHeatLoss.ACMAttribute = Nothing
        Me.grdHeatLoss.ACMEvents = Nothing
        Me.grdHeatLoss.ACMIntParamName = Nothing
        Me.grdHeatLoss.ACMIntSetName = Nothing
        Me.grdHeatLoss.ACMSetName = Nothing
        Me.grdHeatLoss.ACMValidAtt = Nothing
        Me.grdHeatLoss.AllowAddnewRow = False
        Me.grdHeatLoss.AllowDeleteRow = False
        Me.grdHeatLoss.AllowEdit = True
        Me.grdHeatLoss.AllowIndexEdit = False
        Me.grdHeatLoss.AllowTotalsRow = True
        Me.grdHeatLoss.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdHeatLoss.AutoScroll = True
        Me.grdHeatLoss.AutoValueChange = False
        Me.grdHeatLoss.BSTop = Nothing
        Me.grdHeatLoss.ControlContext = Nothing
        Me.grdHeatLoss.DataSet = Nothing
        Me.grdHeatLoss.FormName = Nothing
        Me.grdHeatLoss.HasSections = False
        Me.grdHeatLoss.HasUnitsRow = True
        Me.grdHeatLoss.HideIndexColumn = False
        Me.grdHeatLoss.HighStage = 1
        Me.grdHeatLoss.IndexColumnName = "Index"
        Me.grdHeatLoss.IndexIsComponentList = False
        Me.grdHeatLoss.IndexIsComponentSet = False
        Me.grdHeatLoss.IsEnabled = True
        Me.grdHeatLoss.IsInitialising = False
        Me.grdHeatLoss.IsInitialising = False
        Me.grdHeatLoss.isUpToDate = False
        Me.grdHeatLoss.Location = New System.Drawing.Point(0, 0)
        Me.grdHeatLoss.LowStage = 1
        Me.grdHeatLoss.Name = "grdHeatLoss"
        Me.grdHeatLoss.NextIndex = 1
        Me.grdHeatLoss.ParentRoute = Nothing
        Me.grdHeatLoss.Size = New System.Drawing.Size(376, 335)
        Me.grdHeatLoss.StageOverlapAllowed = False
        Me.grdHeatLoss.TabIndex = 25
        Me.grdHeatLoss.TableName = Nothing
        Me.grdHeatLoss.TreeNode = Nothing
        Me.grdHeatLoss.Valid = True
        '
        'pnlHeatLoss
        '
        Me.pnlHeatLoss.Controls.Add(Me.txtDrumArea)
        Me.pnlHeatLoss.Controls.Add(Me.lblPotHL)
        Me.pnlHeatLoss.Controls.Add(Me.lblDrumHL)
        Me.pnlHeatLoss.Controls.Add(Me.cmbAmbientUOM)
        Me.pnlHeatLoss.Controls.Add(Me.txtAmbient)
        Me.pnlHeatLoss.Controls.Add(Me.lblAmbient)
        Me.pnlHeatLoss.Controls.Add(Me.cmbDrumAreaUOM)
        Me.pnlHeatLoss.Controls.Add(Me.cmbUUOM)
        Me.pnlHeatLoss.Controls.Add(Me.txtPotU)
        Me.pnlHeatLoss.Controls.Add(Me.txtDrumU)
        Me.pnlHeatLoss.Controls.Add(Me.lblArea)
        Me.pnlHeatLoss.Controls.Add(Me.lblHeatTransferCoeff)
        Me.pnlHeatLoss.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeatLoss.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeatLoss.Name = "pnlHeatLoss"
        Me.pnlHeatLoss.Size = New System.Drawing.Size(473, 102)
        Me.pnlHeatLoss.TabIndex = 0
        '
        'txtDrumArea
        '
        Me.txtDrumArea.Location = New System.Drawing.Point(152, 73)
        Me.txtDrumArea.Name = "txtDrumArea"
        Me.txtDrumArea.Size = New System.Drawing.Size(72, 20)
        Me.txtDrumArea.TabIndex = 6
        Me.txtDrumArea.Tag = "Drum(1).AEnv"
        '
        'lblPotHL
        '
        Me.lblPotHL.Location = New System.Drawing.Point(224, 33)
        Me.lblPotHL.Name = "lblPotHL"
        Me.lblPotHL.Size = New System.Drawing.Size(72, 15)
        Me.lblPotHL.TabIndex = 18
        Me.lblPotHL.Text = "Pot"
        Me.lblPotHL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDrumHL
        '
        Me.lblDrumHL.Location = New System.Drawing.Point(152, 33)
        Me.lblDrumHL.Name = "lblDrumHL"
        Me.lblDrumHL.Size = New System.Drawing.Size(72, 15)
        Me.lblDrumHL.TabIndex = 17
        Me.lblDrumHL.Text = "Drum"
        Me.lblDrumHL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbAmbientUOM
        '
        Me.cmbAmbientUOM.Location = New System.Drawing.Point(224, 9)
        Me.cmbAmbientUOM.Name = "cmbAmbientUOM"
        Me.cmbAmbientUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbAmbientUOM.TabIndex = 2
        Me.cmbAmbientUOM.Tag = "TAmb"
        '
        'txtAmbient
        '
        Me.txtAmbient.Location = New System.Drawing.Point(152, 9)
        Me.txtAmbient.Name = "txtAmbient"
        Me.txtAmbient.Size = New System.Drawing.Size(72, 20)
        Me.txtAmbient.TabIndex = 1
        Me.txtAmbient.Tag = "TAmb"
        '
        'lblAmbient
        '
        Me.lblAmbient.Location = New System.Drawing.Point(8, 9)
        Me.lblAmbient.Name = "lblAmbient"
        Me.lblAmbient.Size = New System.Drawing.Size(128, 23)
        Me.lblAmbient.TabIndex = 14
        Me.lblAmbient.Tag = "TAmb"
        Me.lblAmbient.Text = "Ambient temperature:"
        '
        'cmbDrumAreaUOM
        '
        Me.cmbDrumAreaUOM.Location = New System.Drawing.Point(296, 73)
        Me.cmbDrumAreaUOM.Name = "cmbDrumAreaUOM"
        Me.cmbDrumAreaUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbDrumAreaUOM.TabIndex = 7
        Me.cmbDrumAreaUOM.Tag = "Drum(1).AEnv"
        '
        'cmbUUOM
        '
        Me.cmbUUOM.Location = New System.Drawing.Point(296, 49)
        Me.cmbUUOM.Name = "cmbUUOM"
        Me.cmbUUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbUUOM.TabIndex = 5
        Me.cmbUUOM.Tag = "Pot.HeatTransfer.UEnv"
        '
        'txtPotU
        '
        Me.txtPotU.Location = New System.Drawing.Point(224, 49)
        Me.txtPotU.Name = "txtPotU"
        Me.txtPotU.Size = New System.Drawing.Size(72, 20)
        Me.txtPotU.TabIndex = 4
        Me.txtPotU.Tag = "Pot.HeatTransfer.UEnv"
        '
        'txtDrumU
        '
        Me.txtDrumU.Location = New System.Drawing.Point(152, 49)
        Me.txtDrumU.Name = "txtDrumU"
        Me.txtDrumU.Size = New System.Drawing.Size(72, 20)
        Me.txtDrumU.TabIndex = 3
        Me.txtDrumU.Tag = "Drum(1).UEnv"
        '
        'lblArea
        '
        Me.lblArea.Location = New System.Drawing.Point(8, 71)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(128, 23)
        Me.lblArea.TabIndex = 9
        Me.lblArea.Tag = "Drum(1).AEnv"
        Me.lblArea.Text = "Area:"
        '
        'lblHeatTransferCoeff
        '
        Me.lblHeatTransferCoeff.Location = New System.Drawing.Point(8, 48)
        Me.lblHeatTransferCoeff.Name = "lblHeatTransferCoeff"
        Me.lblHeatTransferCoeff.Size = New System.Drawing.Size(128, 23)
        Me.lblHeatTransferCoeff.TabIndex = 8
        Me.lblHeatTransferCoeff.Tag = "Pot.UEnv"
        Me.lblHeatTransferCoeff.Text = "Heat transfer coefficient:"
        '
        'tpgHeatCapacity
        '
        Me.tpgHeatCapacity.Controls.Add(Me.pnlStageHeatCapacities)
        Me.tpgHeatCapacity.Controls.Add(Me.pnlHeatCapacity)
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me.tpgHeatCapacity, "107")
        Me.HelpProviderHeatTransfer.SetHelpNavigator(Me.tpgHeatCapacity, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgHeatCapacity.Location = New System.Drawing.Point(4, 23)
        Me.tpgHeatCapacity.Name = "tpgHeatCapacity"
        Me.HelpProviderHeatTransfer.SetShowHelp(Me.tpgHeatCapacity, False)
        Me.tpgHeatCapacity.Size = New System.Drawing.Size(473, 437)
        Me.tpgHeatCapacity.TabIndex = 1
        Me.tpgHeatCapacity.Text = "Heat Capacity"
        Me.tpgHeatCapacity.UseVisualStyleBackColor = True
        '
        'pnlStageHeatCapacities
        '
        Me.pnlStageHeatCapacities.Controls.Add(Me.grdHeatCap)
        Me.pnlStageHeatCapacities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStageHeatCapacities.Location = New System.Drawing.Point(0, 102)
        Me.pnlStageHeatCapacities.Name = "pnlStageHeatCapacities"
        Me.pnlStageHeatCapacities.Size = New System.Drawing.Size(473, 335)
        Me.pnlStageHeatCapacities.TabIndex = 1
        '
        'grdHeatCap
        '
        Me.grdHeatCap.ACMAttribute = Nothing
        Me.grdHeatCap.ACMEvents = Nothing
        Me.grdHeatCap.ACMIntParamName = Nothing
        Me.grdHeatCap.ACMIntSetName = Nothing
        Me.grdHeatCap.ACMSetName = Nothing
        Me.grdHeatCap.ACMValidAtt = Nothing
        Me.grdHeatCap.AllowAddnewRow = False
        Me.grdHeatCap.AllowDeleteRow = False
        Me.grdHeatCap.AllowEdit = True
        Me.grdHeatCap.AllowIndexEdit = False
        Me.grdHeatCap.AllowTotalsRow = True
        Me.grdHeatCap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdHeatCap.AutoScroll = True
        Me.grdHeatCap.AutoValueChange = False
        Me.grdHeatCap.BSTop = Nothing
        Me.grdHeatCap.ControlContext = Nothing
        Me.grdHeatCap.DataSet = Nothing
        Me.grdHeatCap.FormName = Nothing
        Me.grdHeatCap.HasSections = False
        Me.grdHeatCap.HasUnitsRow = True
        Me.grdHeatCap.HideIndexColumn = False
        Me.grdHeatCap.HighStage = 1
        Me.grdHeatCap.IndexColumnName = "Index"
        Me.grdHeatCap.IndexIsComponentList = False
        Me.grdHeatCap.IndexIsComponentSet = False
        Me.grdHeatCap.IsEnabled = True
        Me.grdHeatCap.IsInitialising = False
        Me.grdHeatCap.IsInitialising = False
        Me.grdHeatCap.isUpToDate = False
        Me.grdHeatCap.Location = New System.Drawing.Point(0, 0)
        Me.grdHeatCap.LowStage = 1
        Me.grdHeatCap.Name = "grdHeatCap"
        Me.grdHeatCap.NextIndex = 1
        Me.grdHeatCap.ParentRoute = Nothing
        Me.grdHeatCap.Size = New System.Drawing.Size(336, 335)
        Me.grdHeatCap.StageOverlapAllowed = False
        Me.grdHeatCap.TabIndex = 27
        Me.grdHeatCap.TableName = Nothing
        Me.grdHeatCap.TreeNode = Nothing
        Me.grdHeatCap.Valid = True
        '
        'pnlHeatCapacity
        '
        Me.pnlHeatCapacity.Controls.Add(Me.cmbHeatCapacityUOM)
        Me.pnlHeatCapacity.Controls.Add(Me.cmbMassUOM)
        Me.pnlHeatCapacity.Controls.Add(Me.txtPotHeatCapacity)
        Me.pnlHeatCapacity.Controls.Add(Me.txtDrumHeatCapacity)
        Me.pnlHeatCapacity.Controls.Add(Me.txtPotMass)
        Me.pnlHeatCapacity.Controls.Add(Me.txtDrumMass)
        Me.pnlHeatCapacity.Controls.Add(Me.lblPot)
        Me.pnlHeatCapacity.Controls.Add(Me.lblDrum)
        Me.pnlHeatCapacity.Controls.Add(Me.lblHeatCapacity)
        Me.pnlHeatCapacity.Controls.Add(Me.lblMass)
        Me.pnlHeatCapacity.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeatCapacity.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeatCapacity.Name = "pnlHeatCapacity"
        Me.pnlHeatCapacity.Size = New System.Drawing.Size(473, 102)
        Me.pnlHeatCapacity.TabIndex = 0
        '
        'cmbHeatCapacityUOM
        '
        Me.cmbHeatCapacityUOM.Location = New System.Drawing.Point(256, 64)
        Me.cmbHeatCapacityUOM.Name = "cmbHeatCapacityUOM"
        Me.cmbHeatCapacityUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbHeatCapacityUOM.TabIndex = 6
        Me.cmbHeatCapacityUOM.Tag = "Pot.Cp"
        '
        'cmbMassUOM
        '
        Me.cmbMassUOM.Location = New System.Drawing.Point(256, 40)
        Me.cmbMassUOM.Name = "cmbMassUOM"
        Me.cmbMassUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbMassUOM.TabIndex = 3
        Me.cmbMassUOM.Tag = "Pot.Mass"
        '
        'txtPotHeatCapacity
        '
        Me.txtPotHeatCapacity.Location = New System.Drawing.Point(184, 64)
        Me.txtPotHeatCapacity.Name = "txtPotHeatCapacity"
        Me.txtPotHeatCapacity.Size = New System.Drawing.Size(72, 20)
        Me.txtPotHeatCapacity.TabIndex = 5
        Me.txtPotHeatCapacity.Tag = "Pot.Cp"
        '
        'txtDrumHeatCapacity
        '
        Me.txtDrumHeatCapacity.Location = New System.Drawing.Point(112, 64)
        Me.txtDrumHeatCapacity.Name = "txtDrumHeatCapacity"
        Me.txtDrumHeatCapacity.Size = New System.Drawing.Size(72, 20)
        Me.txtDrumHeatCapacity.TabIndex = 4
        Me.txtDrumHeatCapacity.Tag = "Drum(1).Cp"
        '
        'txtPotMass
        '
        Me.txtPotMass.Location = New System.Drawing.Point(184, 40)
        Me.txtPotMass.Name = "txtPotMass"
        Me.txtPotMass.Size = New System.Drawing.Size(72, 20)
        Me.txtPotMass.TabIndex = 2
        Me.txtPotMass.Tag = "Pot.Mass"
        '
        'txtDrumMass
        '
        Me.txtDrumMass.Location = New System.Drawing.Point(112, 40)
        Me.txtDrumMass.Name = "txtDrumMass"
        Me.txtDrumMass.Size = New System.Drawing.Size(72, 20)
        Me.txtDrumMass.TabIndex = 1
        Me.txtDrumMass.Tag = "Drum(1).Mass"
        '
        'lblPot
        '
        Me.lblPot.Location = New System.Drawing.Point(184, 16)
        Me.lblPot.Name = "lblPot"
        Me.lblPot.Size = New System.Drawing.Size(72, 23)
        Me.lblPot.TabIndex = 16
        Me.lblPot.Text = "Pot"
        Me.lblPot.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDrum
        '
        Me.lblDrum.Location = New System.Drawing.Point(112, 16)
        Me.lblDrum.Name = "lblDrum"
        Me.lblDrum.Size = New System.Drawing.Size(72, 23)
        Me.lblDrum.TabIndex = 15
        Me.lblDrum.Text = "Drum"
        Me.lblDrum.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHeatCapacity
        '
        Me.lblHeatCapacity.Location = New System.Drawing.Point(8, 64)
        Me.lblHeatCapacity.Name = "lblHeatCapacity"
        Me.lblHeatCapacity.Size = New System.Drawing.Size(88, 23)
        Me.lblHeatCapacity.TabIndex = 14
        Me.lblHeatCapacity.Tag = "Pot.Cp"
        Me.lblHeatCapacity.Text = "Heat capacity:"
        '
        'lblMass
        '
        Me.lblMass.Location = New System.Drawing.Point(8, 40)
        Me.lblMass.Name = "lblMass"
        Me.lblMass.Size = New System.Drawing.Size(88, 23)
        Me.lblMass.TabIndex = 13
        Me.lblMass.Tag = "Pot.Mass"
        Me.lblMass.Text = "Mass:"
        '
        'tpgSideDuties
        '
        Me.tpgSideDuties.Controls.Add(Me.pnlSideDuties)
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me.tpgSideDuties, "105")
        Me.HelpProviderHeatTransfer.SetHelpNavigator(Me.tpgSideDuties, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgSideDuties.Location = New System.Drawing.Point(4, 23)
        Me.tpgSideDuties.Name = "tpgSideDuties"
        Me.HelpProviderHeatTransfer.SetShowHelp(Me.tpgSideDuties, False)
        Me.tpgSideDuties.Size = New System.Drawing.Size(473, 437)
        Me.tpgSideDuties.TabIndex = 2
        Me.tpgSideDuties.Text = "Side Duties"
        Me.tpgSideDuties.UseVisualStyleBackColor = True
        '
        'pnlSideDuties
        '
        Me.pnlSideDuties.Controls.Add(Me.grdSideDuty)
        Me.pnlSideDuties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSideDuties.Location = New System.Drawing.Point(0, 0)
        Me.pnlSideDuties.Name = "pnlSideDuties"
        Me.pnlSideDuties.Size = New System.Drawing.Size(473, 437)
        Me.pnlSideDuties.TabIndex = 0
        '
        'grdSideDuty
        '
        Me.grdSideDuty.ACMAttribute = Nothing
        Me.grdSideDuty.ACMEvents = Nothing
        Me.grdSideDuty.ACMIntParamName = Nothing
        Me.grdSideDuty.ACMIntSetName = Nothing
        Me.grdSideDuty.ACMSetName = Nothing
        Me.grdSideDuty.ACMValidAtt = Nothing
        Me.grdSideDuty.AllowAddnewRow = False
        Me.grdSideDuty.AllowDeleteRow = False
        Me.grdSideDuty.AllowEdit = True
        Me.grdSideDuty.AllowIndexEdit = False
        Me.grdSideDuty.AllowTotalsRow = True
        Me.grdSideDuty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdSideDuty.AutoScroll = True
        Me.grdSideDuty.AutoValueChange = False
        Me.grdSideDuty.BSTop = Nothing
        Me.grdSideDuty.ControlContext = Nothing
        Me.grdSideDuty.DataSet = Nothing
        Me.grdSideDuty.FormName = Nothing
        Me.grdSideDuty.HasSections = False
        Me.grdSideDuty.HasUnitsRow = True
        Me.grdSideDuty.HideIndexColumn = False
        Me.grdSideDuty.HighStage = 1
        Me.grdSideDuty.IndexColumnName = "Index"
        Me.grdSideDuty.IndexIsComponentList = False
        Me.grdSideDuty.IndexIsComponentSet = False
        Me.grdSideDuty.IsEnabled = True
        Me.grdSideDuty.IsInitialising = False
        Me.grdSideDuty.IsInitialising = False
        Me.grdSideDuty.isUpToDate = False
        Me.grdSideDuty.Location = New System.Drawing.Point(0, 0)
        Me.grdSideDuty.LowStage = 1
        Me.grdSideDuty.Name = "grdSideDuty"
        Me.grdSideDuty.NextIndex = 1
        Me.grdSideDuty.ParentRoute = Nothing
        Me.grdSideDuty.Size = New System.Drawing.Size(155, 437)
        Me.grdSideDuty.StageOverlapAllowed = False
        Me.grdSideDuty.TabIndex = 26
        Me.grdSideDuty.TableName = Nothing
        Me.grdSideDuty.TreeNode = Nothing
        Me.grdSideDuty.Valid = True
        '
        'tpgProcessSideHTC
        '
        Me.tpgProcessSideHTC.AutoScroll = True
        Me.tpgProcessSideHTC.Controls.Add(Me.Label1)
        Me.tpgProcessSideHTC.Controls.Add(Me.cmbFixedFilmHeatTransferCoefficientUOM)
        Me.tpgProcessSideHTC.Controls.Add(Me.txtFixedFilmHeatTransferCoefficient)
        Me.tpgProcessSideHTC.Controls.Add(Me.rbCalculateFilmHeatTransferCoefficient)
        Me.tpgProcessSideHTC.Controls.Add(Me.rbFixedFilmHeatTransferCoefficient)
        Me.tpgProcessSideHTC.Controls.Add(Me.grpWallHeatTransfer)
        Me.tpgProcessSideHTC.Controls.Add(Me.grpSiederTate)
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me.tpgProcessSideHTC, "20")
        Me.HelpProviderHeatTransfer.SetHelpNavigator(Me.tpgProcessSideHTC, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgProcessSideHTC.Location = New System.Drawing.Point(4, 23)
        Me.tpgProcessSideHTC.Name = "tpgProcessSideHTC"
        Me.HelpProviderHeatTransfer.SetShowHelp(Me.tpgProcessSideHTC, False)
        Me.tpgProcessSideHTC.Size = New System.Drawing.Size(473, 437)
        Me.tpgProcessSideHTC.TabIndex = 4
        Me.tpgProcessSideHTC.Text = "Process Side Heat Transfer Coef."
        Me.tpgProcessSideHTC.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(395, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 11)
        Me.Label1.TabIndex = 111
        Me.Label1.Tag = ""
        Me.Label1.Text = "a   b         c"
        '
        'cmbFixedFilmHeatTransferCoefficientUOM
        '
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Location = New System.Drawing.Point(275, 3)
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Name = "cmbFixedFilmHeatTransferCoefficientUOM"
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Size = New System.Drawing.Size(97, 21)
        Me.cmbFixedFilmHeatTransferCoefficientUOM.TabIndex = 61
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Tag = "Pot.HeatTransfer.HFilmFixPot"
        '
        'txtFixedFilmHeatTransferCoefficient
        '
        Me.txtFixedFilmHeatTransferCoefficient.Location = New System.Drawing.Point(203, 3)
        Me.txtFixedFilmHeatTransferCoefficient.Name = "txtFixedFilmHeatTransferCoefficient"
        Me.txtFixedFilmHeatTransferCoefficient.Size = New System.Drawing.Size(72, 20)
        Me.txtFixedFilmHeatTransferCoefficient.TabIndex = 60
        Me.txtFixedFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.HFilmFixPot"
        '
        'rbCalculateFilmHeatTransferCoefficient
        '
        Me.rbCalculateFilmHeatTransferCoefficient.AutoSize = True
        Me.rbCalculateFilmHeatTransferCoefficient.Location = New System.Drawing.Point(9, 29)
        Me.rbCalculateFilmHeatTransferCoefficient.Name = "rbCalculateFilmHeatTransferCoefficient"
        Me.rbCalculateFilmHeatTransferCoefficient.Size = New System.Drawing.Size(441, 17)
        Me.rbCalculateFilmHeatTransferCoefficient.TabIndex = 12
        Me.rbCalculateFilmHeatTransferCoefficient.Tag = "Pot.HeatTransfer.FilmHTCOptPot"
        Me.rbCalculateFilmHeatTransferCoefficient.Text = "Calculate film heat transfer coeff. using Sieder-Tate correlation : hi = k/Dn f Re" & _
            " Pr (?/?w)"
        Me.rbCalculateFilmHeatTransferCoefficient.UseVisualStyleBackColor = True
        '
        'rbFixedFilmHeatTransferCoefficient
        '
        Me.rbFixedFilmHeatTransferCoefficient.AutoSize = True
        Me.rbFixedFilmHeatTransferCoefficient.Checked = True
        Me.rbFixedFilmHeatTransferCoefficient.Location = New System.Drawing.Point(9, 5)
        Me.rbFixedFilmHeatTransferCoefficient.Name = "rbFixedFilmHeatTransferCoefficient"
        Me.rbFixedFilmHeatTransferCoefficient.Size = New System.Drawing.Size(188, 17)
        Me.rbFixedFilmHeatTransferCoefficient.TabIndex = 11
        Me.rbFixedFilmHeatTransferCoefficient.TabStop = True
        Me.rbFixedFilmHeatTransferCoefficient.Tag = ""
        Me.rbFixedFilmHeatTransferCoefficient.Text = "Fixed film heat transfer coefficient :"
        Me.rbFixedFilmHeatTransferCoefficient.UseVisualStyleBackColor = True
        '
        'grpWallHeatTransfer
        '
        Me.grpWallHeatTransfer.Controls.Add(Me.lblScaleResistance)
        Me.grpWallHeatTransfer.Controls.Add(Me.cmbScaleResistanceUOM)
        Me.grpWallHeatTransfer.Controls.Add(Me.txtScaleResistance)
        Me.grpWallHeatTransfer.Controls.Add(Me.lblVesselWallThermalConductivity)
        Me.grpWallHeatTransfer.Controls.Add(Me.cmbVesselWallThermalConductUOM)
        Me.grpWallHeatTransfer.Controls.Add(Me.cmbVesselWallThicknessUOM)
        Me.grpWallHeatTransfer.Controls.Add(Me.txtVesselWallThermalConductivity)
        Me.grpWallHeatTransfer.Controls.Add(Me.txtVesselWallThickness)
        Me.grpWallHeatTransfer.Controls.Add(Me.lblVEsselWallThickness)
        Me.grpWallHeatTransfer.Location = New System.Drawing.Point(13, 319)
        Me.grpWallHeatTransfer.Name = "grpWallHeatTransfer"
        Me.grpWallHeatTransfer.Size = New System.Drawing.Size(457, 90)
        Me.grpWallHeatTransfer.TabIndex = 121
        Me.grpWallHeatTransfer.TabStop = False
        Me.grpWallHeatTransfer.Text = "Wall heat transfer"
        '
        'lblScaleResistance
        '
        Me.lblScaleResistance.Location = New System.Drawing.Point(13, 63)
        Me.lblScaleResistance.Name = "lblScaleResistance"
        Me.lblScaleResistance.Size = New System.Drawing.Size(112, 23)
        Me.lblScaleResistance.TabIndex = 122
        Me.lblScaleResistance.Tag = "Pot.HeatTransfer.ScaleResPot"
        Me.lblScaleResistance.Text = "Scale resistance :"
        '
        'cmbScaleResistanceUOM
        '
        Me.cmbScaleResistanceUOM.Location = New System.Drawing.Point(282, 59)
        Me.cmbScaleResistanceUOM.Name = "cmbScaleResistanceUOM"
        Me.cmbScaleResistanceUOM.Size = New System.Drawing.Size(123, 21)
        Me.cmbScaleResistanceUOM.TabIndex = 121
        Me.cmbScaleResistanceUOM.Tag = "Pot.HeatTransfer.ScaleResPot"
        '
        'txtScaleResistance
        '
        Me.txtScaleResistance.Location = New System.Drawing.Point(189, 60)
        Me.txtScaleResistance.Name = "txtScaleResistance"
        Me.txtScaleResistance.Size = New System.Drawing.Size(92, 20)
        Me.txtScaleResistance.TabIndex = 120
        Me.txtScaleResistance.Tag = "Pot.HeatTransfer.ScaleResPot"
        '
        'lblVesselWallThermalConductivity
        '
        Me.lblVesselWallThermalConductivity.Location = New System.Drawing.Point(13, 41)
        Me.lblVesselWallThermalConductivity.Name = "lblVesselWallThermalConductivity"
        Me.lblVesselWallThermalConductivity.Size = New System.Drawing.Size(151, 21)
        Me.lblVesselWallThermalConductivity.TabIndex = 115
        Me.lblVesselWallThermalConductivity.Tag = ""
        Me.lblVesselWallThermalConductivity.Text = "Wall thermal conductivity (k) :"
        '
        'cmbVesselWallThermalConductUOM
        '
        Me.cmbVesselWallThermalConductUOM.Location = New System.Drawing.Point(282, 37)
        Me.cmbVesselWallThermalConductUOM.Name = "cmbVesselWallThermalConductUOM"
        Me.cmbVesselWallThermalConductUOM.Size = New System.Drawing.Size(123, 21)
        Me.cmbVesselWallThermalConductUOM.TabIndex = 119
        Me.cmbVesselWallThermalConductUOM.Tag = "Pot.HeatTransfer.KVesselWall"
        '
        'cmbVesselWallThicknessUOM
        '
        Me.cmbVesselWallThicknessUOM.Location = New System.Drawing.Point(282, 14)
        Me.cmbVesselWallThicknessUOM.Name = "cmbVesselWallThicknessUOM"
        Me.cmbVesselWallThicknessUOM.Size = New System.Drawing.Size(123, 21)
        Me.cmbVesselWallThicknessUOM.TabIndex = 118
        Me.cmbVesselWallThicknessUOM.Tag = "Pot.HeatTransfer.ThVesselWall"
        '
        'txtVesselWallThermalConductivity
        '
        Me.txtVesselWallThermalConductivity.Location = New System.Drawing.Point(189, 38)
        Me.txtVesselWallThermalConductivity.Name = "txtVesselWallThermalConductivity"
        Me.txtVesselWallThermalConductivity.Size = New System.Drawing.Size(92, 20)
        Me.txtVesselWallThermalConductivity.TabIndex = 117
        Me.txtVesselWallThermalConductivity.Tag = "Pot.HeatTransfer.KVesselWall"
        '
        'txtVesselWallThickness
        '
        Me.txtVesselWallThickness.Location = New System.Drawing.Point(189, 15)
        Me.txtVesselWallThickness.Name = "txtVesselWallThickness"
        Me.txtVesselWallThickness.Size = New System.Drawing.Size(92, 20)
        Me.txtVesselWallThickness.TabIndex = 116
        Me.txtVesselWallThickness.Tag = "Pot.HeatTransfer.ThVesselWall"
        '
        'lblVEsselWallThickness
        '
        Me.lblVEsselWallThickness.Location = New System.Drawing.Point(13, 21)
        Me.lblVEsselWallThickness.Name = "lblVEsselWallThickness"
        Me.lblVEsselWallThickness.Size = New System.Drawing.Size(116, 25)
        Me.lblVEsselWallThickness.TabIndex = 114
        Me.lblVEsselWallThickness.Tag = ""
        Me.lblVEsselWallThickness.Text = "Wall thickness :"
        '
        'grpSiederTate
        '
        Me.grpSiederTate.Controls.Add(Me.lblViscosityExponentC)
        Me.grpSiederTate.Controls.Add(Me.txtViscosityExponentC)
        Me.grpSiederTate.Controls.Add(Me.lblPrandtlExponentB)
        Me.grpSiederTate.Controls.Add(Me.txtPrandtlExponentB)
        Me.grpSiederTate.Controls.Add(Me.txtReynoldsExponentA)
        Me.grpSiederTate.Controls.Add(Me.lblReynoldsExponentA)
        Me.grpSiederTate.Controls.Add(Me.txtCoefficientf)
        Me.grpSiederTate.Controls.Add(Me.lblCoefficientf)
        Me.grpSiederTate.Controls.Add(Me.lblNusseltDiameterDn)
        Me.grpSiederTate.Controls.Add(Me.cmbNusseltDiameterDnUOM)
        Me.grpSiederTate.Controls.Add(Me.txtNusseltDiameterDn)
        Me.grpSiederTate.Controls.Add(Me.lblAgitatorRotationRate)
        Me.grpSiederTate.Controls.Add(Me.cmbAgitatorRotationRateUOM)
        Me.grpSiederTate.Controls.Add(Me.txtAgitatorRotationRate)
        Me.grpSiederTate.Controls.Add(Me.cmbAgitatorDiameterUOM)
        Me.grpSiederTate.Controls.Add(Me.txtAgitatorDiameter)
        Me.grpSiederTate.Controls.Add(Me.lblAgitatorDiameter)
        Me.grpSiederTate.Controls.Add(Me.cmbAgitatorConditions)
        Me.grpSiederTate.Controls.Add(Me.cmbAgitator)
        Me.grpSiederTate.Controls.Add(Me.lblAgitatorConditions)
        Me.grpSiederTate.Controls.Add(Me.lblAgitator)
        Me.grpSiederTate.Location = New System.Drawing.Point(13, 52)
        Me.grpSiederTate.Name = "grpSiederTate"
        Me.grpSiederTate.Size = New System.Drawing.Size(457, 263)
        Me.grpSiederTate.TabIndex = 120
        Me.grpSiederTate.TabStop = False
        Me.grpSiederTate.Text = "Sieder-Tate correlation parameters"
        '
        'lblViscosityExponentC
        '
        Me.lblViscosityExponentC.Location = New System.Drawing.Point(15, 209)
        Me.lblViscosityExponentC.Name = "lblViscosityExponentC"
        Me.lblViscosityExponentC.Size = New System.Drawing.Size(130, 23)
        Me.lblViscosityExponentC.TabIndex = 72
        Me.lblViscosityExponentC.Tag = "Pot.HeatTransfer.MucPot"
        Me.lblViscosityExponentC.Text = "Viscosity exponent c :"
        '
        'txtViscosityExponentC
        '
        Me.txtViscosityExponentC.Location = New System.Drawing.Point(189, 206)
        Me.txtViscosityExponentC.Name = "txtViscosityExponentC"
        Me.txtViscosityExponentC.Size = New System.Drawing.Size(93, 20)
        Me.txtViscosityExponentC.TabIndex = 71
        Me.txtViscosityExponentC.Tag = "Pot.HeatTransfer.MucPot"
        '
        'lblPrandtlExponentB
        '
        Me.lblPrandtlExponentB.Location = New System.Drawing.Point(15, 186)
        Me.lblPrandtlExponentB.Name = "lblPrandtlExponentB"
        Me.lblPrandtlExponentB.Size = New System.Drawing.Size(130, 23)
        Me.lblPrandtlExponentB.TabIndex = 70
        Me.lblPrandtlExponentB.Tag = "Pot.HeatTransfer.bPrPot"
        Me.lblPrandtlExponentB.Text = "Prandtl exponent b :"
        '
        'txtPrandtlExponentB
        '
        Me.txtPrandtlExponentB.Location = New System.Drawing.Point(189, 183)
        Me.txtPrandtlExponentB.Name = "txtPrandtlExponentB"
        Me.txtPrandtlExponentB.Size = New System.Drawing.Size(93, 20)
        Me.txtPrandtlExponentB.TabIndex = 69
        Me.txtPrandtlExponentB.Tag = "Pot.HeatTransfer.bPrPot"
        '
        'txtReynoldsExponentA
        '
        Me.txtReynoldsExponentA.Location = New System.Drawing.Point(189, 159)
        Me.txtReynoldsExponentA.Name = "txtReynoldsExponentA"
        Me.txtReynoldsExponentA.Size = New System.Drawing.Size(93, 20)
        Me.txtReynoldsExponentA.TabIndex = 68
        Me.txtReynoldsExponentA.Tag = "Pot.HeatTransfer.aRePot"
        '
        'lblReynoldsExponentA
        '
        Me.lblReynoldsExponentA.Location = New System.Drawing.Point(15, 162)
        Me.lblReynoldsExponentA.Name = "lblReynoldsExponentA"
        Me.lblReynoldsExponentA.Size = New System.Drawing.Size(130, 23)
        Me.lblReynoldsExponentA.TabIndex = 67
        Me.lblReynoldsExponentA.Tag = "Pot.HeatTransfer.aRePot"
        Me.lblReynoldsExponentA.Text = "Reynolds exponent a :"
        '
        'txtCoefficientf
        '
        Me.txtCoefficientf.Location = New System.Drawing.Point(189, 135)
        Me.txtCoefficientf.Name = "txtCoefficientf"
        Me.txtCoefficientf.Size = New System.Drawing.Size(93, 20)
        Me.txtCoefficientf.TabIndex = 66
        Me.txtCoefficientf.Tag = "Pot.HeatTransfer.fPot"
        '
        'lblCoefficientf
        '
        Me.lblCoefficientf.Location = New System.Drawing.Point(15, 138)
        Me.lblCoefficientf.Name = "lblCoefficientf"
        Me.lblCoefficientf.Size = New System.Drawing.Size(112, 23)
        Me.lblCoefficientf.TabIndex = 65
        Me.lblCoefficientf.Tag = "Pot.HeatTransfer.fPot"
        Me.lblCoefficientf.Text = "Coefficient f :"
        '
        'lblNusseltDiameterDn
        '
        Me.lblNusseltDiameterDn.Location = New System.Drawing.Point(15, 115)
        Me.lblNusseltDiameterDn.Name = "lblNusseltDiameterDn"
        Me.lblNusseltDiameterDn.Size = New System.Drawing.Size(112, 23)
        Me.lblNusseltDiameterDn.TabIndex = 64
        Me.lblNusseltDiameterDn.Tag = "Pot.HeatTransfer.DNussPot"
        Me.lblNusseltDiameterDn.Text = "Nusselt diameter Dn :  "
        '
        'cmbNusseltDiameterDnUOM
        '
        Me.cmbNusseltDiameterDnUOM.Location = New System.Drawing.Point(284, 112)
        Me.cmbNusseltDiameterDnUOM.Name = "cmbNusseltDiameterDnUOM"
        Me.cmbNusseltDiameterDnUOM.Size = New System.Drawing.Size(121, 21)
        Me.cmbNusseltDiameterDnUOM.TabIndex = 63
        Me.cmbNusseltDiameterDnUOM.Tag = "Pot.HeatTransfer.DNussPot"
        '
        'txtNusseltDiameterDn
        '
        Me.txtNusseltDiameterDn.Location = New System.Drawing.Point(189, 112)
        Me.txtNusseltDiameterDn.Name = "txtNusseltDiameterDn"
        Me.txtNusseltDiameterDn.Size = New System.Drawing.Size(93, 20)
        Me.txtNusseltDiameterDn.TabIndex = 62
        Me.txtNusseltDiameterDn.Tag = "Pot.HeatTransfer.DNussPot"
        '
        'lblAgitatorRotationRate
        '
        Me.lblAgitatorRotationRate.Location = New System.Drawing.Point(15, 92)
        Me.lblAgitatorRotationRate.Name = "lblAgitatorRotationRate"
        Me.lblAgitatorRotationRate.Size = New System.Drawing.Size(130, 23)
        Me.lblAgitatorRotationRate.TabIndex = 59
        Me.lblAgitatorRotationRate.Tag = "Pot.HeatTransfer.AgitatorSpeed"
        Me.lblAgitatorRotationRate.Text = "Agitator rotation rate : "
        '
        'cmbAgitatorRotationRateUOM
        '
        Me.cmbAgitatorRotationRateUOM.Location = New System.Drawing.Point(284, 89)
        Me.cmbAgitatorRotationRateUOM.Name = "cmbAgitatorRotationRateUOM"
        Me.cmbAgitatorRotationRateUOM.Size = New System.Drawing.Size(121, 21)
        Me.cmbAgitatorRotationRateUOM.TabIndex = 58
        Me.cmbAgitatorRotationRateUOM.Tag = "Pot.HeatTransfer.AgitatorSpeed"
        '
        'txtAgitatorRotationRate
        '
        Me.txtAgitatorRotationRate.Location = New System.Drawing.Point(189, 89)
        Me.txtAgitatorRotationRate.Name = "txtAgitatorRotationRate"
        Me.txtAgitatorRotationRate.Size = New System.Drawing.Size(93, 20)
        Me.txtAgitatorRotationRate.TabIndex = 57
        Me.txtAgitatorRotationRate.Tag = "Pot.HeatTransfer.AgitatorSpeed"
        '
        'cmbAgitatorDiameterUOM
        '
        Me.cmbAgitatorDiameterUOM.Location = New System.Drawing.Point(284, 65)
        Me.cmbAgitatorDiameterUOM.Name = "cmbAgitatorDiameterUOM"
        Me.cmbAgitatorDiameterUOM.Size = New System.Drawing.Size(121, 21)
        Me.cmbAgitatorDiameterUOM.TabIndex = 56
        Me.cmbAgitatorDiameterUOM.Tag = "Pot.HeatTransfer.AgitatorDia"
        '
        'txtAgitatorDiameter
        '
        Me.txtAgitatorDiameter.Location = New System.Drawing.Point(190, 65)
        Me.txtAgitatorDiameter.Name = "txtAgitatorDiameter"
        Me.txtAgitatorDiameter.Size = New System.Drawing.Size(93, 20)
        Me.txtAgitatorDiameter.TabIndex = 55
        Me.txtAgitatorDiameter.Tag = "Pot.HeatTransfer.AgitatorDia"
        '
        'lblAgitatorDiameter
        '
        Me.lblAgitatorDiameter.Location = New System.Drawing.Point(15, 68)
        Me.lblAgitatorDiameter.Name = "lblAgitatorDiameter"
        Me.lblAgitatorDiameter.Size = New System.Drawing.Size(112, 23)
        Me.lblAgitatorDiameter.TabIndex = 54
        Me.lblAgitatorDiameter.Tag = "Pot.HeatTransfer.AgitatorDia"
        Me.lblAgitatorDiameter.Text = "Agitator diameter :"
        '
        'cmbAgitatorConditions
        '
        Me.cmbAgitatorConditions.Location = New System.Drawing.Point(189, 41)
        Me.cmbAgitatorConditions.Name = "cmbAgitatorConditions"
        Me.cmbAgitatorConditions.Size = New System.Drawing.Size(216, 21)
        Me.cmbAgitatorConditions.TabIndex = 53
        Me.cmbAgitatorConditions.Tag = "Pot.HeatTransfer.AgitatorCondition"
        '
        'cmbAgitator
        '
        Me.cmbAgitator.Location = New System.Drawing.Point(189, 17)
        Me.cmbAgitator.Name = "cmbAgitator"
        Me.cmbAgitator.Size = New System.Drawing.Size(216, 21)
        Me.cmbAgitator.TabIndex = 51
        Me.cmbAgitator.Tag = "Pot.HeatTransfer.AgitatorType"
        '
        'lblAgitatorConditions
        '
        Me.lblAgitatorConditions.Location = New System.Drawing.Point(15, 44)
        Me.lblAgitatorConditions.Name = "lblAgitatorConditions"
        Me.lblAgitatorConditions.Size = New System.Drawing.Size(112, 23)
        Me.lblAgitatorConditions.TabIndex = 48
        Me.lblAgitatorConditions.Tag = "Pot.HeatTransfer.AgitatorCondition"
        Me.lblAgitatorConditions.Text = "Agitator conditions :"
        '
        'lblAgitator
        '
        Me.lblAgitator.Location = New System.Drawing.Point(15, 20)
        Me.lblAgitator.Name = "lblAgitator"
        Me.lblAgitator.Size = New System.Drawing.Size(112, 23)
        Me.lblAgitator.TabIndex = 49
        Me.lblAgitator.Tag = "Pot.HeatTransfer.AgitatorType"
        Me.lblAgitator.Text = "Agitator:"
        '
        'ctlHeatTransfer
        '
        Me.Controls.Add(Me.tabHeatTransfer)
        Me.HelpProviderHeatTransfer.SetHelpKeyword(Me, "19")
        Me.Name = "ctlHeatTransfer"
        Me.HelpProviderHeatTransfer.SetShowHelp(Me, False)
        Me.Size = New System.Drawing.Size(481, 464)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHeatTransfer.ResumeLayout(False)
        Me.tpgConfiguration.ResumeLayout(False)
        Me.pnlHeatLossHeatCapacity.ResumeLayout(False)
        Me.gpbExtHX.ResumeLayout(False)
        Me.gpbExtHX.PerformLayout()
        Me.gpbCoil.ResumeLayout(False)
        Me.gpbCoil.PerformLayout()
        Me.gpbJacket.ResumeLayout(False)
        Me.gpbJacket.PerformLayout()
        Me.tpgHeatLoss.ResumeLayout(False)
        Me.pnlStageloss.ResumeLayout(False)
        Me.pnlHeatLoss.ResumeLayout(False)
        Me.pnlHeatLoss.PerformLayout()
        Me.tpgHeatCapacity.ResumeLayout(False)
        Me.pnlStageHeatCapacities.ResumeLayout(False)
        Me.pnlHeatCapacity.ResumeLayout(False)
        Me.pnlHeatCapacity.PerformLayout()
        Me.tpgSideDuties.ResumeLayout(False)
        Me.pnlSideDuties.ResumeLayout(False)
        Me.tpgProcessSideHTC.ResumeLayout(False)
        Me.tpgProcessSideHTC.PerformLayout()
        Me.grpWallHeatTransfer.ResumeLayout(False)
        Me.grpWallHeatTransfer.PerformLayout()
        Me.grpSiederTate.ResumeLayout(False)
        Me.grpSiederTate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
