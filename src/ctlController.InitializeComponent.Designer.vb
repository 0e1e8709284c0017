Friend Partial Class ctlController
  Inherits ATNodeControl

  'Required by the Control Designer
  'NOTE: The following procedure is required by the Component Designer
  'It can be modified using the Component Designer.  Do not modify it
  'using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlController))
    Me.tabController = New System.Windows.Forms.TabControl()
    Me.tpgConnections = New System.Windows.Forms.TabPage()
    Me.grpOutput = New System.Windows.Forms.GroupBox()
    Me.cmbOPHTMode = New System.Windows.Forms.ComboBox()
    Me.lblOPHTMode = New System.Windows.Forms.Label()
    Me.cmbOPLoc = New System.Windows.Forms.ComboBox()
    Me.lblOPLoc = New System.Windows.Forms.Label()
    Me.cmbOPSideDraw = New System.Windows.Forms.ComboBox()
    Me.lblOPSideDraw = New System.Windows.Forms.Label()
    Me.cmbOPCharge = New System.Windows.Forms.ComboBox()
    Me.cmbOPPhase = New System.Windows.Forms.ComboBox()
    Me.lblOPPhase = New System.Windows.Forms.Label()
    Me.lblOPChargeStream = New System.Windows.Forms.Label()
    Me.cmbOPType = New System.Windows.Forms.ComboBox()
    Me.lblOPType = New System.Windows.Forms.Label()
    Me.grpProcessVar = New System.Windows.Forms.GroupBox()
    Me.txtPVSetPointUOM = New System.Windows.Forms.TextBox()
    Me.txtPVSetPoint = New System.Windows.Forms.TextBox()
    Me.lblPVSetPoint = New System.Windows.Forms.Label()
    Me.cmbPVComponent = New System.Windows.Forms.ComboBox()
    Me.cmbPVPhase = New System.Windows.Forms.ComboBox()
    Me.nudPVStage = New System.Windows.Forms.NumericUpDown()
    Me.cmbPVType = New System.Windows.Forms.ComboBox()
    Me.lblPVPhase = New System.Windows.Forms.Label()
    Me.lblPVComponent = New System.Windows.Forms.Label()
    Me.lblPVStage = New System.Windows.Forms.Label()
    Me.lblPVType = New System.Windows.Forms.Label()
    Me.tpgParameters = New System.Windows.Forms.TabPage()
    Me.ChkCascade = New System.Windows.Forms.CheckBox()
    Me.chkPVTrack = New System.Windows.Forms.CheckBox()
    Me.gpbTuning = New System.Windows.Forms.GroupBox()
    Me.cmbLagUOM = New System.Windows.Forms.ComboBox()
    Me.cmbDTimeUOM = New System.Windows.Forms.ComboBox()
    Me.cmbITimeUOM = New System.Windows.Forms.ComboBox()
    Me.txtLag = New System.Windows.Forms.TextBox()
    Me.txtDTime = New System.Windows.Forms.TextBox()
    Me.txtITime = New System.Windows.Forms.TextBox()
    Me.txtGain = New System.Windows.Forms.TextBox()
    Me.lblLag = New System.Windows.Forms.Label()
    Me.lblDTime = New System.Windows.Forms.Label()
    Me.lblITime = New System.Windows.Forms.Label()
    Me.lblGain = New System.Windows.Forms.Label()
    Me.gpbRanges = New System.Windows.Forms.GroupBox()
    Me.txtOPMaxUOM = New System.Windows.Forms.TextBox()
    Me.txtOPMinUOM = New System.Windows.Forms.TextBox()
    Me.txtPVMaxUOM = New System.Windows.Forms.TextBox()
    Me.txtPVMinUOM = New System.Windows.Forms.TextBox()
    Me.txtOPMax = New System.Windows.Forms.TextBox()
    Me.txtOPMin = New System.Windows.Forms.TextBox()
    Me.txtPVMax = New System.Windows.Forms.TextBox()
    Me.lblOPRangeMax = New System.Windows.Forms.Label()
    Me.lblOPRangeMin = New System.Windows.Forms.Label()
    Me.lblPVRangeMax = New System.Windows.Forms.Label()
    Me.lblPVRangeMin = New System.Windows.Forms.Label()
    Me.txtPVMin = New System.Windows.Forms.TextBox()
    Me.gpbAction = New System.Windows.Forms.GroupBox()
    Me.rbReverse = New System.Windows.Forms.RadioButton()
    Me.rbDirect = New System.Windows.Forms.RadioButton()
    Me.HelpProviderController = New System.Windows.Forms.HelpProvider()
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabController.SuspendLayout()
    Me.tpgConnections.SuspendLayout()
    Me.grpOutput.SuspendLayout()
    Me.grpProcessVar.SuspendLayout()
    CType(Me.nudPVStage, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tpgParameters.SuspendLayout()
    Me.gpbTuning.SuspendLayout()
    Me.gpbRanges.SuspendLayout()
    Me.gpbAction.SuspendLayout()
    Me.SuspendLayout()
    '
    'imlImages
    '
    Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imlImages.Images.SetKeyName(0, "")
    '
    'tabController
    '
    Me.tabController.Controls.Add(Me.tpgConnections)
    Me.tabController.Controls.Add(Me.tpgParameters)
    Me.tabController.Dock = System.Windows.Forms.DockStyle.Fill
    Me.HelpProviderController.SetHelpNavigator(Me.tabController, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tabController.ImageList = Me.imlImages
    Me.tabController.Location = New System.Drawing.Point(0, 0)
    Me.tabController.Name = "tabController"
    Me.tabController.SelectedIndex = 0
    Me.HelpProviderController.SetShowHelp(Me.tabController, False)
    Me.tabController.Size = New System.Drawing.Size(425, 309)
    Me.tabController.TabIndex = 0
    Me.tabController.Tag = "PVTrack"
    '
    'tpgConnections
    '
    Me.tpgConnections.AutoScroll = True
    Me.tpgConnections.Controls.Add(Me.grpOutput)
    Me.tpgConnections.Controls.Add(Me.grpProcessVar)
    Me.HelpProviderController.SetHelpKeyword(Me.tpgConnections, "74")
    Me.HelpProviderController.SetHelpNavigator(Me.tpgConnections, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgConnections.Location = New System.Drawing.Point(4, 23)
    Me.tpgConnections.Name = "tpgConnections"
    Me.HelpProviderController.SetShowHelp(Me.tpgConnections, False)
    Me.tpgConnections.Size = New System.Drawing.Size(417, 282)
    Me.tpgConnections.TabIndex = 0
    Me.tpgConnections.Text = "Connections"
    '
    'grpOutput
    '
    Me.grpOutput.Controls.Add(Me.cmbOPHTMode)
    Me.grpOutput.Controls.Add(Me.lblOPHTMode)
    Me.grpOutput.Controls.Add(Me.cmbOPLoc)
    Me.grpOutput.Controls.Add(Me.lblOPLoc)
    Me.grpOutput.Controls.Add(Me.cmbOPSideDraw)
    Me.grpOutput.Controls.Add(Me.lblOPSideDraw)
    Me.grpOutput.Controls.Add(Me.cmbOPCharge)
    Me.grpOutput.Controls.Add(Me.cmbOPPhase)
    Me.grpOutput.Controls.Add(Me.lblOPPhase)
    Me.grpOutput.Controls.Add(Me.lblOPChargeStream)
    Me.grpOutput.Controls.Add(Me.cmbOPType)
    Me.grpOutput.Controls.Add(Me.lblOPType)
    Me.grpOutput.Location = New System.Drawing.Point(8, 159)
    Me.grpOutput.Name = "grpOutput"
    Me.grpOutput.Size = New System.Drawing.Size(328, 88)
    Me.grpOutput.TabIndex = 1
    Me.grpOutput.TabStop = False
    Me.grpOutput.Text = "Output (Manipulated Variable)"
    '
    'cmbOPHTMode
    '
    Me.cmbOPHTMode.Location = New System.Drawing.Point(128, 40)
    Me.cmbOPHTMode.Name = "cmbOPHTMode"
    Me.cmbOPHTMode.Size = New System.Drawing.Size(192, 21)
    Me.cmbOPHTMode.TabIndex = 9
    Me.cmbOPHTMode.Tag = "OPHTMode"
    Me.cmbOPHTMode.Visible = False
    '
    'lblOPHTMode
    '
    Me.lblOPHTMode.Location = New System.Drawing.Point(16, 40)
    Me.lblOPHTMode.Name = "lblOPHTMode"
    Me.lblOPHTMode.Size = New System.Drawing.Size(96, 23)
    Me.lblOPHTMode.TabIndex = 8
    Me.lblOPHTMode.Tag = "OPHTMode"
    Me.lblOPHTMode.Text = "Heating / Cooling:"
    Me.lblOPHTMode.Visible = False
    '
    'cmbOPLoc
    '
    Me.cmbOPLoc.Location = New System.Drawing.Point(128, 16)
    Me.cmbOPLoc.Name = "cmbOPLoc"
    Me.cmbOPLoc.Size = New System.Drawing.Size(192, 21)
    Me.cmbOPLoc.TabIndex = 7
    Me.cmbOPLoc.Tag = "OPLoc"
    '
    'lblOPLoc
    '
    Me.lblOPLoc.Location = New System.Drawing.Point(16, 16)
    Me.lblOPLoc.Name = "lblOPLoc"
    Me.lblOPLoc.Size = New System.Drawing.Size(96, 23)
    Me.lblOPLoc.TabIndex = 6
    Me.lblOPLoc.Tag = "OPLoc"
    Me.lblOPLoc.Text = "Location:"
    '
    'cmbOPSideDraw
    '
    Me.cmbOPSideDraw.Location = New System.Drawing.Point(128, 40)
    Me.cmbOPSideDraw.Name = "cmbOPSideDraw"
    Me.cmbOPSideDraw.Size = New System.Drawing.Size(192, 21)
    Me.cmbOPSideDraw.TabIndex = 5
    Me.cmbOPSideDraw.Tag = "OPSDraw"
    Me.cmbOPSideDraw.Visible = False
    '
    'lblOPSideDraw
    '
    Me.lblOPSideDraw.Location = New System.Drawing.Point(16, 40)
    Me.lblOPSideDraw.Name = "lblOPSideDraw"
    Me.lblOPSideDraw.Size = New System.Drawing.Size(96, 23)
    Me.lblOPSideDraw.TabIndex = 4
    Me.lblOPSideDraw.Tag = "OPSDraw"
    Me.lblOPSideDraw.Text = "Side draw:"
    Me.lblOPSideDraw.Visible = False
    '
    'cmbOPCharge
    '
    Me.cmbOPCharge.Location = New System.Drawing.Point(128, 40)
    Me.cmbOPCharge.Name = "cmbOPCharge"
    Me.cmbOPCharge.Size = New System.Drawing.Size(192, 21)
    Me.cmbOPCharge.TabIndex = 1
    Me.cmbOPCharge.Tag = "OPCharge"
    Me.cmbOPCharge.Visible = False
    '
    'cmbOPPhase
    '
    Me.cmbOPPhase.Location = New System.Drawing.Point(128, 64)
    Me.cmbOPPhase.Name = "cmbOPPhase"
    Me.cmbOPPhase.Size = New System.Drawing.Size(192, 21)
    Me.cmbOPPhase.TabIndex = 2
    Me.cmbOPPhase.Tag = "OPPhase"
    Me.cmbOPPhase.Visible = False
    '
    'lblOPPhase
    '
    Me.lblOPPhase.Location = New System.Drawing.Point(16, 64)
    Me.lblOPPhase.Name = "lblOPPhase"
    Me.lblOPPhase.Size = New System.Drawing.Size(96, 20)
    Me.lblOPPhase.TabIndex = 3
    Me.lblOPPhase.Tag = "OPPhase"
    Me.lblOPPhase.Text = "Phase:"
    Me.lblOPPhase.Visible = False
    '
    'lblOPChargeStream
    '
    Me.lblOPChargeStream.Location = New System.Drawing.Point(16, 40)
    Me.lblOPChargeStream.Name = "lblOPChargeStream"
    Me.lblOPChargeStream.Size = New System.Drawing.Size(96, 23)
    Me.lblOPChargeStream.TabIndex = 2
    Me.lblOPChargeStream.Tag = "OPCharge"
    Me.lblOPChargeStream.Text = "Charge stream:"
    Me.lblOPChargeStream.Visible = False
    '
    'cmbOPType
    '
    Me.cmbOPType.Location = New System.Drawing.Point(128, 64)
    Me.cmbOPType.Name = "cmbOPType"
    Me.cmbOPType.Size = New System.Drawing.Size(192, 21)
    Me.cmbOPType.Sorted = True
    Me.cmbOPType.TabIndex = 0
    Me.cmbOPType.Tag = "OPType"
    Me.cmbOPType.Visible = False
    '
    'lblOPType
    '
    Me.lblOPType.Location = New System.Drawing.Point(16, 64)
    Me.lblOPType.Name = "lblOPType"
    Me.lblOPType.Size = New System.Drawing.Size(96, 20)
    Me.lblOPType.TabIndex = 0
    Me.lblOPType.Tag = "OPType"
    Me.lblOPType.Text = "Type:"
    Me.lblOPType.Visible = False
    '
    'grpProcessVar
    '
    Me.grpProcessVar.Controls.Add(Me.txtPVSetPointUOM)
    Me.grpProcessVar.Controls.Add(Me.txtPVSetPoint)
    Me.grpProcessVar.Controls.Add(Me.lblPVSetPoint)
    Me.grpProcessVar.Controls.Add(Me.cmbPVComponent)
    Me.grpProcessVar.Controls.Add(Me.cmbPVPhase)
    Me.grpProcessVar.Controls.Add(Me.nudPVStage)
    Me.grpProcessVar.Controls.Add(Me.cmbPVType)
    Me.grpProcessVar.Controls.Add(Me.lblPVPhase)
    Me.grpProcessVar.Controls.Add(Me.lblPVComponent)
    Me.grpProcessVar.Controls.Add(Me.lblPVStage)
    Me.grpProcessVar.Controls.Add(Me.lblPVType)
    Me.grpProcessVar.Location = New System.Drawing.Point(8, 8)
    Me.grpProcessVar.Name = "grpProcessVar"
    Me.grpProcessVar.Size = New System.Drawing.Size(328, 136)
    Me.grpProcessVar.TabIndex = 0
    Me.grpProcessVar.TabStop = False
    Me.grpProcessVar.Text = "Process Variable (Measured Variable)"
    '
    'txtPVSetPointUOM
    '
    Me.txtPVSetPointUOM.Enabled = False
    Me.txtPVSetPointUOM.Location = New System.Drawing.Point(200, 40)
    Me.txtPVSetPointUOM.Name = "txtPVSetPointUOM"
    Me.txtPVSetPointUOM.Size = New System.Drawing.Size(120, 20)
    Me.txtPVSetPointUOM.TabIndex = 2
    Me.txtPVSetPointUOM.Tag = "SPo"
    '
    'txtPVSetPoint
    '
    Me.txtPVSetPoint.Enabled = False
    Me.txtPVSetPoint.Location = New System.Drawing.Point(128, 40)
    Me.txtPVSetPoint.Name = "txtPVSetPoint"
    Me.txtPVSetPoint.Size = New System.Drawing.Size(72, 20)
    Me.txtPVSetPoint.TabIndex = 1
    Me.txtPVSetPoint.Tag = "SP"
    '
    'lblPVSetPoint
    '
    Me.lblPVSetPoint.Location = New System.Drawing.Point(16, 40)
    Me.lblPVSetPoint.Name = "lblPVSetPoint"
    Me.lblPVSetPoint.Size = New System.Drawing.Size(96, 20)
    Me.lblPVSetPoint.TabIndex = 8
    Me.lblPVSetPoint.Tag = "SP"
    Me.lblPVSetPoint.Text = "Set Point"
    '
    'cmbPVComponent
    '
    Me.cmbPVComponent.Location = New System.Drawing.Point(128, 112)
    Me.cmbPVComponent.Name = "cmbPVComponent"
    Me.cmbPVComponent.Size = New System.Drawing.Size(192, 21)
    Me.cmbPVComponent.TabIndex = 5
    Me.cmbPVComponent.Tag = "PVComp"
    '
    'cmbPVPhase
    '
    Me.cmbPVPhase.Enabled = False
    Me.cmbPVPhase.Location = New System.Drawing.Point(128, 88)
    Me.cmbPVPhase.Name = "cmbPVPhase"
    Me.cmbPVPhase.Size = New System.Drawing.Size(192, 21)
    Me.cmbPVPhase.Sorted = True
    Me.cmbPVPhase.TabIndex = 4
    Me.cmbPVPhase.Tag = "PVPhase"
    '
    'nudPVStage
    '
    Me.nudPVStage.Enabled = False
    Me.nudPVStage.Location = New System.Drawing.Point(128, 64)
    Me.nudPVStage.Name = "nudPVStage"
    Me.nudPVStage.Size = New System.Drawing.Size(48, 20)
    Me.nudPVStage.TabIndex = 3
    Me.nudPVStage.Tag = "PVStage"
    Me.nudPVStage.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'cmbPVType
    '
    Me.cmbPVType.Location = New System.Drawing.Point(128, 16)
    Me.cmbPVType.Name = "cmbPVType"
    Me.cmbPVType.Size = New System.Drawing.Size(192, 21)
    Me.cmbPVType.Sorted = True
    Me.cmbPVType.TabIndex = 0
    Me.cmbPVType.Tag = "PVType"
    '
    'lblPVPhase
    '
    Me.lblPVPhase.Location = New System.Drawing.Point(16, 88)
    Me.lblPVPhase.Name = "lblPVPhase"
    Me.lblPVPhase.Size = New System.Drawing.Size(96, 20)
    Me.lblPVPhase.TabIndex = 3
    Me.lblPVPhase.Tag = "PVPhase"
    Me.lblPVPhase.Text = "Phase:"
    '
    'lblPVComponent
    '
    Me.lblPVComponent.Location = New System.Drawing.Point(16, 112)
    Me.lblPVComponent.Name = "lblPVComponent"
    Me.lblPVComponent.Size = New System.Drawing.Size(96, 20)
    Me.lblPVComponent.TabIndex = 2
    Me.lblPVComponent.Tag = "PVComp"
    Me.lblPVComponent.Text = "Component:"
    '
    'lblPVStage
    '
    Me.lblPVStage.Location = New System.Drawing.Point(16, 64)
    Me.lblPVStage.Name = "lblPVStage"
    Me.lblPVStage.Size = New System.Drawing.Size(96, 20)
    Me.lblPVStage.TabIndex = 1
    Me.lblPVStage.Tag = "PVStage"
    Me.lblPVStage.Text = "Stage:"
    '
    'lblPVType
    '
    Me.lblPVType.Location = New System.Drawing.Point(16, 16)
    Me.lblPVType.Name = "lblPVType"
    Me.lblPVType.Size = New System.Drawing.Size(96, 20)
    Me.lblPVType.TabIndex = 0
    Me.lblPVType.Tag = "PVType"
    Me.lblPVType.Text = "Type:"
    '
    'tpgParameters
    '
    Me.tpgParameters.AutoScroll = True
    Me.tpgParameters.Controls.Add(Me.ChkCascade)
    Me.tpgParameters.Controls.Add(Me.chkPVTrack)
    Me.tpgParameters.Controls.Add(Me.gpbTuning)
    Me.tpgParameters.Controls.Add(Me.gpbRanges)
    Me.tpgParameters.Controls.Add(Me.gpbAction)
    Me.HelpProviderController.SetHelpKeyword(Me.tpgParameters, "75")
    Me.HelpProviderController.SetHelpNavigator(Me.tpgParameters, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tpgParameters.Location = New System.Drawing.Point(4, 23)
    Me.tpgParameters.Name = "tpgParameters"
    Me.HelpProviderController.SetShowHelp(Me.tpgParameters, False)
    Me.tpgParameters.Size = New System.Drawing.Size(417, 282)
    Me.tpgParameters.TabIndex = 1
    Me.tpgParameters.Text = "Parameters"
    '
    'ChkCascade
    '
    Me.ChkCascade.AutoSize = True
    Me.ChkCascade.Location = New System.Drawing.Point(11, 254)
    Me.ChkCascade.Name = "ChkCascade"
    Me.ChkCascade.Size = New System.Drawing.Size(104, 17)
    Me.ChkCascade.TabIndex = 4
    Me.ChkCascade.Tag = "Cascade"
    Me.ChkCascade.Text = "Cascade Control"
    Me.ChkCascade.UseVisualStyleBackColor = True
    '
    'chkPVTrack
    '
    Me.chkPVTrack.AutoSize = True
    Me.chkPVTrack.Location = New System.Drawing.Point(11, 233)
    Me.chkPVTrack.Name = "chkPVTrack"
    Me.chkPVTrack.Size = New System.Drawing.Size(283, 17)
    Me.chkPVTrack.TabIndex = 3
    Me.chkPVTrack.Tag = "PVTrack"
    Me.chkPVTrack.Text = "Set Point tracks PV  when controller is in manual mode"
    Me.chkPVTrack.UseVisualStyleBackColor = True
    '
    'gpbTuning
    '
    Me.gpbTuning.Controls.Add(Me.cmbLagUOM)
    Me.gpbTuning.Controls.Add(Me.cmbDTimeUOM)
    Me.gpbTuning.Controls.Add(Me.cmbITimeUOM)
    Me.gpbTuning.Controls.Add(Me.txtLag)
    Me.gpbTuning.Controls.Add(Me.txtDTime)
    Me.gpbTuning.Controls.Add(Me.txtITime)
    Me.gpbTuning.Controls.Add(Me.txtGain)
    Me.gpbTuning.Controls.Add(Me.lblLag)
    Me.gpbTuning.Controls.Add(Me.lblDTime)
    Me.gpbTuning.Controls.Add(Me.lblITime)
    Me.gpbTuning.Controls.Add(Me.lblGain)
    Me.gpbTuning.Location = New System.Drawing.Point(8, 116)
    Me.gpbTuning.Name = "gpbTuning"
    Me.gpbTuning.Size = New System.Drawing.Size(304, 110)
    Me.gpbTuning.TabIndex = 1
    Me.gpbTuning.TabStop = False
    Me.gpbTuning.Text = "Tuning"
    '
    'cmbLagUOM
    '
    Me.cmbLagUOM.Location = New System.Drawing.Point(216, 82)
    Me.cmbLagUOM.Name = "cmbLagUOM"
    Me.cmbLagUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbLagUOM.TabIndex = 6
    Me.cmbLagUOM.Tag = "PVFilter"
    '
    'cmbDTimeUOM
    '
    Me.cmbDTimeUOM.Location = New System.Drawing.Point(216, 60)
    Me.cmbDTimeUOM.Name = "cmbDTimeUOM"
    Me.cmbDTimeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbDTimeUOM.TabIndex = 4
    Me.cmbDTimeUOM.Tag = "DerivTime"
    '
    'cmbITimeUOM
    '
    Me.cmbITimeUOM.Location = New System.Drawing.Point(216, 37)
    Me.cmbITimeUOM.Name = "cmbITimeUOM"
    Me.cmbITimeUOM.Size = New System.Drawing.Size(80, 21)
    Me.cmbITimeUOM.TabIndex = 2
    Me.cmbITimeUOM.Tag = "IntegralTime"
    '
    'txtLag
    '
    Me.txtLag.Location = New System.Drawing.Point(144, 82)
    Me.txtLag.Name = "txtLag"
    Me.txtLag.Size = New System.Drawing.Size(72, 20)
    Me.txtLag.TabIndex = 5
    Me.txtLag.Tag = "PVFilter"
    '
    'txtDTime
    '
    Me.txtDTime.Location = New System.Drawing.Point(144, 60)
    Me.txtDTime.Name = "txtDTime"
    Me.txtDTime.Size = New System.Drawing.Size(72, 20)
    Me.txtDTime.TabIndex = 3
    Me.txtDTime.Tag = "DerivTime"
    '
    'txtITime
    '
    Me.txtITime.Location = New System.Drawing.Point(144, 37)
    Me.txtITime.Name = "txtITime"
    Me.txtITime.Size = New System.Drawing.Size(72, 20)
    Me.txtITime.TabIndex = 1
    Me.txtITime.Tag = "IntegralTime"
    '
    'txtGain
    '
    Me.txtGain.Location = New System.Drawing.Point(144, 16)
    Me.txtGain.Name = "txtGain"
    Me.txtGain.Size = New System.Drawing.Size(72, 20)
    Me.txtGain.TabIndex = 0
    Me.txtGain.Tag = "Gain"
    '
    'lblLag
    '
    Me.lblLag.Location = New System.Drawing.Point(16, 82)
    Me.lblLag.Name = "lblLag"
    Me.lblLag.Size = New System.Drawing.Size(112, 23)
    Me.lblLag.TabIndex = 3
    Me.lblLag.Tag = "PVFilter"
    Me.lblLag.Text = "Measurement lag:"
    '
    'lblDTime
    '
    Me.lblDTime.Location = New System.Drawing.Point(16, 60)
    Me.lblDTime.Name = "lblDTime"
    Me.lblDTime.Size = New System.Drawing.Size(112, 23)
    Me.lblDTime.TabIndex = 2
    Me.lblDTime.Tag = "DerivTime"
    Me.lblDTime.Text = "Derivative time:"
    '
    'lblITime
    '
    Me.lblITime.Location = New System.Drawing.Point(16, 37)
    Me.lblITime.Name = "lblITime"
    Me.lblITime.Size = New System.Drawing.Size(112, 23)
    Me.lblITime.TabIndex = 1
    Me.lblITime.Tag = "IntegralTime"
    Me.lblITime.Text = "Integral time:"
    '
    'lblGain
    '
    Me.lblGain.Location = New System.Drawing.Point(16, 16)
    Me.lblGain.Name = "lblGain"
    Me.lblGain.Size = New System.Drawing.Size(112, 23)
    Me.lblGain.TabIndex = 0
    Me.lblGain.Tag = "Gain"
    Me.lblGain.Text = "Gain:"
    '
    'gpbRanges
    '
    Me.gpbRanges.Controls.Add(Me.txtOPMaxUOM)
    Me.gpbRanges.Controls.Add(Me.txtOPMinUOM)
    Me.gpbRanges.Controls.Add(Me.txtPVMaxUOM)
    Me.gpbRanges.Controls.Add(Me.txtPVMinUOM)
    Me.gpbRanges.Controls.Add(Me.txtOPMax)
    Me.gpbRanges.Controls.Add(Me.txtOPMin)
    Me.gpbRanges.Controls.Add(Me.txtPVMax)
    Me.gpbRanges.Controls.Add(Me.lblOPRangeMax)
    Me.gpbRanges.Controls.Add(Me.lblOPRangeMin)
    Me.gpbRanges.Controls.Add(Me.lblPVRangeMax)
    Me.gpbRanges.Controls.Add(Me.lblPVRangeMin)
    Me.gpbRanges.Controls.Add(Me.txtPVMin)
    Me.gpbRanges.Location = New System.Drawing.Point(8, 5)
    Me.gpbRanges.Name = "gpbRanges"
    Me.gpbRanges.Size = New System.Drawing.Size(304, 108)
    Me.gpbRanges.TabIndex = 0
    Me.gpbRanges.TabStop = False
    Me.gpbRanges.Text = "Ranges"
    '
    'txtOPMaxUOM
    '
    Me.txtOPMaxUOM.Enabled = False
    Me.txtOPMaxUOM.Location = New System.Drawing.Point(216, 82)
    Me.txtOPMaxUOM.Name = "txtOPMaxUOM"
    Me.txtOPMaxUOM.Size = New System.Drawing.Size(80, 20)
    Me.txtOPMaxUOM.TabIndex = 7
    Me.txtOPMaxUOM.Tag = "OPMax"
    '
    'txtOPMinUOM
    '
    Me.txtOPMinUOM.Enabled = False
    Me.txtOPMinUOM.Location = New System.Drawing.Point(216, 60)
    Me.txtOPMinUOM.Name = "txtOPMinUOM"
    Me.txtOPMinUOM.Size = New System.Drawing.Size(80, 20)
    Me.txtOPMinUOM.TabIndex = 5
    Me.txtOPMinUOM.Tag = "OPMin"
    '
    'txtPVMaxUOM
    '
    Me.txtPVMaxUOM.Enabled = False
    Me.txtPVMaxUOM.Location = New System.Drawing.Point(216, 38)
    Me.txtPVMaxUOM.Name = "txtPVMaxUOM"
    Me.txtPVMaxUOM.Size = New System.Drawing.Size(80, 20)
    Me.txtPVMaxUOM.TabIndex = 3
    Me.txtPVMaxUOM.Tag = "PVMax"
    '
    'txtPVMinUOM
    '
    Me.txtPVMinUOM.Enabled = False
    Me.txtPVMinUOM.Location = New System.Drawing.Point(216, 16)
    Me.txtPVMinUOM.Name = "txtPVMinUOM"
    Me.txtPVMinUOM.Size = New System.Drawing.Size(80, 20)
    Me.txtPVMinUOM.TabIndex = 1
    Me.txtPVMinUOM.Tag = "PVMin"
    '
    'txtOPMax
    '
    Me.txtOPMax.Location = New System.Drawing.Point(144, 82)
    Me.txtOPMax.Name = "txtOPMax"
    Me.txtOPMax.Size = New System.Drawing.Size(72, 20)
    Me.txtOPMax.TabIndex = 6
    Me.txtOPMax.Tag = "OPMax"
    '
    'txtOPMin
    '
    Me.txtOPMin.Location = New System.Drawing.Point(144, 60)
    Me.txtOPMin.Name = "txtOPMin"
    Me.txtOPMin.Size = New System.Drawing.Size(72, 20)
    Me.txtOPMin.TabIndex = 4
    Me.txtOPMin.Tag = "OPMin"
    '
    'txtPVMax
    '
    Me.txtPVMax.Location = New System.Drawing.Point(144, 38)
    Me.txtPVMax.Name = "txtPVMax"
    Me.txtPVMax.Size = New System.Drawing.Size(72, 20)
    Me.txtPVMax.TabIndex = 2
    Me.txtPVMax.Tag = "PVMax"
    '
    'lblOPRangeMax
    '
    Me.lblOPRangeMax.Location = New System.Drawing.Point(16, 82)
    Me.lblOPRangeMax.Name = "lblOPRangeMax"
    Me.lblOPRangeMax.Size = New System.Drawing.Size(112, 20)
    Me.lblOPRangeMax.TabIndex = 4
    Me.lblOPRangeMax.Tag = "OPMax"
    Me.lblOPRangeMax.Text = "OP range maximum:"
    '
    'lblOPRangeMin
    '
    Me.lblOPRangeMin.Location = New System.Drawing.Point(16, 60)
    Me.lblOPRangeMin.Name = "lblOPRangeMin"
    Me.lblOPRangeMin.Size = New System.Drawing.Size(112, 20)
    Me.lblOPRangeMin.TabIndex = 3
    Me.lblOPRangeMin.Tag = "OPMin"
    Me.lblOPRangeMin.Text = "OP range minimum:"
    '
    'lblPVRangeMax
    '
    Me.lblPVRangeMax.Location = New System.Drawing.Point(16, 38)
    Me.lblPVRangeMax.Name = "lblPVRangeMax"
    Me.lblPVRangeMax.Size = New System.Drawing.Size(112, 20)
    Me.lblPVRangeMax.TabIndex = 2
    Me.lblPVRangeMax.Tag = "PVMax"
    Me.lblPVRangeMax.Text = "PV range maximum:"
    '
    'lblPVRangeMin
    '
    Me.lblPVRangeMin.Location = New System.Drawing.Point(16, 16)
    Me.lblPVRangeMin.Name = "lblPVRangeMin"
    Me.lblPVRangeMin.Size = New System.Drawing.Size(112, 20)
    Me.lblPVRangeMin.TabIndex = 1
    Me.lblPVRangeMin.Tag = "PVMin"
    Me.lblPVRangeMin.Text = "PV range minimum:"
    '
    'txtPVMin
    '
    Me.txtPVMin.Location = New System.Drawing.Point(144, 16)
    Me.txtPVMin.Name = "txtPVMin"
    Me.txtPVMin.Size = New System.Drawing.Size(72, 20)
    Me.txtPVMin.TabIndex = 0
    Me.txtPVMin.Tag = "PVMin"
    '
    'gpbAction
    '
    Me.gpbAction.Controls.Add(Me.rbReverse)
    Me.gpbAction.Controls.Add(Me.rbDirect)
    Me.gpbAction.Location = New System.Drawing.Point(320, 116)
    Me.gpbAction.Name = "gpbAction"
    Me.gpbAction.Size = New System.Drawing.Size(88, 110)
    Me.gpbAction.TabIndex = 2
    Me.gpbAction.TabStop = False
    Me.gpbAction.Tag = "Action"
    Me.gpbAction.Text = "Action"
    '
    'rbReverse
    '
    Me.rbReverse.Location = New System.Drawing.Point(16, 40)
    Me.rbReverse.Name = "rbReverse"
    Me.rbReverse.Size = New System.Drawing.Size(64, 24)
    Me.rbReverse.TabIndex = 1
    Me.rbReverse.Tag = "Reverse"
    Me.rbReverse.Text = "Reverse"
    '
    'rbDirect
    '
    Me.rbDirect.Location = New System.Drawing.Point(16, 16)
    Me.rbDirect.Name = "rbDirect"
    Me.rbDirect.Size = New System.Drawing.Size(64, 24)
    Me.rbDirect.TabIndex = 0
    Me.rbDirect.Tag = "Direct"
    Me.rbDirect.Text = "Direct"
    '
    'ctlController
    '
    Me.Controls.Add(Me.tabController)
    Me.Name = "ctlController"
    Me.Size = New System.Drawing.Size(425, 309)
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabController.ResumeLayout(False)
    Me.tpgConnections.ResumeLayout(False)
    Me.grpOutput.ResumeLayout(False)
    Me.grpProcessVar.ResumeLayout(False)
    Me.grpProcessVar.PerformLayout()
    CType(Me.nudPVStage, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tpgParameters.ResumeLayout(False)
    Me.tpgParameters.PerformLayout()
    Me.gpbTuning.ResumeLayout(False)
    Me.gpbTuning.PerformLayout()
    Me.gpbRanges.ResumeLayout(False)
    Me.gpbRanges.PerformLayout()
    Me.gpbAction.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

  ' Required by the Control Designer
  Public Sub New(ByVal nodeName As String)
    isInitialising = True

    ' This call is required by the Control Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.Index = nodeName
    isInitialising = False
  End Sub

End Class
