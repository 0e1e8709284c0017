Partial Class ctlPressureHoldups
	Inherits ctlABSForm
	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPressureHoldups))
		Me.tabPressureHoldups = New System.Windows.Forms.TabControl()
		Me.tpgPressure = New System.Windows.Forms.TabPage()
		Me.gpbPressureDrop = New System.Windows.Forms.GroupBox()
		Me.cmbDPSpec = New System.Windows.Forms.ComboBox()
		Me.lblDPSpec = New System.Windows.Forms.Label()
		Me.cmbColumnDPUOM = New System.Windows.Forms.ComboBox()
		Me.cmbStageDPUOM = New System.Windows.Forms.ComboBox()
		Me.cmbPotPressureUOM = New System.Windows.Forms.ComboBox()
		Me.txtColumnDP = New System.Windows.Forms.TextBox()
		Me.txtStageDP = New System.Windows.Forms.TextBox()
		Me.txtPotPressure = New System.Windows.Forms.TextBox()
		Me.lblColumnDP = New System.Windows.Forms.Label()
		Me.lblStageDP = New System.Windows.Forms.Label()
		Me.lblPotPressure = New System.Windows.Forms.Label()
		Me.gpbTopPressures = New System.Windows.Forms.GroupBox()
		Me.cmbCondenserPressureUOM2 = New System.Windows.Forms.ComboBox()
		Me.txtCondenserPressure2 = New System.Windows.Forms.TextBox()
		Me.lblCondenserPressure2 = New System.Windows.Forms.Label()
		Me.cmbCondenserInletDiameterUOM = New System.Windows.Forms.ComboBox()
		Me.txtCondenserInletDiameter = New System.Windows.Forms.TextBox()
		Me.lblCondenserInletDiameter = New System.Windows.Forms.Label()
		Me.chkStage2Pressure = New System.Windows.Forms.CheckBox()
		Me.cmbStage2PressureUOM = New System.Windows.Forms.ComboBox()
		Me.txtStage2Pressure = New System.Windows.Forms.TextBox()
		Me.cmbCondenserPressureUOM = New System.Windows.Forms.ComboBox()
		Me.txtCondenserPressure = New System.Windows.Forms.TextBox()
		Me.lblCondenserPressure = New System.Windows.Forms.Label()
		Me.cmbPressureProfile = New System.Windows.Forms.ComboBox()
		Me.lblPressureProfile = New System.Windows.Forms.Label()
		Me.tpgHoldups = New System.Windows.Forms.TabPage()
		Me.pnlStageHoldups = New System.Windows.Forms.Panel()
		Me.grdHoldups = New BatchSep.ctlARMGridInf()
		Me.pnlHoldupHeader = New System.Windows.Forms.Panel()
		Me.lblHoldupBasis = New System.Windows.Forms.Label()
		Me.cmbHoldupBasis = New System.Windows.Forms.ComboBox()
		Me.cmbRefluxLiquidHoldupUOM = New System.Windows.Forms.ComboBox()
		Me.txtRefluxLiquidHoldup = New System.Windows.Forms.TextBox()
		Me.lblRefluxLiquidHoldup = New System.Windows.Forms.Label()
		Me.HelpProviderPressureHoldups = New System.Windows.Forms.HelpProvider()
		CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabPressureHoldups.SuspendLayout()
		Me.tpgPressure.SuspendLayout()
		Me.gpbPressureDrop.SuspendLayout()
		Me.gpbTopPressures.SuspendLayout()
		Me.tpgHoldups.SuspendLayout()
		Me.pnlStageHoldups.SuspendLayout()
		Me.pnlHoldupHeader.SuspendLayout()
		Me.SuspendLayout()
		'
		'imlImages
		'
		Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlImages.Images.SetKeyName(0, "")
		'
		'tabPressureHoldups
		'
		Me.tabPressureHoldups.Controls.Add(Me.tpgPressure)
		Me.tabPressureHoldups.Controls.Add(Me.tpgHoldups)
		Me.tabPressureHoldups.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HelpProviderPressureHoldups.SetHelpKeyword(Me.tabPressureHoldups, "63")
		Me.HelpProviderPressureHoldups.SetHelpNavigator(Me.tabPressureHoldups, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tabPressureHoldups.ImageList = Me.imlImages
		Me.tabPressureHoldups.Location = New System.Drawing.Point(0, 0)
		Me.tabPressureHoldups.Name = "tabPressureHoldups"
		Me.tabPressureHoldups.SelectedIndex = 0
		Me.HelpProviderPressureHoldups.SetShowHelp(Me.tabPressureHoldups, False)
		Me.tabPressureHoldups.Size = New System.Drawing.Size(425, 275)
		Me.tabPressureHoldups.TabIndex = 0
		'
		'tpgPressure
		'
		Me.tpgPressure.AutoScroll = True
		Me.tpgPressure.Controls.Add(Me.gpbPressureDrop)
		Me.tpgPressure.Controls.Add(Me.gpbTopPressures)
		Me.tpgPressure.Controls.Add(Me.cmbPressureProfile)
		Me.tpgPressure.Controls.Add(Me.lblPressureProfile)
		Me.HelpProviderPressureHoldups.SetHelpKeyword(Me.tpgPressure, "100")
		Me.HelpProviderPressureHoldups.SetHelpNavigator(Me.tpgPressure, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpgPressure.Location = New System.Drawing.Point(4, 23)
		Me.tpgPressure.Name = "tpgPressure"
		Me.HelpProviderPressureHoldups.SetShowHelp(Me.tpgPressure, False)
		Me.tpgPressure.Size = New System.Drawing.Size(417, 248)
		Me.tpgPressure.TabIndex = 0
		Me.tpgPressure.Text = "Pressure"
		'
		'gpbPressureDrop
		'
		Me.gpbPressureDrop.Controls.Add(Me.cmbDPSpec)
		Me.gpbPressureDrop.Controls.Add(Me.lblDPSpec)
		Me.gpbPressureDrop.Controls.Add(Me.cmbColumnDPUOM)
		Me.gpbPressureDrop.Controls.Add(Me.cmbStageDPUOM)
		Me.gpbPressureDrop.Controls.Add(Me.cmbPotPressureUOM)
		Me.gpbPressureDrop.Controls.Add(Me.txtColumnDP)
		Me.gpbPressureDrop.Controls.Add(Me.txtStageDP)
		Me.gpbPressureDrop.Controls.Add(Me.txtPotPressure)
		Me.gpbPressureDrop.Controls.Add(Me.lblColumnDP)
		Me.gpbPressureDrop.Controls.Add(Me.lblStageDP)
		Me.gpbPressureDrop.Controls.Add(Me.lblPotPressure)
		Me.gpbPressureDrop.Location = New System.Drawing.Point(16, 167)
		Me.gpbPressureDrop.Name = "gpbPressureDrop"
		Me.gpbPressureDrop.Size = New System.Drawing.Size(376, 72)
		Me.gpbPressureDrop.TabIndex = 2
		Me.gpbPressureDrop.TabStop = False
		Me.gpbPressureDrop.Text = "Pressure drop"
		'
		'cmbDPSpec
		'
		Me.cmbDPSpec.Enabled = False
		Me.cmbDPSpec.Location = New System.Drawing.Point(216, 16)
		Me.cmbDPSpec.Name = "cmbDPSpec"
		Me.cmbDPSpec.Size = New System.Drawing.Size(152, 21)
		Me.cmbDPSpec.TabIndex = 0
		Me.cmbDPSpec.Tag = "PDropSpec"
		'
		'lblDPSpec
		'
		Me.lblDPSpec.Location = New System.Drawing.Point(16, 18)
		Me.lblDPSpec.Name = "lblDPSpec"
		Me.lblDPSpec.Size = New System.Drawing.Size(184, 16)
		Me.lblDPSpec.TabIndex = 12
		Me.lblDPSpec.Tag = "PDropSpec"
		Me.lblDPSpec.Text = "Pressure drop specification:"
		'
		'cmbColumnDPUOM
		'
		Me.cmbColumnDPUOM.Location = New System.Drawing.Point(288, 40)
		Me.cmbColumnDPUOM.Name = "cmbColumnDPUOM"
		Me.cmbColumnDPUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbColumnDPUOM.TabIndex = 6
		Me.cmbColumnDPUOM.Tag = "DPCol"
		Me.cmbColumnDPUOM.Visible = False
		'
		'cmbStageDPUOM
		'
		Me.cmbStageDPUOM.Location = New System.Drawing.Point(288, 40)
		Me.cmbStageDPUOM.Name = "cmbStageDPUOM"
		Me.cmbStageDPUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbStageDPUOM.TabIndex = 4
		Me.cmbStageDPUOM.Tag = "DPStage"
		Me.cmbStageDPUOM.Visible = False
		'
		'cmbPotPressureUOM
		'
		Me.cmbPotPressureUOM.Location = New System.Drawing.Point(288, 40)
		Me.cmbPotPressureUOM.Name = "cmbPotPressureUOM"
		Me.cmbPotPressureUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbPotPressureUOM.TabIndex = 2
		Me.cmbPotPressureUOM.Tag = "PotPressure"
		Me.cmbPotPressureUOM.Visible = False
		'
		'txtColumnDP
		'
		Me.txtColumnDP.Location = New System.Drawing.Point(216, 40)
		Me.txtColumnDP.Name = "txtColumnDP"
		Me.txtColumnDP.Size = New System.Drawing.Size(72, 20)
		Me.txtColumnDP.TabIndex = 5
		Me.txtColumnDP.Tag = "DPCol"
		Me.txtColumnDP.Visible = False
		'
		'txtStageDP
		'
		Me.txtStageDP.Location = New System.Drawing.Point(216, 40)
		Me.txtStageDP.Name = "txtStageDP"
		Me.txtStageDP.Size = New System.Drawing.Size(72, 20)
		Me.txtStageDP.TabIndex = 3
		Me.txtStageDP.Tag = "DPStage"
		Me.txtStageDP.Visible = False
		'
		'txtPotPressure
		'
		Me.txtPotPressure.Location = New System.Drawing.Point(216, 40)
		Me.txtPotPressure.Name = "txtPotPressure"
		Me.txtPotPressure.Size = New System.Drawing.Size(72, 20)
		Me.txtPotPressure.TabIndex = 1
		Me.txtPotPressure.Tag = "PotPressure"
		Me.txtPotPressure.Visible = False
		'
		'lblColumnDP
		'
		Me.lblColumnDP.Location = New System.Drawing.Point(16, 40)
		Me.lblColumnDP.Name = "lblColumnDP"
		Me.lblColumnDP.Size = New System.Drawing.Size(184, 16)
		Me.lblColumnDP.TabIndex = 2
		Me.lblColumnDP.Tag = "DPCol"
		Me.lblColumnDP.Text = "Column pressure drop:"
		Me.lblColumnDP.Visible = False
		'
		'lblStageDP
		'
		Me.lblStageDP.Location = New System.Drawing.Point(16, 42)
		Me.lblStageDP.Name = "lblStageDP"
		Me.lblStageDP.Size = New System.Drawing.Size(184, 16)
		Me.lblStageDP.TabIndex = 1
		Me.lblStageDP.Tag = "DPStage"
		Me.lblStageDP.Text = "Stage pressure drop:"
		Me.lblStageDP.Visible = False
		'
		'lblPotPressure
		'
		Me.lblPotPressure.Location = New System.Drawing.Point(16, 42)
		Me.lblPotPressure.Name = "lblPotPressure"
		Me.lblPotPressure.Size = New System.Drawing.Size(184, 16)
		Me.lblPotPressure.TabIndex = 0
		Me.lblPotPressure.Tag = "PotPressure"
		Me.lblPotPressure.Text = "Pot pressure:"
		Me.lblPotPressure.Visible = False
		'
		'gpbTopPressures
		'
		Me.gpbTopPressures.Controls.Add(Me.cmbCondenserPressureUOM2)
		Me.gpbTopPressures.Controls.Add(Me.txtCondenserPressure2)
		Me.gpbTopPressures.Controls.Add(Me.lblCondenserPressure2)
		Me.gpbTopPressures.Controls.Add(Me.cmbCondenserInletDiameterUOM)
		Me.gpbTopPressures.Controls.Add(Me.txtCondenserInletDiameter)
		Me.gpbTopPressures.Controls.Add(Me.lblCondenserInletDiameter)
		Me.gpbTopPressures.Controls.Add(Me.chkStage2Pressure)
		Me.gpbTopPressures.Controls.Add(Me.cmbStage2PressureUOM)
		Me.gpbTopPressures.Controls.Add(Me.txtStage2Pressure)
		Me.gpbTopPressures.Controls.Add(Me.cmbCondenserPressureUOM)
		Me.gpbTopPressures.Controls.Add(Me.txtCondenserPressure)
		Me.gpbTopPressures.Controls.Add(Me.lblCondenserPressure)
		Me.gpbTopPressures.Location = New System.Drawing.Point(16, 32)
		Me.gpbTopPressures.Name = "gpbTopPressures"
		Me.gpbTopPressures.Size = New System.Drawing.Size(376, 120)
		Me.gpbTopPressures.TabIndex = 1
		Me.gpbTopPressures.TabStop = False
		Me.gpbTopPressures.Text = "Top pressures"
		'
		'cmbCondenserPressureUOM2
		'
		Me.cmbCondenserPressureUOM2.Enabled = False
		Me.cmbCondenserPressureUOM2.Location = New System.Drawing.Point(288, 40)
		Me.cmbCondenserPressureUOM2.Name = "cmbCondenserPressureUOM2"
		Me.cmbCondenserPressureUOM2.Size = New System.Drawing.Size(80, 21)
		Me.cmbCondenserPressureUOM2.TabIndex = 15
		Me.cmbCondenserPressureUOM2.Tag = "Condenser2(1).P"
		'
		'txtCondenserPressure2
		'
		Me.txtCondenserPressure2.Enabled = False
		Me.txtCondenserPressure2.Location = New System.Drawing.Point(216, 40)
		Me.txtCondenserPressure2.Name = "txtCondenserPressure2"
		Me.txtCondenserPressure2.Size = New System.Drawing.Size(72, 20)
		Me.txtCondenserPressure2.TabIndex = 14
		Me.txtCondenserPressure2.Tag = "Condenser2(1).P"
		'
		'lblCondenserPressure2
		'
		Me.lblCondenserPressure2.Enabled = False
		Me.lblCondenserPressure2.Location = New System.Drawing.Point(16, 42)
		Me.lblCondenserPressure2.Name = "lblCondenserPressure2"
		Me.lblCondenserPressure2.Size = New System.Drawing.Size(184, 23)
		Me.lblCondenserPressure2.TabIndex = 13
		Me.lblCondenserPressure2.Tag = "Condenser2(1).P"
		Me.lblCondenserPressure2.Text = "Second condenser pressure:"
		'
		'cmbCondenserInletDiameterUOM
		'
		Me.cmbCondenserInletDiameterUOM.Enabled = False
		Me.cmbCondenserInletDiameterUOM.Location = New System.Drawing.Point(288, 88)
		Me.cmbCondenserInletDiameterUOM.Name = "cmbCondenserInletDiameterUOM"
		Me.cmbCondenserInletDiameterUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbCondenserInletDiameterUOM.TabIndex = 5
		Me.cmbCondenserInletDiameterUOM.Tag = "Condenser.Din"
		'
		'txtCondenserInletDiameter
		'
		Me.txtCondenserInletDiameter.Enabled = False
		Me.txtCondenserInletDiameter.Location = New System.Drawing.Point(216, 88)
		Me.txtCondenserInletDiameter.Name = "txtCondenserInletDiameter"
		Me.txtCondenserInletDiameter.Size = New System.Drawing.Size(72, 20)
		Me.txtCondenserInletDiameter.TabIndex = 4
		Me.txtCondenserInletDiameter.Tag = "Condenser.Din"
		'
		'lblCondenserInletDiameter
		'
		Me.lblCondenserInletDiameter.Location = New System.Drawing.Point(16, 88)
		Me.lblCondenserInletDiameter.Name = "lblCondenserInletDiameter"
		Me.lblCondenserInletDiameter.Size = New System.Drawing.Size(184, 16)
		Me.lblCondenserInletDiameter.TabIndex = 12
		Me.lblCondenserInletDiameter.Tag = "Condenser.Din"
		Me.lblCondenserInletDiameter.Text = "Condenser inlet diameter:"
		'
		'chkStage2Pressure
		'
		Me.chkStage2Pressure.Enabled = False
		Me.chkStage2Pressure.Location = New System.Drawing.Point(16, 64)
		Me.chkStage2Pressure.Name = "chkStage2Pressure"
		Me.chkStage2Pressure.Size = New System.Drawing.Size(184, 16)
		Me.chkStage2Pressure.TabIndex = 6
		Me.chkStage2Pressure.Tag = "Stage2Spec"
		Me.chkStage2Pressure.Text = "Specify stage 2 pressure:"
		'
		'cmbStage2PressureUOM
		'
		Me.cmbStage2PressureUOM.Location = New System.Drawing.Point(288, 64)
		Me.cmbStage2PressureUOM.Name = "cmbStage2PressureUOM"
		Me.cmbStage2PressureUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbStage2PressureUOM.TabIndex = 3
		Me.cmbStage2PressureUOM.Tag = "Stage2Pressure"
		'
		'txtStage2Pressure
		'
		Me.txtStage2Pressure.Location = New System.Drawing.Point(216, 64)
		Me.txtStage2Pressure.Name = "txtStage2Pressure"
		Me.txtStage2Pressure.Size = New System.Drawing.Size(72, 20)
		Me.txtStage2Pressure.TabIndex = 2
		Me.txtStage2Pressure.Tag = "Stage2Pressure"
		'
		'cmbCondenserPressureUOM
		'
		Me.cmbCondenserPressureUOM.Location = New System.Drawing.Point(288, 16)
		Me.cmbCondenserPressureUOM.Name = "cmbCondenserPressureUOM"
		Me.cmbCondenserPressureUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbCondenserPressureUOM.TabIndex = 1
		Me.cmbCondenserPressureUOM.Tag = "Condenser.P"
		'
		'txtCondenserPressure
		'
		Me.txtCondenserPressure.Location = New System.Drawing.Point(216, 16)
		Me.txtCondenserPressure.Name = "txtCondenserPressure"
		Me.txtCondenserPressure.Size = New System.Drawing.Size(72, 20)
		Me.txtCondenserPressure.TabIndex = 0
		Me.txtCondenserPressure.Tag = "Condenser.P"
		'
		'lblCondenserPressure
		'
		Me.lblCondenserPressure.Location = New System.Drawing.Point(16, 18)
		Me.lblCondenserPressure.Name = "lblCondenserPressure"
		Me.lblCondenserPressure.Size = New System.Drawing.Size(184, 16)
		Me.lblCondenserPressure.TabIndex = 0
		Me.lblCondenserPressure.Tag = "Condenser.P"
		Me.lblCondenserPressure.Text = "Condenser pressure:"
		'
		'cmbPressureProfile
		'
		Me.cmbPressureProfile.Location = New System.Drawing.Point(232, 8)
		Me.cmbPressureProfile.Name = "cmbPressureProfile"
		Me.cmbPressureProfile.Size = New System.Drawing.Size(152, 21)
		Me.cmbPressureProfile.TabIndex = 0
		Me.cmbPressureProfile.Tag = "PressureHoldups"
		'
		'lblPressureProfile
		'
		Me.lblPressureProfile.Location = New System.Drawing.Point(16, 10)
		Me.lblPressureProfile.Name = "lblPressureProfile"
		Me.lblPressureProfile.Size = New System.Drawing.Size(200, 17)
		Me.lblPressureProfile.TabIndex = 0
		Me.lblPressureProfile.Tag = "PressureHoldups"
		Me.lblPressureProfile.Text = "Pressure profile and holdups:"
		'
		'tpgHoldups
		'
		Me.tpgHoldups.AutoScroll = True
		Me.tpgHoldups.Controls.Add(Me.pnlStageHoldups)
		Me.tpgHoldups.Controls.Add(Me.pnlHoldupHeader)
		Me.HelpProviderPressureHoldups.SetHelpKeyword(Me.tpgHoldups, "101")
		Me.HelpProviderPressureHoldups.SetHelpNavigator(Me.tpgHoldups, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpgHoldups.Location = New System.Drawing.Point(4, 23)
		Me.tpgHoldups.Name = "tpgHoldups"
		Me.HelpProviderPressureHoldups.SetShowHelp(Me.tpgHoldups, False)
		Me.tpgHoldups.Size = New System.Drawing.Size(417, 248)
		Me.tpgHoldups.TabIndex = 1
		Me.tpgHoldups.Text = "Holdups"
		'
		'pnlStageHoldups
		'
		Me.pnlStageHoldups.Controls.Add(Me.grdHoldups)
		Me.pnlStageHoldups.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlStageHoldups.Location = New System.Drawing.Point(0, 64)
		Me.pnlStageHoldups.Name = "pnlStageHoldups"
		Me.pnlStageHoldups.Size = New System.Drawing.Size(417, 184)
		Me.pnlStageHoldups.TabIndex = 1
		'
		'grdHoldups
		'
		Me.grdHoldups.ACMAttribute = Nothing
		Me.grdHoldups.ACMEvents = Nothing
		Me.grdHoldups.ACMIntParamName = Nothing
		Me.grdHoldups.ACMIntSetName = Nothing
		Me.grdHoldups.ACMSetName = Nothing
		Me.grdHoldups.ACMValidAtt = Nothing
		Me.grdHoldups.AllowAddnewRow = False
		Me.grdHoldups.AllowDeleteRow = False
		Me.grdHoldups.AllowEdit = True
		Me.grdHoldups.AllowIndexEdit = False
		Me.grdHoldups.AllowTotalsRow = False
		Me.grdHoldups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.grdHoldups.AutoScroll = True
		Me.grdHoldups.AutoValueChange = False
		Me.grdHoldups.BSTop = Nothing
		Me.grdHoldups.ControlContext = Nothing
		Me.grdHoldups.DataSet = Nothing
		Me.grdHoldups.FormName = Nothing
		Me.grdHoldups.HasSections = False
		Me.grdHoldups.HasUnitsRow = True
		Me.grdHoldups.HideIndexColumn = False
		Me.grdHoldups.HighStage = 1
		Me.grdHoldups.IndexColumnName = "Index"
		Me.grdHoldups.IndexIsComponentList = False
		Me.grdHoldups.IndexIsComponentSet = False
		Me.grdHoldups.IsEnabled = True
		Me.grdHoldups.IsInitialising = False
		Me.grdHoldups.IsInitialising = False
		Me.grdHoldups.isUpToDate = False
		Me.grdHoldups.Location = New System.Drawing.Point(0, 0)
		Me.grdHoldups.LowStage = 1
		Me.grdHoldups.Name = "grdHoldups"
		Me.grdHoldups.NextIndex = 1
		Me.grdHoldups.ParentRoute = Nothing
		Me.grdHoldups.Size = New System.Drawing.Size(320, 184)
		Me.grdHoldups.StageOverlapAllowed = False
		Me.grdHoldups.TabIndex = 2
		Me.grdHoldups.TableName = Nothing
		Me.grdHoldups.TreeNode = Nothing
		Me.grdHoldups.Valid = True
		'
		'pnlHoldupHeader
		'
		Me.pnlHoldupHeader.Controls.Add(Me.lblHoldupBasis)
		Me.pnlHoldupHeader.Controls.Add(Me.cmbHoldupBasis)
		Me.pnlHoldupHeader.Controls.Add(Me.cmbRefluxLiquidHoldupUOM)
		Me.pnlHoldupHeader.Controls.Add(Me.txtRefluxLiquidHoldup)
		Me.pnlHoldupHeader.Controls.Add(Me.lblRefluxLiquidHoldup)
		Me.pnlHoldupHeader.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlHoldupHeader.Location = New System.Drawing.Point(0, 0)
		Me.pnlHoldupHeader.Name = "pnlHoldupHeader"
		Me.pnlHoldupHeader.Size = New System.Drawing.Size(417, 64)
		Me.pnlHoldupHeader.TabIndex = 0
		'
		'lblHoldupBasis
		'
		Me.lblHoldupBasis.Location = New System.Drawing.Point(8, 10)
		Me.lblHoldupBasis.Name = "lblHoldupBasis"
		Me.lblHoldupBasis.Size = New System.Drawing.Size(144, 16)
		Me.lblHoldupBasis.TabIndex = 24
		Me.lblHoldupBasis.Text = "Holdup basis:"
		'
		'cmbHoldupBasis
		'
		Me.cmbHoldupBasis.Enabled = False
		Me.cmbHoldupBasis.Location = New System.Drawing.Point(240, 8)
		Me.cmbHoldupBasis.Name = "cmbHoldupBasis"
		Me.cmbHoldupBasis.Size = New System.Drawing.Size(80, 21)
		Me.cmbHoldupBasis.TabIndex = 0
		Me.cmbHoldupBasis.Tag = "HoldupBasis"
		'
		'cmbRefluxLiquidHoldupUOM
		'
		Me.cmbRefluxLiquidHoldupUOM.Enabled = False
		Me.cmbRefluxLiquidHoldupUOM.Location = New System.Drawing.Point(240, 32)
		Me.cmbRefluxLiquidHoldupUOM.Name = "cmbRefluxLiquidHoldupUOM"
		Me.cmbRefluxLiquidHoldupUOM.Size = New System.Drawing.Size(80, 21)
		Me.cmbRefluxLiquidHoldupUOM.TabIndex = 2
		'
		'txtRefluxLiquidHoldup
		'
		Me.txtRefluxLiquidHoldup.Enabled = False
		Me.txtRefluxLiquidHoldup.Location = New System.Drawing.Point(168, 32)
		Me.txtRefluxLiquidHoldup.Name = "txtRefluxLiquidHoldup"
		Me.txtRefluxLiquidHoldup.Size = New System.Drawing.Size(72, 20)
		Me.txtRefluxLiquidHoldup.TabIndex = 1
		'
		'lblRefluxLiquidHoldup
		'
		Me.lblRefluxLiquidHoldup.Location = New System.Drawing.Point(8, 34)
		Me.lblRefluxLiquidHoldup.Name = "lblRefluxLiquidHoldup"
		Me.lblRefluxLiquidHoldup.Size = New System.Drawing.Size(144, 16)
		Me.lblRefluxLiquidHoldup.TabIndex = 20
		Me.lblRefluxLiquidHoldup.Text = "Reflux drum liquid holdup:"
		'
		'ctlPressureHoldups
		'
		Me.Controls.Add(Me.tabPressureHoldups)
		Me.HelpProviderPressureHoldups.SetHelpKeyword(Me, "63")
		Me.HelpProviderPressureHoldups.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Name = "ctlPressureHoldups"
		Me.HelpProviderPressureHoldups.SetShowHelp(Me, False)
		CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabPressureHoldups.ResumeLayout(False)
		Me.tpgPressure.ResumeLayout(False)
		Me.gpbPressureDrop.ResumeLayout(False)
		Me.gpbPressureDrop.PerformLayout()
		Me.gpbTopPressures.ResumeLayout(False)
		Me.gpbTopPressures.PerformLayout()
		Me.tpgHoldups.ResumeLayout(False)
		Me.pnlStageHoldups.ResumeLayout(False)
		Me.pnlHoldupHeader.ResumeLayout(False)
		Me.pnlHoldupHeader.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents grdHoldups As ctlARMGridInf
	Friend WithEvents HelpProviderPressureHoldups As System.Windows.Forms.HelpProvider
	Friend WithEvents tabPressureHoldups As System.Windows.Forms.TabControl
	Friend WithEvents tpgPressure As System.Windows.Forms.TabPage
	Friend WithEvents tpgHoldups As System.Windows.Forms.TabPage
	Friend WithEvents lblPressureProfile As System.Windows.Forms.Label
	Friend WithEvents cmbPressureProfile As System.Windows.Forms.ComboBox
	Friend WithEvents gpbTopPressures As System.Windows.Forms.GroupBox
	Friend WithEvents lblCondenserPressure As System.Windows.Forms.Label
	Friend WithEvents txtCondenserPressure As System.Windows.Forms.TextBox
	Friend WithEvents cmbCondenserPressureUOM As System.Windows.Forms.ComboBox
	Friend WithEvents txtStage2Pressure As System.Windows.Forms.TextBox
	Friend WithEvents cmbStage2PressureUOM As System.Windows.Forms.ComboBox
	Friend WithEvents gpbPressureDrop As System.Windows.Forms.GroupBox
	Friend WithEvents lblPotPressure As System.Windows.Forms.Label
	Friend WithEvents txtPotPressure As System.Windows.Forms.TextBox
	Friend WithEvents cmbPotPressureUOM As System.Windows.Forms.ComboBox
	Friend WithEvents cmbStageDPUOM As System.Windows.Forms.ComboBox
	Friend WithEvents lblStageDP As System.Windows.Forms.Label
	Friend WithEvents lblColumnDP As System.Windows.Forms.Label
	Friend WithEvents txtStageDP As System.Windows.Forms.TextBox
	Friend WithEvents txtColumnDP As System.Windows.Forms.TextBox
	Friend WithEvents cmbColumnDPUOM As System.Windows.Forms.ComboBox
	Friend WithEvents chkStage2Pressure As System.Windows.Forms.CheckBox
	Friend WithEvents lblDPSpec As System.Windows.Forms.Label
	Friend WithEvents cmbDPSpec As System.Windows.Forms.ComboBox
	Friend WithEvents cmbCondenserInletDiameterUOM As System.Windows.Forms.ComboBox
	Friend WithEvents txtCondenserInletDiameter As System.Windows.Forms.TextBox
	Friend WithEvents lblCondenserInletDiameter As System.Windows.Forms.Label
	Friend WithEvents pnlHoldupHeader As System.Windows.Forms.Panel
	Friend WithEvents lblHoldupBasis As System.Windows.Forms.Label
	Friend WithEvents cmbHoldupBasis As System.Windows.Forms.ComboBox
	Friend WithEvents cmbRefluxLiquidHoldupUOM As System.Windows.Forms.ComboBox
	Friend WithEvents txtRefluxLiquidHoldup As System.Windows.Forms.TextBox
	Friend WithEvents lblRefluxLiquidHoldup As System.Windows.Forms.Label
	Friend WithEvents pnlStageHoldups As System.Windows.Forms.Panel
	Friend WithEvents lblCondenserPressure2 As System.Windows.Forms.Label
	Friend WithEvents cmbCondenserPressureUOM2 As System.Windows.Forms.ComboBox
	Friend WithEvents txtCondenserPressure2 As System.Windows.Forms.TextBox
End Class
