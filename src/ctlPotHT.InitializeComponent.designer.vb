Partial Class ctlPotHT
    Inherits BatchSep.ATNodeControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPotHT))
        Me.tabPotHT = New System.Windows.Forms.TabControl()
        Me.tpgPotHT = New System.Windows.Forms.TabPage()
        Me.grpFilmHTC = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpSiederTate = New System.Windows.Forms.GroupBox()
        Me.lblHydraulicDiameterDh = New System.Windows.Forms.Label()
        Me.cmbHydraulicDiameterDhUOM = New System.Windows.Forms.ComboBox()
        Me.txtHydraulicDiameterDh = New System.Windows.Forms.TextBox()
        Me.lblViscosityExponentC = New System.Windows.Forms.Label()
        Me.txtViscosityExponentC = New System.Windows.Forms.TextBox()
        Me.lblPrandtlExponentB = New System.Windows.Forms.Label()
        Me.txtPrandtlExponentB = New System.Windows.Forms.TextBox()
        Me.txtReynoldsExponentA = New System.Windows.Forms.TextBox()
        Me.lblReynoldsExponentA = New System.Windows.Forms.Label()
        Me.txtCoefficientf = New System.Windows.Forms.TextBox()
        Me.lblCoefficientf = New System.Windows.Forms.Label()
        Me.lblNusseltDiameterDn = New System.Windows.Forms.Label()
        Me.cmbNusseltDiameterDnUOM = New System.Windows.Forms.ComboBox()
        Me.txtNusseltDiameterDn = New System.Windows.Forms.TextBox()
        Me.cmbFixedFilmHeatTransferCoefficientUOM = New System.Windows.Forms.ComboBox()
        Me.txtFixedFilmHeatTransferCoefficient = New System.Windows.Forms.TextBox()
        Me.rbCalculateFilmHTCSiederTate = New System.Windows.Forms.RadioButton()
        Me.rbFixedFilmHeatTransferCoefficient = New System.Windows.Forms.RadioButton()
        Me.grpThermalFluidProperties = New System.Windows.Forms.GroupBox()
        Me.cmbSelectThermalFluid = New System.Windows.Forms.ComboBox()
        Me.lblThermalConductivity = New System.Windows.Forms.Label()
        Me.txtThermalConductivity = New System.Windows.Forms.TextBox()
        Me.cmbThermalConductivityUOM = New System.Windows.Forms.ComboBox()
        Me.lblThermalViscosity = New System.Windows.Forms.Label()
        Me.txtThermalViscosity = New System.Windows.Forms.TextBox()
        Me.cmbThermalViscosityUOM = New System.Windows.Forms.ComboBox()
        Me.lblDensity = New System.Windows.Forms.Label()
        Me.txtDensity = New System.Windows.Forms.TextBox()
        Me.cmbDensityUOM = New System.Windows.Forms.ComboBox()
        Me.rdSpecifyFluidProperties = New System.Windows.Forms.RadioButton()
        Me.rdSelectThermalFluid = New System.Windows.Forms.RadioButton()
        Me.lblMedSpHtCap = New System.Windows.Forms.Label()
        Me.txtMedSpHtCap = New System.Windows.Forms.TextBox()
        Me.cmbMedSpHtCapUOM = New System.Windows.Forms.ComboBox()
        Me.grpHeatTransferCoefficient = New System.Windows.Forms.GroupBox()
        Me.rdCompute = New System.Windows.Forms.RadioButton()
        Me.rdUseOpt = New System.Windows.Forms.RadioButton()
        Me.txtHeatingCoefficient = New System.Windows.Forms.TextBox()
        Me.cmbHeatingCoefficientUOM = New System.Windows.Forms.ComboBox()
        Me.txtMoleBoilup = New System.Windows.Forms.TextBox()
        Me.lblMoleBoilup = New System.Windows.Forms.Label()
        Me.cmbMoleBoilupUOM = New System.Windows.Forms.ComboBox()
        Me.txtMassBoilup = New System.Windows.Forms.TextBox()
        Me.lblMassBoilup = New System.Windows.Forms.Label()
        Me.cmbMassBoilupUOM = New System.Windows.Forms.ComboBox()
        Me.txtExtHXFracVap = New System.Windows.Forms.TextBox()
        Me.lblExtHXFracVap = New System.Windows.Forms.Label()
        Me.cmbMedMassFlowUOM = New System.Windows.Forms.ComboBox()
        Me.txtMedMassFlow = New System.Windows.Forms.TextBox()
        Me.lblMedMassFlow = New System.Windows.Forms.Label()
        Me.cmbInletMedTUOM = New System.Windows.Forms.ComboBox()
        Me.txtInletMedT = New System.Windows.Forms.TextBox()
        Me.lblInletMedT = New System.Windows.Forms.Label()
        Me.lblSteamSpec = New System.Windows.Forms.Label()
        Me.cmbMaxDutyUOM = New System.Windows.Forms.ComboBox()
        Me.txtMaxDuty = New System.Windows.Forms.TextBox()
        Me.lblMaxDuty = New System.Windows.Forms.Label()
        Me.cmbSteamMassFlowUOM = New System.Windows.Forms.ComboBox()
        Me.txtSteamMassFlow = New System.Windows.Forms.TextBox()
        Me.lblSteamMassFlow = New System.Windows.Forms.Label()
        Me.cmbSteamLimit = New System.Windows.Forms.ComboBox()
        Me.lblSteamLimit = New System.Windows.Forms.Label()
        Me.cmbSteamSpec = New System.Windows.Forms.ComboBox()
        Me.cmbSteamTUOM = New System.Windows.Forms.ComboBox()
        Me.txtSteamT = New System.Windows.Forms.TextBox()
        Me.lblSteamT = New System.Windows.Forms.Label()
        Me.cmbSteamPUOM = New System.Windows.Forms.ComboBox()
        Me.txtSteamP = New System.Windows.Forms.TextBox()
        Me.lblSteamP = New System.Windows.Forms.Label()
        Me.cmbHeatingTemperatureUOM = New System.Windows.Forms.ComboBox()
        Me.txtHeatingTemperature = New System.Windows.Forms.TextBox()
        Me.lblHeatingTemperature = New System.Windows.Forms.Label()
        Me.cmbDutyUOM = New System.Windows.Forms.ComboBox()
        Me.txtDuty = New System.Windows.Forms.TextBox()
        Me.lblDuty = New System.Windows.Forms.Label()
        Me.cmbHeatingOption = New System.Windows.Forms.ComboBox()
        Me.lblHeatingOption = New System.Windows.Forms.Label()
        Me.txtHeatTransferCoefficient = New System.Windows.Forms.TextBox()
        Me.cmbHeatTransferCoefficientUOM = New System.Windows.Forms.ComboBox()
        Me.lblHeatTransferCoefficient = New System.Windows.Forms.Label()
        Me.HelpProviderPotHT = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPotHT.SuspendLayout()
        Me.tpgPotHT.SuspendLayout()
        Me.grpFilmHTC.SuspendLayout()
        Me.grpSiederTate.SuspendLayout()
        Me.grpThermalFluidProperties.SuspendLayout()
        Me.grpHeatTransferCoefficient.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabPotHT
        '
        Me.tabPotHT.Controls.Add(Me.tpgPotHT)
        Me.tabPotHT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderPotHT.SetHelpNavigator(Me.tabPotHT, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabPotHT.ImageList = Me.imlImages
        Me.tabPotHT.Location = New System.Drawing.Point(0, 0)
        Me.tabPotHT.Name = "tabPotHT"
        Me.tabPotHT.SelectedIndex = 0
        Me.HelpProviderPotHT.SetShowHelp(Me.tabPotHT, False)
        Me.tabPotHT.Size = New System.Drawing.Size(537, 650)
        Me.tabPotHT.TabIndex = 0
        '
        'tpgPotHT
        '
        Me.tpgPotHT.AutoScroll = True
        Me.tpgPotHT.Controls.Add(Me.grpFilmHTC)
        Me.tpgPotHT.Controls.Add(Me.grpThermalFluidProperties)
        Me.tpgPotHT.Controls.Add(Me.grpHeatTransferCoefficient)
        Me.tpgPotHT.Controls.Add(Me.txtMoleBoilup)
        Me.tpgPotHT.Controls.Add(Me.lblMoleBoilup)
        Me.tpgPotHT.Controls.Add(Me.cmbMoleBoilupUOM)
        Me.tpgPotHT.Controls.Add(Me.txtMassBoilup)
        Me.tpgPotHT.Controls.Add(Me.lblMassBoilup)
        Me.tpgPotHT.Controls.Add(Me.cmbMassBoilupUOM)
        Me.tpgPotHT.Controls.Add(Me.txtExtHXFracVap)
        Me.tpgPotHT.Controls.Add(Me.lblExtHXFracVap)
        Me.tpgPotHT.Controls.Add(Me.cmbMedMassFlowUOM)
        Me.tpgPotHT.Controls.Add(Me.txtMedMassFlow)
        Me.tpgPotHT.Controls.Add(Me.lblMedMassFlow)
        Me.tpgPotHT.Controls.Add(Me.cmbInletMedTUOM)
        Me.tpgPotHT.Controls.Add(Me.txtInletMedT)
        Me.tpgPotHT.Controls.Add(Me.lblInletMedT)
        Me.tpgPotHT.Controls.Add(Me.lblSteamSpec)
        Me.tpgPotHT.Controls.Add(Me.cmbMaxDutyUOM)
        Me.tpgPotHT.Controls.Add(Me.txtMaxDuty)
        Me.tpgPotHT.Controls.Add(Me.lblMaxDuty)
        Me.tpgPotHT.Controls.Add(Me.cmbSteamMassFlowUOM)
        Me.tpgPotHT.Controls.Add(Me.txtSteamMassFlow)
        Me.tpgPotHT.Controls.Add(Me.lblSteamMassFlow)
        Me.tpgPotHT.Controls.Add(Me.cmbSteamLimit)
        Me.tpgPotHT.Controls.Add(Me.lblSteamLimit)
        Me.tpgPotHT.Controls.Add(Me.cmbSteamSpec)
        Me.tpgPotHT.Controls.Add(Me.cmbSteamTUOM)
        Me.tpgPotHT.Controls.Add(Me.txtSteamT)
        Me.tpgPotHT.Controls.Add(Me.lblSteamT)
        Me.tpgPotHT.Controls.Add(Me.cmbSteamPUOM)
        Me.tpgPotHT.Controls.Add(Me.txtSteamP)
        Me.tpgPotHT.Controls.Add(Me.lblSteamP)
        Me.tpgPotHT.Controls.Add(Me.cmbHeatingTemperatureUOM)
        Me.tpgPotHT.Controls.Add(Me.txtHeatingTemperature)
        Me.tpgPotHT.Controls.Add(Me.lblHeatingTemperature)
        Me.tpgPotHT.Controls.Add(Me.cmbDutyUOM)
        Me.tpgPotHT.Controls.Add(Me.txtDuty)
        Me.tpgPotHT.Controls.Add(Me.lblDuty)
        Me.tpgPotHT.Controls.Add(Me.cmbHeatingOption)
        Me.tpgPotHT.Controls.Add(Me.lblHeatingOption)
        Me.tpgPotHT.Controls.Add(Me.txtHeatTransferCoefficient)
        Me.tpgPotHT.Controls.Add(Me.cmbHeatTransferCoefficientUOM)
        Me.tpgPotHT.Controls.Add(Me.lblHeatTransferCoefficient)
        Me.HelpProviderPotHT.SetHelpKeyword(Me.tpgPotHT, "")
        Me.HelpProviderPotHT.SetHelpNavigator(Me.tpgPotHT, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgPotHT.Location = New System.Drawing.Point(4, 23)
        Me.tpgPotHT.Name = "tpgPotHT"
        Me.HelpProviderPotHT.SetShowHelp(Me.tpgPotHT, False)
        Me.tpgPotHT.Size = New System.Drawing.Size(529, 623)
        Me.tpgPotHT.TabIndex = 0
        Me.tpgPotHT.Text = "Pot Heat Transfer"
        '
        'grpFilmHTC
        '
        Me.grpFilmHTC.Controls.Add(Me.Label1)
        Me.grpFilmHTC.Controls.Add(Me.grpSiederTate)
        Me.grpFilmHTC.Controls.Add(Me.cmbFixedFilmHeatTransferCoefficientUOM)
        Me.grpFilmHTC.Controls.Add(Me.txtFixedFilmHeatTransferCoefficient)
        Me.grpFilmHTC.Controls.Add(Me.rbCalculateFilmHTCSiederTate)
        Me.grpFilmHTC.Controls.Add(Me.rbFixedFilmHeatTransferCoefficient)
        Me.grpFilmHTC.Location = New System.Drawing.Point(8, 324)
        Me.grpFilmHTC.Name = "grpFilmHTC"
        Me.grpFilmHTC.Size = New System.Drawing.Size(491, 250)
        Me.grpFilmHTC.TabIndex = 138
        Me.grpFilmHTC.TabStop = False
        Me.grpFilmHTC.Text = "Film heat transfer coefficient"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(402, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 118
        Me.Label1.Text = "a   b          c"
        '
        'grpSiederTate
        '
        Me.grpSiederTate.Controls.Add(Me.lblHydraulicDiameterDh)
        Me.grpSiederTate.Controls.Add(Me.cmbHydraulicDiameterDhUOM)
        Me.grpSiederTate.Controls.Add(Me.txtHydraulicDiameterDh)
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
        Me.grpSiederTate.Location = New System.Drawing.Point(7, 75)
        Me.grpSiederTate.Name = "grpSiederTate"
        Me.grpSiederTate.Size = New System.Drawing.Size(297, 162)
        Me.grpSiederTate.TabIndex = 117
        Me.grpSiederTate.TabStop = False
        Me.grpSiederTate.Text = "Sieder-Tate correlation parameters"
        '
        'lblHydraulicDiameterDh
        '
        Me.lblHydraulicDiameterDh.Location = New System.Drawing.Point(6, 39)
        Me.lblHydraulicDiameterDh.Name = "lblHydraulicDiameterDh"
        Me.lblHydraulicDiameterDh.Size = New System.Drawing.Size(122, 20)
        Me.lblHydraulicDiameterDh.TabIndex = 117
        Me.lblHydraulicDiameterDh.Tag = ""
        Me.lblHydraulicDiameterDh.Text = "Hydraulic diameter Dh:"
        '
        'cmbHydraulicDiameterDhUOM
        '
        Me.cmbHydraulicDiameterDhUOM.Location = New System.Drawing.Point(206, 37)
        Me.cmbHydraulicDiameterDhUOM.Name = "cmbHydraulicDiameterDhUOM"
        Me.cmbHydraulicDiameterDhUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbHydraulicDiameterDhUOM.TabIndex = 116
        Me.cmbHydraulicDiameterDhUOM.Tag = ""
        '
        'txtHydraulicDiameterDh
        '
        Me.txtHydraulicDiameterDh.Location = New System.Drawing.Point(134, 37)
        Me.txtHydraulicDiameterDh.Name = "txtHydraulicDiameterDh"
        Me.txtHydraulicDiameterDh.Size = New System.Drawing.Size(72, 20)
        Me.txtHydraulicDiameterDh.TabIndex = 115
        Me.txtHydraulicDiameterDh.Tag = ""
        '
        'lblViscosityExponentC
        '
        Me.lblViscosityExponentC.Location = New System.Drawing.Point(6, 133)
        Me.lblViscosityExponentC.Name = "lblViscosityExponentC"
        Me.lblViscosityExponentC.Size = New System.Drawing.Size(112, 20)
        Me.lblViscosityExponentC.TabIndex = 114
        Me.lblViscosityExponentC.Tag = ""
        Me.lblViscosityExponentC.Text = "Viscosity exponent c:"
        '
        'txtViscosityExponentC
        '
        Me.txtViscosityExponentC.Location = New System.Drawing.Point(134, 131)
        Me.txtViscosityExponentC.Name = "txtViscosityExponentC"
        Me.txtViscosityExponentC.Size = New System.Drawing.Size(72, 20)
        Me.txtViscosityExponentC.TabIndex = 113
        Me.txtViscosityExponentC.Tag = ""
        '
        'lblPrandtlExponentB
        '
        Me.lblPrandtlExponentB.Location = New System.Drawing.Point(6, 110)
        Me.lblPrandtlExponentB.Name = "lblPrandtlExponentB"
        Me.lblPrandtlExponentB.Size = New System.Drawing.Size(112, 20)
        Me.lblPrandtlExponentB.TabIndex = 112
        Me.lblPrandtlExponentB.Tag = ""
        Me.lblPrandtlExponentB.Text = "Prandtl exponent b:"
        '
        'txtPrandtlExponentB
        '
        Me.txtPrandtlExponentB.Location = New System.Drawing.Point(134, 108)
        Me.txtPrandtlExponentB.Name = "txtPrandtlExponentB"
        Me.txtPrandtlExponentB.Size = New System.Drawing.Size(72, 20)
        Me.txtPrandtlExponentB.TabIndex = 111
        Me.txtPrandtlExponentB.Tag = ""
        '
        'txtReynoldsExponentA
        '
        Me.txtReynoldsExponentA.Location = New System.Drawing.Point(134, 84)
        Me.txtReynoldsExponentA.Name = "txtReynoldsExponentA"
        Me.txtReynoldsExponentA.Size = New System.Drawing.Size(72, 20)
        Me.txtReynoldsExponentA.TabIndex = 110
        Me.txtReynoldsExponentA.Tag = ""
        '
        'lblReynoldsExponentA
        '
        Me.lblReynoldsExponentA.Location = New System.Drawing.Point(6, 86)
        Me.lblReynoldsExponentA.Name = "lblReynoldsExponentA"
        Me.lblReynoldsExponentA.Size = New System.Drawing.Size(112, 20)
        Me.lblReynoldsExponentA.TabIndex = 109
        Me.lblReynoldsExponentA.Tag = ""
        Me.lblReynoldsExponentA.Text = "Reynolds exponent a:"
        '
        'txtCoefficientf
        '
        Me.txtCoefficientf.Location = New System.Drawing.Point(134, 60)
        Me.txtCoefficientf.Name = "txtCoefficientf"
        Me.txtCoefficientf.Size = New System.Drawing.Size(72, 20)
        Me.txtCoefficientf.TabIndex = 108
        Me.txtCoefficientf.Tag = ""
        '
        'lblCoefficientf
        '
        Me.lblCoefficientf.Location = New System.Drawing.Point(6, 62)
        Me.lblCoefficientf.Name = "lblCoefficientf"
        Me.lblCoefficientf.Size = New System.Drawing.Size(112, 20)
        Me.lblCoefficientf.TabIndex = 107
        Me.lblCoefficientf.Tag = ""
        Me.lblCoefficientf.Text = "Coefficient f:"
        '
        'lblNusseltDiameterDn
        '
        Me.lblNusseltDiameterDn.Location = New System.Drawing.Point(6, 16)
        Me.lblNusseltDiameterDn.Name = "lblNusseltDiameterDn"
        Me.lblNusseltDiameterDn.Size = New System.Drawing.Size(112, 20)
        Me.lblNusseltDiameterDn.TabIndex = 106
        Me.lblNusseltDiameterDn.Tag = ""
        Me.lblNusseltDiameterDn.Text = "Nusselt diameter Dn:"
        '
        'cmbNusseltDiameterDnUOM
        '
        Me.cmbNusseltDiameterDnUOM.Location = New System.Drawing.Point(206, 14)
        Me.cmbNusseltDiameterDnUOM.Name = "cmbNusseltDiameterDnUOM"
        Me.cmbNusseltDiameterDnUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbNusseltDiameterDnUOM.TabIndex = 105
        Me.cmbNusseltDiameterDnUOM.Tag = ""
        '
        'txtNusseltDiameterDn
        '
        Me.txtNusseltDiameterDn.Location = New System.Drawing.Point(134, 14)
        Me.txtNusseltDiameterDn.Name = "txtNusseltDiameterDn"
        Me.txtNusseltDiameterDn.Size = New System.Drawing.Size(72, 20)
        Me.txtNusseltDiameterDn.TabIndex = 104
        Me.txtNusseltDiameterDn.Tag = ""
        '
        'cmbFixedFilmHeatTransferCoefficientUOM
        '
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Location = New System.Drawing.Point(276, 29)
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Name = "cmbFixedFilmHeatTransferCoefficientUOM"
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbFixedFilmHeatTransferCoefficientUOM.TabIndex = 116
        Me.cmbFixedFilmHeatTransferCoefficientUOM.Tag = ""
        '
        'txtFixedFilmHeatTransferCoefficient
        '
        Me.txtFixedFilmHeatTransferCoefficient.Location = New System.Drawing.Point(204, 29)
        Me.txtFixedFilmHeatTransferCoefficient.Name = "txtFixedFilmHeatTransferCoefficient"
        Me.txtFixedFilmHeatTransferCoefficient.Size = New System.Drawing.Size(72, 20)
        Me.txtFixedFilmHeatTransferCoefficient.TabIndex = 115
        Me.txtFixedFilmHeatTransferCoefficient.Tag = ""
        '
        'rbCalculateFilmHTCSiederTate
        '
        Me.rbCalculateFilmHTCSiederTate.AutoSize = True
        Me.rbCalculateFilmHTCSiederTate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.rbCalculateFilmHTCSiederTate.Location = New System.Drawing.Point(10, 51)
        Me.rbCalculateFilmHTCSiederTate.Name = "rbCalculateFilmHTCSiederTate"
        Me.rbCalculateFilmHTCSiederTate.Size = New System.Drawing.Size(447, 17)
        Me.rbCalculateFilmHTCSiederTate.TabIndex = 114
        Me.rbCalculateFilmHTCSiederTate.Tag = ""
        Me.rbCalculateFilmHTCSiederTate.Text = "Calculate film heat transfer coeff. using Sieder-Tate correlation : hi = k/Dn f  R" &
    "e Pr  (?/?w)"
        Me.rbCalculateFilmHTCSiederTate.UseVisualStyleBackColor = True
        '
        'rbFixedFilmHeatTransferCoefficient
        '
        Me.rbFixedFilmHeatTransferCoefficient.AutoSize = True
        Me.rbFixedFilmHeatTransferCoefficient.Checked = True
        Me.rbFixedFilmHeatTransferCoefficient.Location = New System.Drawing.Point(10, 31)
        Me.rbFixedFilmHeatTransferCoefficient.Name = "rbFixedFilmHeatTransferCoefficient"
        Me.rbFixedFilmHeatTransferCoefficient.Size = New System.Drawing.Size(188, 17)
        Me.rbFixedFilmHeatTransferCoefficient.TabIndex = 113
        Me.rbFixedFilmHeatTransferCoefficient.TabStop = True
        Me.rbFixedFilmHeatTransferCoefficient.Tag = ""
        Me.rbFixedFilmHeatTransferCoefficient.Text = "Fixed film heat transfer coefficient :"
        Me.rbFixedFilmHeatTransferCoefficient.UseVisualStyleBackColor = True
        '
        'grpThermalFluidProperties
        '
        Me.grpThermalFluidProperties.Controls.Add(Me.cmbSelectThermalFluid)
        Me.grpThermalFluidProperties.Controls.Add(Me.lblThermalConductivity)
        Me.grpThermalFluidProperties.Controls.Add(Me.txtThermalConductivity)
        Me.grpThermalFluidProperties.Controls.Add(Me.cmbThermalConductivityUOM)
        Me.grpThermalFluidProperties.Controls.Add(Me.lblThermalViscosity)
        Me.grpThermalFluidProperties.Controls.Add(Me.txtThermalViscosity)
        Me.grpThermalFluidProperties.Controls.Add(Me.cmbThermalViscosityUOM)
        Me.grpThermalFluidProperties.Controls.Add(Me.lblDensity)
        Me.grpThermalFluidProperties.Controls.Add(Me.txtDensity)
        Me.grpThermalFluidProperties.Controls.Add(Me.cmbDensityUOM)
        Me.grpThermalFluidProperties.Controls.Add(Me.rdSpecifyFluidProperties)
        Me.grpThermalFluidProperties.Controls.Add(Me.rdSelectThermalFluid)
        Me.grpThermalFluidProperties.Controls.Add(Me.lblMedSpHtCap)
        Me.grpThermalFluidProperties.Controls.Add(Me.txtMedSpHtCap)
        Me.grpThermalFluidProperties.Controls.Add(Me.cmbMedSpHtCapUOM)
        Me.grpThermalFluidProperties.Location = New System.Drawing.Point(8, 158)
        Me.grpThermalFluidProperties.Name = "grpThermalFluidProperties"
        Me.grpThermalFluidProperties.Size = New System.Drawing.Size(491, 160)
        Me.grpThermalFluidProperties.TabIndex = 136
        Me.grpThermalFluidProperties.TabStop = False
        Me.grpThermalFluidProperties.Text = "Thermal fluid properties"
        '
        'cmbSelectThermalFluid
        '
        Me.cmbSelectThermalFluid.Location = New System.Drawing.Point(204, 19)
        Me.cmbSelectThermalFluid.Name = "cmbSelectThermalFluid"
        Me.cmbSelectThermalFluid.Size = New System.Drawing.Size(176, 21)
        Me.cmbSelectThermalFluid.TabIndex = 136
        Me.cmbSelectThermalFluid.Tag = ""
        '
        'lblThermalConductivity
        '
        Me.lblThermalConductivity.Location = New System.Drawing.Point(21, 133)
        Me.lblThermalConductivity.Name = "lblThermalConductivity"
        Me.lblThermalConductivity.Size = New System.Drawing.Size(160, 23)
        Me.lblThermalConductivity.TabIndex = 133
        Me.lblThermalConductivity.Text = "Thermal conductivity:"
        '
        'txtThermalConductivity
        '
        Me.txtThermalConductivity.Location = New System.Drawing.Point(204, 133)
        Me.txtThermalConductivity.Name = "txtThermalConductivity"
        Me.txtThermalConductivity.Size = New System.Drawing.Size(72, 20)
        Me.txtThermalConductivity.TabIndex = 134
        Me.txtThermalConductivity.Tag = ""
        '
        'cmbThermalConductivityUOM
        '
        Me.cmbThermalConductivityUOM.Location = New System.Drawing.Point(276, 133)
        Me.cmbThermalConductivityUOM.Name = "cmbThermalConductivityUOM"
        Me.cmbThermalConductivityUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbThermalConductivityUOM.TabIndex = 135
        Me.cmbThermalConductivityUOM.Tag = ""
        '
        'lblThermalViscosity
        '
        Me.lblThermalViscosity.Location = New System.Drawing.Point(21, 110)
        Me.lblThermalViscosity.Name = "lblThermalViscosity"
        Me.lblThermalViscosity.Size = New System.Drawing.Size(160, 23)
        Me.lblThermalViscosity.TabIndex = 130
        Me.lblThermalViscosity.Text = "Viscosity:"
        '
        'txtThermalViscosity
        '
        Me.txtThermalViscosity.Location = New System.Drawing.Point(204, 110)
        Me.txtThermalViscosity.Name = "txtThermalViscosity"
        Me.txtThermalViscosity.Size = New System.Drawing.Size(72, 20)
        Me.txtThermalViscosity.TabIndex = 131
        Me.txtThermalViscosity.Tag = ""
        '
        'cmbThermalViscosityUOM
        '
        Me.cmbThermalViscosityUOM.Location = New System.Drawing.Point(276, 110)
        Me.cmbThermalViscosityUOM.Name = "cmbThermalViscosityUOM"
        Me.cmbThermalViscosityUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbThermalViscosityUOM.TabIndex = 132
        Me.cmbThermalViscosityUOM.Tag = ""
        '
        'lblDensity
        '
        Me.lblDensity.Location = New System.Drawing.Point(21, 87)
        Me.lblDensity.Name = "lblDensity"
        Me.lblDensity.Size = New System.Drawing.Size(160, 23)
        Me.lblDensity.TabIndex = 127
        Me.lblDensity.Text = "Density:"
        '
        'txtDensity
        '
        Me.txtDensity.Location = New System.Drawing.Point(204, 87)
        Me.txtDensity.Name = "txtDensity"
        Me.txtDensity.Size = New System.Drawing.Size(72, 20)
        Me.txtDensity.TabIndex = 128
        Me.txtDensity.Tag = ""
        '
        'cmbDensityUOM
        '
        Me.cmbDensityUOM.Location = New System.Drawing.Point(276, 87)
        Me.cmbDensityUOM.Name = "cmbDensityUOM"
        Me.cmbDensityUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbDensityUOM.TabIndex = 129
        Me.cmbDensityUOM.Tag = ""
        '
        'rdSpecifyFluidProperties
        '
        Me.rdSpecifyFluidProperties.AutoSize = True
        Me.rdSpecifyFluidProperties.Location = New System.Drawing.Point(6, 42)
        Me.rdSpecifyFluidProperties.Name = "rdSpecifyFluidProperties"
        Me.rdSpecifyFluidProperties.Size = New System.Drawing.Size(131, 17)
        Me.rdSpecifyFluidProperties.TabIndex = 1
        Me.rdSpecifyFluidProperties.TabStop = True
        Me.rdSpecifyFluidProperties.Tag = "Specify properties"
        Me.rdSpecifyFluidProperties.Text = "Specify fluid properties"
        Me.rdSpecifyFluidProperties.UseVisualStyleBackColor = True
        '
        'rdSelectThermalFluid
        '
        Me.rdSelectThermalFluid.AutoSize = True
        Me.rdSelectThermalFluid.Location = New System.Drawing.Point(6, 19)
        Me.rdSelectThermalFluid.Name = "rdSelectThermalFluid"
        Me.rdSelectThermalFluid.Size = New System.Drawing.Size(167, 17)
        Me.rdSelectThermalFluid.TabIndex = 0
        Me.rdSelectThermalFluid.TabStop = True
        Me.rdSelectThermalFluid.Tag = "Use thermal fluid library"
        Me.rdSelectThermalFluid.Text = "Select thermal fluid from library"
        Me.rdSelectThermalFluid.UseVisualStyleBackColor = True
        '
        'lblMedSpHtCap
        '
        Me.lblMedSpHtCap.Location = New System.Drawing.Point(21, 65)
        Me.lblMedSpHtCap.Name = "lblMedSpHtCap"
        Me.lblMedSpHtCap.Size = New System.Drawing.Size(160, 23)
        Me.lblMedSpHtCap.TabIndex = 124
        Me.lblMedSpHtCap.Text = "Specific heat capacity:"
        '
        'txtMedSpHtCap
        '
        Me.txtMedSpHtCap.Location = New System.Drawing.Point(204, 64)
        Me.txtMedSpHtCap.Name = "txtMedSpHtCap"
        Me.txtMedSpHtCap.Size = New System.Drawing.Size(72, 20)
        Me.txtMedSpHtCap.TabIndex = 125
        Me.txtMedSpHtCap.Tag = ""
        '
        'cmbMedSpHtCapUOM
        '
        Me.cmbMedSpHtCapUOM.Location = New System.Drawing.Point(276, 64)
        Me.cmbMedSpHtCapUOM.Name = "cmbMedSpHtCapUOM"
        Me.cmbMedSpHtCapUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbMedSpHtCapUOM.TabIndex = 126
        Me.cmbMedSpHtCapUOM.Tag = ""
        '
        'grpHeatTransferCoefficient
        '
        Me.grpHeatTransferCoefficient.Controls.Add(Me.rdCompute)
        Me.grpHeatTransferCoefficient.Controls.Add(Me.rdUseOpt)
        Me.grpHeatTransferCoefficient.Controls.Add(Me.txtHeatingCoefficient)
        Me.grpHeatTransferCoefficient.Controls.Add(Me.cmbHeatingCoefficientUOM)
        Me.grpHeatTransferCoefficient.Location = New System.Drawing.Point(8, 81)
        Me.grpHeatTransferCoefficient.Name = "grpHeatTransferCoefficient"
        Me.grpHeatTransferCoefficient.Size = New System.Drawing.Size(491, 70)
        Me.grpHeatTransferCoefficient.TabIndex = 135
        Me.grpHeatTransferCoefficient.TabStop = False
        Me.grpHeatTransferCoefficient.Text = "Heat transfer coefficient"
        '
        'rdCompute
        '
        Me.rdCompute.AutoSize = True
        Me.rdCompute.Location = New System.Drawing.Point(6, 42)
        Me.rdCompute.Name = "rdCompute"
        Me.rdCompute.Size = New System.Drawing.Size(374, 17)
        Me.rdCompute.TabIndex = 1
        Me.rdCompute.TabStop = True
        Me.rdCompute.Tag = "Film"
        Me.rdCompute.Text = "Compute using process side and service side film heat transfer coefficients"
        Me.rdCompute.UseVisualStyleBackColor = True
        '
        'rdUseOpt
        '
        Me.rdUseOpt.AutoSize = True
        Me.rdUseOpt.Location = New System.Drawing.Point(6, 19)
        Me.rdUseOpt.Name = "rdUseOpt"
        Me.rdUseOpt.Size = New System.Drawing.Size(192, 17)
        Me.rdUseOpt.TabIndex = 0
        Me.rdUseOpt.TabStop = True
        Me.rdUseOpt.Tag = "Overall"
        Me.rdUseOpt.Text = "Use overall heat transfer coefficient"
        Me.rdUseOpt.UseVisualStyleBackColor = True
        '
        'txtHeatingCoefficient
        '
        Me.txtHeatingCoefficient.Location = New System.Drawing.Point(204, 18)
        Me.txtHeatingCoefficient.Name = "txtHeatingCoefficient"
        Me.txtHeatingCoefficient.Size = New System.Drawing.Size(72, 20)
        Me.txtHeatingCoefficient.TabIndex = 77
        Me.txtHeatingCoefficient.Tag = ""
        '
        'cmbHeatingCoefficientUOM
        '
        Me.cmbHeatingCoefficientUOM.Location = New System.Drawing.Point(276, 18)
        Me.cmbHeatingCoefficientUOM.Name = "cmbHeatingCoefficientUOM"
        Me.cmbHeatingCoefficientUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbHeatingCoefficientUOM.TabIndex = 78
        Me.cmbHeatingCoefficientUOM.Tag = ""
        '
        'txtMoleBoilup
        '
        Me.txtMoleBoilup.Location = New System.Drawing.Point(180, 29)
        Me.txtMoleBoilup.Name = "txtMoleBoilup"
        Me.txtMoleBoilup.Size = New System.Drawing.Size(72, 20)
        Me.txtMoleBoilup.TabIndex = 134
        Me.txtMoleBoilup.Tag = ""
        '
        'lblMoleBoilup
        '
        Me.lblMoleBoilup.Location = New System.Drawing.Point(5, 30)
        Me.lblMoleBoilup.Name = "lblMoleBoilup"
        Me.lblMoleBoilup.Size = New System.Drawing.Size(160, 23)
        Me.lblMoleBoilup.TabIndex = 133
        Me.lblMoleBoilup.Text = "Molar boilup rate:"
        '
        'cmbMoleBoilupUOM
        '
        Me.cmbMoleBoilupUOM.Location = New System.Drawing.Point(252, 29)
        Me.cmbMoleBoilupUOM.Name = "cmbMoleBoilupUOM"
        Me.cmbMoleBoilupUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbMoleBoilupUOM.TabIndex = 132
        Me.cmbMoleBoilupUOM.Tag = ""
        '
        'txtMassBoilup
        '
        Me.txtMassBoilup.Location = New System.Drawing.Point(180, 30)
        Me.txtMassBoilup.Name = "txtMassBoilup"
        Me.txtMassBoilup.Size = New System.Drawing.Size(72, 20)
        Me.txtMassBoilup.TabIndex = 131
        Me.txtMassBoilup.Tag = ""
        '
        'lblMassBoilup
        '
        Me.lblMassBoilup.Location = New System.Drawing.Point(5, 30)
        Me.lblMassBoilup.Name = "lblMassBoilup"
        Me.lblMassBoilup.Size = New System.Drawing.Size(160, 23)
        Me.lblMassBoilup.TabIndex = 130
        Me.lblMassBoilup.Text = "Mass boilup rate:"
        '
        'cmbMassBoilupUOM
        '
        Me.cmbMassBoilupUOM.Location = New System.Drawing.Point(252, 30)
        Me.cmbMassBoilupUOM.Name = "cmbMassBoilupUOM"
        Me.cmbMassBoilupUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbMassBoilupUOM.TabIndex = 129
        Me.cmbMassBoilupUOM.Tag = ""
        '
        'txtExtHXFracVap
        '
        Me.txtExtHXFracVap.Location = New System.Drawing.Point(180, 30)
        Me.txtExtHXFracVap.Name = "txtExtHXFracVap"
        Me.txtExtHXFracVap.Size = New System.Drawing.Size(72, 20)
        Me.txtExtHXFracVap.TabIndex = 128
        Me.txtExtHXFracVap.Tag = ""
        '
        'lblExtHXFracVap
        '
        Me.lblExtHXFracVap.Location = New System.Drawing.Point(5, 30)
        Me.lblExtHXFracVap.Name = "lblExtHXFracVap"
        Me.lblExtHXFracVap.Size = New System.Drawing.Size(160, 23)
        Me.lblExtHXFracVap.TabIndex = 127
        Me.lblExtHXFracVap.Text = "Fraction vaporized:"
        '
        'cmbMedMassFlowUOM
        '
        Me.cmbMedMassFlowUOM.Location = New System.Drawing.Point(252, 54)
        Me.cmbMedMassFlowUOM.Name = "cmbMedMassFlowUOM"
        Me.cmbMedMassFlowUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbMedMassFlowUOM.TabIndex = 123
        Me.cmbMedMassFlowUOM.Tag = ""
        '
        'txtMedMassFlow
        '
        Me.txtMedMassFlow.Location = New System.Drawing.Point(180, 54)
        Me.txtMedMassFlow.Name = "txtMedMassFlow"
        Me.txtMedMassFlow.Size = New System.Drawing.Size(72, 20)
        Me.txtMedMassFlow.TabIndex = 122
        Me.txtMedMassFlow.Tag = ""
        '
        'lblMedMassFlow
        '
        Me.lblMedMassFlow.Location = New System.Drawing.Point(5, 52)
        Me.lblMedMassFlow.Name = "lblMedMassFlow"
        Me.lblMedMassFlow.Size = New System.Drawing.Size(160, 23)
        Me.lblMedMassFlow.TabIndex = 121
        Me.lblMedMassFlow.Text = "Medium mass flow rate:"
        '
        'cmbInletMedTUOM
        '
        Me.cmbInletMedTUOM.Location = New System.Drawing.Point(252, 30)
        Me.cmbInletMedTUOM.Name = "cmbInletMedTUOM"
        Me.cmbInletMedTUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbInletMedTUOM.TabIndex = 117
        Me.cmbInletMedTUOM.Tag = ""
        '
        'txtInletMedT
        '
        Me.txtInletMedT.Location = New System.Drawing.Point(180, 30)
        Me.txtInletMedT.Name = "txtInletMedT"
        Me.txtInletMedT.Size = New System.Drawing.Size(72, 20)
        Me.txtInletMedT.TabIndex = 116
        Me.txtInletMedT.Tag = ""
        '
        'lblInletMedT
        '
        Me.lblInletMedT.Location = New System.Drawing.Point(5, 30)
        Me.lblInletMedT.Name = "lblInletMedT"
        Me.lblInletMedT.Size = New System.Drawing.Size(160, 23)
        Me.lblInletMedT.TabIndex = 115
        Me.lblInletMedT.Text = "Inlet medium temperature:"
        '
        'lblSteamSpec
        '
        Me.lblSteamSpec.Location = New System.Drawing.Point(5, 30)
        Me.lblSteamSpec.Name = "lblSteamSpec"
        Me.lblSteamSpec.Size = New System.Drawing.Size(160, 23)
        Me.lblSteamSpec.TabIndex = 102
        Me.lblSteamSpec.Text = "Steam specification:"
        '
        'cmbMaxDutyUOM
        '
        Me.cmbMaxDutyUOM.Location = New System.Drawing.Point(252, 104)
        Me.cmbMaxDutyUOM.Name = "cmbMaxDutyUOM"
        Me.cmbMaxDutyUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbMaxDutyUOM.TabIndex = 111
        Me.cmbMaxDutyUOM.Tag = ""
        '
        'txtMaxDuty
        '
        Me.txtMaxDuty.Location = New System.Drawing.Point(180, 103)
        Me.txtMaxDuty.Name = "txtMaxDuty"
        Me.txtMaxDuty.Size = New System.Drawing.Size(72, 20)
        Me.txtMaxDuty.TabIndex = 110
        Me.txtMaxDuty.Tag = ""
        '
        'lblMaxDuty
        '
        Me.lblMaxDuty.Location = New System.Drawing.Point(5, 102)
        Me.lblMaxDuty.Name = "lblMaxDuty"
        Me.lblMaxDuty.Size = New System.Drawing.Size(160, 23)
        Me.lblMaxDuty.TabIndex = 109
        Me.lblMaxDuty.Text = "Maximum duty:"
        '
        'cmbSteamMassFlowUOM
        '
        Me.cmbSteamMassFlowUOM.Location = New System.Drawing.Point(252, 103)
        Me.cmbSteamMassFlowUOM.Name = "cmbSteamMassFlowUOM"
        Me.cmbSteamMassFlowUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbSteamMassFlowUOM.TabIndex = 108
        Me.cmbSteamMassFlowUOM.Tag = ""
        '
        'txtSteamMassFlow
        '
        Me.txtSteamMassFlow.Location = New System.Drawing.Point(180, 103)
        Me.txtSteamMassFlow.Name = "txtSteamMassFlow"
        Me.txtSteamMassFlow.Size = New System.Drawing.Size(72, 20)
        Me.txtSteamMassFlow.TabIndex = 107
        Me.txtSteamMassFlow.Tag = ""
        '
        'lblSteamMassFlow
        '
        Me.lblSteamMassFlow.Location = New System.Drawing.Point(5, 102)
        Me.lblSteamMassFlow.Name = "lblSteamMassFlow"
        Me.lblSteamMassFlow.Size = New System.Drawing.Size(160, 23)
        Me.lblSteamMassFlow.TabIndex = 106
        Me.lblSteamMassFlow.Text = "Steam mass flow rate:"
        '
        'cmbSteamLimit
        '
        Me.cmbSteamLimit.Location = New System.Drawing.Point(180, 78)
        Me.cmbSteamLimit.Name = "cmbSteamLimit"
        Me.cmbSteamLimit.Size = New System.Drawing.Size(176, 21)
        Me.cmbSteamLimit.TabIndex = 105
        Me.cmbSteamLimit.Tag = ""
        '
        'lblSteamLimit
        '
        Me.lblSteamLimit.Location = New System.Drawing.Point(5, 79)
        Me.lblSteamLimit.Name = "lblSteamLimit"
        Me.lblSteamLimit.Size = New System.Drawing.Size(160, 23)
        Me.lblSteamLimit.TabIndex = 104
        Me.lblSteamLimit.Text = "Limiting method:"
        '
        'cmbSteamSpec
        '
        Me.cmbSteamSpec.Location = New System.Drawing.Point(180, 30)
        Me.cmbSteamSpec.Name = "cmbSteamSpec"
        Me.cmbSteamSpec.Size = New System.Drawing.Size(176, 21)
        Me.cmbSteamSpec.TabIndex = 103
        Me.cmbSteamSpec.Tag = ""
        '
        'cmbSteamTUOM
        '
        Me.cmbSteamTUOM.Location = New System.Drawing.Point(252, 55)
        Me.cmbSteamTUOM.Name = "cmbSteamTUOM"
        Me.cmbSteamTUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbSteamTUOM.TabIndex = 101
        Me.cmbSteamTUOM.Tag = ""
        '
        'txtSteamT
        '
        Me.txtSteamT.Location = New System.Drawing.Point(180, 55)
        Me.txtSteamT.Name = "txtSteamT"
        Me.txtSteamT.Size = New System.Drawing.Size(72, 20)
        Me.txtSteamT.TabIndex = 100
        Me.txtSteamT.Tag = ""
        '
        'lblSteamT
        '
        Me.lblSteamT.Location = New System.Drawing.Point(5, 52)
        Me.lblSteamT.Name = "lblSteamT"
        Me.lblSteamT.Size = New System.Drawing.Size(160, 23)
        Me.lblSteamT.TabIndex = 99
        Me.lblSteamT.Text = "Steam temperature:"
        '
        'cmbSteamPUOM
        '
        Me.cmbSteamPUOM.Location = New System.Drawing.Point(252, 55)
        Me.cmbSteamPUOM.Name = "cmbSteamPUOM"
        Me.cmbSteamPUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbSteamPUOM.TabIndex = 98
        Me.cmbSteamPUOM.Tag = ""
        '
        'txtSteamP
        '
        Me.txtSteamP.Location = New System.Drawing.Point(180, 55)
        Me.txtSteamP.Name = "txtSteamP"
        Me.txtSteamP.Size = New System.Drawing.Size(72, 20)
        Me.txtSteamP.TabIndex = 97
        Me.txtSteamP.Tag = ""
        '
        'lblSteamP
        '
        Me.lblSteamP.Location = New System.Drawing.Point(5, 52)
        Me.lblSteamP.Name = "lblSteamP"
        Me.lblSteamP.Size = New System.Drawing.Size(160, 23)
        Me.lblSteamP.TabIndex = 96
        Me.lblSteamP.Text = "Steam pressure:"
        '
        'cmbHeatingTemperatureUOM
        '
        Me.cmbHeatingTemperatureUOM.Location = New System.Drawing.Point(252, 30)
        Me.cmbHeatingTemperatureUOM.Name = "cmbHeatingTemperatureUOM"
        Me.cmbHeatingTemperatureUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbHeatingTemperatureUOM.TabIndex = 76
        Me.cmbHeatingTemperatureUOM.Tag = ""
        '
        'txtHeatingTemperature
        '
        Me.txtHeatingTemperature.Location = New System.Drawing.Point(180, 30)
        Me.txtHeatingTemperature.Name = "txtHeatingTemperature"
        Me.txtHeatingTemperature.Size = New System.Drawing.Size(72, 20)
        Me.txtHeatingTemperature.TabIndex = 75
        Me.txtHeatingTemperature.Tag = ""
        '
        'lblHeatingTemperature
        '
        Me.lblHeatingTemperature.Location = New System.Drawing.Point(5, 30)
        Me.lblHeatingTemperature.Name = "lblHeatingTemperature"
        Me.lblHeatingTemperature.Size = New System.Drawing.Size(160, 23)
        Me.lblHeatingTemperature.TabIndex = 91
        Me.lblHeatingTemperature.Text = "Medium temperature:"
        '
        'cmbDutyUOM
        '
        Me.cmbDutyUOM.Location = New System.Drawing.Point(252, 30)
        Me.cmbDutyUOM.Name = "cmbDutyUOM"
        Me.cmbDutyUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbDutyUOM.TabIndex = 74
        Me.cmbDutyUOM.Tag = ""
        '
        'txtDuty
        '
        Me.txtDuty.Location = New System.Drawing.Point(180, 30)
        Me.txtDuty.Name = "txtDuty"
        Me.txtDuty.Size = New System.Drawing.Size(72, 20)
        Me.txtDuty.TabIndex = 73
        Me.txtDuty.Tag = ""
        '
        'lblDuty
        '
        Me.lblDuty.Location = New System.Drawing.Point(5, 30)
        Me.lblDuty.Name = "lblDuty"
        Me.lblDuty.Size = New System.Drawing.Size(160, 23)
        Me.lblDuty.TabIndex = 90
        Me.lblDuty.Text = "Duty:"
        '
        'cmbHeatingOption
        '
        Me.cmbHeatingOption.Location = New System.Drawing.Point(180, 5)
        Me.cmbHeatingOption.Name = "cmbHeatingOption"
        Me.cmbHeatingOption.Size = New System.Drawing.Size(176, 21)
        Me.cmbHeatingOption.TabIndex = 72
        Me.cmbHeatingOption.Tag = ""
        '
        'lblHeatingOption
        '
        Me.lblHeatingOption.Location = New System.Drawing.Point(5, 5)
        Me.lblHeatingOption.Name = "lblHeatingOption"
        Me.lblHeatingOption.Size = New System.Drawing.Size(160, 23)
        Me.lblHeatingOption.TabIndex = 89
        Me.lblHeatingOption.Text = "Heating option:"
        '
        'txtHeatTransferCoefficient
        '
        Me.txtHeatTransferCoefficient.Location = New System.Drawing.Point(180, 127)
        Me.txtHeatTransferCoefficient.Name = "txtHeatTransferCoefficient"
        Me.txtHeatTransferCoefficient.Size = New System.Drawing.Size(72, 20)
        Me.txtHeatTransferCoefficient.TabIndex = 79
        Me.txtHeatTransferCoefficient.Tag = ""
        '
        'cmbHeatTransferCoefficientUOM
        '
        Me.cmbHeatTransferCoefficientUOM.Location = New System.Drawing.Point(252, 127)
        Me.cmbHeatTransferCoefficientUOM.Name = "cmbHeatTransferCoefficientUOM"
        Me.cmbHeatTransferCoefficientUOM.Size = New System.Drawing.Size(104, 21)
        Me.cmbHeatTransferCoefficientUOM.TabIndex = 80
        Me.cmbHeatTransferCoefficientUOM.Tag = ""
        '
        'lblHeatTransferCoefficient
        '
        Me.lblHeatTransferCoefficient.Location = New System.Drawing.Point(5, 126)
        Me.lblHeatTransferCoefficient.Name = "lblHeatTransferCoefficient"
        Me.lblHeatTransferCoefficient.Size = New System.Drawing.Size(160, 23)
        Me.lblHeatTransferCoefficient.TabIndex = 137
        Me.lblHeatTransferCoefficient.Text = "Heat Transfer Coefficient:"
        '
        'ctlPotHT
        '
        Me.Controls.Add(Me.tabPotHT)
        Me.Name = "ctlPotHT"
        Me.Size = New System.Drawing.Size(537, 650)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPotHT.ResumeLayout(False)
        Me.tpgPotHT.ResumeLayout(False)
        Me.tpgPotHT.PerformLayout()
        Me.grpFilmHTC.ResumeLayout(False)
        Me.grpFilmHTC.PerformLayout()
        Me.grpSiederTate.ResumeLayout(False)
        Me.grpSiederTate.PerformLayout()
        Me.grpThermalFluidProperties.ResumeLayout(False)
        Me.grpThermalFluidProperties.PerformLayout()
        Me.grpHeatTransferCoefficient.ResumeLayout(False)
        Me.grpHeatTransferCoefficient.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
