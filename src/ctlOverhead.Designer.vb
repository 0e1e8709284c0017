Partial Class ctlOverhead
    Inherits ctlABSForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlOverhead))
        Me.tabOverheadTabs = New System.Windows.Forms.TabControl()
        Me.tpgCondenser = New System.Windows.Forms.TabPage()
        Me.pnlCondenser = New System.Windows.Forms.Panel()
        Me.grpConenserSpec = New System.Windows.Forms.GroupBox()
        Me.cmbCoolantHeatCapacityUOM = New System.Windows.Forms.ComboBox()
        Me.cmbCoolantMassFlowUOM = New System.Windows.Forms.ComboBox()
        Me.cmbCoolantInletTemperatureUOM = New System.Windows.Forms.ComboBox()
        Me.cmbAreaUOM = New System.Windows.Forms.ComboBox()
        Me.txtCoolantHeatCapacity = New System.Windows.Forms.TextBox()
        Me.txtCoolantMassFlow = New System.Windows.Forms.TextBox()
        Me.txtCoolantInletTemperature = New System.Windows.Forms.TextBox()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.cmbTemperatureUOM = New System.Windows.Forms.ComboBox()
        Me.cmbPartialCondenserSpec = New System.Windows.Forms.ComboBox()
        Me.lblCoolantHeatCapacity = New System.Windows.Forms.Label()
        Me.lblCoolantMassFlow = New System.Windows.Forms.Label()
        Me.lblCoolantInletTemperature = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblPartialCondenserSpec = New System.Windows.Forms.Label()
        Me.lblCondenserType = New System.Windows.Forms.Label()
        Me.cmbCondenserType = New System.Windows.Forms.ComboBox()
        Me.txtCondensingCoeff = New System.Windows.Forms.TextBox()
        Me.txtVaporFraction = New System.Windows.Forms.TextBox()
        Me.txtTemperature = New System.Windows.Forms.TextBox()
        Me.lblCondensing = New System.Windows.Forms.Label()
        Me.cmbCondensingCoeffUOM = New System.Windows.Forms.ComboBox()
        Me.lblVaporFraction = New System.Windows.Forms.Label()
        Me.lblTemperature = New System.Windows.Forms.Label()
        Me.grpSubcooling = New System.Windows.Forms.GroupBox()
        Me.lblDegreeSubcooling = New System.Windows.Forms.Label()
        Me.lblTSub = New System.Windows.Forms.Label()
        Me.cmbTSubUOM = New System.Windows.Forms.ComboBox()
        Me.txtTSub = New System.Windows.Forms.TextBox()
        Me.lblSubcooledSpec = New System.Windows.Forms.Label()
        Me.cmbSubcooledSpec = New System.Windows.Forms.ComboBox()
        Me.txtDegreeSubcooling = New System.Windows.Forms.TextBox()
        Me.cmbDegreeSubcoolingUOM = New System.Windows.Forms.ComboBox()
        Me.tpgCondenser2 = New System.Windows.Forms.TabPage()
        Me.grpSubcool2 = New System.Windows.Forms.GroupBox()
        Me.cmbTSub2UOM = New System.Windows.Forms.ComboBox()
        Me.txtTSub2 = New System.Windows.Forms.TextBox()
        Me.lblTSub2 = New System.Windows.Forms.Label()
        Me.lblDegreeSubcooling2 = New System.Windows.Forms.Label()
        Me.cmbDegreeSubcoolingUOM2 = New System.Windows.Forms.ComboBox()
        Me.lblSubcooledSpec2 = New System.Windows.Forms.Label()
        Me.cmbSubcooledSpec2 = New System.Windows.Forms.ComboBox()
        Me.txtDegreeSubcooling2 = New System.Windows.Forms.TextBox()
        Me.grpCondSpec2 = New System.Windows.Forms.GroupBox()
        Me.cmbCondensingCoeffUOM2 = New System.Windows.Forms.ComboBox()
        Me.cmbCoolantHeatCapacityUOM2 = New System.Windows.Forms.ComboBox()
        Me.cmbCoolantMassFlowUOM2 = New System.Windows.Forms.ComboBox()
        Me.cmbCoolantInletTemperatureUOM2 = New System.Windows.Forms.ComboBox()
        Me.cmbAreaUOM2 = New System.Windows.Forms.ComboBox()
        Me.txtCoolantHeatCapacity2 = New System.Windows.Forms.TextBox()
        Me.txtCoolantMassFlow2 = New System.Windows.Forms.TextBox()
        Me.txtCoolantInletTemperature2 = New System.Windows.Forms.TextBox()
        Me.txtArea2 = New System.Windows.Forms.TextBox()
        Me.txtCondensingCoeff2 = New System.Windows.Forms.TextBox()
        Me.txtVaporFraction2 = New System.Windows.Forms.TextBox()
        Me.cmbTemperatureUOM2 = New System.Windows.Forms.ComboBox()
        Me.txtTemperature2 = New System.Windows.Forms.TextBox()
        Me.lblCoolantHeatCapacity2 = New System.Windows.Forms.Label()
        Me.lblCoolantMassFlow2 = New System.Windows.Forms.Label()
        Me.lblCoolantInletTemperature2 = New System.Windows.Forms.Label()
        Me.lblArea2 = New System.Windows.Forms.Label()
        Me.lblCondensing2 = New System.Windows.Forms.Label()
        Me.lblVaporFraction2 = New System.Windows.Forms.Label()
        Me.lblTemperature2 = New System.Windows.Forms.Label()
        Me.lblCondenserType2 = New System.Windows.Forms.Label()
        Me.cmbCondenserType2 = New System.Windows.Forms.ComboBox()
        Me.cmbPartialCondenserSpec2 = New System.Windows.Forms.ComboBox()
        Me.lblPartialCondenserSpec2 = New System.Windows.Forms.Label()
        Me.tpgReflux = New System.Windows.Forms.TabPage()
        Me.gpbGeometry = New System.Windows.Forms.GroupBox()
        Me.rbRefluxDV = New System.Windows.Forms.RadioButton()
        Me.cmbVolumeUOM = New System.Windows.Forms.ComboBox()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.cmbHeadType = New System.Windows.Forms.ComboBox()
        Me.cmbDiameterUOM = New System.Windows.Forms.ComboBox()
        Me.cmbLengthUOM = New System.Windows.Forms.ComboBox()
        Me.txtDiameter = New System.Windows.Forms.TextBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.cmbOrientation = New System.Windows.Forms.ComboBox()
        Me.lblHeadType = New System.Windows.Forms.Label()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblOrientation = New System.Windows.Forms.Label()
        Me.rbRefluxLV = New System.Windows.Forms.RadioButton()
        Me.rbRefluxDL = New System.Windows.Forms.RadioButton()
        Me.chkRefluxDrumRequired = New System.Windows.Forms.CheckBox()
        Me.cmbRefluxSpecUOM = New System.Windows.Forms.ComboBox()
        Me.txtLiquid2 = New System.Windows.Forms.TextBox()
        Me.txtLiquid1 = New System.Windows.Forms.TextBox()
        Me.cmbRefluxSpec = New System.Windows.Forms.ComboBox()
        Me.lblLiquid2 = New System.Windows.Forms.Label()
        Me.lblLiquid1 = New System.Windows.Forms.Label()
        Me.lblRefluxSpec = New System.Windows.Forms.Label()
        Me.tpgRefluxLevel = New System.Windows.Forms.TabPage()
        Me.txtSetPointUOM = New System.Windows.Forms.TextBox()
        Me.txtSetPointL2 = New System.Windows.Forms.TextBox()
        Me.txtSetPointL1 = New System.Windows.Forms.TextBox()
        Me.lblSetPoint = New System.Windows.Forms.Label()
        Me.txtMaxFlowL2 = New System.Windows.Forms.TextBox()
        Me.txtDTimeL2 = New System.Windows.Forms.TextBox()
        Me.txtITimeL2 = New System.Windows.Forms.TextBox()
        Me.txtGainL2 = New System.Windows.Forms.TextBox()
        Me.txtMaxFlowL1 = New System.Windows.Forms.TextBox()
        Me.txtDTimeL1 = New System.Windows.Forms.TextBox()
        Me.txtITimeL1 = New System.Windows.Forms.TextBox()
        Me.txtGainL1 = New System.Windows.Forms.TextBox()
        Me.cmbDTimeUOM = New System.Windows.Forms.ComboBox()
        Me.cmbITimeUOM = New System.Windows.Forms.ComboBox()
        Me.lblMaxFlow = New System.Windows.Forms.Label()
        Me.lblDTime = New System.Windows.Forms.Label()
        Me.lblITime = New System.Windows.Forms.Label()
        Me.lblGain = New System.Windows.Forms.Label()
        Me.lblLevelLiquid2 = New System.Windows.Forms.Label()
        Me.lblLevelLiquid1 = New System.Windows.Forms.Label()
        Me.txtMaxFlowUOM = New System.Windows.Forms.TextBox()
        Me.HelpProviderOverhead = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOverheadTabs.SuspendLayout()
        Me.tpgCondenser.SuspendLayout()
        Me.pnlCondenser.SuspendLayout()
        Me.grpConenserSpec.SuspendLayout()
        Me.grpSubcooling.SuspendLayout()
        Me.tpgCondenser2.SuspendLayout()
        Me.grpSubcool2.SuspendLayout()
        Me.grpCondSpec2.SuspendLayout()
        Me.tpgReflux.SuspendLayout()
        Me.gpbGeometry.SuspendLayout()
        Me.tpgRefluxLevel.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabOverheadTabs
        '
        Me.tabOverheadTabs.Controls.Add(Me.tpgCondenser)
        Me.tabOverheadTabs.Controls.Add(Me.tpgCondenser2)
        Me.tabOverheadTabs.Controls.Add(Me.tpgReflux)
        Me.tabOverheadTabs.Controls.Add(Me.tpgRefluxLevel)
        Me.tabOverheadTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderOverhead.SetHelpKeyword(Me.tabOverheadTabs, "61")
        Me.HelpProviderOverhead.SetHelpNavigator(Me.tabOverheadTabs, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabOverheadTabs.Location = New System.Drawing.Point(0, 0)
        Me.tabOverheadTabs.Name = "tabOverheadTabs"
        Me.tabOverheadTabs.SelectedIndex = 0
        Me.HelpProviderOverhead.SetShowHelp(Me.tabOverheadTabs, False)
        Me.tabOverheadTabs.Size = New System.Drawing.Size(705, 531)
        Me.tabOverheadTabs.TabIndex = 1
        '
        'tpgCondenser
        '
        Me.tpgCondenser.Controls.Add(Me.pnlCondenser)
        Me.HelpProviderOverhead.SetHelpKeyword(Me.tpgCondenser, "97")
        Me.HelpProviderOverhead.SetHelpNavigator(Me.tpgCondenser, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgCondenser.Location = New System.Drawing.Point(4, 22)
        Me.tpgCondenser.Name = "tpgCondenser"
        Me.HelpProviderOverhead.SetShowHelp(Me.tpgCondenser, False)
        Me.tpgCondenser.Size = New System.Drawing.Size(697, 505)
        Me.tpgCondenser.TabIndex = 2
        Me.tpgCondenser.Text = "Condenser"
        Me.tpgCondenser.UseVisualStyleBackColor = True
        Me.tpgCondenser.Visible = False
        '
        'pnlCondenser
        '
        Me.pnlCondenser.AutoScroll = True
        Me.pnlCondenser.Controls.Add(Me.grpConenserSpec)
        Me.pnlCondenser.Controls.Add(Me.grpSubcooling)
        Me.pnlCondenser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCondenser.Location = New System.Drawing.Point(0, 0)
        Me.pnlCondenser.Name = "pnlCondenser"
        Me.pnlCondenser.Size = New System.Drawing.Size(697, 505)
        Me.pnlCondenser.TabIndex = 0
        '
        'grpConenserSpec
        '
        Me.grpConenserSpec.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpConenserSpec.Controls.Add(Me.cmbCoolantHeatCapacityUOM)
        Me.grpConenserSpec.Controls.Add(Me.cmbCoolantMassFlowUOM)
        Me.grpConenserSpec.Controls.Add(Me.cmbCoolantInletTemperatureUOM)
        Me.grpConenserSpec.Controls.Add(Me.cmbAreaUOM)
        Me.grpConenserSpec.Controls.Add(Me.txtCoolantHeatCapacity)
        Me.grpConenserSpec.Controls.Add(Me.txtCoolantMassFlow)
        Me.grpConenserSpec.Controls.Add(Me.txtCoolantInletTemperature)
        Me.grpConenserSpec.Controls.Add(Me.txtArea)
        Me.grpConenserSpec.Controls.Add(Me.cmbTemperatureUOM)
        Me.grpConenserSpec.Controls.Add(Me.cmbPartialCondenserSpec)
        Me.grpConenserSpec.Controls.Add(Me.lblCoolantHeatCapacity)
        Me.grpConenserSpec.Controls.Add(Me.lblCoolantMassFlow)
        Me.grpConenserSpec.Controls.Add(Me.lblCoolantInletTemperature)
        Me.grpConenserSpec.Controls.Add(Me.lblArea)
        Me.grpConenserSpec.Controls.Add(Me.lblPartialCondenserSpec)
        Me.grpConenserSpec.Controls.Add(Me.lblCondenserType)
        Me.grpConenserSpec.Controls.Add(Me.cmbCondenserType)
        Me.grpConenserSpec.Controls.Add(Me.txtCondensingCoeff)
        Me.grpConenserSpec.Controls.Add(Me.txtVaporFraction)
        Me.grpConenserSpec.Controls.Add(Me.txtTemperature)
        Me.grpConenserSpec.Controls.Add(Me.lblCondensing)
        Me.grpConenserSpec.Controls.Add(Me.cmbCondensingCoeffUOM)
        Me.grpConenserSpec.Controls.Add(Me.lblVaporFraction)
        Me.grpConenserSpec.Controls.Add(Me.lblTemperature)
        Me.grpConenserSpec.Location = New System.Drawing.Point(0, 0)
        Me.grpConenserSpec.Name = "grpConenserSpec"
        Me.grpConenserSpec.Size = New System.Drawing.Size(694, 168)
        Me.grpConenserSpec.TabIndex = 56
        Me.grpConenserSpec.TabStop = False
        '
        'cmbCoolantHeatCapacityUOM
        '
        Me.cmbCoolantHeatCapacityUOM.Location = New System.Drawing.Point(229, 140)
        Me.cmbCoolantHeatCapacityUOM.Name = "cmbCoolantHeatCapacityUOM"
        Me.cmbCoolantHeatCapacityUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoolantHeatCapacityUOM.TabIndex = 17
        Me.cmbCoolantHeatCapacityUOM.Tag = "Condenser.CpCool"
        '
        'cmbCoolantMassFlowUOM
        '
        Me.cmbCoolantMassFlowUOM.Location = New System.Drawing.Point(229, 119)
        Me.cmbCoolantMassFlowUOM.Name = "cmbCoolantMassFlowUOM"
        Me.cmbCoolantMassFlowUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoolantMassFlowUOM.TabIndex = 15
        Me.cmbCoolantMassFlowUOM.Tag = "Condenser.FCool"
        '
        'cmbCoolantInletTemperatureUOM
        '
        Me.cmbCoolantInletTemperatureUOM.Location = New System.Drawing.Point(229, 98)
        Me.cmbCoolantInletTemperatureUOM.Name = "cmbCoolantInletTemperatureUOM"
        Me.cmbCoolantInletTemperatureUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoolantInletTemperatureUOM.TabIndex = 13
        Me.cmbCoolantInletTemperatureUOM.Tag = "Condenser.TCoolIn"
        '
        'cmbAreaUOM
        '
        Me.cmbAreaUOM.Location = New System.Drawing.Point(229, 76)
        Me.cmbAreaUOM.Name = "cmbAreaUOM"
        Me.cmbAreaUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbAreaUOM.TabIndex = 11
        Me.cmbAreaUOM.Tag = "Condenser.A"
        '
        'txtCoolantHeatCapacity
        '
        Me.txtCoolantHeatCapacity.Location = New System.Drawing.Point(157, 140)
        Me.txtCoolantHeatCapacity.Name = "txtCoolantHeatCapacity"
        Me.txtCoolantHeatCapacity.Size = New System.Drawing.Size(72, 20)
        Me.txtCoolantHeatCapacity.TabIndex = 16
        Me.txtCoolantHeatCapacity.Tag = "Condenser.CpCool"
        '
        'txtCoolantMassFlow
        '
        Me.txtCoolantMassFlow.Location = New System.Drawing.Point(157, 119)
        Me.txtCoolantMassFlow.Name = "txtCoolantMassFlow"
        Me.txtCoolantMassFlow.Size = New System.Drawing.Size(72, 20)
        Me.txtCoolantMassFlow.TabIndex = 14
        Me.txtCoolantMassFlow.Tag = "Condenser.FCool"
        '
        'txtCoolantInletTemperature
        '
        Me.txtCoolantInletTemperature.Location = New System.Drawing.Point(157, 98)
        Me.txtCoolantInletTemperature.Name = "txtCoolantInletTemperature"
        Me.txtCoolantInletTemperature.Size = New System.Drawing.Size(72, 20)
        Me.txtCoolantInletTemperature.TabIndex = 12
        Me.txtCoolantInletTemperature.Tag = "Condenser.TCoolIn"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(157, 77)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(72, 20)
        Me.txtArea.TabIndex = 10
        Me.txtArea.Tag = "Condenser.A"
        '
        'cmbTemperatureUOM
        '
        Me.cmbTemperatureUOM.Location = New System.Drawing.Point(229, 55)
        Me.cmbTemperatureUOM.Name = "cmbTemperatureUOM"
        Me.cmbTemperatureUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbTemperatureUOM.TabIndex = 3
        Me.cmbTemperatureUOM.Tag = "Condenser.T"
        '
        'cmbPartialCondenserSpec
        '
        Me.cmbPartialCondenserSpec.Location = New System.Drawing.Point(157, 34)
        Me.cmbPartialCondenserSpec.Name = "cmbPartialCondenserSpec"
        Me.cmbPartialCondenserSpec.Size = New System.Drawing.Size(152, 21)
        Me.cmbPartialCondenserSpec.TabIndex = 1
        Me.cmbPartialCondenserSpec.Tag = "Condenser.PartialSpec"
        '
        'lblCoolantHeatCapacity
        '
        Me.lblCoolantHeatCapacity.Location = New System.Drawing.Point(6, 144)
        Me.lblCoolantHeatCapacity.Name = "lblCoolantHeatCapacity"
        Me.lblCoolantHeatCapacity.Size = New System.Drawing.Size(144, 16)
        Me.lblCoolantHeatCapacity.TabIndex = 48
        Me.lblCoolantHeatCapacity.Tag = "Condenser.CpCool"
        Me.lblCoolantHeatCapacity.Text = "Coolant heat capacity:"
        '
        'lblCoolantMassFlow
        '
        Me.lblCoolantMassFlow.Location = New System.Drawing.Point(6, 123)
        Me.lblCoolantMassFlow.Name = "lblCoolantMassFlow"
        Me.lblCoolantMassFlow.Size = New System.Drawing.Size(144, 23)
        Me.lblCoolantMassFlow.TabIndex = 47
        Me.lblCoolantMassFlow.Tag = "Condenser.FCool"
        Me.lblCoolantMassFlow.Text = "Coolant mass flow:"
        '
        'lblCoolantInletTemperature
        '
        Me.lblCoolantInletTemperature.Location = New System.Drawing.Point(6, 100)
        Me.lblCoolantInletTemperature.Name = "lblCoolantInletTemperature"
        Me.lblCoolantInletTemperature.Size = New System.Drawing.Size(144, 23)
        Me.lblCoolantInletTemperature.TabIndex = 46
        Me.lblCoolantInletTemperature.Tag = "Condenser.TCoolIn"
        Me.lblCoolantInletTemperature.Text = "Coolant inlet temperature:"
        '
        'lblArea
        '
        Me.lblArea.Location = New System.Drawing.Point(7, 79)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(144, 23)
        Me.lblArea.TabIndex = 45
        Me.lblArea.Tag = "Condenser.A"
        Me.lblArea.Text = "Area:"
        '
        'lblPartialCondenserSpec
        '
        Me.lblPartialCondenserSpec.Location = New System.Drawing.Point(6, 36)
        Me.lblPartialCondenserSpec.Name = "lblPartialCondenserSpec"
        Me.lblPartialCondenserSpec.Size = New System.Drawing.Size(144, 21)
        Me.lblPartialCondenserSpec.TabIndex = 37
        Me.lblPartialCondenserSpec.Tag = "Condenser.PartialSpec"
        Me.lblPartialCondenserSpec.Text = "Partial condenser spec:"
        '
        'lblCondenserType
        '
        Me.lblCondenserType.Location = New System.Drawing.Point(6, 15)
        Me.lblCondenserType.Name = "lblCondenserType"
        Me.lblCondenserType.Size = New System.Drawing.Size(144, 21)
        Me.lblCondenserType.TabIndex = 36
        Me.lblCondenserType.Tag = "Condenser.CondenserType"
        Me.lblCondenserType.Text = "Condenser type:"
        '
        'cmbCondenserType
        '
        Me.cmbCondenserType.Location = New System.Drawing.Point(157, 12)
        Me.cmbCondenserType.Name = "cmbCondenserType"
        Me.cmbCondenserType.Size = New System.Drawing.Size(152, 21)
        Me.cmbCondenserType.TabIndex = 0
        Me.cmbCondenserType.Tag = "Condenser.CondenserType"
        '
        'txtCondensingCoeff
        '
        Me.txtCondensingCoeff.Location = New System.Drawing.Point(157, 56)
        Me.txtCondensingCoeff.Name = "txtCondensingCoeff"
        Me.txtCondensingCoeff.Size = New System.Drawing.Size(72, 20)
        Me.txtCondensingCoeff.TabIndex = 6
        Me.txtCondensingCoeff.Tag = "Condenser.UCond"
        '
        'txtVaporFraction
        '
        Me.txtVaporFraction.Location = New System.Drawing.Point(157, 56)
        Me.txtVaporFraction.Name = "txtVaporFraction"
        Me.txtVaporFraction.Size = New System.Drawing.Size(72, 20)
        Me.txtVaporFraction.TabIndex = 4
        Me.txtVaporFraction.Tag = "Condenser.VFR"
        '
        'txtTemperature
        '
        Me.txtTemperature.Location = New System.Drawing.Point(157, 56)
        Me.txtTemperature.Name = "txtTemperature"
        Me.txtTemperature.Size = New System.Drawing.Size(72, 20)
        Me.txtTemperature.TabIndex = 2
        Me.txtTemperature.Tag = "Condenser.T"
        '
        'lblCondensing
        '
        Me.lblCondensing.Location = New System.Drawing.Point(6, 59)
        Me.lblCondensing.Name = "lblCondensing"
        Me.lblCondensing.Size = New System.Drawing.Size(144, 17)
        Me.lblCondensing.TabIndex = 43
        Me.lblCondensing.Tag = "Condenser.UCond"
        Me.lblCondensing.Text = "Condensing coefficient:"
        '
        'cmbCondensingCoeffUOM
        '
        Me.cmbCondensingCoeffUOM.Location = New System.Drawing.Point(228, 56)
        Me.cmbCondensingCoeffUOM.Name = "cmbCondensingCoeffUOM"
        Me.cmbCondensingCoeffUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbCondensingCoeffUOM.TabIndex = 7
        Me.cmbCondensingCoeffUOM.Tag = "Condenser.UCond"
        '
        'lblVaporFraction
        '
        Me.lblVaporFraction.Location = New System.Drawing.Point(6, 57)
        Me.lblVaporFraction.Name = "lblVaporFraction"
        Me.lblVaporFraction.Size = New System.Drawing.Size(144, 20)
        Me.lblVaporFraction.TabIndex = 40
        Me.lblVaporFraction.Tag = "Condenser.VFR"
        Me.lblVaporFraction.Text = "Vapor fraction:"
        '
        'lblTemperature
        '
        Me.lblTemperature.Location = New System.Drawing.Point(6, 56)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.Size = New System.Drawing.Size(144, 22)
        Me.lblTemperature.TabIndex = 39
        Me.lblTemperature.Tag = "Condenser.T"
        Me.lblTemperature.Text = "Temperature:"
        '
        'grpSubcooling
        '
        Me.grpSubcooling.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpSubcooling.Controls.Add(Me.lblDegreeSubcooling)
        Me.grpSubcooling.Controls.Add(Me.lblTSub)
        Me.grpSubcooling.Controls.Add(Me.cmbTSubUOM)
        Me.grpSubcooling.Controls.Add(Me.txtTSub)
        Me.grpSubcooling.Controls.Add(Me.lblSubcooledSpec)
        Me.grpSubcooling.Controls.Add(Me.cmbSubcooledSpec)
        Me.grpSubcooling.Controls.Add(Me.txtDegreeSubcooling)
        Me.grpSubcooling.Controls.Add(Me.cmbDegreeSubcoolingUOM)
        Me.grpSubcooling.Location = New System.Drawing.Point(0, 183)
        Me.grpSubcooling.Name = "grpSubcooling"
        Me.grpSubcooling.Size = New System.Drawing.Size(694, 64)
        Me.grpSubcooling.TabIndex = 55
        Me.grpSubcooling.TabStop = False
        Me.grpSubcooling.Text = "Subcooling"
        '
        'lblDegreeSubcooling
        '
        Me.lblDegreeSubcooling.Location = New System.Drawing.Point(6, 37)
        Me.lblDegreeSubcooling.Name = "lblDegreeSubcooling"
        Me.lblDegreeSubcooling.Size = New System.Drawing.Size(144, 19)
        Me.lblDegreeSubcooling.TabIndex = 62
        Me.lblDegreeSubcooling.Tag = "Condenser.Subcooling"
        Me.lblDegreeSubcooling.Text = "Degree of subcooling:"
        Me.lblDegreeSubcooling.Visible = False
        '
        'lblTSub
        '
        Me.lblTSub.Location = New System.Drawing.Point(6, 37)
        Me.lblTSub.Name = "lblTSub"
        Me.lblTSub.Size = New System.Drawing.Size(144, 23)
        Me.lblTSub.TabIndex = 59
        Me.lblTSub.Tag = "Condenser.TSub"
        Me.lblTSub.Text = "Subcooled temperature:"
        Me.lblTSub.Visible = False
        '
        'cmbTSubUOM
        '
        Me.cmbTSubUOM.Location = New System.Drawing.Point(229, 36)
        Me.cmbTSubUOM.Name = "cmbTSubUOM"
        Me.cmbTSubUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbTSubUOM.TabIndex = 58
        Me.cmbTSubUOM.Tag = "Condenser.TSub"
        '
        'txtTSub
        '
        Me.txtTSub.Location = New System.Drawing.Point(157, 36)
        Me.txtTSub.Name = "txtTSub"
        Me.txtTSub.Size = New System.Drawing.Size(72, 20)
        Me.txtTSub.TabIndex = 57
        Me.txtTSub.Tag = "Condenser.TSub"
        '
        'lblSubcooledSpec
        '
        Me.lblSubcooledSpec.Location = New System.Drawing.Point(6, 17)
        Me.lblSubcooledSpec.Name = "lblSubcooledSpec"
        Me.lblSubcooledSpec.Size = New System.Drawing.Size(144, 20)
        Me.lblSubcooledSpec.TabIndex = 55
        Me.lblSubcooledSpec.Text = "Subcooling spec:"
        '
        'cmbSubcooledSpec
        '
        Me.cmbSubcooledSpec.Location = New System.Drawing.Point(157, 14)
        Me.cmbSubcooledSpec.Name = "cmbSubcooledSpec"
        Me.cmbSubcooledSpec.Size = New System.Drawing.Size(152, 21)
        Me.cmbSubcooledSpec.TabIndex = 56
        Me.cmbSubcooledSpec.Tag = "Condenser.SubCSpec"
        '
        'txtDegreeSubcooling
        '
        Me.txtDegreeSubcooling.Location = New System.Drawing.Point(157, 36)
        Me.txtDegreeSubcooling.Name = "txtDegreeSubcooling"
        Me.txtDegreeSubcooling.Size = New System.Drawing.Size(72, 20)
        Me.txtDegreeSubcooling.TabIndex = 60
        Me.txtDegreeSubcooling.Tag = "Condenser.Subcooling"
        '
        'cmbDegreeSubcoolingUOM
        '
        Me.cmbDegreeSubcoolingUOM.Location = New System.Drawing.Point(229, 36)
        Me.cmbDegreeSubcoolingUOM.Name = "cmbDegreeSubcoolingUOM"
        Me.cmbDegreeSubcoolingUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbDegreeSubcoolingUOM.TabIndex = 61
        Me.cmbDegreeSubcoolingUOM.Tag = "Condenser.Subcooling"
        Me.cmbDegreeSubcoolingUOM.Visible = False
        '
        'tpgCondenser2
        '
        Me.tpgCondenser2.Controls.Add(Me.grpSubcool2)
        Me.tpgCondenser2.Controls.Add(Me.grpCondSpec2)
        Me.HelpProviderOverhead.SetHelpKeyword(Me.tpgCondenser2, "18")
        Me.HelpProviderOverhead.SetHelpNavigator(Me.tpgCondenser2, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgCondenser2.Location = New System.Drawing.Point(4, 22)
        Me.tpgCondenser2.Name = "tpgCondenser2"
        Me.HelpProviderOverhead.SetShowHelp(Me.tpgCondenser2, False)
        Me.tpgCondenser2.Size = New System.Drawing.Size(697, 505)
        Me.tpgCondenser2.TabIndex = 6
        Me.tpgCondenser2.Text = "Condenser 2"
        Me.tpgCondenser2.UseVisualStyleBackColor = True
        '
        'grpSubcool2
        '
        Me.grpSubcool2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpSubcool2.Controls.Add(Me.cmbTSub2UOM)
        Me.grpSubcool2.Controls.Add(Me.txtTSub2)
        Me.grpSubcool2.Controls.Add(Me.lblTSub2)
        Me.grpSubcool2.Controls.Add(Me.lblDegreeSubcooling2)
        Me.grpSubcool2.Controls.Add(Me.cmbDegreeSubcoolingUOM2)
        Me.grpSubcool2.Controls.Add(Me.lblSubcooledSpec2)
        Me.grpSubcool2.Controls.Add(Me.cmbSubcooledSpec2)
        Me.grpSubcool2.Controls.Add(Me.txtDegreeSubcooling2)
        Me.grpSubcool2.Location = New System.Drawing.Point(0, 182)
        Me.grpSubcool2.Name = "grpSubcool2"
        Me.grpSubcool2.Size = New System.Drawing.Size(685, 65)
        Me.grpSubcool2.TabIndex = 85
        Me.grpSubcool2.TabStop = False
        Me.grpSubcool2.Text = "Subcooling"
        '
        'cmbTSub2UOM
        '
        Me.cmbTSub2UOM.Location = New System.Drawing.Point(229, 36)
        Me.cmbTSub2UOM.Name = "cmbTSub2UOM"
        Me.cmbTSub2UOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbTSub2UOM.TabIndex = 87
        Me.cmbTSub2UOM.Tag = "Condenser2(1).TSub"
        Me.cmbTSub2UOM.Visible = False
        '
        'txtTSub2
        '
        Me.txtTSub2.Location = New System.Drawing.Point(157, 36)
        Me.txtTSub2.Name = "txtTSub2"
        Me.txtTSub2.Size = New System.Drawing.Size(72, 20)
        Me.txtTSub2.TabIndex = 86
        Me.txtTSub2.Tag = "Condenser2(1).TSub"
        '
        'lblTSub2
        '
        Me.lblTSub2.Location = New System.Drawing.Point(6, 37)
        Me.lblTSub2.Name = "lblTSub2"
        Me.lblTSub2.Size = New System.Drawing.Size(144, 23)
        Me.lblTSub2.TabIndex = 85
        Me.lblTSub2.Text = "Subcooled temperature:"
        Me.lblTSub2.Visible = False
        '
        'lblDegreeSubcooling2
        '
        Me.lblDegreeSubcooling2.Location = New System.Drawing.Point(8, 38)
        Me.lblDegreeSubcooling2.Name = "lblDegreeSubcooling2"
        Me.lblDegreeSubcooling2.Size = New System.Drawing.Size(144, 23)
        Me.lblDegreeSubcooling2.TabIndex = 84
        Me.lblDegreeSubcooling2.Text = "Degree of subcooling:"
        Me.lblDegreeSubcooling2.Visible = False
        '
        'cmbDegreeSubcoolingUOM2
        '
        Me.cmbDegreeSubcoolingUOM2.Location = New System.Drawing.Point(229, 36)
        Me.cmbDegreeSubcoolingUOM2.Name = "cmbDegreeSubcoolingUOM2"
        Me.cmbDegreeSubcoolingUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbDegreeSubcoolingUOM2.TabIndex = 58
        Me.cmbDegreeSubcoolingUOM2.Tag = "Condenser2(1).Subcooling"
        Me.cmbDegreeSubcoolingUOM2.Visible = False
        '
        'lblSubcooledSpec2
        '
        Me.lblSubcooledSpec2.Location = New System.Drawing.Point(6, 17)
        Me.lblSubcooledSpec2.Name = "lblSubcooledSpec2"
        Me.lblSubcooledSpec2.Size = New System.Drawing.Size(144, 17)
        Me.lblSubcooledSpec2.TabIndex = 73
        Me.lblSubcooledSpec2.Tag = "Condenser2(1).Subcooling"
        Me.lblSubcooledSpec2.Text = "Subcooled spec:"
        '
        'cmbSubcooledSpec2
        '
        Me.cmbSubcooledSpec2.Location = New System.Drawing.Point(157, 14)
        Me.cmbSubcooledSpec2.Name = "cmbSubcooledSpec2"
        Me.cmbSubcooledSpec2.Size = New System.Drawing.Size(152, 21)
        Me.cmbSubcooledSpec2.TabIndex = 83
        Me.cmbSubcooledSpec2.Tag = "Condenser2(1).SubCSpec"
        '
        'txtDegreeSubcooling2
        '
        Me.txtDegreeSubcooling2.Location = New System.Drawing.Point(157, 36)
        Me.txtDegreeSubcooling2.Name = "txtDegreeSubcooling2"
        Me.txtDegreeSubcooling2.Size = New System.Drawing.Size(72, 20)
        Me.txtDegreeSubcooling2.TabIndex = 56
        Me.txtDegreeSubcooling2.Tag = "Condenser2(1).Subcooling"
        '
        'grpCondSpec2
        '
        Me.grpCondSpec2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpCondSpec2.Controls.Add(Me.cmbCondensingCoeffUOM2)
        Me.grpCondSpec2.Controls.Add(Me.cmbCoolantHeatCapacityUOM2)
        Me.grpCondSpec2.Controls.Add(Me.cmbCoolantMassFlowUOM2)
        Me.grpCondSpec2.Controls.Add(Me.cmbCoolantInletTemperatureUOM2)
        Me.grpCondSpec2.Controls.Add(Me.cmbAreaUOM2)
        Me.grpCondSpec2.Controls.Add(Me.txtCoolantHeatCapacity2)
        Me.grpCondSpec2.Controls.Add(Me.txtCoolantMassFlow2)
        Me.grpCondSpec2.Controls.Add(Me.txtCoolantInletTemperature2)
        Me.grpCondSpec2.Controls.Add(Me.txtArea2)
        Me.grpCondSpec2.Controls.Add(Me.txtCondensingCoeff2)
        Me.grpCondSpec2.Controls.Add(Me.txtVaporFraction2)
        Me.grpCondSpec2.Controls.Add(Me.cmbTemperatureUOM2)
        Me.grpCondSpec2.Controls.Add(Me.txtTemperature2)
        Me.grpCondSpec2.Controls.Add(Me.lblCoolantHeatCapacity2)
        Me.grpCondSpec2.Controls.Add(Me.lblCoolantMassFlow2)
        Me.grpCondSpec2.Controls.Add(Me.lblCoolantInletTemperature2)
        Me.grpCondSpec2.Controls.Add(Me.lblArea2)
        Me.grpCondSpec2.Controls.Add(Me.lblCondensing2)
        Me.grpCondSpec2.Controls.Add(Me.lblVaporFraction2)
        Me.grpCondSpec2.Controls.Add(Me.lblTemperature2)
        Me.grpCondSpec2.Controls.Add(Me.lblCondenserType2)
        Me.grpCondSpec2.Controls.Add(Me.cmbCondenserType2)
        Me.grpCondSpec2.Controls.Add(Me.cmbPartialCondenserSpec2)
        Me.grpCondSpec2.Controls.Add(Me.lblPartialCondenserSpec2)
        Me.grpCondSpec2.Location = New System.Drawing.Point(0, 0)
        Me.grpCondSpec2.Name = "grpCondSpec2"
        Me.grpCondSpec2.Size = New System.Drawing.Size(688, 167)
        Me.grpCondSpec2.TabIndex = 84
        Me.grpCondSpec2.TabStop = False
        '
        'cmbCondensingCoeffUOM2
        '
        Me.cmbCondensingCoeffUOM2.Location = New System.Drawing.Point(229, 55)
        Me.cmbCondensingCoeffUOM2.Name = "cmbCondensingCoeffUOM2"
        Me.cmbCondensingCoeffUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbCondensingCoeffUOM2.TabIndex = 60
        Me.cmbCondensingCoeffUOM2.Tag = "Condenser2(1).UCond"
        '
        'cmbCoolantHeatCapacityUOM2
        '
        Me.cmbCoolantHeatCapacityUOM2.Location = New System.Drawing.Point(229, 140)
        Me.cmbCoolantHeatCapacityUOM2.Name = "cmbCoolantHeatCapacityUOM2"
        Me.cmbCoolantHeatCapacityUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoolantHeatCapacityUOM2.TabIndex = 70
        Me.cmbCoolantHeatCapacityUOM2.Tag = "Condenser2(1).CpCool"
        '
        'cmbCoolantMassFlowUOM2
        '
        Me.cmbCoolantMassFlowUOM2.Location = New System.Drawing.Point(229, 119)
        Me.cmbCoolantMassFlowUOM2.Name = "cmbCoolantMassFlowUOM2"
        Me.cmbCoolantMassFlowUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoolantMassFlowUOM2.TabIndex = 68
        Me.cmbCoolantMassFlowUOM2.Tag = "Condenser2(1).FCool"
        '
        'cmbCoolantInletTemperatureUOM2
        '
        Me.cmbCoolantInletTemperatureUOM2.Location = New System.Drawing.Point(229, 98)
        Me.cmbCoolantInletTemperatureUOM2.Name = "cmbCoolantInletTemperatureUOM2"
        Me.cmbCoolantInletTemperatureUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbCoolantInletTemperatureUOM2.TabIndex = 66
        Me.cmbCoolantInletTemperatureUOM2.Tag = "Condenser2(1).TCoolIn"
        '
        'cmbAreaUOM2
        '
        Me.cmbAreaUOM2.Location = New System.Drawing.Point(229, 76)
        Me.cmbAreaUOM2.Name = "cmbAreaUOM2"
        Me.cmbAreaUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbAreaUOM2.TabIndex = 64
        Me.cmbAreaUOM2.Tag = "Condenser2(1).A"
        '
        'txtCoolantHeatCapacity2
        '
        Me.txtCoolantHeatCapacity2.Location = New System.Drawing.Point(157, 140)
        Me.txtCoolantHeatCapacity2.Name = "txtCoolantHeatCapacity2"
        Me.txtCoolantHeatCapacity2.Size = New System.Drawing.Size(72, 20)
        Me.txtCoolantHeatCapacity2.TabIndex = 69
        Me.txtCoolantHeatCapacity2.Tag = "Condenser2(1).CpCool"
        '
        'txtCoolantMassFlow2
        '
        Me.txtCoolantMassFlow2.Location = New System.Drawing.Point(157, 119)
        Me.txtCoolantMassFlow2.Name = "txtCoolantMassFlow2"
        Me.txtCoolantMassFlow2.Size = New System.Drawing.Size(72, 20)
        Me.txtCoolantMassFlow2.TabIndex = 67
        Me.txtCoolantMassFlow2.Tag = "Condenser2(1).FCool"
        '
        'txtCoolantInletTemperature2
        '
        Me.txtCoolantInletTemperature2.Location = New System.Drawing.Point(157, 98)
        Me.txtCoolantInletTemperature2.Name = "txtCoolantInletTemperature2"
        Me.txtCoolantInletTemperature2.Size = New System.Drawing.Size(72, 20)
        Me.txtCoolantInletTemperature2.TabIndex = 65
        Me.txtCoolantInletTemperature2.Tag = "Condenser2(1).TCoolIn"
        '
        'txtArea2
        '
        Me.txtArea2.Location = New System.Drawing.Point(157, 77)
        Me.txtArea2.Name = "txtArea2"
        Me.txtArea2.Size = New System.Drawing.Size(72, 20)
        Me.txtArea2.TabIndex = 63
        Me.txtArea2.Tag = "Condenser2(1).A"
        '
        'txtCondensingCoeff2
        '
        Me.txtCondensingCoeff2.Location = New System.Drawing.Point(157, 56)
        Me.txtCondensingCoeff2.Name = "txtCondensingCoeff2"
        Me.txtCondensingCoeff2.Size = New System.Drawing.Size(72, 20)
        Me.txtCondensingCoeff2.TabIndex = 59
        Me.txtCondensingCoeff2.Tag = "Condenser2(1).UCond"
        '
        'txtVaporFraction2
        '
        Me.txtVaporFraction2.Location = New System.Drawing.Point(157, 56)
        Me.txtVaporFraction2.Name = "txtVaporFraction2"
        Me.txtVaporFraction2.Size = New System.Drawing.Size(72, 20)
        Me.txtVaporFraction2.TabIndex = 57
        Me.txtVaporFraction2.Tag = "Condenser2(1).VFR"
        '
        'cmbTemperatureUOM2
        '
        Me.cmbTemperatureUOM2.Location = New System.Drawing.Point(229, 55)
        Me.cmbTemperatureUOM2.Name = "cmbTemperatureUOM2"
        Me.cmbTemperatureUOM2.Size = New System.Drawing.Size(80, 21)
        Me.cmbTemperatureUOM2.TabIndex = 55
        Me.cmbTemperatureUOM2.Tag = "Condenser2(1).T"
        '
        'txtTemperature2
        '
        Me.txtTemperature2.Location = New System.Drawing.Point(157, 56)
        Me.txtTemperature2.Name = "txtTemperature2"
        Me.txtTemperature2.Size = New System.Drawing.Size(72, 20)
        Me.txtTemperature2.TabIndex = 54
        Me.txtTemperature2.Tag = "Condenser2(1).T"
        '
        'lblCoolantHeatCapacity2
        '
        Me.lblCoolantHeatCapacity2.Location = New System.Drawing.Point(6, 144)
        Me.lblCoolantHeatCapacity2.Name = "lblCoolantHeatCapacity2"
        Me.lblCoolantHeatCapacity2.Size = New System.Drawing.Size(144, 16)
        Me.lblCoolantHeatCapacity2.TabIndex = 82
        Me.lblCoolantHeatCapacity2.Tag = "Condenser2(1).CpCool"
        Me.lblCoolantHeatCapacity2.Text = "Coolant heat capacity:"
        '
        'lblCoolantMassFlow2
        '
        Me.lblCoolantMassFlow2.Location = New System.Drawing.Point(6, 123)
        Me.lblCoolantMassFlow2.Name = "lblCoolantMassFlow2"
        Me.lblCoolantMassFlow2.Size = New System.Drawing.Size(144, 17)
        Me.lblCoolantMassFlow2.TabIndex = 81
        Me.lblCoolantMassFlow2.Tag = "Condenser2(1).FCool"
        Me.lblCoolantMassFlow2.Text = "Coolant mass flow:"
        '
        'lblCoolantInletTemperature2
        '
        Me.lblCoolantInletTemperature2.Location = New System.Drawing.Point(6, 100)
        Me.lblCoolantInletTemperature2.Name = "lblCoolantInletTemperature2"
        Me.lblCoolantInletTemperature2.Size = New System.Drawing.Size(144, 16)
        Me.lblCoolantInletTemperature2.TabIndex = 80
        Me.lblCoolantInletTemperature2.Tag = "Condenser2(1).TCoolIn"
        Me.lblCoolantInletTemperature2.Text = "Coolant inlet temperature:"
        '
        'lblArea2
        '
        Me.lblArea2.Location = New System.Drawing.Point(7, 79)
        Me.lblArea2.Name = "lblArea2"
        Me.lblArea2.Size = New System.Drawing.Size(144, 18)
        Me.lblArea2.TabIndex = 79
        Me.lblArea2.Tag = "Condenser2(1).A"
        Me.lblArea2.Text = "Area:"
        '
        'lblCondensing2
        '
        Me.lblCondensing2.Location = New System.Drawing.Point(6, 59)
        Me.lblCondensing2.Name = "lblCondensing2"
        Me.lblCondensing2.Size = New System.Drawing.Size(144, 18)
        Me.lblCondensing2.TabIndex = 77
        Me.lblCondensing2.Tag = "Condenser2(1).UCond"
        Me.lblCondensing2.Text = "Condensing coefficient:"
        '
        'lblVaporFraction2
        '
        Me.lblVaporFraction2.Location = New System.Drawing.Point(8, 57)
        Me.lblVaporFraction2.Name = "lblVaporFraction2"
        Me.lblVaporFraction2.Size = New System.Drawing.Size(144, 14)
        Me.lblVaporFraction2.TabIndex = 75
        Me.lblVaporFraction2.Tag = "Condenser2(1).VFR"
        Me.lblVaporFraction2.Text = "Vapor fraction:"
        '
        'lblTemperature2
        '
        Me.lblTemperature2.Location = New System.Drawing.Point(7, 56)
        Me.lblTemperature2.Name = "lblTemperature2"
        Me.lblTemperature2.Size = New System.Drawing.Size(144, 12)
        Me.lblTemperature2.TabIndex = 74
        Me.lblTemperature2.Tag = "Condenser2(1).T"
        Me.lblTemperature2.Text = "Temperature:"
        '
        'lblCondenserType2
        '
        Me.lblCondenserType2.Location = New System.Drawing.Point(6, 15)
        Me.lblCondenserType2.Name = "lblCondenserType2"
        Me.lblCondenserType2.Size = New System.Drawing.Size(144, 14)
        Me.lblCondenserType2.TabIndex = 71
        Me.lblCondenserType2.Tag = "Condenser2(1).CondenserType"
        Me.lblCondenserType2.Text = "Condenser type:"
        '
        'cmbCondenserType2
        '
        Me.cmbCondenserType2.Location = New System.Drawing.Point(157, 12)
        Me.cmbCondenserType2.Name = "cmbCondenserType2"
        Me.cmbCondenserType2.Size = New System.Drawing.Size(152, 21)
        Me.cmbCondenserType2.TabIndex = 52
        Me.cmbCondenserType2.Tag = "Condenser2(1).CondenserType"
        '
        'cmbPartialCondenserSpec2
        '
        Me.cmbPartialCondenserSpec2.Location = New System.Drawing.Point(157, 34)
        Me.cmbPartialCondenserSpec2.Name = "cmbPartialCondenserSpec2"
        Me.cmbPartialCondenserSpec2.Size = New System.Drawing.Size(152, 21)
        Me.cmbPartialCondenserSpec2.TabIndex = 53
        Me.cmbPartialCondenserSpec2.Tag = "Condenser2(1).PartialSpec"
        '
        'lblPartialCondenserSpec2
        '
        Me.lblPartialCondenserSpec2.Location = New System.Drawing.Point(6, 36)
        Me.lblPartialCondenserSpec2.Name = "lblPartialCondenserSpec2"
        Me.lblPartialCondenserSpec2.Size = New System.Drawing.Size(144, 18)
        Me.lblPartialCondenserSpec2.TabIndex = 72
        Me.lblPartialCondenserSpec2.Tag = "Condenser2(1).PartialSpec"
        Me.lblPartialCondenserSpec2.Text = "Partial condenser spec:"
        '
        'tpgReflux
        '
        Me.tpgReflux.AutoScroll = True
        Me.tpgReflux.Controls.Add(Me.gpbGeometry)
        Me.tpgReflux.Controls.Add(Me.chkRefluxDrumRequired)
        Me.tpgReflux.Controls.Add(Me.cmbRefluxSpecUOM)
        Me.tpgReflux.Controls.Add(Me.txtLiquid2)
        Me.tpgReflux.Controls.Add(Me.txtLiquid1)
        Me.tpgReflux.Controls.Add(Me.cmbRefluxSpec)
        Me.tpgReflux.Controls.Add(Me.lblLiquid2)
        Me.tpgReflux.Controls.Add(Me.lblLiquid1)
        Me.tpgReflux.Controls.Add(Me.lblRefluxSpec)
        Me.HelpProviderOverhead.SetHelpKeyword(Me.tpgReflux, "98")
        Me.HelpProviderOverhead.SetHelpNavigator(Me.tpgReflux, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgReflux.Location = New System.Drawing.Point(4, 22)
        Me.tpgReflux.Name = "tpgReflux"
        Me.HelpProviderOverhead.SetShowHelp(Me.tpgReflux, False)
        Me.tpgReflux.Size = New System.Drawing.Size(697, 505)
        Me.tpgReflux.TabIndex = 4
        Me.tpgReflux.Text = "Reflux"
        Me.tpgReflux.UseVisualStyleBackColor = True
        '
        'gpbGeometry
        '
        Me.gpbGeometry.Controls.Add(Me.rbRefluxDV)
        Me.gpbGeometry.Controls.Add(Me.cmbVolumeUOM)
        Me.gpbGeometry.Controls.Add(Me.txtVolume)
        Me.gpbGeometry.Controls.Add(Me.lblVolume)
        Me.gpbGeometry.Controls.Add(Me.cmbHeadType)
        Me.gpbGeometry.Controls.Add(Me.cmbDiameterUOM)
        Me.gpbGeometry.Controls.Add(Me.cmbLengthUOM)
        Me.gpbGeometry.Controls.Add(Me.txtDiameter)
        Me.gpbGeometry.Controls.Add(Me.txtLength)
        Me.gpbGeometry.Controls.Add(Me.cmbOrientation)
        Me.gpbGeometry.Controls.Add(Me.lblHeadType)
        Me.gpbGeometry.Controls.Add(Me.lblDiameter)
        Me.gpbGeometry.Controls.Add(Me.lblLength)
        Me.gpbGeometry.Controls.Add(Me.lblOrientation)
        Me.gpbGeometry.Controls.Add(Me.rbRefluxLV)
        Me.gpbGeometry.Controls.Add(Me.rbRefluxDL)
        Me.gpbGeometry.Enabled = False
        Me.gpbGeometry.Location = New System.Drawing.Point(16, 80)
        Me.gpbGeometry.Name = "gpbGeometry"
        Me.gpbGeometry.Size = New System.Drawing.Size(392, 160)
        Me.gpbGeometry.TabIndex = 4
        Me.gpbGeometry.TabStop = False
        Me.gpbGeometry.Text = "Reflux drum geometry"
        '
        'rbRefluxDV
        '
        Me.rbRefluxDV.Location = New System.Drawing.Point(144, 64)
        Me.rbRefluxDV.Name = "rbRefluxDV"
        Me.rbRefluxDV.Size = New System.Drawing.Size(120, 24)
        Me.rbRefluxDV.TabIndex = 20
        Me.rbRefluxDV.Tag = "Drum(1).GeometrySpec"
        Me.rbRefluxDV.Text = "Diameter + Volume"
        '
        'cmbVolumeUOM
        '
        Me.cmbVolumeUOM.Location = New System.Drawing.Point(232, 136)
        Me.cmbVolumeUOM.Name = "cmbVolumeUOM"
        Me.cmbVolumeUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbVolumeUOM.TabIndex = 17
        Me.cmbVolumeUOM.Tag = "Drum(1).V"
        '
        'txtVolume
        '
        Me.txtVolume.Location = New System.Drawing.Point(160, 136)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(72, 20)
        Me.txtVolume.TabIndex = 16
        Me.txtVolume.Tag = "Drum(1).V"
        '
        'lblVolume
        '
        Me.lblVolume.Location = New System.Drawing.Point(16, 136)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(128, 16)
        Me.lblVolume.TabIndex = 15
        Me.lblVolume.Tag = "Drum(1).V"
        Me.lblVolume.Text = "Volume:"
        '
        'cmbHeadType
        '
        Me.cmbHeadType.Location = New System.Drawing.Point(160, 40)
        Me.cmbHeadType.Name = "cmbHeadType"
        Me.cmbHeadType.Size = New System.Drawing.Size(152, 21)
        Me.cmbHeadType.TabIndex = 5
        Me.cmbHeadType.Tag = "Drum(1).HeadType"
        '
        'cmbDiameterUOM
        '
        Me.cmbDiameterUOM.Location = New System.Drawing.Point(232, 88)
        Me.cmbDiameterUOM.Name = "cmbDiameterUOM"
        Me.cmbDiameterUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbDiameterUOM.TabIndex = 4
        Me.cmbDiameterUOM.Tag = "Drum(1).Diameter"
        '
        'cmbLengthUOM
        '
        Me.cmbLengthUOM.Location = New System.Drawing.Point(232, 112)
        Me.cmbLengthUOM.Name = "cmbLengthUOM"
        Me.cmbLengthUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbLengthUOM.TabIndex = 2
        Me.cmbLengthUOM.Tag = "Drum(1).Length"
        '
        'txtDiameter
        '
        Me.txtDiameter.Location = New System.Drawing.Point(160, 88)
        Me.txtDiameter.Name = "txtDiameter"
        Me.txtDiameter.Size = New System.Drawing.Size(72, 20)
        Me.txtDiameter.TabIndex = 3
        Me.txtDiameter.Tag = "Drum(1).Diameter"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(160, 112)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(72, 20)
        Me.txtLength.TabIndex = 1
        Me.txtLength.Tag = "Drum(1).Length"
        '
        'cmbOrientation
        '
        Me.cmbOrientation.Location = New System.Drawing.Point(160, 16)
        Me.cmbOrientation.Name = "cmbOrientation"
        Me.cmbOrientation.Size = New System.Drawing.Size(152, 21)
        Me.cmbOrientation.TabIndex = 0
        Me.cmbOrientation.Tag = "Drum(1).Orientation"
        '
        'lblHeadType
        '
        Me.lblHeadType.Location = New System.Drawing.Point(16, 40)
        Me.lblHeadType.Name = "lblHeadType"
        Me.lblHeadType.Size = New System.Drawing.Size(128, 23)
        Me.lblHeadType.TabIndex = 14
        Me.lblHeadType.Tag = "Drum(1).HeadType"
        Me.lblHeadType.Text = "Head type:"
        '
        'lblDiameter
        '
        Me.lblDiameter.Location = New System.Drawing.Point(16, 88)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(128, 23)
        Me.lblDiameter.TabIndex = 13
        Me.lblDiameter.Tag = "Drum(1).Diameter"
        Me.lblDiameter.Text = "Diameter:"
        '
        'lblLength
        '
        Me.lblLength.Location = New System.Drawing.Point(16, 112)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(128, 23)
        Me.lblLength.TabIndex = 12
        Me.lblLength.Tag = "Drum(1).Length"
        Me.lblLength.Text = "Length:"
        '
        'lblOrientation
        '
        Me.lblOrientation.Location = New System.Drawing.Point(16, 16)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(128, 23)
        Me.lblOrientation.TabIndex = 11
        Me.lblOrientation.Tag = "Drum(1).Orientation"
        Me.lblOrientation.Text = "Reflux drum orientation:"
        '
        'rbRefluxLV
        '
        Me.rbRefluxLV.Location = New System.Drawing.Point(264, 64)
        Me.rbRefluxLV.Name = "rbRefluxLV"
        Me.rbRefluxLV.Size = New System.Drawing.Size(120, 24)
        Me.rbRefluxLV.TabIndex = 19
        Me.rbRefluxLV.Tag = "Drum(1).GeometrySpec"
        Me.rbRefluxLV.Text = "Length + Volume"
        '
        'rbRefluxDL
        '
        Me.rbRefluxDL.Location = New System.Drawing.Point(24, 64)
        Me.rbRefluxDL.Name = "rbRefluxDL"
        Me.rbRefluxDL.Size = New System.Drawing.Size(120, 24)
        Me.rbRefluxDL.TabIndex = 18
        Me.rbRefluxDL.Tag = "Drum(1).GeometrySpec"
        Me.rbRefluxDL.Text = "Diameter + Length"
        '
        'chkRefluxDrumRequired
        '
        Me.chkRefluxDrumRequired.Location = New System.Drawing.Point(16, 56)
        Me.chkRefluxDrumRequired.Name = "chkRefluxDrumRequired"
        Me.chkRefluxDrumRequired.Size = New System.Drawing.Size(128, 24)
        Me.chkRefluxDrumRequired.TabIndex = 4
        Me.chkRefluxDrumRequired.Tag = "RefluxDrum"
        Me.chkRefluxDrumRequired.Text = "Reflux drum present"
        '
        'cmbRefluxSpecUOM
        '
        Me.cmbRefluxSpecUOM.Location = New System.Drawing.Point(296, 32)
        Me.cmbRefluxSpecUOM.Name = "cmbRefluxSpecUOM"
        Me.cmbRefluxSpecUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbRefluxSpecUOM.TabIndex = 3
        '
        'txtLiquid2
        '
        Me.txtLiquid2.Enabled = False
        Me.txtLiquid2.Location = New System.Drawing.Point(224, 32)
        Me.txtLiquid2.Name = "txtLiquid2"
        Me.txtLiquid2.Size = New System.Drawing.Size(72, 20)
        Me.txtLiquid2.TabIndex = 2
        '
        'txtLiquid1
        '
        Me.txtLiquid1.Location = New System.Drawing.Point(152, 32)
        Me.txtLiquid1.Name = "txtLiquid1"
        Me.txtLiquid1.Size = New System.Drawing.Size(72, 20)
        Me.txtLiquid1.TabIndex = 1
        '
        'cmbRefluxSpec
        '
        Me.cmbRefluxSpec.Location = New System.Drawing.Point(16, 32)
        Me.cmbRefluxSpec.Name = "cmbRefluxSpec"
        Me.cmbRefluxSpec.Size = New System.Drawing.Size(136, 21)
        Me.cmbRefluxSpec.TabIndex = 0
        Me.cmbRefluxSpec.Tag = "Split.SpecType"
        '
        'lblLiquid2
        '
        Me.lblLiquid2.Location = New System.Drawing.Point(224, 8)
        Me.lblLiquid2.Name = "lblLiquid2"
        Me.lblLiquid2.Size = New System.Drawing.Size(72, 23)
        Me.lblLiquid2.TabIndex = 18
        Me.lblLiquid2.Text = "Liquid2"
        Me.lblLiquid2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLiquid1
        '
        Me.lblLiquid1.Location = New System.Drawing.Point(152, 8)
        Me.lblLiquid1.Name = "lblLiquid1"
        Me.lblLiquid1.Size = New System.Drawing.Size(72, 23)
        Me.lblLiquid1.TabIndex = 17
        Me.lblLiquid1.Text = "Liquid 1"
        Me.lblLiquid1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRefluxSpec
        '
        Me.lblRefluxSpec.Location = New System.Drawing.Point(16, 8)
        Me.lblRefluxSpec.Name = "lblRefluxSpec"
        Me.lblRefluxSpec.Size = New System.Drawing.Size(136, 23)
        Me.lblRefluxSpec.TabIndex = 16
        Me.lblRefluxSpec.Tag = "Split.SpecType"
        Me.lblRefluxSpec.Text = "Reflux specification"
        '
        'tpgRefluxLevel
        '
        Me.tpgRefluxLevel.AutoScroll = True
        Me.tpgRefluxLevel.Controls.Add(Me.txtSetPointUOM)
        Me.tpgRefluxLevel.Controls.Add(Me.txtSetPointL2)
        Me.tpgRefluxLevel.Controls.Add(Me.txtSetPointL1)
        Me.tpgRefluxLevel.Controls.Add(Me.lblSetPoint)
        Me.tpgRefluxLevel.Controls.Add(Me.txtMaxFlowL2)
        Me.tpgRefluxLevel.Controls.Add(Me.txtDTimeL2)
        Me.tpgRefluxLevel.Controls.Add(Me.txtITimeL2)
        Me.tpgRefluxLevel.Controls.Add(Me.txtGainL2)
        Me.tpgRefluxLevel.Controls.Add(Me.txtMaxFlowL1)
        Me.tpgRefluxLevel.Controls.Add(Me.txtDTimeL1)
        Me.tpgRefluxLevel.Controls.Add(Me.txtITimeL1)
        Me.tpgRefluxLevel.Controls.Add(Me.txtGainL1)
        Me.tpgRefluxLevel.Controls.Add(Me.cmbDTimeUOM)
        Me.tpgRefluxLevel.Controls.Add(Me.cmbITimeUOM)
        Me.tpgRefluxLevel.Controls.Add(Me.lblMaxFlow)
        Me.tpgRefluxLevel.Controls.Add(Me.lblDTime)
        Me.tpgRefluxLevel.Controls.Add(Me.lblITime)
        Me.tpgRefluxLevel.Controls.Add(Me.lblGain)
        Me.tpgRefluxLevel.Controls.Add(Me.lblLevelLiquid2)
        Me.tpgRefluxLevel.Controls.Add(Me.lblLevelLiquid1)
        Me.tpgRefluxLevel.Controls.Add(Me.txtMaxFlowUOM)
        Me.HelpProviderOverhead.SetHelpKeyword(Me.tpgRefluxLevel, "111")
        Me.HelpProviderOverhead.SetHelpNavigator(Me.tpgRefluxLevel, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgRefluxLevel.Location = New System.Drawing.Point(4, 22)
        Me.tpgRefluxLevel.Name = "tpgRefluxLevel"
        Me.HelpProviderOverhead.SetShowHelp(Me.tpgRefluxLevel, False)
        Me.tpgRefluxLevel.Size = New System.Drawing.Size(697, 505)
        Me.tpgRefluxLevel.TabIndex = 5
        Me.tpgRefluxLevel.Text = "Reflux Level"
        Me.tpgRefluxLevel.UseVisualStyleBackColor = True
        '
        'txtSetPointUOM
        '
        Me.txtSetPointUOM.Enabled = False
        Me.txtSetPointUOM.Location = New System.Drawing.Point(288, 40)
        Me.txtSetPointUOM.Name = "txtSetPointUOM"
        Me.txtSetPointUOM.Size = New System.Drawing.Size(80, 20)
        Me.txtSetPointUOM.TabIndex = 15
        '
        'txtSetPointL2
        '
        Me.txtSetPointL2.Location = New System.Drawing.Point(216, 40)
        Me.txtSetPointL2.Name = "txtSetPointL2"
        Me.txtSetPointL2.Size = New System.Drawing.Size(72, 20)
        Me.txtSetPointL2.TabIndex = 14
        '
        'txtSetPointL1
        '
        Me.txtSetPointL1.Location = New System.Drawing.Point(144, 40)
        Me.txtSetPointL1.Name = "txtSetPointL1"
        Me.txtSetPointL1.Size = New System.Drawing.Size(72, 20)
        Me.txtSetPointL1.TabIndex = 13
        '
        'lblSetPoint
        '
        Me.lblSetPoint.Location = New System.Drawing.Point(16, 40)
        Me.lblSetPoint.Name = "lblSetPoint"
        Me.lblSetPoint.Size = New System.Drawing.Size(112, 23)
        Me.lblSetPoint.TabIndex = 12
        Me.lblSetPoint.Text = "Set point:"
        '
        'txtMaxFlowL2
        '
        Me.txtMaxFlowL2.Enabled = False
        Me.txtMaxFlowL2.Location = New System.Drawing.Point(216, 136)
        Me.txtMaxFlowL2.Name = "txtMaxFlowL2"
        Me.txtMaxFlowL2.Size = New System.Drawing.Size(72, 20)
        Me.txtMaxFlowL2.TabIndex = 9
        '
        'txtDTimeL2
        '
        Me.txtDTimeL2.Enabled = False
        Me.txtDTimeL2.Location = New System.Drawing.Point(216, 112)
        Me.txtDTimeL2.Name = "txtDTimeL2"
        Me.txtDTimeL2.Size = New System.Drawing.Size(72, 20)
        Me.txtDTimeL2.TabIndex = 6
        '
        'txtITimeL2
        '
        Me.txtITimeL2.Enabled = False
        Me.txtITimeL2.Location = New System.Drawing.Point(216, 88)
        Me.txtITimeL2.Name = "txtITimeL2"
        Me.txtITimeL2.Size = New System.Drawing.Size(72, 20)
        Me.txtITimeL2.TabIndex = 3
        '
        'txtGainL2
        '
        Me.txtGainL2.Enabled = False
        Me.txtGainL2.Location = New System.Drawing.Point(216, 64)
        Me.txtGainL2.Name = "txtGainL2"
        Me.txtGainL2.Size = New System.Drawing.Size(72, 20)
        Me.txtGainL2.TabIndex = 1
        '
        'txtMaxFlowL1
        '
        Me.txtMaxFlowL1.Location = New System.Drawing.Point(144, 136)
        Me.txtMaxFlowL1.Name = "txtMaxFlowL1"
        Me.txtMaxFlowL1.Size = New System.Drawing.Size(72, 20)
        Me.txtMaxFlowL1.TabIndex = 8
        '
        'txtDTimeL1
        '
        Me.txtDTimeL1.Location = New System.Drawing.Point(144, 112)
        Me.txtDTimeL1.Name = "txtDTimeL1"
        Me.txtDTimeL1.Size = New System.Drawing.Size(72, 20)
        Me.txtDTimeL1.TabIndex = 5
        '
        'txtITimeL1
        '
        Me.txtITimeL1.Location = New System.Drawing.Point(144, 88)
        Me.txtITimeL1.Name = "txtITimeL1"
        Me.txtITimeL1.Size = New System.Drawing.Size(72, 20)
        Me.txtITimeL1.TabIndex = 2
        '
        'txtGainL1
        '
        Me.txtGainL1.Location = New System.Drawing.Point(144, 64)
        Me.txtGainL1.Name = "txtGainL1"
        Me.txtGainL1.Size = New System.Drawing.Size(72, 20)
        Me.txtGainL1.TabIndex = 0
        '
        'cmbDTimeUOM
        '
        Me.cmbDTimeUOM.Location = New System.Drawing.Point(288, 112)
        Me.cmbDTimeUOM.Name = "cmbDTimeUOM"
        Me.cmbDTimeUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbDTimeUOM.TabIndex = 7
        '
        'cmbITimeUOM
        '
        Me.cmbITimeUOM.Location = New System.Drawing.Point(288, 88)
        Me.cmbITimeUOM.Name = "cmbITimeUOM"
        Me.cmbITimeUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbITimeUOM.TabIndex = 4
        '
        'lblMaxFlow
        '
        Me.lblMaxFlow.Location = New System.Drawing.Point(16, 136)
        Me.lblMaxFlow.Name = "lblMaxFlow"
        Me.lblMaxFlow.Size = New System.Drawing.Size(112, 23)
        Me.lblMaxFlow.TabIndex = 5
        Me.lblMaxFlow.Text = "Maximum outlet flow:"
        '
        'lblDTime
        '
        Me.lblDTime.Location = New System.Drawing.Point(16, 112)
        Me.lblDTime.Name = "lblDTime"
        Me.lblDTime.Size = New System.Drawing.Size(112, 23)
        Me.lblDTime.TabIndex = 4
        Me.lblDTime.Text = "Derivative time:"
        '
        'lblITime
        '
        Me.lblITime.Location = New System.Drawing.Point(16, 88)
        Me.lblITime.Name = "lblITime"
        Me.lblITime.Size = New System.Drawing.Size(112, 23)
        Me.lblITime.TabIndex = 3
        Me.lblITime.Text = "Integral time:"
        '
        'lblGain
        '
        Me.lblGain.Location = New System.Drawing.Point(16, 64)
        Me.lblGain.Name = "lblGain"
        Me.lblGain.Size = New System.Drawing.Size(112, 23)
        Me.lblGain.TabIndex = 2
        Me.lblGain.Text = "Gain:"
        '
        'lblLevelLiquid2
        '
        Me.lblLevelLiquid2.Enabled = False
        Me.lblLevelLiquid2.Location = New System.Drawing.Point(216, 16)
        Me.lblLevelLiquid2.Name = "lblLevelLiquid2"
        Me.lblLevelLiquid2.Size = New System.Drawing.Size(72, 23)
        Me.lblLevelLiquid2.TabIndex = 11
        Me.lblLevelLiquid2.Text = "Liquid 2"
        Me.lblLevelLiquid2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLevelLiquid1
        '
        Me.lblLevelLiquid1.Location = New System.Drawing.Point(144, 16)
        Me.lblLevelLiquid1.Name = "lblLevelLiquid1"
        Me.lblLevelLiquid1.Size = New System.Drawing.Size(72, 23)
        Me.lblLevelLiquid1.TabIndex = 0
        Me.lblLevelLiquid1.Text = "Liquid 1"
        Me.lblLevelLiquid1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtMaxFlowUOM
        '
        Me.txtMaxFlowUOM.Enabled = False
        Me.txtMaxFlowUOM.Location = New System.Drawing.Point(288, 136)
        Me.txtMaxFlowUOM.Name = "txtMaxFlowUOM"
        Me.txtMaxFlowUOM.Size = New System.Drawing.Size(80, 20)
        Me.txtMaxFlowUOM.TabIndex = 10
        '
        'ctlOverhead
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabOverheadTabs)
        Me.Name = "ctlOverhead"
        Me.Size = New System.Drawing.Size(705, 531)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOverheadTabs.ResumeLayout(False)
        Me.tpgCondenser.ResumeLayout(False)
        Me.pnlCondenser.ResumeLayout(False)
        Me.grpConenserSpec.ResumeLayout(False)
        Me.grpConenserSpec.PerformLayout()
        Me.grpSubcooling.ResumeLayout(False)
        Me.grpSubcooling.PerformLayout()
        Me.tpgCondenser2.ResumeLayout(False)
        Me.grpSubcool2.ResumeLayout(False)
        Me.grpSubcool2.PerformLayout()
        Me.grpCondSpec2.ResumeLayout(False)
        Me.grpCondSpec2.PerformLayout()
        Me.tpgReflux.ResumeLayout(False)
        Me.tpgReflux.PerformLayout()
        Me.gpbGeometry.ResumeLayout(False)
        Me.gpbGeometry.PerformLayout()
        Me.tpgRefluxLevel.ResumeLayout(False)
        Me.tpgRefluxLevel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
