Partial Class ctlABSSolverOptions
	Inherits BatchSep.ctlABSForm

	'NOTE: The following procedure is required by the Component Designer
	'It can be modified using the Component Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlABSSolverOptions))
		Me.TabABSSolverOptions = New System.Windows.Forms.TabControl()
		Me.tpgIntegrator = New System.Windows.Forms.TabPage()
		Me.chkInterpolate = New System.Windows.Forms.CheckBox()
		Me.TxtCommunicationInterval = New System.Windows.Forms.TextBox()
		Me.lblCommunicationInterval = New System.Windows.Forms.Label()
		Me.cmbIntegrator = New System.Windows.Forms.ComboBox()
		Me.lblIntegrator = New System.Windows.Forms.Label()
		Me.txtIntAbsErrorTol = New System.Windows.Forms.TextBox()
		Me.lblIntAbsErrorTol = New System.Windows.Forms.Label()
		Me.txtIntRelErrorTol = New System.Windows.Forms.TextBox()
		Me.lblIntRelErrorTol = New System.Windows.Forms.Label()
		Me.nudIntHiErrors = New System.Windows.Forms.NumericUpDown()
		Me.lblHiErrors = New System.Windows.Forms.Label()
		Me.txtIntMaxStepSize = New System.Windows.Forms.TextBox()
		Me.lblMaxStepSize = New System.Windows.Forms.Label()
		Me.txtIntMinStepSize = New System.Windows.Forms.TextBox()
		Me.lblMinStepSize = New System.Windows.Forms.Label()
		Me.txtIntInitStepSize = New System.Windows.Forms.TextBox()
		Me.lblInitStepSize = New System.Windows.Forms.Label()
		Me.tpgEstimator = New System.Windows.Forms.TabPage()
		Me.pnlNL2SOL = New System.Windows.Forms.Panel()
		Me.lblNL2SOL_EstSolTol = New System.Windows.Forms.Label()
		Me.txtNL2SOL_EstSolTol = New System.Windows.Forms.TextBox()
		Me.lblNL2SOL_RelFuncTol = New System.Windows.Forms.Label()
		Me.nudNL2SOL_EstMaxIter = New System.Windows.Forms.NumericUpDown()
		Me.txtNL2SOL_EstRelFuncTol = New System.Windows.Forms.TextBox()
		Me.txtNL2SOL_EstFalseConvTol = New System.Windows.Forms.TextBox()
		Me.lblNL2SOL_AbsFuncTol = New System.Windows.Forms.Label()
		Me.lblNL2SOL_FalseConvTol = New System.Windows.Forms.Label()
		Me.txtNL2SOL_EstAbsFuncTol = New System.Windows.Forms.TextBox()
		Me.lblNL2SOLMaxIter = New System.Windows.Forms.Label()
		Me.pnlVF13 = New System.Windows.Forms.Panel()
		Me.txtVF13_MaxAbsStep = New System.Windows.Forms.TextBox()
		Me.nudVF13_PrintLevel = New System.Windows.Forms.NumericUpDown()
		Me.lblVF13_OptTol = New System.Windows.Forms.Label()
		Me.txtVF13_OptTol = New System.Windows.Forms.TextBox()
		Me.nudVF13_MaxIter = New System.Windows.Forms.NumericUpDown()
		Me.lblVF13_MaxAbsStep = New System.Windows.Forms.Label()
		Me.lblVF13_PrintLevel = New System.Windows.Forms.Label()
		Me.lblVF13_MaxIter = New System.Windows.Forms.Label()
		Me.pnlHYPSQP = New System.Windows.Forms.Panel()
		Me.nudHYP_QPMode = New System.Windows.Forms.NumericUpDown()
		Me.nudHYP_MaxLineSearches = New System.Windows.Forms.NumericUpDown()
		Me.lblHYP_OptTol = New System.Windows.Forms.Label()
		Me.txtHYP_OptTol = New System.Windows.Forms.TextBox()
		Me.nudHYP_MaxIter = New System.Windows.Forms.NumericUpDown()
		Me.txtHYP_StepSize = New System.Windows.Forms.TextBox()
		Me.cmbHYP_PrintLevel = New System.Windows.Forms.ComboBox()
		Me.lblHYP_MaxLineSearches = New System.Windows.Forms.Label()
		Me.lblHYP_PrintLevel = New System.Windows.Forms.Label()
		Me.lblHYP_StepSize = New System.Windows.Forms.Label()
		Me.lblHYP_QPMode = New System.Windows.Forms.Label()
		Me.lblHYP_MaxIter = New System.Windows.Forms.Label()
		Me.cmbSolver = New System.Windows.Forms.ComboBox()
		Me.pnlNelder = New System.Windows.Forms.Panel()
		Me.nudNelder_NumRestarts = New System.Windows.Forms.NumericUpDown()
		Me.lblNelder_OptTolerance = New System.Windows.Forms.Label()
		Me.txtNelder_OptTolerance = New System.Windows.Forms.TextBox()
		Me.lblNelder_IniSimplex = New System.Windows.Forms.Label()
		Me.nudNelder_MaxiIterations = New System.Windows.Forms.NumericUpDown()
		Me.txtNelder_IniSimplex = New System.Windows.Forms.TextBox()
		Me.txtNelder_PenaltyParameter = New System.Windows.Forms.TextBox()
		Me.lblNelder_NumRestarts = New System.Windows.Forms.Label()
		Me.lblNelder_PenaltyParameter = New System.Windows.Forms.Label()
		Me.lblNelder_MaxiIterations = New System.Windows.Forms.Label()
		Me.lblSolver = New System.Windows.Forms.Label()
		Me.cmbReportingLevel = New System.Windows.Forms.ComboBox()
		Me.lblReportingLevel = New System.Windows.Forms.Label()
		Me.tpgNonLinearSolver = New System.Windows.Forms.TabPage()
		Me.txtEqnTol = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.nudNLMaxIter = New System.Windows.Forms.NumericUpDown()
		Me.nudNLHiVarSteps = New System.Windows.Forms.NumericUpDown()
		Me.lblHiVarSteps = New System.Windows.Forms.Label()
		Me.nudNLHiResidual = New System.Windows.Forms.NumericUpDown()
		Me.lblNL_HiResidual = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.HelpProviderAbsSolverOptions = New System.Windows.Forms.HelpProvider()
		Me.cmbComIntervalUnits = New System.Windows.Forms.ComboBox()
		CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabABSSolverOptions.SuspendLayout()
		Me.tpgIntegrator.SuspendLayout()
		CType(Me.nudIntHiErrors, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpgEstimator.SuspendLayout()
		Me.pnlNL2SOL.SuspendLayout()
		CType(Me.nudNL2SOL_EstMaxIter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlVF13.SuspendLayout()
		CType(Me.nudVF13_PrintLevel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudVF13_MaxIter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlHYPSQP.SuspendLayout()
		CType(Me.nudHYP_QPMode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudHYP_MaxLineSearches, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudHYP_MaxIter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlNelder.SuspendLayout()
		CType(Me.nudNelder_NumRestarts, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudNelder_MaxiIterations, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpgNonLinearSolver.SuspendLayout()
		CType(Me.nudNLMaxIter, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudNLHiVarSteps, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudNLHiResidual, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'imlImages
		'
		Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlImages.Images.SetKeyName(0, "roundexclam.ico")
		'
		'TabABSSolverOptions
		'
		Me.TabABSSolverOptions.Controls.Add(Me.tpgIntegrator)
		Me.TabABSSolverOptions.Controls.Add(Me.tpgEstimator)
		Me.TabABSSolverOptions.Controls.Add(Me.tpgNonLinearSolver)
		Me.TabABSSolverOptions.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HelpProviderAbsSolverOptions.SetHelpKeyword(Me.TabABSSolverOptions, "53")
		Me.HelpProviderAbsSolverOptions.SetHelpNavigator(Me.TabABSSolverOptions, System.Windows.Forms.HelpNavigator.TopicId)
		Me.TabABSSolverOptions.Location = New System.Drawing.Point(0, 0)
		Me.TabABSSolverOptions.Name = "TabABSSolverOptions"
		Me.TabABSSolverOptions.SelectedIndex = 0
		Me.HelpProviderAbsSolverOptions.SetShowHelp(Me.TabABSSolverOptions, False)
		Me.TabABSSolverOptions.Size = New System.Drawing.Size(425, 275)
		Me.TabABSSolverOptions.TabIndex = 0
		'
		'tpgIntegrator
		'
		Me.tpgIntegrator.Controls.Add(Me.cmbComIntervalUnits)
		Me.tpgIntegrator.Controls.Add(Me.chkInterpolate)
		Me.tpgIntegrator.Controls.Add(Me.TxtCommunicationInterval)
		Me.tpgIntegrator.Controls.Add(Me.lblCommunicationInterval)
		Me.tpgIntegrator.Controls.Add(Me.cmbIntegrator)
		Me.tpgIntegrator.Controls.Add(Me.lblIntegrator)
		Me.tpgIntegrator.Controls.Add(Me.txtIntAbsErrorTol)
		Me.tpgIntegrator.Controls.Add(Me.lblIntAbsErrorTol)
		Me.tpgIntegrator.Controls.Add(Me.txtIntRelErrorTol)
		Me.tpgIntegrator.Controls.Add(Me.lblIntRelErrorTol)
		Me.tpgIntegrator.Controls.Add(Me.nudIntHiErrors)
		Me.tpgIntegrator.Controls.Add(Me.lblHiErrors)
		Me.tpgIntegrator.Controls.Add(Me.txtIntMaxStepSize)
		Me.tpgIntegrator.Controls.Add(Me.lblMaxStepSize)
		Me.tpgIntegrator.Controls.Add(Me.txtIntMinStepSize)
		Me.tpgIntegrator.Controls.Add(Me.lblMinStepSize)
		Me.tpgIntegrator.Controls.Add(Me.txtIntInitStepSize)
		Me.tpgIntegrator.Controls.Add(Me.lblInitStepSize)
		Me.HelpProviderAbsSolverOptions.SetHelpKeyword(Me.tpgIntegrator, "56")
		Me.HelpProviderAbsSolverOptions.SetHelpNavigator(Me.tpgIntegrator, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpgIntegrator.Location = New System.Drawing.Point(4, 22)
		Me.tpgIntegrator.Name = "tpgIntegrator"
		Me.tpgIntegrator.Padding = New System.Windows.Forms.Padding(3)
		Me.HelpProviderAbsSolverOptions.SetShowHelp(Me.tpgIntegrator, False)
		Me.tpgIntegrator.Size = New System.Drawing.Size(417, 249)
		Me.tpgIntegrator.TabIndex = 0
		Me.tpgIntegrator.Text = "Integrator"
		Me.tpgIntegrator.UseVisualStyleBackColor = True
		'
		'chkInterpolate
		'
		Me.chkInterpolate.AutoSize = True
		Me.chkInterpolate.Location = New System.Drawing.Point(9, 177)
		Me.chkInterpolate.Name = "chkInterpolate"
		Me.chkInterpolate.Size = New System.Drawing.Size(184, 17)
		Me.chkInterpolate.TabIndex = 90
		Me.chkInterpolate.Tag = "Int_ItplToComTime"
		Me.chkInterpolate.Text = "Interpolate to communication time"
		Me.chkInterpolate.UseVisualStyleBackColor = True
		'
		'TxtCommunicationInterval
		'
		Me.TxtCommunicationInterval.Location = New System.Drawing.Point(216, 150)
		Me.TxtCommunicationInterval.Name = "TxtCommunicationInterval"
		Me.TxtCommunicationInterval.Size = New System.Drawing.Size(74, 20)
		Me.TxtCommunicationInterval.TabIndex = 89
		Me.TxtCommunicationInterval.Tag = "ComIntervalWithUOM"
		'
		'lblCommunicationInterval
		'
		Me.lblCommunicationInterval.AutoSize = True
		Me.lblCommunicationInterval.Location = New System.Drawing.Point(6, 157)
		Me.lblCommunicationInterval.Name = "lblCommunicationInterval"
		Me.lblCommunicationInterval.Size = New System.Drawing.Size(128, 13)
		Me.lblCommunicationInterval.TabIndex = 88
		Me.lblCommunicationInterval.Text = "Communication interval   :"
		'
		'cmbIntegrator
		'
		Me.cmbIntegrator.FormattingEnabled = True
		Me.cmbIntegrator.Location = New System.Drawing.Point(216, 29)
		Me.cmbIntegrator.Name = "cmbIntegrator"
		Me.cmbIntegrator.Size = New System.Drawing.Size(141, 21)
		Me.cmbIntegrator.TabIndex = 87
		Me.cmbIntegrator.Tag = "Integrator"
		'
		'lblIntegrator
		'
		Me.lblIntegrator.AutoSize = True
		Me.lblIntegrator.Location = New System.Drawing.Point(6, 32)
		Me.lblIntegrator.Name = "lblIntegrator"
		Me.lblIntegrator.Size = New System.Drawing.Size(101, 13)
		Me.lblIntegrator.TabIndex = 86
		Me.lblIntegrator.Text = "Integration method :"
		'
		'txtIntAbsErrorTol
		'
		Me.txtIntAbsErrorTol.Location = New System.Drawing.Point(216, 130)
		Me.txtIntAbsErrorTol.Name = "txtIntAbsErrorTol"
		Me.txtIntAbsErrorTol.Size = New System.Drawing.Size(141, 20)
		Me.txtIntAbsErrorTol.TabIndex = 80
		Me.txtIntAbsErrorTol.Tag = "INT_AbsErrorTol"
		'
		'lblIntAbsErrorTol
		'
		Me.lblIntAbsErrorTol.AutoSize = True
		Me.lblIntAbsErrorTol.Location = New System.Drawing.Point(6, 133)
		Me.lblIntAbsErrorTol.Name = "lblIntAbsErrorTol"
		Me.lblIntAbsErrorTol.Size = New System.Drawing.Size(125, 13)
		Me.lblIntAbsErrorTol.TabIndex = 85
		Me.lblIntAbsErrorTol.Text = "Absolute error tolerance :"
		'
		'txtIntRelErrorTol
		'
		Me.txtIntRelErrorTol.Location = New System.Drawing.Point(216, 110)
		Me.txtIntRelErrorTol.Name = "txtIntRelErrorTol"
		Me.txtIntRelErrorTol.Size = New System.Drawing.Size(141, 20)
		Me.txtIntRelErrorTol.TabIndex = 78
		Me.txtIntRelErrorTol.Tag = "INT_RelErrorTol"
		'
		'lblIntRelErrorTol
		'
		Me.lblIntRelErrorTol.AutoSize = True
		Me.lblIntRelErrorTol.Location = New System.Drawing.Point(6, 113)
		Me.lblIntRelErrorTol.Name = "lblIntRelErrorTol"
		Me.lblIntRelErrorTol.Size = New System.Drawing.Size(123, 13)
		Me.lblIntRelErrorTol.TabIndex = 84
		Me.lblIntRelErrorTol.Text = "Relative error tolerance :"
		'
		'nudIntHiErrors
		'
		Me.nudIntHiErrors.Location = New System.Drawing.Point(272, 212)
		Me.nudIntHiErrors.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.nudIntHiErrors.Name = "nudIntHiErrors"
		Me.nudIntHiErrors.Size = New System.Drawing.Size(46, 20)
		Me.nudIntHiErrors.TabIndex = 81
		Me.nudIntHiErrors.Tag = "Int_ShowHiErrors"
		Me.nudIntHiErrors.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'lblHiErrors
		'
		Me.lblHiErrors.Location = New System.Drawing.Point(6, 215)
		Me.lblHiErrors.Name = "lblHiErrors"
		Me.lblHiErrors.Size = New System.Drawing.Size(268, 18)
		Me.lblHiErrors.TabIndex = 83
		Me.lblHiErrors.Tag = "HiErrors"
		Me.lblHiErrors.Text = "Number of highest integration errors to be displayed:"
		'
		'txtIntMaxStepSize
		'
		Me.txtIntMaxStepSize.Location = New System.Drawing.Point(216, 90)
		Me.txtIntMaxStepSize.Name = "txtIntMaxStepSize"
		Me.txtIntMaxStepSize.Size = New System.Drawing.Size(141, 20)
		Me.txtIntMaxStepSize.TabIndex = 76
		Me.txtIntMaxStepSize.Tag = "INT_MaxStepSize"
		'
		'lblMaxStepSize
		'
		Me.lblMaxStepSize.AutoSize = True
		Me.lblMaxStepSize.Location = New System.Drawing.Point(6, 93)
		Me.lblMaxStepSize.Name = "lblMaxStepSize"
		Me.lblMaxStepSize.Size = New System.Drawing.Size(101, 13)
		Me.lblMaxStepSize.TabIndex = 82
		Me.lblMaxStepSize.Text = "Maximum step size :"
		'
		'txtIntMinStepSize
		'
		Me.txtIntMinStepSize.Location = New System.Drawing.Point(216, 70)
		Me.txtIntMinStepSize.Name = "txtIntMinStepSize"
		Me.txtIntMinStepSize.Size = New System.Drawing.Size(141, 20)
		Me.txtIntMinStepSize.TabIndex = 75
		Me.txtIntMinStepSize.Tag = "INT_MinStepSize"
		'
		'lblMinStepSize
		'
		Me.lblMinStepSize.AutoSize = True
		Me.lblMinStepSize.Location = New System.Drawing.Point(6, 73)
		Me.lblMinStepSize.Name = "lblMinStepSize"
		Me.lblMinStepSize.Size = New System.Drawing.Size(98, 13)
		Me.lblMinStepSize.TabIndex = 79
		Me.lblMinStepSize.Text = "Minimum step size :"
		'
		'txtIntInitStepSize
		'
		Me.txtIntInitStepSize.Location = New System.Drawing.Point(216, 50)
		Me.txtIntInitStepSize.Name = "txtIntInitStepSize"
		Me.txtIntInitStepSize.Size = New System.Drawing.Size(141, 20)
		Me.txtIntInitStepSize.TabIndex = 74
		Me.txtIntInitStepSize.Tag = "INT_InitStepSize"
		'
		'lblInitStepSize
		'
		Me.lblInitStepSize.AutoSize = True
		Me.lblInitStepSize.Location = New System.Drawing.Point(6, 53)
		Me.lblInitStepSize.Name = "lblInitStepSize"
		Me.lblInitStepSize.Size = New System.Drawing.Size(81, 13)
		Me.lblInitStepSize.TabIndex = 77
		Me.lblInitStepSize.Tag = ""
		Me.lblInitStepSize.Text = "Initial step size :"
		'
		'tpgEstimator
		'
		Me.tpgEstimator.Controls.Add(Me.pnlNL2SOL)
		Me.tpgEstimator.Controls.Add(Me.pnlVF13)
		Me.tpgEstimator.Controls.Add(Me.pnlHYPSQP)
		Me.tpgEstimator.Controls.Add(Me.cmbSolver)
		Me.tpgEstimator.Controls.Add(Me.pnlNelder)
		Me.tpgEstimator.Controls.Add(Me.lblSolver)
		Me.tpgEstimator.Controls.Add(Me.cmbReportingLevel)
		Me.tpgEstimator.Controls.Add(Me.lblReportingLevel)
		Me.HelpProviderAbsSolverOptions.SetHelpKeyword(Me.tpgEstimator, "54")
		Me.HelpProviderAbsSolverOptions.SetHelpNavigator(Me.tpgEstimator, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpgEstimator.Location = New System.Drawing.Point(4, 22)
		Me.tpgEstimator.Name = "tpgEstimator"
		Me.tpgEstimator.Padding = New System.Windows.Forms.Padding(3)
		Me.HelpProviderAbsSolverOptions.SetShowHelp(Me.tpgEstimator, False)
		Me.tpgEstimator.Size = New System.Drawing.Size(417, 249)
		Me.tpgEstimator.TabIndex = 1
		Me.tpgEstimator.Text = "Estimator"
		Me.tpgEstimator.UseVisualStyleBackColor = True
		'
		'pnlNL2SOL
		'
		Me.pnlNL2SOL.Controls.Add(Me.lblNL2SOL_EstSolTol)
		Me.pnlNL2SOL.Controls.Add(Me.txtNL2SOL_EstSolTol)
		Me.pnlNL2SOL.Controls.Add(Me.lblNL2SOL_RelFuncTol)
		Me.pnlNL2SOL.Controls.Add(Me.nudNL2SOL_EstMaxIter)
		Me.pnlNL2SOL.Controls.Add(Me.txtNL2SOL_EstRelFuncTol)
		Me.pnlNL2SOL.Controls.Add(Me.txtNL2SOL_EstFalseConvTol)
		Me.pnlNL2SOL.Controls.Add(Me.lblNL2SOL_AbsFuncTol)
		Me.pnlNL2SOL.Controls.Add(Me.lblNL2SOL_FalseConvTol)
		Me.pnlNL2SOL.Controls.Add(Me.txtNL2SOL_EstAbsFuncTol)
		Me.pnlNL2SOL.Controls.Add(Me.lblNL2SOLMaxIter)
		Me.pnlNL2SOL.Location = New System.Drawing.Point(6, 50)
		Me.pnlNL2SOL.Name = "pnlNL2SOL"
		Me.pnlNL2SOL.Size = New System.Drawing.Size(319, 130)
		Me.pnlNL2SOL.TabIndex = 21
		'
		'lblNL2SOL_EstSolTol
		'
		Me.lblNL2SOL_EstSolTol.AutoSize = True
		Me.lblNL2SOL_EstSolTol.Location = New System.Drawing.Point(3, 4)
		Me.lblNL2SOL_EstSolTol.Name = "lblNL2SOL_EstSolTol"
		Me.lblNL2SOL_EstSolTol.Size = New System.Drawing.Size(149, 13)
		Me.lblNL2SOL_EstSolTol.TabIndex = 2
		Me.lblNL2SOL_EstSolTol.Text = "Relative parameter tolerance :"
		'
		'txtNL2SOL_EstSolTol
		'
		Me.txtNL2SOL_EstSolTol.Location = New System.Drawing.Point(213, 1)
		Me.txtNL2SOL_EstSolTol.Name = "txtNL2SOL_EstSolTol"
		Me.txtNL2SOL_EstSolTol.Size = New System.Drawing.Size(100, 20)
		Me.txtNL2SOL_EstSolTol.TabIndex = 0
		Me.txtNL2SOL_EstSolTol.Tag = "NL2S_SOLTOL"
		'
		'lblNL2SOL_RelFuncTol
		'
		Me.lblNL2SOL_RelFuncTol.AutoSize = True
		Me.lblNL2SOL_RelFuncTol.Location = New System.Drawing.Point(3, 24)
		Me.lblNL2SOL_RelFuncTol.Name = "lblNL2SOL_RelFuncTol"
		Me.lblNL2SOL_RelFuncTol.Size = New System.Drawing.Size(140, 13)
		Me.lblNL2SOL_RelFuncTol.TabIndex = 4
		Me.lblNL2SOL_RelFuncTol.Text = "Relative function tolerance :"
		'
		'nudNL2SOL_EstMaxIter
		'
		Me.nudNL2SOL_EstMaxIter.Location = New System.Drawing.Point(267, 81)
		Me.nudNL2SOL_EstMaxIter.Name = "nudNL2SOL_EstMaxIter"
		Me.nudNL2SOL_EstMaxIter.Size = New System.Drawing.Size(48, 20)
		Me.nudNL2SOL_EstMaxIter.TabIndex = 4
		Me.nudNL2SOL_EstMaxIter.Tag = "NL2S_MaxIter"
		'
		'txtNL2SOL_EstRelFuncTol
		'
		Me.txtNL2SOL_EstRelFuncTol.Location = New System.Drawing.Point(213, 21)
		Me.txtNL2SOL_EstRelFuncTol.Name = "txtNL2SOL_EstRelFuncTol"
		Me.txtNL2SOL_EstRelFuncTol.Size = New System.Drawing.Size(100, 20)
		Me.txtNL2SOL_EstRelFuncTol.TabIndex = 1
		Me.txtNL2SOL_EstRelFuncTol.Tag = "NL2S_RELFUNCTOL"
		'
		'txtNL2SOL_EstFalseConvTol
		'
		Me.txtNL2SOL_EstFalseConvTol.Location = New System.Drawing.Point(213, 61)
		Me.txtNL2SOL_EstFalseConvTol.Name = "txtNL2SOL_EstFalseConvTol"
		Me.txtNL2SOL_EstFalseConvTol.Size = New System.Drawing.Size(100, 20)
		Me.txtNL2SOL_EstFalseConvTol.TabIndex = 3
		Me.txtNL2SOL_EstFalseConvTol.Tag = "NL2S_FALSECONVTOL"
		'
		'lblNL2SOL_AbsFuncTol
		'
		Me.lblNL2SOL_AbsFuncTol.AutoSize = True
		Me.lblNL2SOL_AbsFuncTol.Location = New System.Drawing.Point(3, 44)
		Me.lblNL2SOL_AbsFuncTol.Name = "lblNL2SOL_AbsFuncTol"
		Me.lblNL2SOL_AbsFuncTol.Size = New System.Drawing.Size(142, 13)
		Me.lblNL2SOL_AbsFuncTol.TabIndex = 6
		Me.lblNL2SOL_AbsFuncTol.Text = "Absolute function tolerance :"
		'
		'lblNL2SOL_FalseConvTol
		'
		Me.lblNL2SOL_FalseConvTol.AutoSize = True
		Me.lblNL2SOL_FalseConvTol.Location = New System.Drawing.Point(3, 64)
		Me.lblNL2SOL_FalseConvTol.Name = "lblNL2SOL_FalseConvTol"
		Me.lblNL2SOL_FalseConvTol.Size = New System.Drawing.Size(151, 13)
		Me.lblNL2SOL_FalseConvTol.TabIndex = 10
		Me.lblNL2SOL_FalseConvTol.Text = "False convergence tolerance :"
		'
		'txtNL2SOL_EstAbsFuncTol
		'
		Me.txtNL2SOL_EstAbsFuncTol.Location = New System.Drawing.Point(213, 41)
		Me.txtNL2SOL_EstAbsFuncTol.Name = "txtNL2SOL_EstAbsFuncTol"
		Me.txtNL2SOL_EstAbsFuncTol.Size = New System.Drawing.Size(100, 20)
		Me.txtNL2SOL_EstAbsFuncTol.TabIndex = 2
		Me.txtNL2SOL_EstAbsFuncTol.Tag = "NL2S_ABSFUNCTOL"
		'
		'lblNL2SOLMaxIter
		'
		Me.lblNL2SOLMaxIter.AutoSize = True
		Me.lblNL2SOLMaxIter.Location = New System.Drawing.Point(3, 84)
		Me.lblNL2SOLMaxIter.Name = "lblNL2SOLMaxIter"
		Me.lblNL2SOLMaxIter.Size = New System.Drawing.Size(102, 13)
		Me.lblNL2SOLMaxIter.TabIndex = 8
		Me.lblNL2SOLMaxIter.Text = "Maximum iterations :"
		'
		'pnlVF13
		'
		Me.pnlVF13.Controls.Add(Me.txtVF13_MaxAbsStep)
		Me.pnlVF13.Controls.Add(Me.nudVF13_PrintLevel)
		Me.pnlVF13.Controls.Add(Me.lblVF13_OptTol)
		Me.pnlVF13.Controls.Add(Me.txtVF13_OptTol)
		Me.pnlVF13.Controls.Add(Me.nudVF13_MaxIter)
		Me.pnlVF13.Controls.Add(Me.lblVF13_MaxAbsStep)
		Me.pnlVF13.Controls.Add(Me.lblVF13_PrintLevel)
		Me.pnlVF13.Controls.Add(Me.lblVF13_MaxIter)
		Me.pnlVF13.Location = New System.Drawing.Point(6, 50)
		Me.pnlVF13.Name = "pnlVF13"
		Me.pnlVF13.Size = New System.Drawing.Size(319, 130)
		Me.pnlVF13.TabIndex = 22
		'
		'txtVF13_MaxAbsStep
		'
		Me.txtVF13_MaxAbsStep.Location = New System.Drawing.Point(213, 20)
		Me.txtVF13_MaxAbsStep.Name = "txtVF13_MaxAbsStep"
		Me.txtVF13_MaxAbsStep.Size = New System.Drawing.Size(100, 20)
		Me.txtVF13_MaxAbsStep.TabIndex = 11
		Me.txtVF13_MaxAbsStep.Tag = "VF13_MaxAbsStep"
		'
		'nudVF13_PrintLevel
		'
		Me.nudVF13_PrintLevel.Location = New System.Drawing.Point(267, 40)
		Me.nudVF13_PrintLevel.Name = "nudVF13_PrintLevel"
		Me.nudVF13_PrintLevel.Size = New System.Drawing.Size(48, 20)
		Me.nudVF13_PrintLevel.TabIndex = 1
		Me.nudVF13_PrintLevel.Tag = "VF13_PrintLevel"
		'
		'lblVF13_OptTol
		'
		Me.lblVF13_OptTol.AutoSize = True
		Me.lblVF13_OptTol.Location = New System.Drawing.Point(3, 4)
		Me.lblVF13_OptTol.Name = "lblVF13_OptTol"
		Me.lblVF13_OptTol.Size = New System.Drawing.Size(142, 13)
		Me.lblVF13_OptTol.TabIndex = 2
		Me.lblVF13_OptTol.Tag = ""
		Me.lblVF13_OptTol.Text = "Absolute function tolerance :"
		'
		'txtVF13_OptTol
		'
		Me.txtVF13_OptTol.Location = New System.Drawing.Point(213, 1)
		Me.txtVF13_OptTol.Name = "txtVF13_OptTol"
		Me.txtVF13_OptTol.Size = New System.Drawing.Size(100, 20)
		Me.txtVF13_OptTol.TabIndex = 0
		Me.txtVF13_OptTol.Tag = "VF13_OptTol"
		'
		'nudVF13_MaxIter
		'
		Me.nudVF13_MaxIter.Location = New System.Drawing.Point(267, 61)
		Me.nudVF13_MaxIter.Name = "nudVF13_MaxIter"
		Me.nudVF13_MaxIter.Size = New System.Drawing.Size(48, 20)
		Me.nudVF13_MaxIter.TabIndex = 3
		Me.nudVF13_MaxIter.Tag = "VF13_MaxIter"
		'
		'lblVF13_MaxAbsStep
		'
		Me.lblVF13_MaxAbsStep.AutoSize = True
		Me.lblVF13_MaxAbsStep.Location = New System.Drawing.Point(3, 24)
		Me.lblVF13_MaxAbsStep.Name = "lblVF13_MaxAbsStep"
		Me.lblVF13_MaxAbsStep.Size = New System.Drawing.Size(123, 13)
		Me.lblVF13_MaxAbsStep.TabIndex = 6
		Me.lblVF13_MaxAbsStep.Tag = ""
		Me.lblVF13_MaxAbsStep.Text = "Maximum absolute step :"
		'
		'lblVF13_PrintLevel
		'
		Me.lblVF13_PrintLevel.AutoSize = True
		Me.lblVF13_PrintLevel.Location = New System.Drawing.Point(3, 43)
		Me.lblVF13_PrintLevel.Name = "lblVF13_PrintLevel"
		Me.lblVF13_PrintLevel.Size = New System.Drawing.Size(91, 13)
		Me.lblVF13_PrintLevel.TabIndex = 10
		Me.lblVF13_PrintLevel.Text = "Solver print level :"
		'
		'lblVF13_MaxIter
		'
		Me.lblVF13_MaxIter.AutoSize = True
		Me.lblVF13_MaxIter.Location = New System.Drawing.Point(3, 64)
		Me.lblVF13_MaxIter.Name = "lblVF13_MaxIter"
		Me.lblVF13_MaxIter.Size = New System.Drawing.Size(102, 13)
		Me.lblVF13_MaxIter.TabIndex = 8
		Me.lblVF13_MaxIter.Text = "Maximum iterations :"
		'
		'pnlHYPSQP
		'
		Me.pnlHYPSQP.Controls.Add(Me.nudHYP_QPMode)
		Me.pnlHYPSQP.Controls.Add(Me.nudHYP_MaxLineSearches)
		Me.pnlHYPSQP.Controls.Add(Me.lblHYP_OptTol)
		Me.pnlHYPSQP.Controls.Add(Me.txtHYP_OptTol)
		Me.pnlHYPSQP.Controls.Add(Me.nudHYP_MaxIter)
		Me.pnlHYPSQP.Controls.Add(Me.txtHYP_StepSize)
		Me.pnlHYPSQP.Controls.Add(Me.cmbHYP_PrintLevel)
		Me.pnlHYPSQP.Controls.Add(Me.lblHYP_MaxLineSearches)
		Me.pnlHYPSQP.Controls.Add(Me.lblHYP_PrintLevel)
		Me.pnlHYPSQP.Controls.Add(Me.lblHYP_StepSize)
		Me.pnlHYPSQP.Controls.Add(Me.lblHYP_QPMode)
		Me.pnlHYPSQP.Controls.Add(Me.lblHYP_MaxIter)
		Me.pnlHYPSQP.Location = New System.Drawing.Point(6, 50)
		Me.pnlHYPSQP.Name = "pnlHYPSQP"
		Me.pnlHYPSQP.Size = New System.Drawing.Size(319, 130)
		Me.pnlHYPSQP.TabIndex = 21
		'
		'nudHYP_QPMode
		'
		Me.nudHYP_QPMode.Location = New System.Drawing.Point(267, 82)
		Me.nudHYP_QPMode.Name = "nudHYP_QPMode"
		Me.nudHYP_QPMode.Size = New System.Drawing.Size(48, 20)
		Me.nudHYP_QPMode.TabIndex = 4
		Me.nudHYP_QPMode.Tag = "HYP_QPMode"
		'
		'nudHYP_MaxLineSearches
		'
		Me.nudHYP_MaxLineSearches.Location = New System.Drawing.Point(267, 62)
		Me.nudHYP_MaxLineSearches.Name = "nudHYP_MaxLineSearches"
		Me.nudHYP_MaxLineSearches.Size = New System.Drawing.Size(48, 20)
		Me.nudHYP_MaxLineSearches.TabIndex = 3
		Me.nudHYP_MaxLineSearches.Tag = "HYP_MaxLineSearches"
		'
		'lblHYP_OptTol
		'
		Me.lblHYP_OptTol.AutoSize = True
		Me.lblHYP_OptTol.Location = New System.Drawing.Point(3, 4)
		Me.lblHYP_OptTol.Name = "lblHYP_OptTol"
		Me.lblHYP_OptTol.Size = New System.Drawing.Size(142, 13)
		Me.lblHYP_OptTol.TabIndex = 2
		Me.lblHYP_OptTol.Tag = ""
		Me.lblHYP_OptTol.Text = "Absolute function tolerance :"
		'
		'txtHYP_OptTol
		'
		Me.txtHYP_OptTol.Location = New System.Drawing.Point(213, 1)
		Me.txtHYP_OptTol.Name = "txtHYP_OptTol"
		Me.txtHYP_OptTol.Size = New System.Drawing.Size(100, 20)
		Me.txtHYP_OptTol.TabIndex = 0
		Me.txtHYP_OptTol.Tag = "HYP_OptTol"
		'
		'nudHYP_MaxIter
		'
		Me.nudHYP_MaxIter.Location = New System.Drawing.Point(267, 102)
		Me.nudHYP_MaxIter.Name = "nudHYP_MaxIter"
		Me.nudHYP_MaxIter.Size = New System.Drawing.Size(48, 20)
		Me.nudHYP_MaxIter.TabIndex = 5
		Me.nudHYP_MaxIter.Tag = "HYP_MaxIter"
		'
		'txtHYP_StepSize
		'
		Me.txtHYP_StepSize.Location = New System.Drawing.Point(213, 21)
		Me.txtHYP_StepSize.Name = "txtHYP_StepSize"
		Me.txtHYP_StepSize.Size = New System.Drawing.Size(100, 20)
		Me.txtHYP_StepSize.TabIndex = 1
		Me.txtHYP_StepSize.Tag = "HYP_StepSize"
		'
		'cmbHYP_PrintLevel
		'
		Me.cmbHYP_PrintLevel.FormattingEnabled = True
		Me.cmbHYP_PrintLevel.Location = New System.Drawing.Point(213, 41)
		Me.cmbHYP_PrintLevel.Name = "cmbHYP_PrintLevel"
		Me.cmbHYP_PrintLevel.Size = New System.Drawing.Size(100, 21)
		Me.cmbHYP_PrintLevel.TabIndex = 2
		Me.cmbHYP_PrintLevel.Tag = "HYP_PrintLevel"
		'
		'lblHYP_MaxLineSearches
		'
		Me.lblHYP_MaxLineSearches.AutoSize = True
		Me.lblHYP_MaxLineSearches.Location = New System.Drawing.Point(3, 64)
		Me.lblHYP_MaxLineSearches.Name = "lblHYP_MaxLineSearches"
		Me.lblHYP_MaxLineSearches.Size = New System.Drawing.Size(122, 13)
		Me.lblHYP_MaxLineSearches.TabIndex = 6
		Me.lblHYP_MaxLineSearches.Tag = ""
		Me.lblHYP_MaxLineSearches.Text = "Maximum line searches :"
		'
		'lblHYP_PrintLevel
		'
		Me.lblHYP_PrintLevel.AutoSize = True
		Me.lblHYP_PrintLevel.Location = New System.Drawing.Point(3, 44)
		Me.lblHYP_PrintLevel.Name = "lblHYP_PrintLevel"
		Me.lblHYP_PrintLevel.Size = New System.Drawing.Size(91, 13)
		Me.lblHYP_PrintLevel.TabIndex = 10
		Me.lblHYP_PrintLevel.Text = "Solver print level :"
		'
		'lblHYP_StepSize
		'
		Me.lblHYP_StepSize.AutoSize = True
		Me.lblHYP_StepSize.Location = New System.Drawing.Point(3, 24)
		Me.lblHYP_StepSize.Name = "lblHYP_StepSize"
		Me.lblHYP_StepSize.Size = New System.Drawing.Size(101, 13)
		Me.lblHYP_StepSize.TabIndex = 10
		Me.lblHYP_StepSize.Text = "Initial step size limit :"
		'
		'lblHYP_QPMode
		'
		Me.lblHYP_QPMode.AutoSize = True
		Me.lblHYP_QPMode.Location = New System.Drawing.Point(3, 84)
		Me.lblHYP_QPMode.Name = "lblHYP_QPMode"
		Me.lblHYP_QPMode.Size = New System.Drawing.Size(113, 13)
		Me.lblHYP_QPMode.TabIndex = 10
		Me.lblHYP_QPMode.Text = "QP initialization mode :"
		'
		'lblHYP_MaxIter
		'
		Me.lblHYP_MaxIter.AutoSize = True
		Me.lblHYP_MaxIter.Location = New System.Drawing.Point(3, 104)
		Me.lblHYP_MaxIter.Name = "lblHYP_MaxIter"
		Me.lblHYP_MaxIter.Size = New System.Drawing.Size(102, 13)
		Me.lblHYP_MaxIter.TabIndex = 8
		Me.lblHYP_MaxIter.Text = "Maximum iterations :"
		'
		'cmbSolver
		'
		Me.cmbSolver.FormattingEnabled = True
		Me.cmbSolver.Location = New System.Drawing.Point(219, 9)
		Me.cmbSolver.Name = "cmbSolver"
		Me.cmbSolver.Size = New System.Drawing.Size(100, 21)
		Me.cmbSolver.TabIndex = 17
		Me.cmbSolver.Tag = "Estimation_Solver"
		'
		'pnlNelder
		'
		Me.pnlNelder.Controls.Add(Me.nudNelder_NumRestarts)
		Me.pnlNelder.Controls.Add(Me.lblNelder_OptTolerance)
		Me.pnlNelder.Controls.Add(Me.txtNelder_OptTolerance)
		Me.pnlNelder.Controls.Add(Me.lblNelder_IniSimplex)
		Me.pnlNelder.Controls.Add(Me.nudNelder_MaxiIterations)
		Me.pnlNelder.Controls.Add(Me.txtNelder_IniSimplex)
		Me.pnlNelder.Controls.Add(Me.txtNelder_PenaltyParameter)
		Me.pnlNelder.Controls.Add(Me.lblNelder_NumRestarts)
		Me.pnlNelder.Controls.Add(Me.lblNelder_PenaltyParameter)
		Me.pnlNelder.Controls.Add(Me.lblNelder_MaxiIterations)
		Me.pnlNelder.Location = New System.Drawing.Point(6, 50)
		Me.pnlNelder.Name = "pnlNelder"
		Me.pnlNelder.Size = New System.Drawing.Size(319, 130)
		Me.pnlNelder.TabIndex = 20
		'
		'nudNelder_NumRestarts
		'
		Me.nudNelder_NumRestarts.Location = New System.Drawing.Point(267, 61)
		Me.nudNelder_NumRestarts.Name = "nudNelder_NumRestarts"
		Me.nudNelder_NumRestarts.Size = New System.Drawing.Size(48, 20)
		Me.nudNelder_NumRestarts.TabIndex = 3
		Me.nudNelder_NumRestarts.Tag = "NM_NRestarts"
		'
		'lblNelder_OptTolerance
		'
		Me.lblNelder_OptTolerance.AutoSize = True
		Me.lblNelder_OptTolerance.Location = New System.Drawing.Point(3, 4)
		Me.lblNelder_OptTolerance.Name = "lblNelder_OptTolerance"
		Me.lblNelder_OptTolerance.Size = New System.Drawing.Size(140, 13)
		Me.lblNelder_OptTolerance.TabIndex = 2
		Me.lblNelder_OptTolerance.Tag = ""
		Me.lblNelder_OptTolerance.Text = "Relative function tolerance :"
		'
		'txtNelder_OptTolerance
		'
		Me.txtNelder_OptTolerance.Location = New System.Drawing.Point(213, 1)
		Me.txtNelder_OptTolerance.Name = "txtNelder_OptTolerance"
		Me.txtNelder_OptTolerance.Size = New System.Drawing.Size(100, 20)
		Me.txtNelder_OptTolerance.TabIndex = 0
		Me.txtNelder_OptTolerance.Tag = "NM_OptTol"
		'
		'lblNelder_IniSimplex
		'
		Me.lblNelder_IniSimplex.AutoSize = True
		Me.lblNelder_IniSimplex.Location = New System.Drawing.Point(3, 24)
		Me.lblNelder_IniSimplex.Name = "lblNelder_IniSimplex"
		Me.lblNelder_IniSimplex.Size = New System.Drawing.Size(95, 13)
		Me.lblNelder_IniSimplex.TabIndex = 4
		Me.lblNelder_IniSimplex.Tag = ""
		Me.lblNelder_IniSimplex.Text = "Initial simplex size :"
		'
		'nudNelder_MaxiIterations
		'
		Me.nudNelder_MaxiIterations.Location = New System.Drawing.Point(267, 81)
		Me.nudNelder_MaxiIterations.Name = "nudNelder_MaxiIterations"
		Me.nudNelder_MaxiIterations.Size = New System.Drawing.Size(48, 20)
		Me.nudNelder_MaxiIterations.TabIndex = 4
		Me.nudNelder_MaxiIterations.Tag = "NM_MaxIter"
		'
		'txtNelder_IniSimplex
		'
		Me.txtNelder_IniSimplex.Location = New System.Drawing.Point(213, 21)
		Me.txtNelder_IniSimplex.Name = "txtNelder_IniSimplex"
		Me.txtNelder_IniSimplex.Size = New System.Drawing.Size(100, 20)
		Me.txtNelder_IniSimplex.TabIndex = 1
		Me.txtNelder_IniSimplex.Tag = "NM_Initial_Simplex"
		'
		'txtNelder_PenaltyParameter
		'
		Me.txtNelder_PenaltyParameter.Location = New System.Drawing.Point(213, 41)
		Me.txtNelder_PenaltyParameter.Name = "txtNelder_PenaltyParameter"
		Me.txtNelder_PenaltyParameter.Size = New System.Drawing.Size(100, 20)
		Me.txtNelder_PenaltyParameter.TabIndex = 2
		Me.txtNelder_PenaltyParameter.Tag = "NM_PenaltyParam"
		'
		'lblNelder_NumRestarts
		'
		Me.lblNelder_NumRestarts.AutoSize = True
		Me.lblNelder_NumRestarts.Location = New System.Drawing.Point(3, 64)
		Me.lblNelder_NumRestarts.Name = "lblNelder_NumRestarts"
		Me.lblNelder_NumRestarts.Size = New System.Drawing.Size(99, 13)
		Me.lblNelder_NumRestarts.TabIndex = 6
		Me.lblNelder_NumRestarts.Tag = ""
		Me.lblNelder_NumRestarts.Text = "Number of restarts :"
		'
		'lblNelder_PenaltyParameter
		'
		Me.lblNelder_PenaltyParameter.AutoSize = True
		Me.lblNelder_PenaltyParameter.Location = New System.Drawing.Point(3, 44)
		Me.lblNelder_PenaltyParameter.Name = "lblNelder_PenaltyParameter"
		Me.lblNelder_PenaltyParameter.Size = New System.Drawing.Size(127, 13)
		Me.lblNelder_PenaltyParameter.TabIndex = 10
		Me.lblNelder_PenaltyParameter.Text = "Constraint penalty factor :"
		'
		'lblNelder_MaxiIterations
		'
		Me.lblNelder_MaxiIterations.AutoSize = True
		Me.lblNelder_MaxiIterations.Location = New System.Drawing.Point(3, 84)
		Me.lblNelder_MaxiIterations.Name = "lblNelder_MaxiIterations"
		Me.lblNelder_MaxiIterations.Size = New System.Drawing.Size(102, 13)
		Me.lblNelder_MaxiIterations.TabIndex = 8
		Me.lblNelder_MaxiIterations.Text = "Maximum iterations :"
		'
		'lblSolver
		'
		Me.lblSolver.AutoSize = True
		Me.lblSolver.Location = New System.Drawing.Point(9, 14)
		Me.lblSolver.Name = "lblSolver"
		Me.lblSolver.Size = New System.Drawing.Size(40, 13)
		Me.lblSolver.TabIndex = 19
		Me.lblSolver.Text = "Solver:"
		'
		'cmbReportingLevel
		'
		Me.cmbReportingLevel.FormattingEnabled = True
		Me.cmbReportingLevel.Location = New System.Drawing.Point(219, 30)
		Me.cmbReportingLevel.Name = "cmbReportingLevel"
		Me.cmbReportingLevel.Size = New System.Drawing.Size(100, 21)
		Me.cmbReportingLevel.TabIndex = 18
		Me.cmbReportingLevel.Tag = "EstimationPrintLevel"
		'
		'lblReportingLevel
		'
		Me.lblReportingLevel.AutoSize = True
		Me.lblReportingLevel.Location = New System.Drawing.Point(9, 34)
		Me.lblReportingLevel.Name = "lblReportingLevel"
		Me.lblReportingLevel.Size = New System.Drawing.Size(81, 13)
		Me.lblReportingLevel.TabIndex = 16
		Me.lblReportingLevel.Text = "Reporting level:"
		'
		'tpgNonLinearSolver
		'
		Me.tpgNonLinearSolver.Controls.Add(Me.txtEqnTol)
		Me.tpgNonLinearSolver.Controls.Add(Me.Label3)
		Me.tpgNonLinearSolver.Controls.Add(Me.nudNLMaxIter)
		Me.tpgNonLinearSolver.Controls.Add(Me.nudNLHiVarSteps)
		Me.tpgNonLinearSolver.Controls.Add(Me.lblHiVarSteps)
		Me.tpgNonLinearSolver.Controls.Add(Me.nudNLHiResidual)
		Me.tpgNonLinearSolver.Controls.Add(Me.lblNL_HiResidual)
		Me.tpgNonLinearSolver.Controls.Add(Me.Label2)
		Me.HelpProviderAbsSolverOptions.SetHelpKeyword(Me.tpgNonLinearSolver, "57")
		Me.HelpProviderAbsSolverOptions.SetHelpNavigator(Me.tpgNonLinearSolver, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpgNonLinearSolver.Location = New System.Drawing.Point(4, 22)
		Me.tpgNonLinearSolver.Name = "tpgNonLinearSolver"
		Me.tpgNonLinearSolver.Padding = New System.Windows.Forms.Padding(3)
		Me.HelpProviderAbsSolverOptions.SetShowHelp(Me.tpgNonLinearSolver, False)
		Me.tpgNonLinearSolver.Size = New System.Drawing.Size(417, 249)
		Me.tpgNonLinearSolver.TabIndex = 2
		Me.tpgNonLinearSolver.Text = "Non-Linear Solver"
		Me.tpgNonLinearSolver.UseVisualStyleBackColor = True
		'
		'txtEqnTol
		'
		Me.txtEqnTol.Location = New System.Drawing.Point(219, 23)
		Me.txtEqnTol.Name = "txtEqnTol"
		Me.txtEqnTol.Size = New System.Drawing.Size(100, 20)
		Me.txtEqnTol.TabIndex = 15
		Me.txtEqnTol.Tag = "EqnTol"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(6, 26)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(145, 13)
		Me.Label3.TabIndex = 19
		Me.Label3.Text = "Absolute equation tolerance :"
		'
		'nudNLMaxIter
		'
		Me.nudNLMaxIter.Location = New System.Drawing.Point(270, 44)
		Me.nudNLMaxIter.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.nudNLMaxIter.Name = "nudNLMaxIter"
		Me.nudNLMaxIter.Size = New System.Drawing.Size(48, 20)
		Me.nudNLMaxIter.TabIndex = 16
		Me.nudNLMaxIter.Tag = "NL_MaxIter"
		Me.nudNLMaxIter.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'nudNLHiVarSteps
		'
		Me.nudNLHiVarSteps.Location = New System.Drawing.Point(270, 84)
		Me.nudNLHiVarSteps.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.nudNLHiVarSteps.Name = "nudNLHiVarSteps"
		Me.nudNLHiVarSteps.Size = New System.Drawing.Size(48, 20)
		Me.nudNLHiVarSteps.TabIndex = 18
		Me.nudNLHiVarSteps.Tag = "NL_HiVarSteps"
		Me.nudNLHiVarSteps.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'lblHiVarSteps
		'
		Me.lblHiVarSteps.Location = New System.Drawing.Point(6, 86)
		Me.lblHiVarSteps.Name = "lblHiVarSteps"
		Me.lblHiVarSteps.Size = New System.Drawing.Size(260, 18)
		Me.lblHiVarSteps.TabIndex = 22
		Me.lblHiVarSteps.Tag = "NLA_HiVarSteps"
		Me.lblHiVarSteps.Text = "Number of highest variable steps to be displayed  :"
		'
		'nudNLHiResidual
		'
		Me.nudNLHiResidual.Location = New System.Drawing.Point(270, 64)
		Me.nudNLHiResidual.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
		Me.nudNLHiResidual.Name = "nudNLHiResidual"
		Me.nudNLHiResidual.Size = New System.Drawing.Size(48, 20)
		Me.nudNLHiResidual.TabIndex = 17
		Me.nudNLHiResidual.Tag = "NL_HiResidual"
		Me.nudNLHiResidual.Value = New Decimal(New Integer() {2, 0, 0, 0})
		'
		'lblNL_HiResidual
		'
		Me.lblNL_HiResidual.Location = New System.Drawing.Point(6, 66)
		Me.lblNL_HiResidual.Name = "lblNL_HiResidual"
		Me.lblNL_HiResidual.Size = New System.Drawing.Size(230, 16)
		Me.lblNL_HiResidual.TabIndex = 21
		Me.lblNL_HiResidual.Tag = ""
		Me.lblNL_HiResidual.Text = "Number of highest residuals to be displayed :"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(6, 46)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(102, 13)
		Me.Label2.TabIndex = 20
		Me.Label2.Text = "Maximum iterations :"
		'
		'cmbComIntervalUnits
		'
		Me.cmbComIntervalUnits.FormattingEnabled = True
		Me.cmbComIntervalUnits.Location = New System.Drawing.Point(290, 149)
		Me.cmbComIntervalUnits.Name = "cmbComIntervalUnits"
		Me.cmbComIntervalUnits.Size = New System.Drawing.Size(67, 21)
		Me.cmbComIntervalUnits.TabIndex = 91
		Me.cmbComIntervalUnits.Tag = "ComIntervalWithUOM"
		'
		'ctlABSSolverOptions
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.TabABSSolverOptions)
		Me.Name = "ctlABSSolverOptions"
		CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabABSSolverOptions.ResumeLayout(False)
		Me.tpgIntegrator.ResumeLayout(False)
		Me.tpgIntegrator.PerformLayout()
		CType(Me.nudIntHiErrors, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpgEstimator.ResumeLayout(False)
		Me.tpgEstimator.PerformLayout()
		Me.pnlNL2SOL.ResumeLayout(False)
		Me.pnlNL2SOL.PerformLayout()
		CType(Me.nudNL2SOL_EstMaxIter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlVF13.ResumeLayout(False)
		Me.pnlVF13.PerformLayout()
		CType(Me.nudVF13_PrintLevel, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudVF13_MaxIter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlHYPSQP.ResumeLayout(False)
		Me.pnlHYPSQP.PerformLayout()
		CType(Me.nudHYP_QPMode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudHYP_MaxLineSearches, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudHYP_MaxIter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlNelder.ResumeLayout(False)
		Me.pnlNelder.PerformLayout()
		CType(Me.nudNelder_NumRestarts, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudNelder_MaxiIterations, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpgNonLinearSolver.ResumeLayout(False)
		Me.tpgNonLinearSolver.PerformLayout()
		CType(Me.nudNLMaxIter, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudNLHiVarSteps, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudNLHiResidual, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
