Partial Class ctlInternalSection
    Inherits BatchSep.ATNodeControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlInternalSection))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpgMain = New System.Windows.Forms.TabPage()
        Me.pnlVPackSpec = New System.Windows.Forms.Panel()
        Me.fraVPackChar = New System.Windows.Forms.GroupBox()
        Me.LblvPackSize = New System.Windows.Forms.Label()
        Me.txtVPackSize = New System.Windows.Forms.TextBox()
        Me.cboVPackSizeUOM = New System.Windows.Forms.ComboBox()
        Me.cboVPackSecDiaUOM = New System.Windows.Forms.ComboBox()
        Me.cboVPackType = New System.Windows.Forms.ComboBox()
        Me.cboVPackVendor = New System.Windows.Forms.ComboBox()
        Me.cboVPackMaterial = New System.Windows.Forms.ComboBox()
        Me.cboVPackDimen = New System.Windows.Forms.ComboBox()
        Me.txtVPackSecDia = New System.Windows.Forms.TextBox()
        Me.lblVPackSecDia = New System.Windows.Forms.Label()
        Me.lblVPackType = New System.Windows.Forms.Label()
        Me.lblVPackVendor = New System.Windows.Forms.Label()
        Me.lblVPackMaterial = New System.Windows.Forms.Label()
        Me.lblVPackDiamen = New System.Windows.Forms.Label()
        Me.lblVPackFac = New System.Windows.Forms.Label()
        Me.lblVPackShtThck = New System.Windows.Forms.Label()
        Me.txtVPackFac = New System.Windows.Forms.TextBox()
        Me.txtVPackShtThck = New System.Windows.Forms.TextBox()
        Me.cboVPackFacUOM = New System.Windows.Forms.ComboBox()
        Me.cboVPackShtThckUOM = New System.Windows.Forms.ComboBox()
        Me.fraVPackHeight = New System.Windows.Forms.GroupBox()
        Me.rbVPackSecHeight = New System.Windows.Forms.RadioButton()
        Me.rbHETP = New System.Windows.Forms.RadioButton()
        Me.lblVHETP = New System.Windows.Forms.Label()
        Me.txtVPackHETP = New System.Windows.Forms.TextBox()
        Me.cboVPackHETPUOM = New System.Windows.Forms.ComboBox()
        Me.txtVPackSecHeight = New System.Windows.Forms.TextBox()
        Me.cboVPackSecHeightUOM = New System.Windows.Forms.ComboBox()
        Me.fraTrays = New System.Windows.Forms.GroupBox()
        Me.cboTrayPcntHAUOM = New System.Windows.Forms.ComboBox()
        Me.cboTrayPcntAAUOM = New System.Windows.Forms.ComboBox()
        Me.cboTrayWeirHeightUOM = New System.Windows.Forms.ComboBox()
        Me.cboTraySpacingUOM = New System.Windows.Forms.ComboBox()
        Me.cboTrayDiaUOM = New System.Windows.Forms.ComboBox()
        Me.txtTrayDisCoeff = New System.Windows.Forms.TextBox()
        Me.txtTrayPcntHA = New System.Windows.Forms.TextBox()
        Me.txtTrayPcntAA = New System.Windows.Forms.TextBox()
        Me.txtTrayLwD = New System.Windows.Forms.TextBox()
        Me.txtTrayWeirHeight = New System.Windows.Forms.TextBox()
        Me.txtTraySpacing = New System.Windows.Forms.TextBox()
        Me.txtTrayDia = New System.Windows.Forms.TextBox()
        Me.lblTrayDisCoeff = New System.Windows.Forms.Label()
        Me.lblTrayPcntHA = New System.Windows.Forms.Label()
        Me.lblTrayPcntAA = New System.Windows.Forms.Label()
        Me.lblTrayLwD = New System.Windows.Forms.Label()
        Me.lblTrayWeirHeight = New System.Windows.Forms.Label()
        Me.lblTraySpacing = New System.Windows.Forms.Label()
        Me.lblTrayDia = New System.Windows.Forms.Label()
        Me.pnlVTraySpec = New System.Windows.Forms.Panel()
        Me.fraVTraySpecWeir = New System.Windows.Forms.GroupBox()
        Me.txtVTraySpecPanelA = New System.Windows.Forms.TextBox()
        Me.cboVTraySpecPanelAUOM = New System.Windows.Forms.ComboBox()
        Me.lblVTraySpecPanelA = New System.Windows.Forms.Label()
        Me.lblVTraySpecPanelB = New System.Windows.Forms.Label()
        Me.txtVTraySpecPanelB = New System.Windows.Forms.TextBox()
        Me.cboVTraySpecPanelBUOM = New System.Windows.Forms.ComboBox()
        Me.lblVTraySpecPanelC = New System.Windows.Forms.Label()
        Me.txtVTraySpecPanelC = New System.Windows.Forms.TextBox()
        Me.cboVTraySpecPanelCUOM = New System.Windows.Forms.ComboBox()
        Me.cboVTraySpecPanelDUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTraySpecPanelD = New System.Windows.Forms.TextBox()
        Me.lblVTraySpecPanelD = New System.Windows.Forms.Label()
        Me.fraVTraySpecType = New System.Windows.Forms.GroupBox()
        Me.nudVTraySpecPasses = New System.Windows.Forms.NumericUpDown()
        Me.cboVTraySpecDiaUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTraySpecDia = New System.Windows.Forms.TextBox()
        Me.lblVTraySpecType = New System.Windows.Forms.Label()
        Me.lblVTraySpecDia = New System.Windows.Forms.Label()
        Me.lblVTraySpecSpace = New System.Windows.Forms.Label()
        Me.lblVTraySpecDeck = New System.Windows.Forms.Label()
        Me.lblVTraySpecPasses = New System.Windows.Forms.Label()
        Me.cboVTraySpecSpaceUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTraySpecSpace = New System.Windows.Forms.TextBox()
        Me.cboVTraySpecType = New System.Windows.Forms.ComboBox()
        Me.cboVTraySpecDeck = New System.Windows.Forms.ComboBox()
        Me.fraSection = New System.Windows.Forms.GroupBox()
        Me.cboSectionType = New System.Windows.Forms.ComboBox()
        Me.nudEndStage = New System.Windows.Forms.NumericUpDown()
        Me.nudStartStage = New System.Windows.Forms.NumericUpDown()
        Me.lblSectionType = New System.Windows.Forms.Label()
        Me.lblEndStage = New System.Windows.Forms.Label()
        Me.lblStartStage = New System.Windows.Forms.Label()
        Me.fraPacking = New System.Windows.Forms.GroupBox()
        Me.cboPackSpecSurfUOM = New System.Windows.Forms.ComboBox()
        Me.cboPackHETPUOM = New System.Windows.Forms.ComboBox()
        Me.cboPackDiaUOM = New System.Windows.Forms.ComboBox()
        Me.txtPackVoidage = New System.Windows.Forms.TextBox()
        Me.txtPackSpecSurf = New System.Windows.Forms.TextBox()
        Me.txtPackHETP = New System.Windows.Forms.TextBox()
        Me.txtPackDia = New System.Windows.Forms.TextBox()
        Me.lblPackVoidage = New System.Windows.Forms.Label()
        Me.lblPackSpecSurf = New System.Windows.Forms.Label()
        Me.lblPackHETP = New System.Windows.Forms.Label()
        Me.lblPackDia = New System.Windows.Forms.Label()
        Me.grpLevaCoef = New System.Windows.Forms.GroupBox()
        Me.txtC3_Leva = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtC2_Leva = New System.Windows.Forms.TextBox()
        Me.lblC2 = New System.Windows.Forms.Label()
        Me.tpgDesign = New System.Windows.Forms.TabPage()
        Me.pnlVPackDesign = New System.Windows.Forms.Panel()
        Me.fraVPackPressureCalc = New System.Windows.Forms.GroupBox()
        Me.cboVPackPressureCalc = New System.Windows.Forms.ComboBox()
        Me.lblVPackPressureCalc = New System.Windows.Forms.Label()
        Me.fraVPackDesign = New System.Windows.Forms.GroupBox()
        Me.cboVPackCapacityUOM = New System.Windows.Forms.ComboBox()
        Me.txtVPackCapacity = New System.Windows.Forms.TextBox()
        Me.lblVPackCapacity = New System.Windows.Forms.Label()
        Me.lblVPackFoaming = New System.Windows.Forms.Label()
        Me.txtVPackFoaming = New System.Windows.Forms.TextBox()
        Me.pnlVTrayDesign = New System.Windows.Forms.Panel()
        Me.fraVTrayDesign = New System.Windows.Forms.GroupBox()
        Me.cboVTrayFloodCalc = New System.Windows.Forms.ComboBox()
        Me.txtVTrayFoaming = New System.Windows.Forms.TextBox()
        Me.lblVTrayFoaming = New System.Windows.Forms.Label()
        Me.lblVTraySecEff = New System.Windows.Forms.Label()
        Me.lblVTrayFloodCalc = New System.Windows.Forms.Label()
        Me.txtVTraySecEff = New System.Windows.Forms.TextBox()
        Me.tpgLayout = New System.Windows.Forms.TabPage()
        Me.fraVTrayValve = New System.Windows.Forms.GroupBox()
        Me.cboVTrayValveAreaUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTrayValveArea = New System.Windows.Forms.TextBox()
        Me.cboVTrayValveType = New System.Windows.Forms.ComboBox()
        Me.txtVTrayValvePanelA = New System.Windows.Forms.TextBox()
        Me.optVTrayValveArea = New System.Windows.Forms.RadioButton()
        Me.lblVTrayValveType = New System.Windows.Forms.Label()
        Me.lblVTrayValveThickness = New System.Windows.Forms.Label()
        Me.lblVTrayValveNumber = New System.Windows.Forms.Label()
        Me.lblVTrayValveMaterial = New System.Windows.Forms.Label()
        Me.lblVTrayValveLift = New System.Windows.Forms.Label()
        Me.optVTrayValvePanel = New System.Windows.Forms.RadioButton()
        Me.lblVTrayValvePanelA = New System.Windows.Forms.Label()
        Me.lblVTrayValvePanelB = New System.Windows.Forms.Label()
        Me.lblVTrayValvePanelC = New System.Windows.Forms.Label()
        Me.lblVTrayValvePanelD = New System.Windows.Forms.Label()
        Me.txtVTrayValvePanelB = New System.Windows.Forms.TextBox()
        Me.txtVTrayValvePanelC = New System.Windows.Forms.TextBox()
        Me.txtVTrayValvePanelD = New System.Windows.Forms.TextBox()
        Me.cboVTrayValveThickness = New System.Windows.Forms.ComboBox()
        Me.cboVTrayValveMaterial = New System.Windows.Forms.ComboBox()
        Me.cboVTrayValveLift = New System.Windows.Forms.ComboBox()
        Me.fraVTraySieve = New System.Windows.Forms.GroupBox()
        Me.cboVTraySieveDiaUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTraySieveDia = New System.Windows.Forms.TextBox()
        Me.lblVTraySeiveDia = New System.Windows.Forms.Label()
        Me.lblvTraySieveArea = New System.Windows.Forms.Label()
        Me.txtVTraySieveArea = New System.Windows.Forms.TextBox()
        Me.fraVTrayBubble = New System.Windows.Forms.GroupBox()
        Me.txtVTrayBubbleSpace = New System.Windows.Forms.TextBox()
        Me.cboVTrayBubbleDia = New System.Windows.Forms.ComboBox()
        Me.lblVTrayBubbleDia = New System.Windows.Forms.Label()
        Me.lblVTrayBubbleSkirt = New System.Windows.Forms.Label()
        Me.lblVTrayBubbleSpace = New System.Windows.Forms.Label()
        Me.lblVTrayBubbleSpec = New System.Windows.Forms.Label()
        Me.lblVTrayBubblePanel = New System.Windows.Forms.Label()
        Me.lblVTrayBubbleNumCaps = New System.Windows.Forms.Label()
        Me.lblVTrayBubbleNumRows = New System.Windows.Forms.Label()
        Me.cboVTrayBubbleSkirt = New System.Windows.Forms.ComboBox()
        Me.cboVTrayBubbleSpaceUOM = New System.Windows.Forms.ComboBox()
        Me.cboVTrayBubbleSpec = New System.Windows.Forms.ComboBox()
        Me.txtVTrayBubbleNumCapsA = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumCapsB = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumCapsC = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumCapsD = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumRowsD = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumRowsC = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumRowsB = New System.Windows.Forms.TextBox()
        Me.txtVTrayBubbleNumRowsA = New System.Windows.Forms.TextBox()
        Me.lblVTrayBubblePanelA = New System.Windows.Forms.Label()
        Me.lblVTrayBubblePanelB = New System.Windows.Forms.Label()
        Me.lblVTrayBubblePanelC = New System.Windows.Forms.Label()
        Me.lblVTrayBubblePanelD = New System.Windows.Forms.Label()
        Me.tpgStichlmair = New System.Windows.Forms.TabPage()
        Me.fraVPackStichlParams = New System.Windows.Forms.GroupBox()
        Me.txtVPackStichlParam3 = New System.Windows.Forms.TextBox()
        Me.txtVPackStichlParam2 = New System.Windows.Forms.TextBox()
        Me.txtVPackStichlParam1 = New System.Windows.Forms.TextBox()
        Me.lblVPackStichlParams = New System.Windows.Forms.Label()
        Me.fraVPackParam = New System.Windows.Forms.GroupBox()
        Me.txtVPackVoidFrac = New System.Windows.Forms.TextBox()
        Me.lblVPackVoidFrac = New System.Windows.Forms.Label()
        Me.cboVPackSurfAreaUOM = New System.Windows.Forms.ComboBox()
        Me.txtVPackSurfArea = New System.Windows.Forms.TextBox()
        Me.lblVPackSurfArea = New System.Windows.Forms.Label()
        Me.tpgDowncomers = New System.Windows.Forms.TabPage()
        Me.fraVTrayDownOpt = New System.Windows.Forms.GroupBox()
        Me.cboVTrayDownOptRTUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTrayDownOptRT = New System.Windows.Forms.TextBox()
        Me.lblVTrayDownOptRT = New System.Windows.Forms.Label()
        Me.fraVTrayDown = New System.Windows.Forms.GroupBox()
        Me.cboVTrayDownDistUOM = New System.Windows.Forms.ComboBox()
        Me.txtVTrayDownDist = New System.Windows.Forms.TextBox()
        Me.lblVTrayDownDist = New System.Windows.Forms.Label()
        Me.grdVTrayDown = New System.Windows.Forms.DataGrid()
        Me.lblVTrayDownEdge = New System.Windows.Forms.Label()
        Me.cboVTrayDownEdge = New System.Windows.Forms.ComboBox()
        Me.tpgFlooding = New System.Windows.Forms.TabPage()
        Me.txtFloodPctEscapeArea = New System.Windows.Forms.TextBox()
        Me.txtFloodFoamFactor = New System.Windows.Forms.TextBox()
        Me.cmbFloodHoleDUOM = New System.Windows.Forms.ComboBox()
        Me.cmbFloodCalcMethod = New System.Windows.Forms.ComboBox()
        Me.lblFloodPctEscapeArea = New System.Windows.Forms.Label()
        Me.lblFloodCalcMethod = New System.Windows.Forms.Label()
        Me.chkFlooding = New System.Windows.Forms.CheckBox()
        Me.lblFloodFoamFactor = New System.Windows.Forms.Label()
        Me.lblFloodHoleD = New System.Windows.Forms.Label()
        Me.lblFloodPackFactor = New System.Windows.Forms.Label()
        Me.txtFloodHoleD = New System.Windows.Forms.TextBox()
        Me.txtFloodPackFactor = New System.Windows.Forms.TextBox()
        Me.HelpProviderInternalSection = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.pnlVPackSpec.SuspendLayout()
        Me.fraVPackChar.SuspendLayout()
        Me.fraVPackHeight.SuspendLayout()
        Me.fraTrays.SuspendLayout()
        Me.pnlVTraySpec.SuspendLayout()
        Me.fraVTraySpecWeir.SuspendLayout()
        Me.fraVTraySpecType.SuspendLayout()
        CType(Me.nudVTraySpecPasses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSection.SuspendLayout()
        CType(Me.nudEndStage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStartStage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPacking.SuspendLayout()
        Me.grpLevaCoef.SuspendLayout()
        Me.tpgDesign.SuspendLayout()
        Me.pnlVPackDesign.SuspendLayout()
        Me.fraVPackPressureCalc.SuspendLayout()
        Me.fraVPackDesign.SuspendLayout()
        Me.pnlVTrayDesign.SuspendLayout()
        Me.fraVTrayDesign.SuspendLayout()
        Me.tpgLayout.SuspendLayout()
        Me.fraVTrayValve.SuspendLayout()
        Me.fraVTraySieve.SuspendLayout()
        Me.fraVTrayBubble.SuspendLayout()
        Me.tpgStichlmair.SuspendLayout()
        Me.fraVPackStichlParams.SuspendLayout()
        Me.fraVPackParam.SuspendLayout()
        Me.tpgDowncomers.SuspendLayout()
        Me.fraVTrayDownOpt.SuspendLayout()
        Me.fraVTrayDown.SuspendLayout()
        CType(Me.grdVTrayDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFlooding.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpgMain)
        Me.tabMain.Controls.Add(Me.tpgDesign)
        Me.tabMain.Controls.Add(Me.tpgLayout)
        Me.tabMain.Controls.Add(Me.tpgStichlmair)
        Me.tabMain.Controls.Add(Me.tpgDowncomers)
        Me.tabMain.Controls.Add(Me.tpgFlooding)
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tabMain, "102")
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tabMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.HelpProviderInternalSection.SetShowHelp(Me.tabMain, False)
        Me.tabMain.Size = New System.Drawing.Size(424, 333)
        Me.tabMain.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.pnlVPackSpec)
        Me.tpgMain.Controls.Add(Me.fraTrays)
        Me.tpgMain.Controls.Add(Me.pnlVTraySpec)
        Me.tpgMain.Controls.Add(Me.fraSection)
        Me.tpgMain.Controls.Add(Me.fraPacking)
        Me.tpgMain.Controls.Add(Me.grpLevaCoef)
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgMain, "31")
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMain.Location = New System.Drawing.Point(4, 23)
        Me.tpgMain.Name = "tpgMain"
        Me.HelpProviderInternalSection.SetShowHelp(Me.tpgMain, False)
        Me.tpgMain.Size = New System.Drawing.Size(416, 306)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Specification"
        Me.tpgMain.UseVisualStyleBackColor = True
        '
        'pnlVPackSpec
        '
        Me.pnlVPackSpec.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVPackSpec.Controls.Add(Me.fraVPackChar)
        Me.pnlVPackSpec.Controls.Add(Me.fraVPackHeight)
        Me.pnlVPackSpec.Location = New System.Drawing.Point(0, 59)
        Me.pnlVPackSpec.Name = "pnlVPackSpec"
        Me.pnlVPackSpec.Size = New System.Drawing.Size(416, 200)
        Me.pnlVPackSpec.TabIndex = 5
        Me.pnlVPackSpec.Visible = False
        '
        'fraVPackChar
        '
        Me.fraVPackChar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVPackChar.Controls.Add(Me.LblvPackSize)
        Me.fraVPackChar.Controls.Add(Me.txtVPackSize)
        Me.fraVPackChar.Controls.Add(Me.cboVPackSizeUOM)
        Me.fraVPackChar.Controls.Add(Me.cboVPackSecDiaUOM)
        Me.fraVPackChar.Controls.Add(Me.cboVPackType)
        Me.fraVPackChar.Controls.Add(Me.cboVPackVendor)
        Me.fraVPackChar.Controls.Add(Me.cboVPackMaterial)
        Me.fraVPackChar.Controls.Add(Me.cboVPackDimen)
        Me.fraVPackChar.Controls.Add(Me.txtVPackSecDia)
        Me.fraVPackChar.Controls.Add(Me.lblVPackSecDia)
        Me.fraVPackChar.Controls.Add(Me.lblVPackType)
        Me.fraVPackChar.Controls.Add(Me.lblVPackVendor)
        Me.fraVPackChar.Controls.Add(Me.lblVPackMaterial)
        Me.fraVPackChar.Controls.Add(Me.lblVPackDiamen)
        Me.fraVPackChar.Controls.Add(Me.lblVPackFac)
        Me.fraVPackChar.Controls.Add(Me.lblVPackShtThck)
        Me.fraVPackChar.Controls.Add(Me.txtVPackFac)
        Me.fraVPackChar.Controls.Add(Me.txtVPackShtThck)
        Me.fraVPackChar.Controls.Add(Me.cboVPackFacUOM)
        Me.fraVPackChar.Controls.Add(Me.cboVPackShtThckUOM)
        Me.fraVPackChar.Location = New System.Drawing.Point(4, 4)
        Me.fraVPackChar.Name = "fraVPackChar"
        Me.fraVPackChar.Size = New System.Drawing.Size(408, 116)
        Me.fraVPackChar.TabIndex = 0
        Me.fraVPackChar.TabStop = False
        Me.fraVPackChar.Text = "Packing Characteristics"
        '
        'LblvPackSize
        '
        Me.LblvPackSize.Location = New System.Drawing.Point(190, 41)
        Me.LblvPackSize.Name = "LblvPackSize"
        Me.LblvPackSize.Size = New System.Drawing.Size(90, 16)
        Me.LblvPackSize.TabIndex = 5
        Me.LblvPackSize.Text = "Packing size"
        '
        'txtVPackSize
        '
        Me.txtVPackSize.Location = New System.Drawing.Point(281, 39)
        Me.txtVPackSize.Name = "txtVPackSize"
        Me.txtVPackSize.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackSize.TabIndex = 6
        Me.txtVPackSize.Tag = "PackSize"
        Me.txtVPackSize.Text = "1.2345678"
        '
        'cboVPackSizeUOM
        '
        Me.cboVPackSizeUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackSizeUOM.Location = New System.Drawing.Point(345, 39)
        Me.cboVPackSizeUOM.Name = "cboVPackSizeUOM"
        Me.cboVPackSizeUOM.Size = New System.Drawing.Size(56, 21)
        Me.cboVPackSizeUOM.TabIndex = 7
        Me.cboVPackSizeUOM.Tag = "PackSize"
        '
        'cboVPackSecDiaUOM
        '
        Me.cboVPackSecDiaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackSecDiaUOM.Location = New System.Drawing.Point(345, 16)
        Me.cboVPackSecDiaUOM.Name = "cboVPackSecDiaUOM"
        Me.cboVPackSecDiaUOM.Size = New System.Drawing.Size(56, 21)
        Me.cboVPackSecDiaUOM.TabIndex = 4
        Me.cboVPackSecDiaUOM.Tag = "D"
        '
        'cboVPackType
        '
        Me.cboVPackType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackType.Location = New System.Drawing.Point(65, 16)
        Me.cboVPackType.Name = "cboVPackType"
        Me.cboVPackType.Size = New System.Drawing.Size(120, 21)
        Me.cboVPackType.TabIndex = 1
        Me.cboVPackType.Tag = "PackType"
        '
        'cboVPackVendor
        '
        Me.cboVPackVendor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackVendor.Enabled = False
        Me.cboVPackVendor.Location = New System.Drawing.Point(65, 40)
        Me.cboVPackVendor.Name = "cboVPackVendor"
        Me.cboVPackVendor.Size = New System.Drawing.Size(120, 21)
        Me.cboVPackVendor.TabIndex = 1
        Me.cboVPackVendor.Tag = "PackVndr"
        '
        'cboVPackMaterial
        '
        Me.cboVPackMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackMaterial.Enabled = False
        Me.cboVPackMaterial.Location = New System.Drawing.Point(65, 64)
        Me.cboVPackMaterial.Name = "cboVPackMaterial"
        Me.cboVPackMaterial.Size = New System.Drawing.Size(120, 21)
        Me.cboVPackMaterial.TabIndex = 1
        Me.cboVPackMaterial.Tag = "PackMtrl"
        '
        'cboVPackDimen
        '
        Me.cboVPackDimen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackDimen.Enabled = False
        Me.cboVPackDimen.Location = New System.Drawing.Point(65, 88)
        Me.cboVPackDimen.Name = "cboVPackDimen"
        Me.cboVPackDimen.Size = New System.Drawing.Size(120, 21)
        Me.cboVPackDimen.TabIndex = 1
        Me.cboVPackDimen.Tag = "PackDim"
        '
        'txtVPackSecDia
        '
        Me.txtVPackSecDia.Location = New System.Drawing.Point(281, 16)
        Me.txtVPackSecDia.Name = "txtVPackSecDia"
        Me.txtVPackSecDia.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackSecDia.TabIndex = 3
        Me.txtVPackSecDia.Tag = "D"
        Me.txtVPackSecDia.Text = "1.2345678"
        '
        'lblVPackSecDia
        '
        Me.lblVPackSecDia.Location = New System.Drawing.Point(190, 18)
        Me.lblVPackSecDia.Name = "lblVPackSecDia"
        Me.lblVPackSecDia.Size = New System.Drawing.Size(90, 16)
        Me.lblVPackSecDia.TabIndex = 2
        Me.lblVPackSecDia.Text = "Section diameter"
        '
        'lblVPackType
        '
        Me.lblVPackType.Location = New System.Drawing.Point(4, 18)
        Me.lblVPackType.Name = "lblVPackType"
        Me.lblVPackType.Size = New System.Drawing.Size(60, 16)
        Me.lblVPackType.TabIndex = 0
        Me.lblVPackType.Text = "Type"
        '
        'lblVPackVendor
        '
        Me.lblVPackVendor.Enabled = False
        Me.lblVPackVendor.Location = New System.Drawing.Point(4, 42)
        Me.lblVPackVendor.Name = "lblVPackVendor"
        Me.lblVPackVendor.Size = New System.Drawing.Size(60, 16)
        Me.lblVPackVendor.TabIndex = 0
        Me.lblVPackVendor.Text = "Vendor"
        '
        'lblVPackMaterial
        '
        Me.lblVPackMaterial.Enabled = False
        Me.lblVPackMaterial.Location = New System.Drawing.Point(4, 66)
        Me.lblVPackMaterial.Name = "lblVPackMaterial"
        Me.lblVPackMaterial.Size = New System.Drawing.Size(60, 16)
        Me.lblVPackMaterial.TabIndex = 0
        Me.lblVPackMaterial.Text = "Material"
        '
        'lblVPackDiamen
        '
        Me.lblVPackDiamen.Enabled = False
        Me.lblVPackDiamen.Location = New System.Drawing.Point(4, 90)
        Me.lblVPackDiamen.Name = "lblVPackDiamen"
        Me.lblVPackDiamen.Size = New System.Drawing.Size(60, 16)
        Me.lblVPackDiamen.TabIndex = 0
        Me.lblVPackDiamen.Text = "Dimension"
        '
        'lblVPackFac
        '
        Me.lblVPackFac.Location = New System.Drawing.Point(190, 64)
        Me.lblVPackFac.Name = "lblVPackFac"
        Me.lblVPackFac.Size = New System.Drawing.Size(90, 16)
        Me.lblVPackFac.TabIndex = 2
        Me.lblVPackFac.Text = "Packing factor"
        '
        'lblVPackShtThck
        '
        Me.lblVPackShtThck.Location = New System.Drawing.Point(190, 66)
        Me.lblVPackShtThck.Name = "lblVPackShtThck"
        Me.lblVPackShtThck.Size = New System.Drawing.Size(90, 16)
        Me.lblVPackShtThck.TabIndex = 2
        Me.lblVPackShtThck.Text = "Sheet thickness"
        '
        'txtVPackFac
        '
        Me.txtVPackFac.Location = New System.Drawing.Point(281, 62)
        Me.txtVPackFac.Name = "txtVPackFac"
        Me.txtVPackFac.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackFac.TabIndex = 3
        Me.txtVPackFac.Tag = "PackFac"
        Me.txtVPackFac.Text = "1.2345678"
        '
        'txtVPackShtThck
        '
        Me.txtVPackShtThck.Location = New System.Drawing.Point(281, 64)
        Me.txtVPackShtThck.Name = "txtVPackShtThck"
        Me.txtVPackShtThck.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackShtThck.TabIndex = 3
        Me.txtVPackShtThck.Tag = "PackShtThk"
        Me.txtVPackShtThck.Text = "1.2345678"
        '
        'cboVPackFacUOM
        '
        Me.cboVPackFacUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackFacUOM.Location = New System.Drawing.Point(345, 62)
        Me.cboVPackFacUOM.Name = "cboVPackFacUOM"
        Me.cboVPackFacUOM.Size = New System.Drawing.Size(56, 21)
        Me.cboVPackFacUOM.TabIndex = 4
        Me.cboVPackFacUOM.Tag = "PackFac"
        '
        'cboVPackShtThckUOM
        '
        Me.cboVPackShtThckUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackShtThckUOM.Location = New System.Drawing.Point(345, 64)
        Me.cboVPackShtThckUOM.Name = "cboVPackShtThckUOM"
        Me.cboVPackShtThckUOM.Size = New System.Drawing.Size(56, 21)
        Me.cboVPackShtThckUOM.TabIndex = 4
        Me.cboVPackShtThckUOM.Tag = "PackShtThk"
        '
        'fraVPackHeight
        '
        Me.fraVPackHeight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVPackHeight.Controls.Add(Me.rbVPackSecHeight)
        Me.fraVPackHeight.Controls.Add(Me.rbHETP)
        Me.fraVPackHeight.Controls.Add(Me.lblVHETP)
        Me.fraVPackHeight.Controls.Add(Me.txtVPackHETP)
        Me.fraVPackHeight.Controls.Add(Me.cboVPackHETPUOM)
        Me.fraVPackHeight.Controls.Add(Me.txtVPackSecHeight)
        Me.fraVPackHeight.Controls.Add(Me.cboVPackSecHeightUOM)
        Me.fraVPackHeight.Location = New System.Drawing.Point(4, 139)
        Me.fraVPackHeight.Name = "fraVPackHeight"
        Me.fraVPackHeight.Size = New System.Drawing.Size(408, 71)
        Me.fraVPackHeight.TabIndex = 1
        Me.fraVPackHeight.TabStop = False
        Me.fraVPackHeight.Tag = "HpOption"
        Me.fraVPackHeight.Text = "Packed Height"
        '
        'rbVPackSecHeight
        '
        Me.rbVPackSecHeight.AutoSize = True
        Me.rbVPackSecHeight.Location = New System.Drawing.Point(7, 40)
        Me.rbVPackSecHeight.Name = "rbVPackSecHeight"
        Me.rbVPackSecHeight.Size = New System.Drawing.Size(132, 17)
        Me.rbVPackSecHeight.TabIndex = 8
        Me.rbVPackSecHeight.TabStop = True
        Me.rbVPackSecHeight.Tag = "Section packed height"
        Me.rbVPackSecHeight.Text = "Section packed height"
        Me.rbVPackSecHeight.UseVisualStyleBackColor = True
        '
        'rbHETP
        '
        Me.rbHETP.AutoSize = True
        Me.rbHETP.Location = New System.Drawing.Point(7, 17)
        Me.rbHETP.Name = "rbHETP"
        Me.rbHETP.Size = New System.Drawing.Size(54, 17)
        Me.rbHETP.TabIndex = 7
        Me.rbHETP.TabStop = True
        Me.rbHETP.Tag = "HETP"
        Me.rbHETP.Text = "HETP"
        Me.rbHETP.UseVisualStyleBackColor = True
        '
        'lblVHETP
        '
        Me.lblVHETP.Location = New System.Drawing.Point(24, 19)
        Me.lblVHETP.Name = "lblVHETP"
        Me.lblVHETP.Size = New System.Drawing.Size(116, 16)
        Me.lblVHETP.TabIndex = 6
        Me.lblVHETP.Text = "HETP"
        '
        'txtVPackHETP
        '
        Me.txtVPackHETP.Location = New System.Drawing.Point(144, 17)
        Me.txtVPackHETP.Name = "txtVPackHETP"
        Me.txtVPackHETP.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackHETP.TabIndex = 4
        Me.txtVPackHETP.Tag = "HETP"
        Me.txtVPackHETP.Text = "1.2345678"
        '
        'cboVPackHETPUOM
        '
        Me.cboVPackHETPUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackHETPUOM.Location = New System.Drawing.Point(208, 17)
        Me.cboVPackHETPUOM.Name = "cboVPackHETPUOM"
        Me.cboVPackHETPUOM.Size = New System.Drawing.Size(60, 21)
        Me.cboVPackHETPUOM.TabIndex = 5
        Me.cboVPackHETPUOM.Tag = "HETP"
        '
        'txtVPackSecHeight
        '
        Me.txtVPackSecHeight.Location = New System.Drawing.Point(144, 40)
        Me.txtVPackSecHeight.Name = "txtVPackSecHeight"
        Me.txtVPackSecHeight.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackSecHeight.TabIndex = 1
        Me.txtVPackSecHeight.Tag = "Hp"
        Me.txtVPackSecHeight.Text = "1.2345678"
        '
        'cboVPackSecHeightUOM
        '
        Me.cboVPackSecHeightUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackSecHeightUOM.Location = New System.Drawing.Point(208, 40)
        Me.cboVPackSecHeightUOM.Name = "cboVPackSecHeightUOM"
        Me.cboVPackSecHeightUOM.Size = New System.Drawing.Size(60, 21)
        Me.cboVPackSecHeightUOM.TabIndex = 2
        Me.cboVPackSecHeightUOM.Tag = "Hp"
        '
        'fraTrays
        '
        Me.fraTrays.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraTrays.Controls.Add(Me.cboTrayPcntHAUOM)
        Me.fraTrays.Controls.Add(Me.cboTrayPcntAAUOM)
        Me.fraTrays.Controls.Add(Me.cboTrayWeirHeightUOM)
        Me.fraTrays.Controls.Add(Me.cboTraySpacingUOM)
        Me.fraTrays.Controls.Add(Me.cboTrayDiaUOM)
        Me.fraTrays.Controls.Add(Me.txtTrayDisCoeff)
        Me.fraTrays.Controls.Add(Me.txtTrayPcntHA)
        Me.fraTrays.Controls.Add(Me.txtTrayPcntAA)
        Me.fraTrays.Controls.Add(Me.txtTrayLwD)
        Me.fraTrays.Controls.Add(Me.txtTrayWeirHeight)
        Me.fraTrays.Controls.Add(Me.txtTraySpacing)
        Me.fraTrays.Controls.Add(Me.txtTrayDia)
        Me.fraTrays.Controls.Add(Me.lblTrayDisCoeff)
        Me.fraTrays.Controls.Add(Me.lblTrayPcntHA)
        Me.fraTrays.Controls.Add(Me.lblTrayPcntAA)
        Me.fraTrays.Controls.Add(Me.lblTrayLwD)
        Me.fraTrays.Controls.Add(Me.lblTrayWeirHeight)
        Me.fraTrays.Controls.Add(Me.lblTraySpacing)
        Me.fraTrays.Controls.Add(Me.lblTrayDia)
        Me.fraTrays.Location = New System.Drawing.Point(4, 59)
        Me.fraTrays.Name = "fraTrays"
        Me.fraTrays.Size = New System.Drawing.Size(408, 222)
        Me.fraTrays.TabIndex = 1
        Me.fraTrays.TabStop = False
        Me.fraTrays.Text = "Tray Specifications"
        Me.fraTrays.Visible = False
        '
        'cboTrayPcntHAUOM
        '
        Me.cboTrayPcntHAUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayPcntHAUOM.Location = New System.Drawing.Point(188, 136)
        Me.cboTrayPcntHAUOM.Name = "cboTrayPcntHAUOM"
        Me.cboTrayPcntHAUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboTrayPcntHAUOM.TabIndex = 18
        Me.cboTrayPcntHAUOM.Tag = "PctHole"
        '
        'cboTrayPcntAAUOM
        '
        Me.cboTrayPcntAAUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayPcntAAUOM.Location = New System.Drawing.Point(188, 113)
        Me.cboTrayPcntAAUOM.Name = "cboTrayPcntAAUOM"
        Me.cboTrayPcntAAUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboTrayPcntAAUOM.TabIndex = 17
        Me.cboTrayPcntAAUOM.Tag = "PctActive"
        '
        'cboTrayWeirHeightUOM
        '
        Me.cboTrayWeirHeightUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayWeirHeightUOM.Location = New System.Drawing.Point(188, 64)
        Me.cboTrayWeirHeightUOM.Name = "cboTrayWeirHeightUOM"
        Me.cboTrayWeirHeightUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboTrayWeirHeightUOM.TabIndex = 16
        Me.cboTrayWeirHeightUOM.Tag = "Hw"
        '
        'cboTraySpacingUOM
        '
        Me.cboTraySpacingUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTraySpacingUOM.Location = New System.Drawing.Point(188, 40)
        Me.cboTraySpacingUOM.Name = "cboTraySpacingUOM"
        Me.cboTraySpacingUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboTraySpacingUOM.TabIndex = 15
        Me.cboTraySpacingUOM.Tag = "Ht"
        '
        'cboTrayDiaUOM
        '
        Me.cboTrayDiaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayDiaUOM.Location = New System.Drawing.Point(188, 16)
        Me.cboTrayDiaUOM.Name = "cboTrayDiaUOM"
        Me.cboTrayDiaUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboTrayDiaUOM.TabIndex = 14
        Me.cboTrayDiaUOM.Tag = "D"
        '
        'txtTrayDisCoeff
        '
        Me.txtTrayDisCoeff.Location = New System.Drawing.Point(124, 160)
        Me.txtTrayDisCoeff.Name = "txtTrayDisCoeff"
        Me.txtTrayDisCoeff.Size = New System.Drawing.Size(64, 20)
        Me.txtTrayDisCoeff.TabIndex = 13
        Me.txtTrayDisCoeff.Tag = "Cd"
        Me.txtTrayDisCoeff.Text = "1.2345678"
        '
        'txtTrayPcntHA
        '
        Me.txtTrayPcntHA.Location = New System.Drawing.Point(124, 136)
        Me.txtTrayPcntHA.Name = "txtTrayPcntHA"
        Me.txtTrayPcntHA.Size = New System.Drawing.Size(64, 20)
        Me.txtTrayPcntHA.TabIndex = 12
        Me.txtTrayPcntHA.Tag = "PctHole"
        Me.txtTrayPcntHA.Text = "1.2345678"
        '
        'txtTrayPcntAA
        '
        Me.txtTrayPcntAA.Location = New System.Drawing.Point(124, 112)
        Me.txtTrayPcntAA.Name = "txtTrayPcntAA"
        Me.txtTrayPcntAA.Size = New System.Drawing.Size(64, 20)
        Me.txtTrayPcntAA.TabIndex = 11
        Me.txtTrayPcntAA.Tag = "PctActive"
        Me.txtTrayPcntAA.Text = "1.2345678"
        '
        'txtTrayLwD
        '
        Me.txtTrayLwD.Location = New System.Drawing.Point(124, 88)
        Me.txtTrayLwD.Name = "txtTrayLwD"
        Me.txtTrayLwD.Size = New System.Drawing.Size(64, 20)
        Me.txtTrayLwD.TabIndex = 10
        Me.txtTrayLwD.Tag = "LwD"
        Me.txtTrayLwD.Text = "1.2345678"
        '
        'txtTrayWeirHeight
        '
        Me.txtTrayWeirHeight.Location = New System.Drawing.Point(124, 64)
        Me.txtTrayWeirHeight.Name = "txtTrayWeirHeight"
        Me.txtTrayWeirHeight.Size = New System.Drawing.Size(64, 20)
        Me.txtTrayWeirHeight.TabIndex = 9
        Me.txtTrayWeirHeight.Tag = "Hw"
        Me.txtTrayWeirHeight.Text = "1.2345678"
        '
        'txtTraySpacing
        '
        Me.txtTraySpacing.Location = New System.Drawing.Point(124, 40)
        Me.txtTraySpacing.Name = "txtTraySpacing"
        Me.txtTraySpacing.Size = New System.Drawing.Size(64, 20)
        Me.txtTraySpacing.TabIndex = 8
        Me.txtTraySpacing.Tag = "Ht"
        Me.txtTraySpacing.Text = "1.2345678"
        '
        'txtTrayDia
        '
        Me.txtTrayDia.Location = New System.Drawing.Point(124, 16)
        Me.txtTrayDia.Name = "txtTrayDia"
        Me.txtTrayDia.Size = New System.Drawing.Size(64, 20)
        Me.txtTrayDia.TabIndex = 7
        Me.txtTrayDia.Tag = "D"
        Me.txtTrayDia.Text = "1.2345678"
        '
        'lblTrayDisCoeff
        '
        Me.lblTrayDisCoeff.Location = New System.Drawing.Point(8, 162)
        Me.lblTrayDisCoeff.Name = "lblTrayDisCoeff"
        Me.lblTrayDisCoeff.Size = New System.Drawing.Size(112, 16)
        Me.lblTrayDisCoeff.TabIndex = 6
        Me.lblTrayDisCoeff.Tag = "Cd"
        Me.lblTrayDisCoeff.Text = "Discharge coefficient"
        '
        'lblTrayPcntHA
        '
        Me.lblTrayPcntHA.Location = New System.Drawing.Point(8, 138)
        Me.lblTrayPcntHA.Name = "lblTrayPcntHA"
        Me.lblTrayPcntHA.Size = New System.Drawing.Size(112, 16)
        Me.lblTrayPcntHA.TabIndex = 5
        Me.lblTrayPcntHA.Tag = "PctHole"
        Me.lblTrayPcntHA.Text = "Fractional Hole area"
        '
        'lblTrayPcntAA
        '
        Me.lblTrayPcntAA.Location = New System.Drawing.Point(8, 114)
        Me.lblTrayPcntAA.Name = "lblTrayPcntAA"
        Me.lblTrayPcntAA.Size = New System.Drawing.Size(112, 16)
        Me.lblTrayPcntAA.TabIndex = 4
        Me.lblTrayPcntAA.Tag = "PctActive"
        Me.lblTrayPcntAA.Text = "Fractional Active area"
        '
        'lblTrayLwD
        '
        Me.lblTrayLwD.Location = New System.Drawing.Point(8, 90)
        Me.lblTrayLwD.Name = "lblTrayLwD"
        Me.lblTrayLwD.Size = New System.Drawing.Size(112, 16)
        Me.lblTrayLwD.TabIndex = 3
        Me.lblTrayLwD.Tag = "LwD"
        Me.lblTrayLwD.Text = "Lw/D"
        '
        'lblTrayWeirHeight
        '
        Me.lblTrayWeirHeight.Location = New System.Drawing.Point(8, 66)
        Me.lblTrayWeirHeight.Name = "lblTrayWeirHeight"
        Me.lblTrayWeirHeight.Size = New System.Drawing.Size(112, 16)
        Me.lblTrayWeirHeight.TabIndex = 2
        Me.lblTrayWeirHeight.Tag = "Hw"
        Me.lblTrayWeirHeight.Text = "Weir height"
        '
        'lblTraySpacing
        '
        Me.lblTraySpacing.Location = New System.Drawing.Point(8, 42)
        Me.lblTraySpacing.Name = "lblTraySpacing"
        Me.lblTraySpacing.Size = New System.Drawing.Size(112, 16)
        Me.lblTraySpacing.TabIndex = 1
        Me.lblTraySpacing.Tag = "Ht"
        Me.lblTraySpacing.Text = "Spacing"
        '
        'lblTrayDia
        '
        Me.lblTrayDia.Location = New System.Drawing.Point(8, 18)
        Me.lblTrayDia.Name = "lblTrayDia"
        Me.lblTrayDia.Size = New System.Drawing.Size(112, 16)
        Me.lblTrayDia.TabIndex = 0
        Me.lblTrayDia.Tag = "D"
        Me.lblTrayDia.Text = "Section diameter"
        '
        'pnlVTraySpec
        '
        Me.pnlVTraySpec.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVTraySpec.Controls.Add(Me.fraVTraySpecWeir)
        Me.pnlVTraySpec.Controls.Add(Me.fraVTraySpecType)
        Me.pnlVTraySpec.Location = New System.Drawing.Point(0, 59)
        Me.pnlVTraySpec.Name = "pnlVTraySpec"
        Me.pnlVTraySpec.Size = New System.Drawing.Size(416, 234)
        Me.pnlVTraySpec.TabIndex = 6
        Me.pnlVTraySpec.Visible = False
        '
        'fraVTraySpecWeir
        '
        Me.fraVTraySpecWeir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTraySpecWeir.Controls.Add(Me.txtVTraySpecPanelA)
        Me.fraVTraySpecWeir.Controls.Add(Me.cboVTraySpecPanelAUOM)
        Me.fraVTraySpecWeir.Controls.Add(Me.lblVTraySpecPanelA)
        Me.fraVTraySpecWeir.Controls.Add(Me.lblVTraySpecPanelB)
        Me.fraVTraySpecWeir.Controls.Add(Me.txtVTraySpecPanelB)
        Me.fraVTraySpecWeir.Controls.Add(Me.cboVTraySpecPanelBUOM)
        Me.fraVTraySpecWeir.Controls.Add(Me.lblVTraySpecPanelC)
        Me.fraVTraySpecWeir.Controls.Add(Me.txtVTraySpecPanelC)
        Me.fraVTraySpecWeir.Controls.Add(Me.cboVTraySpecPanelCUOM)
        Me.fraVTraySpecWeir.Controls.Add(Me.cboVTraySpecPanelDUOM)
        Me.fraVTraySpecWeir.Controls.Add(Me.txtVTraySpecPanelD)
        Me.fraVTraySpecWeir.Controls.Add(Me.lblVTraySpecPanelD)
        Me.fraVTraySpecWeir.Location = New System.Drawing.Point(4, 104)
        Me.fraVTraySpecWeir.Name = "fraVTraySpecWeir"
        Me.fraVTraySpecWeir.Size = New System.Drawing.Size(408, 80)
        Me.fraVTraySpecWeir.TabIndex = 1
        Me.fraVTraySpecWeir.TabStop = False
        Me.fraVTraySpecWeir.Text = "Weir Heights"
        '
        'txtVTraySpecPanelA
        '
        Me.txtVTraySpecPanelA.Location = New System.Drawing.Point(8, 52)
        Me.txtVTraySpecPanelA.Name = "txtVTraySpecPanelA"
        Me.txtVTraySpecPanelA.Size = New System.Drawing.Size(64, 20)
        Me.txtVTraySpecPanelA.TabIndex = 2
        Me.txtVTraySpecPanelA.Tag = "PanelHw(1)"
        Me.txtVTraySpecPanelA.Text = "1.2345678"
        '
        'cboVTraySpecPanelAUOM
        '
        Me.cboVTraySpecPanelAUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecPanelAUOM.Location = New System.Drawing.Point(8, 32)
        Me.cboVTraySpecPanelAUOM.Name = "cboVTraySpecPanelAUOM"
        Me.cboVTraySpecPanelAUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboVTraySpecPanelAUOM.TabIndex = 1
        Me.cboVTraySpecPanelAUOM.Tag = "PanelHw(1)"
        '
        'lblVTraySpecPanelA
        '
        Me.lblVTraySpecPanelA.Location = New System.Drawing.Point(8, 16)
        Me.lblVTraySpecPanelA.Name = "lblVTraySpecPanelA"
        Me.lblVTraySpecPanelA.Size = New System.Drawing.Size(64, 16)
        Me.lblVTraySpecPanelA.TabIndex = 0
        Me.lblVTraySpecPanelA.Text = "Panel A"
        Me.lblVTraySpecPanelA.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTraySpecPanelB
        '
        Me.lblVTraySpecPanelB.Location = New System.Drawing.Point(76, 16)
        Me.lblVTraySpecPanelB.Name = "lblVTraySpecPanelB"
        Me.lblVTraySpecPanelB.Size = New System.Drawing.Size(64, 16)
        Me.lblVTraySpecPanelB.TabIndex = 0
        Me.lblVTraySpecPanelB.Text = "Panel B"
        Me.lblVTraySpecPanelB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtVTraySpecPanelB
        '
        Me.txtVTraySpecPanelB.Location = New System.Drawing.Point(76, 52)
        Me.txtVTraySpecPanelB.Name = "txtVTraySpecPanelB"
        Me.txtVTraySpecPanelB.Size = New System.Drawing.Size(64, 20)
        Me.txtVTraySpecPanelB.TabIndex = 2
        Me.txtVTraySpecPanelB.Tag = "PanelHw(2)"
        Me.txtVTraySpecPanelB.Text = "1.2345678"
        '
        'cboVTraySpecPanelBUOM
        '
        Me.cboVTraySpecPanelBUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecPanelBUOM.Location = New System.Drawing.Point(76, 32)
        Me.cboVTraySpecPanelBUOM.Name = "cboVTraySpecPanelBUOM"
        Me.cboVTraySpecPanelBUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboVTraySpecPanelBUOM.TabIndex = 1
        Me.cboVTraySpecPanelBUOM.Tag = "PanelHw(2)"
        '
        'lblVTraySpecPanelC
        '
        Me.lblVTraySpecPanelC.Location = New System.Drawing.Point(144, 16)
        Me.lblVTraySpecPanelC.Name = "lblVTraySpecPanelC"
        Me.lblVTraySpecPanelC.Size = New System.Drawing.Size(64, 16)
        Me.lblVTraySpecPanelC.TabIndex = 0
        Me.lblVTraySpecPanelC.Text = "Panel C"
        Me.lblVTraySpecPanelC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtVTraySpecPanelC
        '
        Me.txtVTraySpecPanelC.Location = New System.Drawing.Point(144, 52)
        Me.txtVTraySpecPanelC.Name = "txtVTraySpecPanelC"
        Me.txtVTraySpecPanelC.Size = New System.Drawing.Size(64, 20)
        Me.txtVTraySpecPanelC.TabIndex = 2
        Me.txtVTraySpecPanelC.Tag = "PanelHw(3)"
        Me.txtVTraySpecPanelC.Text = "1.2345678"
        '
        'cboVTraySpecPanelCUOM
        '
        Me.cboVTraySpecPanelCUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecPanelCUOM.Location = New System.Drawing.Point(144, 32)
        Me.cboVTraySpecPanelCUOM.Name = "cboVTraySpecPanelCUOM"
        Me.cboVTraySpecPanelCUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboVTraySpecPanelCUOM.TabIndex = 1
        Me.cboVTraySpecPanelCUOM.Tag = "PanelHw(3)"
        '
        'cboVTraySpecPanelDUOM
        '
        Me.cboVTraySpecPanelDUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecPanelDUOM.Location = New System.Drawing.Point(212, 32)
        Me.cboVTraySpecPanelDUOM.Name = "cboVTraySpecPanelDUOM"
        Me.cboVTraySpecPanelDUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboVTraySpecPanelDUOM.TabIndex = 1
        Me.cboVTraySpecPanelDUOM.Tag = "PanelHw(4)"
        '
        'txtVTraySpecPanelD
        '
        Me.txtVTraySpecPanelD.Location = New System.Drawing.Point(212, 52)
        Me.txtVTraySpecPanelD.Name = "txtVTraySpecPanelD"
        Me.txtVTraySpecPanelD.Size = New System.Drawing.Size(64, 20)
        Me.txtVTraySpecPanelD.TabIndex = 2
        Me.txtVTraySpecPanelD.Tag = "PanelHw(4)"
        Me.txtVTraySpecPanelD.Text = "1.2345678"
        '
        'lblVTraySpecPanelD
        '
        Me.lblVTraySpecPanelD.Location = New System.Drawing.Point(212, 16)
        Me.lblVTraySpecPanelD.Name = "lblVTraySpecPanelD"
        Me.lblVTraySpecPanelD.Size = New System.Drawing.Size(64, 16)
        Me.lblVTraySpecPanelD.TabIndex = 0
        Me.lblVTraySpecPanelD.Text = "Panel D"
        Me.lblVTraySpecPanelD.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraVTraySpecType
        '
        Me.fraVTraySpecType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTraySpecType.Controls.Add(Me.nudVTraySpecPasses)
        Me.fraVTraySpecType.Controls.Add(Me.cboVTraySpecDiaUOM)
        Me.fraVTraySpecType.Controls.Add(Me.txtVTraySpecDia)
        Me.fraVTraySpecType.Controls.Add(Me.lblVTraySpecType)
        Me.fraVTraySpecType.Controls.Add(Me.lblVTraySpecDia)
        Me.fraVTraySpecType.Controls.Add(Me.lblVTraySpecSpace)
        Me.fraVTraySpecType.Controls.Add(Me.lblVTraySpecDeck)
        Me.fraVTraySpecType.Controls.Add(Me.lblVTraySpecPasses)
        Me.fraVTraySpecType.Controls.Add(Me.cboVTraySpecSpaceUOM)
        Me.fraVTraySpecType.Controls.Add(Me.txtVTraySpecSpace)
        Me.fraVTraySpecType.Controls.Add(Me.cboVTraySpecType)
        Me.fraVTraySpecType.Controls.Add(Me.cboVTraySpecDeck)
        Me.fraVTraySpecType.Location = New System.Drawing.Point(4, 4)
        Me.fraVTraySpecType.Name = "fraVTraySpecType"
        Me.fraVTraySpecType.Size = New System.Drawing.Size(408, 92)
        Me.fraVTraySpecType.TabIndex = 0
        Me.fraVTraySpecType.TabStop = False
        Me.fraVTraySpecType.Text = "Tray Geometry"
        '
        'nudVTraySpecPasses
        '
        Me.nudVTraySpecPasses.Location = New System.Drawing.Point(315, 16)
        Me.nudVTraySpecPasses.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudVTraySpecPasses.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudVTraySpecPasses.Name = "nudVTraySpecPasses"
        Me.nudVTraySpecPasses.Size = New System.Drawing.Size(80, 20)
        Me.nudVTraySpecPasses.TabIndex = 3
        Me.nudVTraySpecPasses.Tag = "Passes"
        Me.nudVTraySpecPasses.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboVTraySpecDiaUOM
        '
        Me.cboVTraySpecDiaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecDiaUOM.Location = New System.Drawing.Point(143, 40)
        Me.cboVTraySpecDiaUOM.Name = "cboVTraySpecDiaUOM"
        Me.cboVTraySpecDiaUOM.Size = New System.Drawing.Size(58, 21)
        Me.cboVTraySpecDiaUOM.TabIndex = 2
        Me.cboVTraySpecDiaUOM.Tag = "D"
        '
        'txtVTraySpecDia
        '
        Me.txtVTraySpecDia.Location = New System.Drawing.Point(81, 40)
        Me.txtVTraySpecDia.Name = "txtVTraySpecDia"
        Me.txtVTraySpecDia.Size = New System.Drawing.Size(60, 20)
        Me.txtVTraySpecDia.TabIndex = 1
        Me.txtVTraySpecDia.Tag = "D"
        Me.txtVTraySpecDia.Text = "1.2345678"
        '
        'lblVTraySpecType
        '
        Me.lblVTraySpecType.Location = New System.Drawing.Point(5, 18)
        Me.lblVTraySpecType.Name = "lblVTraySpecType"
        Me.lblVTraySpecType.Size = New System.Drawing.Size(72, 16)
        Me.lblVTraySpecType.TabIndex = 0
        Me.lblVTraySpecType.Text = "Tray type"
        '
        'lblVTraySpecDia
        '
        Me.lblVTraySpecDia.Location = New System.Drawing.Point(5, 42)
        Me.lblVTraySpecDia.Name = "lblVTraySpecDia"
        Me.lblVTraySpecDia.Size = New System.Drawing.Size(72, 16)
        Me.lblVTraySpecDia.TabIndex = 0
        Me.lblVTraySpecDia.Text = "Diameter"
        '
        'lblVTraySpecSpace
        '
        Me.lblVTraySpecSpace.Location = New System.Drawing.Point(5, 66)
        Me.lblVTraySpecSpace.Name = "lblVTraySpecSpace"
        Me.lblVTraySpecSpace.Size = New System.Drawing.Size(72, 16)
        Me.lblVTraySpecSpace.TabIndex = 0
        Me.lblVTraySpecSpace.Text = "Tray spacing"
        '
        'lblVTraySpecDeck
        '
        Me.lblVTraySpecDeck.Location = New System.Drawing.Point(215, 42)
        Me.lblVTraySpecDeck.Name = "lblVTraySpecDeck"
        Me.lblVTraySpecDeck.Size = New System.Drawing.Size(96, 16)
        Me.lblVTraySpecDeck.TabIndex = 0
        Me.lblVTraySpecDeck.Text = "Deck thickness"
        '
        'lblVTraySpecPasses
        '
        Me.lblVTraySpecPasses.Location = New System.Drawing.Point(215, 18)
        Me.lblVTraySpecPasses.Name = "lblVTraySpecPasses"
        Me.lblVTraySpecPasses.Size = New System.Drawing.Size(96, 16)
        Me.lblVTraySpecPasses.TabIndex = 0
        Me.lblVTraySpecPasses.Text = "Number of passes"
        '
        'cboVTraySpecSpaceUOM
        '
        Me.cboVTraySpecSpaceUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecSpaceUOM.Location = New System.Drawing.Point(143, 64)
        Me.cboVTraySpecSpaceUOM.Name = "cboVTraySpecSpaceUOM"
        Me.cboVTraySpecSpaceUOM.Size = New System.Drawing.Size(58, 21)
        Me.cboVTraySpecSpaceUOM.TabIndex = 2
        Me.cboVTraySpecSpaceUOM.Tag = "Ht"
        '
        'txtVTraySpecSpace
        '
        Me.txtVTraySpecSpace.Location = New System.Drawing.Point(81, 64)
        Me.txtVTraySpecSpace.Name = "txtVTraySpecSpace"
        Me.txtVTraySpecSpace.Size = New System.Drawing.Size(60, 20)
        Me.txtVTraySpecSpace.TabIndex = 1
        Me.txtVTraySpecSpace.Tag = "Ht"
        Me.txtVTraySpecSpace.Text = "1.2345678"
        '
        'cboVTraySpecType
        '
        Me.cboVTraySpecType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecType.Location = New System.Drawing.Point(81, 16)
        Me.cboVTraySpecType.Name = "cboVTraySpecType"
        Me.cboVTraySpecType.Size = New System.Drawing.Size(120, 21)
        Me.cboVTraySpecType.TabIndex = 2
        Me.cboVTraySpecType.Tag = "TrayType"
        '
        'cboVTraySpecDeck
        '
        Me.cboVTraySpecDeck.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySpecDeck.Location = New System.Drawing.Point(315, 40)
        Me.cboVTraySpecDeck.Name = "cboVTraySpecDeck"
        Me.cboVTraySpecDeck.Size = New System.Drawing.Size(80, 21)
        Me.cboVTraySpecDeck.TabIndex = 2
        Me.cboVTraySpecDeck.Tag = "DeckThck"
        '
        'fraSection
        '
        Me.fraSection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraSection.Controls.Add(Me.cboSectionType)
        Me.fraSection.Controls.Add(Me.nudEndStage)
        Me.fraSection.Controls.Add(Me.nudStartStage)
        Me.fraSection.Controls.Add(Me.lblSectionType)
        Me.fraSection.Controls.Add(Me.lblEndStage)
        Me.fraSection.Controls.Add(Me.lblStartStage)
        Me.fraSection.Location = New System.Drawing.Point(4, 4)
        Me.fraSection.Name = "fraSection"
        Me.fraSection.Size = New System.Drawing.Size(408, 40)
        Me.fraSection.TabIndex = 0
        Me.fraSection.TabStop = False
        Me.fraSection.Text = "Section"
        '
        'cboSectionType
        '
        Me.cboSectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSectionType.Location = New System.Drawing.Point(300, 12)
        Me.cboSectionType.Name = "cboSectionType"
        Me.cboSectionType.Size = New System.Drawing.Size(104, 21)
        Me.cboSectionType.TabIndex = 9
        Me.cboSectionType.Tag = "Internals"
        '
        'nudEndStage
        '
        Me.nudEndStage.Location = New System.Drawing.Point(196, 12)
        Me.nudEndStage.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudEndStage.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudEndStage.Name = "nudEndStage"
        Me.nudEndStage.Size = New System.Drawing.Size(48, 20)
        Me.nudEndStage.TabIndex = 8
        Me.nudEndStage.Tag = "EndStage"
        Me.nudEndStage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEndStage.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudStartStage
        '
        Me.nudStartStage.Location = New System.Drawing.Point(72, 12)
        Me.nudStartStage.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudStartStage.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudStartStage.Name = "nudStartStage"
        Me.nudStartStage.Size = New System.Drawing.Size(48, 20)
        Me.nudStartStage.TabIndex = 7
        Me.nudStartStage.Tag = "StartStage"
        Me.nudStartStage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudStartStage.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblSectionType
        '
        Me.lblSectionType.Location = New System.Drawing.Point(264, 14)
        Me.lblSectionType.Name = "lblSectionType"
        Me.lblSectionType.Size = New System.Drawing.Size(32, 16)
        Me.lblSectionType.TabIndex = 5
        Me.lblSectionType.Tag = "Internals"
        Me.lblSectionType.Text = "Type"
        '
        'lblEndStage
        '
        Me.lblEndStage.Location = New System.Drawing.Point(136, 14)
        Me.lblEndStage.Name = "lblEndStage"
        Me.lblEndStage.Size = New System.Drawing.Size(55, 16)
        Me.lblEndStage.TabIndex = 3
        Me.lblEndStage.Tag = "EndStage"
        Me.lblEndStage.Text = "End stage"
        '
        'lblStartStage
        '
        Me.lblStartStage.Location = New System.Drawing.Point(7, 14)
        Me.lblStartStage.Name = "lblStartStage"
        Me.lblStartStage.Size = New System.Drawing.Size(61, 16)
        Me.lblStartStage.TabIndex = 0
        Me.lblStartStage.Tag = "StartStage"
        Me.lblStartStage.Text = "Start stage"
        '
        'fraPacking
        '
        Me.fraPacking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraPacking.Controls.Add(Me.cboPackSpecSurfUOM)
        Me.fraPacking.Controls.Add(Me.cboPackHETPUOM)
        Me.fraPacking.Controls.Add(Me.cboPackDiaUOM)
        Me.fraPacking.Controls.Add(Me.txtPackVoidage)
        Me.fraPacking.Controls.Add(Me.txtPackSpecSurf)
        Me.fraPacking.Controls.Add(Me.txtPackHETP)
        Me.fraPacking.Controls.Add(Me.txtPackDia)
        Me.fraPacking.Controls.Add(Me.lblPackVoidage)
        Me.fraPacking.Controls.Add(Me.lblPackSpecSurf)
        Me.fraPacking.Controls.Add(Me.lblPackHETP)
        Me.fraPacking.Controls.Add(Me.lblPackDia)
        Me.fraPacking.Location = New System.Drawing.Point(4, 59)
        Me.fraPacking.Name = "fraPacking"
        Me.fraPacking.Size = New System.Drawing.Size(408, 116)
        Me.fraPacking.TabIndex = 2
        Me.fraPacking.TabStop = False
        Me.fraPacking.Text = "Packing Specifications"
        Me.fraPacking.Visible = False
        '
        'cboPackSpecSurfUOM
        '
        Me.cboPackSpecSurfUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPackSpecSurfUOM.Location = New System.Drawing.Point(188, 87)
        Me.cboPackSpecSurfUOM.Name = "cboPackSpecSurfUOM"
        Me.cboPackSpecSurfUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboPackSpecSurfUOM.TabIndex = 27
        Me.cboPackSpecSurfUOM.Tag = "SpSurf"
        '
        'cboPackHETPUOM
        '
        Me.cboPackHETPUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPackHETPUOM.Location = New System.Drawing.Point(188, 40)
        Me.cboPackHETPUOM.Name = "cboPackHETPUOM"
        Me.cboPackHETPUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboPackHETPUOM.TabIndex = 26
        Me.cboPackHETPUOM.Tag = "HETP"
        '
        'cboPackDiaUOM
        '
        Me.cboPackDiaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPackDiaUOM.Location = New System.Drawing.Point(188, 16)
        Me.cboPackDiaUOM.Name = "cboPackDiaUOM"
        Me.cboPackDiaUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboPackDiaUOM.TabIndex = 25
        Me.cboPackDiaUOM.Tag = "D"
        '
        'txtPackVoidage
        '
        Me.txtPackVoidage.Location = New System.Drawing.Point(124, 63)
        Me.txtPackVoidage.Name = "txtPackVoidage"
        Me.txtPackVoidage.Size = New System.Drawing.Size(64, 20)
        Me.txtPackVoidage.TabIndex = 24
        Me.txtPackVoidage.Tag = "Voidage"
        Me.txtPackVoidage.Text = "1.2345678"
        '
        'txtPackSpecSurf
        '
        Me.txtPackSpecSurf.Location = New System.Drawing.Point(124, 87)
        Me.txtPackSpecSurf.Name = "txtPackSpecSurf"
        Me.txtPackSpecSurf.Size = New System.Drawing.Size(64, 20)
        Me.txtPackSpecSurf.TabIndex = 23
        Me.txtPackSpecSurf.Tag = "SpSurf"
        Me.txtPackSpecSurf.Text = "1.2345678"
        '
        'txtPackHETP
        '
        Me.txtPackHETP.Location = New System.Drawing.Point(124, 40)
        Me.txtPackHETP.Name = "txtPackHETP"
        Me.txtPackHETP.Size = New System.Drawing.Size(64, 20)
        Me.txtPackHETP.TabIndex = 22
        Me.txtPackHETP.Tag = "HETP"
        Me.txtPackHETP.Text = "1.2345678"
        '
        'txtPackDia
        '
        Me.txtPackDia.Location = New System.Drawing.Point(124, 16)
        Me.txtPackDia.Name = "txtPackDia"
        Me.txtPackDia.Size = New System.Drawing.Size(64, 20)
        Me.txtPackDia.TabIndex = 21
        Me.txtPackDia.Tag = "D"
        Me.txtPackDia.Text = "1.2345678"
        '
        'lblPackVoidage
        '
        Me.lblPackVoidage.Location = New System.Drawing.Point(8, 67)
        Me.lblPackVoidage.Name = "lblPackVoidage"
        Me.lblPackVoidage.Size = New System.Drawing.Size(112, 16)
        Me.lblPackVoidage.TabIndex = 20
        Me.lblPackVoidage.Tag = "Voidage"
        Me.lblPackVoidage.Text = "Voidage"
        '
        'lblPackSpecSurf
        '
        Me.lblPackSpecSurf.Location = New System.Drawing.Point(8, 89)
        Me.lblPackSpecSurf.Name = "lblPackSpecSurf"
        Me.lblPackSpecSurf.Size = New System.Drawing.Size(112, 16)
        Me.lblPackSpecSurf.TabIndex = 19
        Me.lblPackSpecSurf.Tag = "SpSurf"
        Me.lblPackSpecSurf.Text = "Specific surface"
        '
        'lblPackHETP
        '
        Me.lblPackHETP.Location = New System.Drawing.Point(8, 44)
        Me.lblPackHETP.Name = "lblPackHETP"
        Me.lblPackHETP.Size = New System.Drawing.Size(112, 16)
        Me.lblPackHETP.TabIndex = 18
        Me.lblPackHETP.Tag = "HETP"
        Me.lblPackHETP.Text = "HETP"
        '
        'lblPackDia
        '
        Me.lblPackDia.Location = New System.Drawing.Point(8, 20)
        Me.lblPackDia.Name = "lblPackDia"
        Me.lblPackDia.Size = New System.Drawing.Size(112, 16)
        Me.lblPackDia.TabIndex = 17
        Me.lblPackDia.Tag = "D"
        Me.lblPackDia.Text = "Section diameter"
        '
        'grpLevaCoef
        '
        Me.grpLevaCoef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLevaCoef.Controls.Add(Me.txtC3_Leva)
        Me.grpLevaCoef.Controls.Add(Me.Label1)
        Me.grpLevaCoef.Controls.Add(Me.txtC2_Leva)
        Me.grpLevaCoef.Controls.Add(Me.lblC2)
        Me.grpLevaCoef.Location = New System.Drawing.Point(4, 181)
        Me.grpLevaCoef.Name = "grpLevaCoef"
        Me.grpLevaCoef.Size = New System.Drawing.Size(409, 69)
        Me.grpLevaCoef.TabIndex = 2
        Me.grpLevaCoef.TabStop = False
        Me.grpLevaCoef.Text = "Leva pressure drop coefficients  ( Pres. drop/L = C2 . 10^(C3 . ul) . rhomv . ug^" & _
            "2)"
        '
        'txtC3_Leva
        '
        Me.txtC3_Leva.Location = New System.Drawing.Point(72, 43)
        Me.txtC3_Leva.Name = "txtC3_Leva"
        Me.txtC3_Leva.Size = New System.Drawing.Size(63, 20)
        Me.txtC3_Leva.TabIndex = 28
        Me.txtC3_Leva.Tag = "C3_Leva"
        Me.txtC3_Leva.Text = "0.03"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 16)
        Me.Label1.TabIndex = 27
        Me.Label1.Tag = "C3_Leva"
        Me.Label1.Text = "C3"
        '
        'txtC2_Leva
        '
        Me.txtC2_Leva.Location = New System.Drawing.Point(71, 19)
        Me.txtC2_Leva.Name = "txtC2_Leva"
        Me.txtC2_Leva.Size = New System.Drawing.Size(64, 20)
        Me.txtC2_Leva.TabIndex = 26
        Me.txtC2_Leva.Tag = "C2_Leva"
        Me.txtC2_Leva.Text = "0.75"
        '
        'lblC2
        '
        Me.lblC2.Location = New System.Drawing.Point(8, 23)
        Me.lblC2.Name = "lblC2"
        Me.lblC2.Size = New System.Drawing.Size(112, 16)
        Me.lblC2.TabIndex = 25
        Me.lblC2.Tag = "C2_Leva"
        Me.lblC2.Text = "C2"
        '
        'tpgDesign
        '
        Me.tpgDesign.Controls.Add(Me.pnlVPackDesign)
        Me.tpgDesign.Controls.Add(Me.pnlVTrayDesign)
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgDesign, "")
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tpgDesign, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgDesign.Location = New System.Drawing.Point(4, 23)
        Me.tpgDesign.Name = "tpgDesign"
        Me.HelpProviderInternalSection.SetShowHelp(Me.tpgDesign, False)
        Me.tpgDesign.Size = New System.Drawing.Size(416, 306)
        Me.tpgDesign.TabIndex = 1
        Me.tpgDesign.Text = "Design/Pdrop"
        Me.tpgDesign.UseVisualStyleBackColor = True
        '
        'pnlVPackDesign
        '
        Me.pnlVPackDesign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVPackDesign.Controls.Add(Me.fraVPackPressureCalc)
        Me.pnlVPackDesign.Controls.Add(Me.fraVPackDesign)
        Me.pnlVPackDesign.Location = New System.Drawing.Point(0, 0)
        Me.pnlVPackDesign.Name = "pnlVPackDesign"
        Me.pnlVPackDesign.Size = New System.Drawing.Size(416, 306)
        Me.pnlVPackDesign.TabIndex = 0
        Me.pnlVPackDesign.Tag = "CapFac"
        Me.pnlVPackDesign.Visible = False
        '
        'fraVPackPressureCalc
        '
        Me.fraVPackPressureCalc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVPackPressureCalc.Controls.Add(Me.cboVPackPressureCalc)
        Me.fraVPackPressureCalc.Controls.Add(Me.lblVPackPressureCalc)
        Me.fraVPackPressureCalc.Location = New System.Drawing.Point(4, 91)
        Me.fraVPackPressureCalc.Name = "fraVPackPressureCalc"
        Me.fraVPackPressureCalc.Size = New System.Drawing.Size(408, 48)
        Me.fraVPackPressureCalc.TabIndex = 1
        Me.fraVPackPressureCalc.TabStop = False
        Me.fraVPackPressureCalc.Text = "Calculation Options"
        '
        'cboVPackPressureCalc
        '
        Me.cboVPackPressureCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackPressureCalc.Location = New System.Drawing.Point(188, 16)
        Me.cboVPackPressureCalc.Name = "cboVPackPressureCalc"
        Me.cboVPackPressureCalc.Size = New System.Drawing.Size(132, 21)
        Me.cboVPackPressureCalc.TabIndex = 1
        Me.cboVPackPressureCalc.Tag = "PDropMeth"
        '
        'lblVPackPressureCalc
        '
        Me.lblVPackPressureCalc.Location = New System.Drawing.Point(8, 18)
        Me.lblVPackPressureCalc.Name = "lblVPackPressureCalc"
        Me.lblVPackPressureCalc.Size = New System.Drawing.Size(176, 16)
        Me.lblVPackPressureCalc.TabIndex = 0
        Me.lblVPackPressureCalc.Text = "Pressure drop calculation method"
        '
        'fraVPackDesign
        '
        Me.fraVPackDesign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVPackDesign.Controls.Add(Me.cboVPackCapacityUOM)
        Me.fraVPackDesign.Controls.Add(Me.txtVPackCapacity)
        Me.fraVPackDesign.Controls.Add(Me.lblVPackCapacity)
        Me.fraVPackDesign.Controls.Add(Me.lblVPackFoaming)
        Me.fraVPackDesign.Controls.Add(Me.txtVPackFoaming)
        Me.fraVPackDesign.Location = New System.Drawing.Point(4, 4)
        Me.fraVPackDesign.Name = "fraVPackDesign"
        Me.fraVPackDesign.Size = New System.Drawing.Size(408, 72)
        Me.fraVPackDesign.TabIndex = 0
        Me.fraVPackDesign.TabStop = False
        Me.fraVPackDesign.Text = "Design Factors"
        '
        'cboVPackCapacityUOM
        '
        Me.cboVPackCapacityUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackCapacityUOM.Location = New System.Drawing.Point(252, 16)
        Me.cboVPackCapacityUOM.Name = "cboVPackCapacityUOM"
        Me.cboVPackCapacityUOM.Size = New System.Drawing.Size(68, 21)
        Me.cboVPackCapacityUOM.TabIndex = 2
        Me.cboVPackCapacityUOM.Tag = "CapFac"
        '
        'txtVPackCapacity
        '
        Me.txtVPackCapacity.Location = New System.Drawing.Point(188, 16)
        Me.txtVPackCapacity.Name = "txtVPackCapacity"
        Me.txtVPackCapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackCapacity.TabIndex = 1
        Me.txtVPackCapacity.Tag = "CapFac"
        Me.txtVPackCapacity.Text = "12345678"
        '
        'lblVPackCapacity
        '
        Me.lblVPackCapacity.Location = New System.Drawing.Point(8, 18)
        Me.lblVPackCapacity.Name = "lblVPackCapacity"
        Me.lblVPackCapacity.Size = New System.Drawing.Size(136, 16)
        Me.lblVPackCapacity.TabIndex = 0
        Me.lblVPackCapacity.Text = "Maximum capacity factor"
        '
        'lblVPackFoaming
        '
        Me.lblVPackFoaming.Location = New System.Drawing.Point(8, 39)
        Me.lblVPackFoaming.Name = "lblVPackFoaming"
        Me.lblVPackFoaming.Size = New System.Drawing.Size(136, 16)
        Me.lblVPackFoaming.TabIndex = 0
        Me.lblVPackFoaming.Text = "System foaming factor"
        '
        'txtVPackFoaming
        '
        Me.txtVPackFoaming.Location = New System.Drawing.Point(188, 37)
        Me.txtVPackFoaming.Name = "txtVPackFoaming"
        Me.txtVPackFoaming.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackFoaming.TabIndex = 1
        Me.txtVPackFoaming.Tag = "FoamFac"
        Me.txtVPackFoaming.Text = "12345678"
        '
        'pnlVTrayDesign
        '
        Me.pnlVTrayDesign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVTrayDesign.Controls.Add(Me.fraVTrayDesign)
        Me.pnlVTrayDesign.Location = New System.Drawing.Point(0, 0)
        Me.pnlVTrayDesign.Name = "pnlVTrayDesign"
        Me.pnlVTrayDesign.Size = New System.Drawing.Size(416, 306)
        Me.pnlVTrayDesign.TabIndex = 1
        Me.pnlVTrayDesign.Visible = False
        '
        'fraVTrayDesign
        '
        Me.fraVTrayDesign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTrayDesign.Controls.Add(Me.cboVTrayFloodCalc)
        Me.fraVTrayDesign.Controls.Add(Me.txtVTrayFoaming)
        Me.fraVTrayDesign.Controls.Add(Me.lblVTrayFoaming)
        Me.fraVTrayDesign.Controls.Add(Me.lblVTraySecEff)
        Me.fraVTrayDesign.Controls.Add(Me.lblVTrayFloodCalc)
        Me.fraVTrayDesign.Controls.Add(Me.txtVTraySecEff)
        Me.fraVTrayDesign.Location = New System.Drawing.Point(4, 4)
        Me.fraVTrayDesign.Name = "fraVTrayDesign"
        Me.fraVTrayDesign.Size = New System.Drawing.Size(408, 100)
        Me.fraVTrayDesign.TabIndex = 0
        Me.fraVTrayDesign.TabStop = False
        Me.fraVTrayDesign.Text = "Design Parameters"
        '
        'cboVTrayFloodCalc
        '
        Me.cboVTrayFloodCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayFloodCalc.Location = New System.Drawing.Point(160, 64)
        Me.cboVTrayFloodCalc.Name = "cboVTrayFloodCalc"
        Me.cboVTrayFloodCalc.Size = New System.Drawing.Size(72, 21)
        Me.cboVTrayFloodCalc.TabIndex = 2
        Me.cboVTrayFloodCalc.Tag = "FldClcMth"
        '
        'txtVTrayFoaming
        '
        Me.txtVTrayFoaming.Location = New System.Drawing.Point(160, 16)
        Me.txtVTrayFoaming.Name = "txtVTrayFoaming"
        Me.txtVTrayFoaming.Size = New System.Drawing.Size(72, 20)
        Me.txtVTrayFoaming.TabIndex = 1
        Me.txtVTrayFoaming.Tag = "FoamFac"
        Me.txtVTrayFoaming.Text = "1.2345678"
        '
        'lblVTrayFoaming
        '
        Me.lblVTrayFoaming.Location = New System.Drawing.Point(8, 18)
        Me.lblVTrayFoaming.Name = "lblVTrayFoaming"
        Me.lblVTrayFoaming.Size = New System.Drawing.Size(148, 16)
        Me.lblVTrayFoaming.TabIndex = 0
        Me.lblVTrayFoaming.Text = "System foaming factor"
        '
        'lblVTraySecEff
        '
        Me.lblVTraySecEff.Location = New System.Drawing.Point(8, 42)
        Me.lblVTraySecEff.Name = "lblVTraySecEff"
        Me.lblVTraySecEff.Size = New System.Drawing.Size(148, 16)
        Me.lblVTraySecEff.TabIndex = 0
        Me.lblVTraySecEff.Text = "Overall section efficiency"
        '
        'lblVTrayFloodCalc
        '
        Me.lblVTrayFloodCalc.Location = New System.Drawing.Point(8, 66)
        Me.lblVTrayFloodCalc.Name = "lblVTrayFloodCalc"
        Me.lblVTrayFloodCalc.Size = New System.Drawing.Size(148, 16)
        Me.lblVTrayFloodCalc.TabIndex = 0
        Me.lblVTrayFloodCalc.Text = "Flooding calculation method"
        '
        'txtVTraySecEff
        '
        Me.txtVTraySecEff.Location = New System.Drawing.Point(160, 40)
        Me.txtVTraySecEff.Name = "txtVTraySecEff"
        Me.txtVTraySecEff.Size = New System.Drawing.Size(72, 20)
        Me.txtVTraySecEff.TabIndex = 1
        Me.txtVTraySecEff.Tag = "OSecEff"
        Me.txtVTraySecEff.Text = "1.2345678"
        '
        'tpgLayout
        '
        Me.tpgLayout.Controls.Add(Me.fraVTrayValve)
        Me.tpgLayout.Controls.Add(Me.fraVTraySieve)
        Me.tpgLayout.Controls.Add(Me.fraVTrayBubble)
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgLayout, "")
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tpgLayout, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgLayout.Location = New System.Drawing.Point(4, 23)
        Me.tpgLayout.Name = "tpgLayout"
        Me.HelpProviderInternalSection.SetShowHelp(Me.tpgLayout, False)
        Me.tpgLayout.Size = New System.Drawing.Size(416, 306)
        Me.tpgLayout.TabIndex = 2
        Me.tpgLayout.Text = "Layout"
        Me.tpgLayout.UseVisualStyleBackColor = True
        '
        'fraVTrayValve
        '
        Me.fraVTrayValve.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTrayValve.Controls.Add(Me.cboVTrayValveAreaUOM)
        Me.fraVTrayValve.Controls.Add(Me.txtVTrayValveArea)
        Me.fraVTrayValve.Controls.Add(Me.cboVTrayValveType)
        Me.fraVTrayValve.Controls.Add(Me.txtVTrayValvePanelA)
        Me.fraVTrayValve.Controls.Add(Me.optVTrayValveArea)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValveType)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValveThickness)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValveNumber)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValveMaterial)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValveLift)
        Me.fraVTrayValve.Controls.Add(Me.optVTrayValvePanel)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValvePanelA)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValvePanelB)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValvePanelC)
        Me.fraVTrayValve.Controls.Add(Me.lblVTrayValvePanelD)
        Me.fraVTrayValve.Controls.Add(Me.txtVTrayValvePanelB)
        Me.fraVTrayValve.Controls.Add(Me.txtVTrayValvePanelC)
        Me.fraVTrayValve.Controls.Add(Me.txtVTrayValvePanelD)
        Me.fraVTrayValve.Controls.Add(Me.cboVTrayValveThickness)
        Me.fraVTrayValve.Controls.Add(Me.cboVTrayValveMaterial)
        Me.fraVTrayValve.Controls.Add(Me.cboVTrayValveLift)
        Me.fraVTrayValve.Location = New System.Drawing.Point(4, 4)
        Me.fraVTrayValve.Name = "fraVTrayValve"
        Me.fraVTrayValve.Size = New System.Drawing.Size(408, 132)
        Me.fraVTrayValve.TabIndex = 2
        Me.fraVTrayValve.TabStop = False
        Me.fraVTrayValve.Text = "Valve Tray"
        Me.fraVTrayValve.Visible = False
        '
        'cboVTrayValveAreaUOM
        '
        Me.cboVTrayValveAreaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayValveAreaUOM.Location = New System.Drawing.Point(272, 64)
        Me.cboVTrayValveAreaUOM.Name = "cboVTrayValveAreaUOM"
        Me.cboVTrayValveAreaUOM.Size = New System.Drawing.Size(68, 21)
        Me.cboVTrayValveAreaUOM.TabIndex = 5
        Me.cboVTrayValveAreaUOM.Tag = "VlvsArea"
        '
        'txtVTrayValveArea
        '
        Me.txtVTrayValveArea.Location = New System.Drawing.Point(200, 64)
        Me.txtVTrayValveArea.Name = "txtVTrayValveArea"
        Me.txtVTrayValveArea.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayValveArea.TabIndex = 4
        Me.txtVTrayValveArea.Tag = "VlvsArea"
        Me.txtVTrayValveArea.Text = "1.2345678"
        '
        'cboVTrayValveType
        '
        Me.cboVTrayValveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayValveType.Location = New System.Drawing.Point(76, 16)
        Me.cboVTrayValveType.Name = "cboVTrayValveType"
        Me.cboVTrayValveType.Size = New System.Drawing.Size(92, 21)
        Me.cboVTrayValveType.TabIndex = 3
        Me.cboVTrayValveType.Tag = "VlvType"
        '
        'txtVTrayValvePanelA
        '
        Me.txtVTrayValvePanelA.Location = New System.Drawing.Point(104, 104)
        Me.txtVTrayValvePanelA.Name = "txtVTrayValvePanelA"
        Me.txtVTrayValvePanelA.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayValvePanelA.TabIndex = 2
        Me.txtVTrayValvePanelA.Tag = "VlvsPanel(1)"
        Me.txtVTrayValvePanelA.Text = "1.2345678"
        '
        'optVTrayValveArea
        '
        Me.optVTrayValveArea.Location = New System.Drawing.Point(8, 66)
        Me.optVTrayValveArea.Name = "optVTrayValveArea"
        Me.optVTrayValveArea.Size = New System.Drawing.Size(184, 16)
        Me.optVTrayValveArea.TabIndex = 1
        Me.optVTrayValveArea.Tag = "ValveAct"
        Me.optVTrayValveArea.Text = "Number of valves to active area"
        '
        'lblVTrayValveType
        '
        Me.lblVTrayValveType.Location = New System.Drawing.Point(8, 18)
        Me.lblVTrayValveType.Name = "lblVTrayValveType"
        Me.lblVTrayValveType.Size = New System.Drawing.Size(64, 16)
        Me.lblVTrayValveType.TabIndex = 0
        Me.lblVTrayValveType.Text = "Type"
        '
        'lblVTrayValveThickness
        '
        Me.lblVTrayValveThickness.Location = New System.Drawing.Point(8, 42)
        Me.lblVTrayValveThickness.Name = "lblVTrayValveThickness"
        Me.lblVTrayValveThickness.Size = New System.Drawing.Size(64, 16)
        Me.lblVTrayValveThickness.TabIndex = 0
        Me.lblVTrayValveThickness.Text = "Thickness"
        '
        'lblVTrayValveNumber
        '
        Me.lblVTrayValveNumber.Location = New System.Drawing.Point(8, 108)
        Me.lblVTrayValveNumber.Name = "lblVTrayValveNumber"
        Me.lblVTrayValveNumber.Size = New System.Drawing.Size(92, 16)
        Me.lblVTrayValveNumber.TabIndex = 0
        Me.lblVTrayValveNumber.Text = "Number of valves"
        '
        'lblVTrayValveMaterial
        '
        Me.lblVTrayValveMaterial.Location = New System.Drawing.Point(204, 16)
        Me.lblVTrayValveMaterial.Name = "lblVTrayValveMaterial"
        Me.lblVTrayValveMaterial.Size = New System.Drawing.Size(64, 16)
        Me.lblVTrayValveMaterial.TabIndex = 0
        Me.lblVTrayValveMaterial.Text = "Material"
        '
        'lblVTrayValveLift
        '
        Me.lblVTrayValveLift.Location = New System.Drawing.Point(204, 40)
        Me.lblVTrayValveLift.Name = "lblVTrayValveLift"
        Me.lblVTrayValveLift.Size = New System.Drawing.Size(64, 16)
        Me.lblVTrayValveLift.TabIndex = 0
        Me.lblVTrayValveLift.Text = "Valve lift"
        '
        'optVTrayValvePanel
        '
        Me.optVTrayValvePanel.Location = New System.Drawing.Point(8, 88)
        Me.optVTrayValvePanel.Name = "optVTrayValvePanel"
        Me.optVTrayValvePanel.Size = New System.Drawing.Size(92, 16)
        Me.optVTrayValvePanel.TabIndex = 1
        Me.optVTrayValvePanel.Tag = "ValvePan"
        Me.optVTrayValvePanel.Text = "Panel"
        '
        'lblVTrayValvePanelA
        '
        Me.lblVTrayValvePanelA.Location = New System.Drawing.Point(104, 88)
        Me.lblVTrayValvePanelA.Name = "lblVTrayValvePanelA"
        Me.lblVTrayValvePanelA.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayValvePanelA.TabIndex = 0
        Me.lblVTrayValvePanelA.Text = "A"
        Me.lblVTrayValvePanelA.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTrayValvePanelB
        '
        Me.lblVTrayValvePanelB.Location = New System.Drawing.Point(176, 88)
        Me.lblVTrayValvePanelB.Name = "lblVTrayValvePanelB"
        Me.lblVTrayValvePanelB.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayValvePanelB.TabIndex = 0
        Me.lblVTrayValvePanelB.Text = "B"
        Me.lblVTrayValvePanelB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTrayValvePanelC
        '
        Me.lblVTrayValvePanelC.Location = New System.Drawing.Point(252, 88)
        Me.lblVTrayValvePanelC.Name = "lblVTrayValvePanelC"
        Me.lblVTrayValvePanelC.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayValvePanelC.TabIndex = 0
        Me.lblVTrayValvePanelC.Text = "C"
        Me.lblVTrayValvePanelC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTrayValvePanelD
        '
        Me.lblVTrayValvePanelD.Location = New System.Drawing.Point(324, 88)
        Me.lblVTrayValvePanelD.Name = "lblVTrayValvePanelD"
        Me.lblVTrayValvePanelD.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayValvePanelD.TabIndex = 0
        Me.lblVTrayValvePanelD.Text = "D"
        Me.lblVTrayValvePanelD.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtVTrayValvePanelB
        '
        Me.txtVTrayValvePanelB.Location = New System.Drawing.Point(176, 104)
        Me.txtVTrayValvePanelB.Name = "txtVTrayValvePanelB"
        Me.txtVTrayValvePanelB.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayValvePanelB.TabIndex = 2
        Me.txtVTrayValvePanelB.Tag = "VlvsPanel(2)"
        Me.txtVTrayValvePanelB.Text = "1.2345678"
        '
        'txtVTrayValvePanelC
        '
        Me.txtVTrayValvePanelC.Location = New System.Drawing.Point(252, 104)
        Me.txtVTrayValvePanelC.Name = "txtVTrayValvePanelC"
        Me.txtVTrayValvePanelC.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayValvePanelC.TabIndex = 2
        Me.txtVTrayValvePanelC.Tag = "VlvsPanel(3)"
        Me.txtVTrayValvePanelC.Text = "1.2345678"
        '
        'txtVTrayValvePanelD
        '
        Me.txtVTrayValvePanelD.Location = New System.Drawing.Point(324, 104)
        Me.txtVTrayValvePanelD.Name = "txtVTrayValvePanelD"
        Me.txtVTrayValvePanelD.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayValvePanelD.TabIndex = 2
        Me.txtVTrayValvePanelD.Tag = "VlvsPanel(4)"
        Me.txtVTrayValvePanelD.Text = "1.2345678"
        '
        'cboVTrayValveThickness
        '
        Me.cboVTrayValveThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayValveThickness.Location = New System.Drawing.Point(76, 40)
        Me.cboVTrayValveThickness.Name = "cboVTrayValveThickness"
        Me.cboVTrayValveThickness.Size = New System.Drawing.Size(92, 21)
        Me.cboVTrayValveThickness.TabIndex = 3
        Me.cboVTrayValveThickness.Tag = "VlvThck"
        '
        'cboVTrayValveMaterial
        '
        Me.cboVTrayValveMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayValveMaterial.Location = New System.Drawing.Point(272, 16)
        Me.cboVTrayValveMaterial.Name = "cboVTrayValveMaterial"
        Me.cboVTrayValveMaterial.Size = New System.Drawing.Size(120, 21)
        Me.cboVTrayValveMaterial.TabIndex = 3
        Me.cboVTrayValveMaterial.Tag = "VlvMat"
        '
        'cboVTrayValveLift
        '
        Me.cboVTrayValveLift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayValveLift.Location = New System.Drawing.Point(272, 40)
        Me.cboVTrayValveLift.Name = "cboVTrayValveLift"
        Me.cboVTrayValveLift.Size = New System.Drawing.Size(120, 21)
        Me.cboVTrayValveLift.TabIndex = 3
        Me.cboVTrayValveLift.Tag = "VlvLift"
        '
        'fraVTraySieve
        '
        Me.fraVTraySieve.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTraySieve.Controls.Add(Me.cboVTraySieveDiaUOM)
        Me.fraVTraySieve.Controls.Add(Me.txtVTraySieveDia)
        Me.fraVTraySieve.Controls.Add(Me.lblVTraySeiveDia)
        Me.fraVTraySieve.Controls.Add(Me.lblvTraySieveArea)
        Me.fraVTraySieve.Controls.Add(Me.txtVTraySieveArea)
        Me.fraVTraySieve.Location = New System.Drawing.Point(4, 4)
        Me.fraVTraySieve.Name = "fraVTraySieve"
        Me.fraVTraySieve.Size = New System.Drawing.Size(408, 72)
        Me.fraVTraySieve.TabIndex = 0
        Me.fraVTraySieve.TabStop = False
        Me.fraVTraySieve.Text = "Sieve Tray"
        Me.fraVTraySieve.Visible = False
        '
        'cboVTraySieveDiaUOM
        '
        Me.cboVTraySieveDiaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTraySieveDiaUOM.Location = New System.Drawing.Point(272, 16)
        Me.cboVTraySieveDiaUOM.Name = "cboVTraySieveDiaUOM"
        Me.cboVTraySieveDiaUOM.Size = New System.Drawing.Size(60, 21)
        Me.cboVTraySieveDiaUOM.TabIndex = 2
        Me.cboVTraySieveDiaUOM.Tag = "HlDia"
        '
        'txtVTraySieveDia
        '
        Me.txtVTraySieveDia.Location = New System.Drawing.Point(208, 16)
        Me.txtVTraySieveDia.Name = "txtVTraySieveDia"
        Me.txtVTraySieveDia.Size = New System.Drawing.Size(64, 20)
        Me.txtVTraySieveDia.TabIndex = 1
        Me.txtVTraySieveDia.Tag = "HlDia"
        Me.txtVTraySieveDia.Text = "1.2345678"
        '
        'lblVTraySeiveDia
        '
        Me.lblVTraySeiveDia.Location = New System.Drawing.Point(8, 18)
        Me.lblVTraySeiveDia.Name = "lblVTraySeiveDia"
        Me.lblVTraySeiveDia.Size = New System.Drawing.Size(196, 16)
        Me.lblVTraySeiveDia.TabIndex = 0
        Me.lblVTraySeiveDia.Text = "Hole diameter"
        '
        'lblvTraySieveArea
        '
        Me.lblvTraySieveArea.Location = New System.Drawing.Point(8, 42)
        Me.lblvTraySieveArea.Name = "lblvTraySieveArea"
        Me.lblvTraySieveArea.Size = New System.Drawing.Size(196, 16)
        Me.lblvTraySieveArea.TabIndex = 0
        Me.lblvTraySieveArea.Text = "Sieve hole area to active area fraction"
        '
        'txtVTraySieveArea
        '
        Me.txtVTraySieveArea.Location = New System.Drawing.Point(208, 40)
        Me.txtVTraySieveArea.Name = "txtVTraySieveArea"
        Me.txtVTraySieveArea.Size = New System.Drawing.Size(64, 20)
        Me.txtVTraySieveArea.TabIndex = 1
        Me.txtVTraySieveArea.Tag = "HlActAr"
        Me.txtVTraySieveArea.Text = "1.2345678"
        '
        'fraVTrayBubble
        '
        Me.fraVTrayBubble.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleSpace)
        Me.fraVTrayBubble.Controls.Add(Me.cboVTrayBubbleDia)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubbleDia)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubbleSkirt)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubbleSpace)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubbleSpec)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubblePanel)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubbleNumCaps)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubbleNumRows)
        Me.fraVTrayBubble.Controls.Add(Me.cboVTrayBubbleSkirt)
        Me.fraVTrayBubble.Controls.Add(Me.cboVTrayBubbleSpaceUOM)
        Me.fraVTrayBubble.Controls.Add(Me.cboVTrayBubbleSpec)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumCapsA)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumCapsB)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumCapsC)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumCapsD)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumRowsD)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumRowsC)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumRowsB)
        Me.fraVTrayBubble.Controls.Add(Me.txtVTrayBubbleNumRowsA)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubblePanelA)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubblePanelB)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubblePanelC)
        Me.fraVTrayBubble.Controls.Add(Me.lblVTrayBubblePanelD)
        Me.fraVTrayBubble.Location = New System.Drawing.Point(4, 4)
        Me.fraVTrayBubble.Name = "fraVTrayBubble"
        Me.fraVTrayBubble.Size = New System.Drawing.Size(408, 188)
        Me.fraVTrayBubble.TabIndex = 1
        Me.fraVTrayBubble.TabStop = False
        Me.fraVTrayBubble.Text = "Bubble Cap Tray"
        Me.fraVTrayBubble.Visible = False
        '
        'txtVTrayBubbleSpace
        '
        Me.txtVTrayBubbleSpace.Location = New System.Drawing.Point(108, 64)
        Me.txtVTrayBubbleSpace.Name = "txtVTrayBubbleSpace"
        Me.txtVTrayBubbleSpace.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleSpace.TabIndex = 2
        Me.txtVTrayBubbleSpace.Tag = "CapSpace"
        Me.txtVTrayBubbleSpace.Text = "1.2345678"
        '
        'cboVTrayBubbleDia
        '
        Me.cboVTrayBubbleDia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayBubbleDia.Location = New System.Drawing.Point(108, 16)
        Me.cboVTrayBubbleDia.Name = "cboVTrayBubbleDia"
        Me.cboVTrayBubbleDia.Size = New System.Drawing.Size(132, 21)
        Me.cboVTrayBubbleDia.TabIndex = 1
        Me.cboVTrayBubbleDia.Tag = "CapDia"
        '
        'lblVTrayBubbleDia
        '
        Me.lblVTrayBubbleDia.Location = New System.Drawing.Point(8, 18)
        Me.lblVTrayBubbleDia.Name = "lblVTrayBubbleDia"
        Me.lblVTrayBubbleDia.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubbleDia.TabIndex = 0
        Me.lblVTrayBubbleDia.Text = "Cap diameter"
        '
        'lblVTrayBubbleSkirt
        '
        Me.lblVTrayBubbleSkirt.Location = New System.Drawing.Point(8, 42)
        Me.lblVTrayBubbleSkirt.Name = "lblVTrayBubbleSkirt"
        Me.lblVTrayBubbleSkirt.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubbleSkirt.TabIndex = 0
        Me.lblVTrayBubbleSkirt.Text = "Skirt height"
        '
        'lblVTrayBubbleSpace
        '
        Me.lblVTrayBubbleSpace.Location = New System.Drawing.Point(8, 66)
        Me.lblVTrayBubbleSpace.Name = "lblVTrayBubbleSpace"
        Me.lblVTrayBubbleSpace.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubbleSpace.TabIndex = 0
        Me.lblVTrayBubbleSpace.Text = "Cap spacing"
        '
        'lblVTrayBubbleSpec
        '
        Me.lblVTrayBubbleSpec.Location = New System.Drawing.Point(8, 90)
        Me.lblVTrayBubbleSpec.Name = "lblVTrayBubbleSpec"
        Me.lblVTrayBubbleSpec.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubbleSpec.TabIndex = 0
        Me.lblVTrayBubbleSpec.Text = "Specification type"
        '
        'lblVTrayBubblePanel
        '
        Me.lblVTrayBubblePanel.Location = New System.Drawing.Point(8, 116)
        Me.lblVTrayBubblePanel.Name = "lblVTrayBubblePanel"
        Me.lblVTrayBubblePanel.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubblePanel.TabIndex = 0
        Me.lblVTrayBubblePanel.Text = "Panel"
        '
        'lblVTrayBubbleNumCaps
        '
        Me.lblVTrayBubbleNumCaps.Location = New System.Drawing.Point(8, 138)
        Me.lblVTrayBubbleNumCaps.Name = "lblVTrayBubbleNumCaps"
        Me.lblVTrayBubbleNumCaps.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubbleNumCaps.TabIndex = 0
        Me.lblVTrayBubbleNumCaps.Text = "Number of caps"
        '
        'lblVTrayBubbleNumRows
        '
        Me.lblVTrayBubbleNumRows.Location = New System.Drawing.Point(8, 162)
        Me.lblVTrayBubbleNumRows.Name = "lblVTrayBubbleNumRows"
        Me.lblVTrayBubbleNumRows.Size = New System.Drawing.Size(96, 16)
        Me.lblVTrayBubbleNumRows.TabIndex = 0
        Me.lblVTrayBubbleNumRows.Text = "Number of rows"
        '
        'cboVTrayBubbleSkirt
        '
        Me.cboVTrayBubbleSkirt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayBubbleSkirt.Location = New System.Drawing.Point(108, 40)
        Me.cboVTrayBubbleSkirt.Name = "cboVTrayBubbleSkirt"
        Me.cboVTrayBubbleSkirt.Size = New System.Drawing.Size(132, 21)
        Me.cboVTrayBubbleSkirt.TabIndex = 1
        Me.cboVTrayBubbleSkirt.Tag = "SkrtHght"
        '
        'cboVTrayBubbleSpaceUOM
        '
        Me.cboVTrayBubbleSpaceUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayBubbleSpaceUOM.Location = New System.Drawing.Point(176, 64)
        Me.cboVTrayBubbleSpaceUOM.Name = "cboVTrayBubbleSpaceUOM"
        Me.cboVTrayBubbleSpaceUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboVTrayBubbleSpaceUOM.TabIndex = 1
        Me.cboVTrayBubbleSpaceUOM.Tag = "CapSpace"
        '
        'cboVTrayBubbleSpec
        '
        Me.cboVTrayBubbleSpec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayBubbleSpec.Location = New System.Drawing.Point(108, 88)
        Me.cboVTrayBubbleSpec.Name = "cboVTrayBubbleSpec"
        Me.cboVTrayBubbleSpec.Size = New System.Drawing.Size(204, 21)
        Me.cboVTrayBubbleSpec.TabIndex = 1
        Me.cboVTrayBubbleSpec.Tag = "CapSpec"
        '
        'txtVTrayBubbleNumCapsA
        '
        Me.txtVTrayBubbleNumCapsA.Location = New System.Drawing.Point(108, 136)
        Me.txtVTrayBubbleNumCapsA.Name = "txtVTrayBubbleNumCapsA"
        Me.txtVTrayBubbleNumCapsA.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumCapsA.TabIndex = 2
        Me.txtVTrayBubbleNumCapsA.Tag = "NumCaps(1)"
        Me.txtVTrayBubbleNumCapsA.Text = "1.2345678"
        '
        'txtVTrayBubbleNumCapsB
        '
        Me.txtVTrayBubbleNumCapsB.Location = New System.Drawing.Point(180, 136)
        Me.txtVTrayBubbleNumCapsB.Name = "txtVTrayBubbleNumCapsB"
        Me.txtVTrayBubbleNumCapsB.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumCapsB.TabIndex = 2
        Me.txtVTrayBubbleNumCapsB.Tag = "NumCaps(2)"
        Me.txtVTrayBubbleNumCapsB.Text = "1.2345678"
        '
        'txtVTrayBubbleNumCapsC
        '
        Me.txtVTrayBubbleNumCapsC.Location = New System.Drawing.Point(252, 136)
        Me.txtVTrayBubbleNumCapsC.Name = "txtVTrayBubbleNumCapsC"
        Me.txtVTrayBubbleNumCapsC.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumCapsC.TabIndex = 2
        Me.txtVTrayBubbleNumCapsC.Tag = "NumCaps(3)"
        Me.txtVTrayBubbleNumCapsC.Text = "1.2345678"
        '
        'txtVTrayBubbleNumCapsD
        '
        Me.txtVTrayBubbleNumCapsD.Location = New System.Drawing.Point(324, 136)
        Me.txtVTrayBubbleNumCapsD.Name = "txtVTrayBubbleNumCapsD"
        Me.txtVTrayBubbleNumCapsD.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumCapsD.TabIndex = 2
        Me.txtVTrayBubbleNumCapsD.Tag = "NumCaps(4)"
        Me.txtVTrayBubbleNumCapsD.Text = "1.2345678"
        '
        'txtVTrayBubbleNumRowsD
        '
        Me.txtVTrayBubbleNumRowsD.Location = New System.Drawing.Point(324, 160)
        Me.txtVTrayBubbleNumRowsD.Name = "txtVTrayBubbleNumRowsD"
        Me.txtVTrayBubbleNumRowsD.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumRowsD.TabIndex = 2
        Me.txtVTrayBubbleNumRowsD.Tag = "NumRows(4)"
        Me.txtVTrayBubbleNumRowsD.Text = "1.2345678"
        '
        'txtVTrayBubbleNumRowsC
        '
        Me.txtVTrayBubbleNumRowsC.Location = New System.Drawing.Point(252, 160)
        Me.txtVTrayBubbleNumRowsC.Name = "txtVTrayBubbleNumRowsC"
        Me.txtVTrayBubbleNumRowsC.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumRowsC.TabIndex = 2
        Me.txtVTrayBubbleNumRowsC.Tag = "NumRows(3)"
        Me.txtVTrayBubbleNumRowsC.Text = "1.2345678"
        '
        'txtVTrayBubbleNumRowsB
        '
        Me.txtVTrayBubbleNumRowsB.Location = New System.Drawing.Point(180, 160)
        Me.txtVTrayBubbleNumRowsB.Name = "txtVTrayBubbleNumRowsB"
        Me.txtVTrayBubbleNumRowsB.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumRowsB.TabIndex = 2
        Me.txtVTrayBubbleNumRowsB.Tag = "NumRows(2)"
        Me.txtVTrayBubbleNumRowsB.Text = "1.2345678"
        '
        'txtVTrayBubbleNumRowsA
        '
        Me.txtVTrayBubbleNumRowsA.Location = New System.Drawing.Point(108, 160)
        Me.txtVTrayBubbleNumRowsA.Name = "txtVTrayBubbleNumRowsA"
        Me.txtVTrayBubbleNumRowsA.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayBubbleNumRowsA.TabIndex = 2
        Me.txtVTrayBubbleNumRowsA.Tag = "NumRows(1)"
        Me.txtVTrayBubbleNumRowsA.Text = "1.2345678"
        '
        'lblVTrayBubblePanelA
        '
        Me.lblVTrayBubblePanelA.Location = New System.Drawing.Point(108, 116)
        Me.lblVTrayBubblePanelA.Name = "lblVTrayBubblePanelA"
        Me.lblVTrayBubblePanelA.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayBubblePanelA.TabIndex = 0
        Me.lblVTrayBubblePanelA.Text = "A"
        Me.lblVTrayBubblePanelA.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTrayBubblePanelB
        '
        Me.lblVTrayBubblePanelB.Location = New System.Drawing.Point(180, 116)
        Me.lblVTrayBubblePanelB.Name = "lblVTrayBubblePanelB"
        Me.lblVTrayBubblePanelB.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayBubblePanelB.TabIndex = 0
        Me.lblVTrayBubblePanelB.Text = "B"
        Me.lblVTrayBubblePanelB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTrayBubblePanelC
        '
        Me.lblVTrayBubblePanelC.Location = New System.Drawing.Point(252, 116)
        Me.lblVTrayBubblePanelC.Name = "lblVTrayBubblePanelC"
        Me.lblVTrayBubblePanelC.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayBubblePanelC.TabIndex = 0
        Me.lblVTrayBubblePanelC.Text = "C"
        Me.lblVTrayBubblePanelC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVTrayBubblePanelD
        '
        Me.lblVTrayBubblePanelD.Location = New System.Drawing.Point(324, 116)
        Me.lblVTrayBubblePanelD.Name = "lblVTrayBubblePanelD"
        Me.lblVTrayBubblePanelD.Size = New System.Drawing.Size(68, 16)
        Me.lblVTrayBubblePanelD.TabIndex = 0
        Me.lblVTrayBubblePanelD.Text = "D"
        Me.lblVTrayBubblePanelD.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tpgStichlmair
        '
        Me.tpgStichlmair.Controls.Add(Me.fraVPackStichlParams)
        Me.tpgStichlmair.Controls.Add(Me.fraVPackParam)
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tpgStichlmair, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgStichlmair.Location = New System.Drawing.Point(4, 23)
        Me.tpgStichlmair.Name = "tpgStichlmair"
        Me.HelpProviderInternalSection.SetShowHelp(Me.tpgStichlmair, False)
        Me.tpgStichlmair.Size = New System.Drawing.Size(416, 306)
        Me.tpgStichlmair.TabIndex = 4
        Me.tpgStichlmair.Text = "Stichlmair"
        Me.tpgStichlmair.UseVisualStyleBackColor = True
        '
        'fraVPackStichlParams
        '
        Me.fraVPackStichlParams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVPackStichlParams.Controls.Add(Me.txtVPackStichlParam3)
        Me.fraVPackStichlParams.Controls.Add(Me.txtVPackStichlParam2)
        Me.fraVPackStichlParams.Controls.Add(Me.txtVPackStichlParam1)
        Me.fraVPackStichlParams.Controls.Add(Me.lblVPackStichlParams)
        Me.fraVPackStichlParams.Location = New System.Drawing.Point(4, 87)
        Me.fraVPackStichlParams.Name = "fraVPackStichlParams"
        Me.fraVPackStichlParams.Size = New System.Drawing.Size(408, 44)
        Me.fraVPackStichlParams.TabIndex = 1
        Me.fraVPackStichlParams.TabStop = False
        Me.fraVPackStichlParams.Text = "Stichlmair Parameters"
        '
        'txtVPackStichlParam3
        '
        Me.txtVPackStichlParam3.Location = New System.Drawing.Point(256, 16)
        Me.txtVPackStichlParam3.Name = "txtVPackStichlParam3"
        Me.txtVPackStichlParam3.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackStichlParam3.TabIndex = 3
        Me.txtVPackStichlParam3.Tag = "C3"
        Me.txtVPackStichlParam3.Text = "1.2345678"
        '
        'txtVPackStichlParam2
        '
        Me.txtVPackStichlParam2.Location = New System.Drawing.Point(188, 16)
        Me.txtVPackStichlParam2.Name = "txtVPackStichlParam2"
        Me.txtVPackStichlParam2.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackStichlParam2.TabIndex = 2
        Me.txtVPackStichlParam2.Tag = "C2"
        Me.txtVPackStichlParam2.Text = "1.2345678"
        '
        'txtVPackStichlParam1
        '
        Me.txtVPackStichlParam1.Location = New System.Drawing.Point(120, 16)
        Me.txtVPackStichlParam1.Name = "txtVPackStichlParam1"
        Me.txtVPackStichlParam1.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackStichlParam1.TabIndex = 1
        Me.txtVPackStichlParam1.Tag = "C1"
        Me.txtVPackStichlParam1.Text = "1.2345678"
        '
        'lblVPackStichlParams
        '
        Me.lblVPackStichlParams.Location = New System.Drawing.Point(8, 20)
        Me.lblVPackStichlParams.Name = "lblVPackStichlParams"
        Me.lblVPackStichlParams.Size = New System.Drawing.Size(112, 16)
        Me.lblVPackStichlParams.TabIndex = 0
        Me.lblVPackStichlParams.Text = "Stichlmair constants:"
        '
        'fraVPackParam
        '
        Me.fraVPackParam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVPackParam.Controls.Add(Me.txtVPackVoidFrac)
        Me.fraVPackParam.Controls.Add(Me.lblVPackVoidFrac)
        Me.fraVPackParam.Controls.Add(Me.cboVPackSurfAreaUOM)
        Me.fraVPackParam.Controls.Add(Me.txtVPackSurfArea)
        Me.fraVPackParam.Controls.Add(Me.lblVPackSurfArea)
        Me.fraVPackParam.Location = New System.Drawing.Point(4, 4)
        Me.fraVPackParam.Name = "fraVPackParam"
        Me.fraVPackParam.Size = New System.Drawing.Size(408, 68)
        Me.fraVPackParam.TabIndex = 0
        Me.fraVPackParam.TabStop = False
        Me.fraVPackParam.Text = "Packing Parameters"
        '
        'txtVPackVoidFrac
        '
        Me.txtVPackVoidFrac.Location = New System.Drawing.Point(84, 40)
        Me.txtVPackVoidFrac.Name = "txtVPackVoidFrac"
        Me.txtVPackVoidFrac.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackVoidFrac.TabIndex = 4
        Me.txtVPackVoidFrac.Tag = "VoidFrac"
        Me.txtVPackVoidFrac.Text = "1.2345678"
        '
        'lblVPackVoidFrac
        '
        Me.lblVPackVoidFrac.Location = New System.Drawing.Point(8, 42)
        Me.lblVPackVoidFrac.Name = "lblVPackVoidFrac"
        Me.lblVPackVoidFrac.Size = New System.Drawing.Size(72, 16)
        Me.lblVPackVoidFrac.TabIndex = 3
        Me.lblVPackVoidFrac.Text = "Void fraction:"
        '
        'cboVPackSurfAreaUOM
        '
        Me.cboVPackSurfAreaUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPackSurfAreaUOM.Location = New System.Drawing.Point(148, 15)
        Me.cboVPackSurfAreaUOM.Name = "cboVPackSurfAreaUOM"
        Me.cboVPackSurfAreaUOM.Size = New System.Drawing.Size(72, 21)
        Me.cboVPackSurfAreaUOM.TabIndex = 2
        Me.cboVPackSurfAreaUOM.Tag = "PackSpSurf"
        '
        'txtVPackSurfArea
        '
        Me.txtVPackSurfArea.Location = New System.Drawing.Point(84, 15)
        Me.txtVPackSurfArea.Name = "txtVPackSurfArea"
        Me.txtVPackSurfArea.Size = New System.Drawing.Size(64, 20)
        Me.txtVPackSurfArea.TabIndex = 1
        Me.txtVPackSurfArea.Tag = "PackSpSurf"
        Me.txtVPackSurfArea.Text = "1.2345678"
        '
        'lblVPackSurfArea
        '
        Me.lblVPackSurfArea.Location = New System.Drawing.Point(8, 17)
        Me.lblVPackSurfArea.Name = "lblVPackSurfArea"
        Me.lblVPackSurfArea.Size = New System.Drawing.Size(72, 16)
        Me.lblVPackSurfArea.TabIndex = 0
        Me.lblVPackSurfArea.Text = "Surface area:"
        '
        'tpgDowncomers
        '
        Me.tpgDowncomers.Controls.Add(Me.fraVTrayDownOpt)
        Me.tpgDowncomers.Controls.Add(Me.fraVTrayDown)
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tpgDowncomers, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgDowncomers.Location = New System.Drawing.Point(4, 23)
        Me.tpgDowncomers.Name = "tpgDowncomers"
        Me.HelpProviderInternalSection.SetShowHelp(Me.tpgDowncomers, False)
        Me.tpgDowncomers.Size = New System.Drawing.Size(416, 306)
        Me.tpgDowncomers.TabIndex = 3
        Me.tpgDowncomers.Text = "Downcomers"
        Me.tpgDowncomers.UseVisualStyleBackColor = True
        '
        'fraVTrayDownOpt
        '
        Me.fraVTrayDownOpt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTrayDownOpt.Controls.Add(Me.cboVTrayDownOptRTUOM)
        Me.fraVTrayDownOpt.Controls.Add(Me.txtVTrayDownOptRT)
        Me.fraVTrayDownOpt.Controls.Add(Me.lblVTrayDownOptRT)
        Me.fraVTrayDownOpt.Location = New System.Drawing.Point(4, 260)
        Me.fraVTrayDownOpt.Name = "fraVTrayDownOpt"
        Me.fraVTrayDownOpt.Size = New System.Drawing.Size(404, 44)
        Me.fraVTrayDownOpt.TabIndex = 1
        Me.fraVTrayDownOpt.TabStop = False
        Me.fraVTrayDownOpt.Text = "Optional"
        '
        'cboVTrayDownOptRTUOM
        '
        Me.cboVTrayDownOptRTUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayDownOptRTUOM.Location = New System.Drawing.Point(164, 16)
        Me.cboVTrayDownOptRTUOM.Name = "cboVTrayDownOptRTUOM"
        Me.cboVTrayDownOptRTUOM.Size = New System.Drawing.Size(56, 21)
        Me.cboVTrayDownOptRTUOM.TabIndex = 2
        Me.cboVTrayDownOptRTUOM.Tag = "TrayRT"
        '
        'txtVTrayDownOptRT
        '
        Me.txtVTrayDownOptRT.Location = New System.Drawing.Point(96, 16)
        Me.txtVTrayDownOptRT.Name = "txtVTrayDownOptRT"
        Me.txtVTrayDownOptRT.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayDownOptRT.TabIndex = 1
        Me.txtVTrayDownOptRT.Tag = "TrayRT"
        Me.txtVTrayDownOptRT.Text = "1.2345678"
        '
        'lblVTrayDownOptRT
        '
        Me.lblVTrayDownOptRT.Location = New System.Drawing.Point(8, 18)
        Me.lblVTrayDownOptRT.Name = "lblVTrayDownOptRT"
        Me.lblVTrayDownOptRT.Size = New System.Drawing.Size(84, 16)
        Me.lblVTrayDownOptRT.TabIndex = 0
        Me.lblVTrayDownOptRT.Text = "Residence time"
        '
        'fraVTrayDown
        '
        Me.fraVTrayDown.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraVTrayDown.Controls.Add(Me.cboVTrayDownDistUOM)
        Me.fraVTrayDown.Controls.Add(Me.txtVTrayDownDist)
        Me.fraVTrayDown.Controls.Add(Me.lblVTrayDownDist)
        Me.fraVTrayDown.Controls.Add(Me.grdVTrayDown)
        Me.fraVTrayDown.Controls.Add(Me.lblVTrayDownEdge)
        Me.fraVTrayDown.Controls.Add(Me.cboVTrayDownEdge)
        Me.fraVTrayDown.Location = New System.Drawing.Point(4, 4)
        Me.fraVTrayDown.Name = "fraVTrayDown"
        Me.fraVTrayDown.Size = New System.Drawing.Size(408, 243)
        Me.fraVTrayDown.TabIndex = 0
        Me.fraVTrayDown.TabStop = False
        Me.fraVTrayDown.Text = "Downcomer Geometry"
        '
        'cboVTrayDownDistUOM
        '
        Me.cboVTrayDownDistUOM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboVTrayDownDistUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayDownDistUOM.Location = New System.Drawing.Point(216, 191)
        Me.cboVTrayDownDistUOM.Name = "cboVTrayDownDistUOM"
        Me.cboVTrayDownDistUOM.Size = New System.Drawing.Size(64, 21)
        Me.cboVTrayDownDistUOM.TabIndex = 3
        Me.cboVTrayDownDistUOM.Tag = "TrayOffCD"
        '
        'txtVTrayDownDist
        '
        Me.txtVTrayDownDist.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVTrayDownDist.Location = New System.Drawing.Point(148, 191)
        Me.txtVTrayDownDist.Name = "txtVTrayDownDist"
        Me.txtVTrayDownDist.Size = New System.Drawing.Size(68, 20)
        Me.txtVTrayDownDist.TabIndex = 2
        Me.txtVTrayDownDist.Tag = "TrayOffCD"
        Me.txtVTrayDownDist.Text = "1.2345678"
        '
        'lblVTrayDownDist
        '
        Me.lblVTrayDownDist.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVTrayDownDist.Location = New System.Drawing.Point(8, 195)
        Me.lblVTrayDownDist.Name = "lblVTrayDownDist"
        Me.lblVTrayDownDist.Size = New System.Drawing.Size(136, 16)
        Me.lblVTrayDownDist.TabIndex = 1
        Me.lblVTrayDownDist.Text = "Off-center distance to wall"
        '
        'grdVTrayDown
        '
        Me.grdVTrayDown.AllowSorting = False
        Me.grdVTrayDown.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVTrayDown.CaptionVisible = False
        Me.grdVTrayDown.DataMember = ""
        Me.grdVTrayDown.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVTrayDown.Location = New System.Drawing.Point(8, 16)
        Me.grdVTrayDown.Name = "grdVTrayDown"
        Me.grdVTrayDown.Size = New System.Drawing.Size(392, 171)
        Me.grdVTrayDown.TabIndex = 0
        '
        'lblVTrayDownEdge
        '
        Me.lblVTrayDownEdge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVTrayDownEdge.Location = New System.Drawing.Point(8, 219)
        Me.lblVTrayDownEdge.Name = "lblVTrayDownEdge"
        Me.lblVTrayDownEdge.Size = New System.Drawing.Size(136, 16)
        Me.lblVTrayDownEdge.TabIndex = 1
        Me.lblVTrayDownEdge.Text = "Side edge  type"
        '
        'cboVTrayDownEdge
        '
        Me.cboVTrayDownEdge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboVTrayDownEdge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVTrayDownEdge.Location = New System.Drawing.Point(148, 215)
        Me.cboVTrayDownEdge.Name = "cboVTrayDownEdge"
        Me.cboVTrayDownEdge.Size = New System.Drawing.Size(68, 21)
        Me.cboVTrayDownEdge.TabIndex = 3
        Me.cboVTrayDownEdge.Tag = "TrayEdge"
        '
        'tpgFlooding
        '
        Me.tpgFlooding.Controls.Add(Me.txtFloodPctEscapeArea)
        Me.tpgFlooding.Controls.Add(Me.txtFloodFoamFactor)
        Me.tpgFlooding.Controls.Add(Me.cmbFloodHoleDUOM)
        Me.tpgFlooding.Controls.Add(Me.cmbFloodCalcMethod)
        Me.tpgFlooding.Controls.Add(Me.lblFloodPctEscapeArea)
        Me.tpgFlooding.Controls.Add(Me.lblFloodCalcMethod)
        Me.tpgFlooding.Controls.Add(Me.chkFlooding)
        Me.tpgFlooding.Controls.Add(Me.lblFloodFoamFactor)
        Me.tpgFlooding.Controls.Add(Me.lblFloodHoleD)
        Me.tpgFlooding.Controls.Add(Me.lblFloodPackFactor)
        Me.tpgFlooding.Controls.Add(Me.txtFloodHoleD)
        Me.tpgFlooding.Controls.Add(Me.txtFloodPackFactor)
        Me.HelpProviderInternalSection.SetHelpNavigator(Me.tpgFlooding, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgFlooding.Location = New System.Drawing.Point(4, 23)
        Me.tpgFlooding.Name = "tpgFlooding"
        Me.HelpProviderInternalSection.SetShowHelp(Me.tpgFlooding, False)
        Me.tpgFlooding.Size = New System.Drawing.Size(416, 306)
        Me.tpgFlooding.TabIndex = 5
        Me.tpgFlooding.Text = "Flooding"
        Me.tpgFlooding.UseVisualStyleBackColor = True
        '
        'txtFloodPctEscapeArea
        '
        Me.txtFloodPctEscapeArea.Location = New System.Drawing.Point(172, 120)
        Me.txtFloodPctEscapeArea.Name = "txtFloodPctEscapeArea"
        Me.txtFloodPctEscapeArea.Size = New System.Drawing.Size(72, 20)
        Me.txtFloodPctEscapeArea.TabIndex = 11
        Me.txtFloodPctEscapeArea.Tag = "DCEAreaPct"
        '
        'txtFloodFoamFactor
        '
        Me.txtFloodFoamFactor.Location = New System.Drawing.Point(172, 92)
        Me.txtFloodFoamFactor.Name = "txtFloodFoamFactor"
        Me.txtFloodFoamFactor.Size = New System.Drawing.Size(72, 20)
        Me.txtFloodFoamFactor.TabIndex = 9
        Me.txtFloodFoamFactor.Tag = "FoamFac"
        '
        'cmbFloodHoleDUOM
        '
        Me.cmbFloodHoleDUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFloodHoleDUOM.Location = New System.Drawing.Point(244, 64)
        Me.cmbFloodHoleDUOM.Name = "cmbFloodHoleDUOM"
        Me.cmbFloodHoleDUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbFloodHoleDUOM.TabIndex = 8
        Me.cmbFloodHoleDUOM.Tag = "HlDia"
        '
        'cmbFloodCalcMethod
        '
        Me.cmbFloodCalcMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFloodCalcMethod.Location = New System.Drawing.Point(172, 36)
        Me.cmbFloodCalcMethod.Name = "cmbFloodCalcMethod"
        Me.cmbFloodCalcMethod.Size = New System.Drawing.Size(152, 21)
        Me.cmbFloodCalcMethod.TabIndex = 6
        '
        'lblFloodPctEscapeArea
        '
        Me.lblFloodPctEscapeArea.Location = New System.Drawing.Point(8, 120)
        Me.lblFloodPctEscapeArea.Name = "lblFloodPctEscapeArea"
        Me.lblFloodPctEscapeArea.Size = New System.Drawing.Size(152, 23)
        Me.lblFloodPctEscapeArea.TabIndex = 4
        Me.lblFloodPctEscapeArea.Text = "% Downcomer escape area:"
        '
        'lblFloodCalcMethod
        '
        Me.lblFloodCalcMethod.Location = New System.Drawing.Point(8, 36)
        Me.lblFloodCalcMethod.Name = "lblFloodCalcMethod"
        Me.lblFloodCalcMethod.Size = New System.Drawing.Size(152, 23)
        Me.lblFloodCalcMethod.TabIndex = 1
        Me.lblFloodCalcMethod.Text = "Calculation method:"
        '
        'chkFlooding
        '
        Me.chkFlooding.Location = New System.Drawing.Point(8, 8)
        Me.chkFlooding.Name = "chkFlooding"
        Me.chkFlooding.Size = New System.Drawing.Size(176, 24)
        Me.chkFlooding.TabIndex = 0
        Me.chkFlooding.Tag = "Flood_Calc"
        Me.chkFlooding.Text = "Perform flooding calculations"
        '
        'lblFloodFoamFactor
        '
        Me.lblFloodFoamFactor.Location = New System.Drawing.Point(8, 92)
        Me.lblFloodFoamFactor.Name = "lblFloodFoamFactor"
        Me.lblFloodFoamFactor.Size = New System.Drawing.Size(152, 23)
        Me.lblFloodFoamFactor.TabIndex = 3
        Me.lblFloodFoamFactor.Text = "Foaming factor:"
        '
        'lblFloodHoleD
        '
        Me.lblFloodHoleD.Location = New System.Drawing.Point(8, 64)
        Me.lblFloodHoleD.Name = "lblFloodHoleD"
        Me.lblFloodHoleD.Size = New System.Drawing.Size(152, 23)
        Me.lblFloodHoleD.TabIndex = 2
        Me.lblFloodHoleD.Text = "Hole diameter:"
        '
        'lblFloodPackFactor
        '
        Me.lblFloodPackFactor.Location = New System.Drawing.Point(8, 64)
        Me.lblFloodPackFactor.Name = "lblFloodPackFactor"
        Me.lblFloodPackFactor.Size = New System.Drawing.Size(152, 23)
        Me.lblFloodPackFactor.TabIndex = 5
        Me.lblFloodPackFactor.Text = "Packing factor:"
        '
        'txtFloodHoleD
        '
        Me.txtFloodHoleD.Location = New System.Drawing.Point(172, 64)
        Me.txtFloodHoleD.Name = "txtFloodHoleD"
        Me.txtFloodHoleD.Size = New System.Drawing.Size(72, 20)
        Me.txtFloodHoleD.TabIndex = 7
        Me.txtFloodHoleD.Tag = "HlDia"
        '
        'txtFloodPackFactor
        '
        Me.txtFloodPackFactor.Location = New System.Drawing.Point(172, 64)
        Me.txtFloodPackFactor.Name = "txtFloodPackFactor"
        Me.txtFloodPackFactor.Size = New System.Drawing.Size(72, 20)
        Me.txtFloodPackFactor.TabIndex = 13
        Me.txtFloodPackFactor.Tag = "PackingFac"
        '
        'ctlInternalSection
        '
        Me.Controls.Add(Me.tabMain)
        Me.Name = "ctlInternalSection"
        Me.Size = New System.Drawing.Size(425, 282)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.pnlVPackSpec.ResumeLayout(False)
        Me.fraVPackChar.ResumeLayout(False)
        Me.fraVPackChar.PerformLayout()
        Me.fraVPackHeight.ResumeLayout(False)
        Me.fraVPackHeight.PerformLayout()
        Me.fraTrays.ResumeLayout(False)
        Me.fraTrays.PerformLayout()
        Me.pnlVTraySpec.ResumeLayout(False)
        Me.fraVTraySpecWeir.ResumeLayout(False)
        Me.fraVTraySpecWeir.PerformLayout()
        Me.fraVTraySpecType.ResumeLayout(False)
        Me.fraVTraySpecType.PerformLayout()
        CType(Me.nudVTraySpecPasses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSection.ResumeLayout(False)
        CType(Me.nudEndStage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStartStage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPacking.ResumeLayout(False)
        Me.fraPacking.PerformLayout()
        Me.grpLevaCoef.ResumeLayout(False)
        Me.grpLevaCoef.PerformLayout()
        Me.tpgDesign.ResumeLayout(False)
        Me.pnlVPackDesign.ResumeLayout(False)
        Me.fraVPackPressureCalc.ResumeLayout(False)
        Me.fraVPackDesign.ResumeLayout(False)
        Me.fraVPackDesign.PerformLayout()
        Me.pnlVTrayDesign.ResumeLayout(False)
        Me.fraVTrayDesign.ResumeLayout(False)
        Me.fraVTrayDesign.PerformLayout()
        Me.tpgLayout.ResumeLayout(False)
        Me.fraVTrayValve.ResumeLayout(False)
        Me.fraVTrayValve.PerformLayout()
        Me.fraVTraySieve.ResumeLayout(False)
        Me.fraVTraySieve.PerformLayout()
        Me.fraVTrayBubble.ResumeLayout(False)
        Me.fraVTrayBubble.PerformLayout()
        Me.tpgStichlmair.ResumeLayout(False)
        Me.fraVPackStichlParams.ResumeLayout(False)
        Me.fraVPackStichlParams.PerformLayout()
        Me.fraVPackParam.ResumeLayout(False)
        Me.fraVPackParam.PerformLayout()
        Me.tpgDowncomers.ResumeLayout(False)
        Me.fraVTrayDownOpt.ResumeLayout(False)
        Me.fraVTrayDownOpt.PerformLayout()
        Me.fraVTrayDown.ResumeLayout(False)
        Me.fraVTrayDown.PerformLayout()
        CType(Me.grdVTrayDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFlooding.ResumeLayout(False)
        Me.tpgFlooding.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
