Partial Class ctlMaterialAddition
    Inherits ATNodeControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.

#Region "Designer Code"


    Friend WithEvents grdComp As BatchSep.ctlARMGridInf
    Friend WithEvents HelpProviderMaterialAddition As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ControlResources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlMaterialAddition))
        Me.tabMaterialAddition = New System.Windows.Forms.TabControl
        Me.tpgMain = New System.Windows.Forms.TabPage
        Me.pnlMainBody = New System.Windows.Forms.Panel
        Me.pnlCompositions = New System.Windows.Forms.Panel
        Me.gpbComposition = New System.Windows.Forms.GroupBox
        Me.grdComp = New BatchSep.ctlARMGridInf
        Me.pnlCompHeader = New System.Windows.Forms.Panel
        Me.cmbCompositionBasis = New System.Windows.Forms.ComboBox
        Me.lblCompostionBasis = New System.Windows.Forms.Label
        Me.lblSDReceiver = New System.Windows.Forms.Label
        Me.lblDistReceiver = New System.Windows.Forms.Label
        Me.cmbSDReceiver = New System.Windows.Forms.ComboBox
        Me.nudDistReceiver = New System.Windows.Forms.NumericUpDown
        Me.pnlConditions = New System.Windows.Forms.Panel
        Me.gpbConditions = New System.Windows.Forms.GroupBox
        Me.lblConditionComment = New System.Windows.Forms.Label
        Me.lblDoseComment = New System.Windows.Forms.Label
        Me.lblFlowRateBasis = New System.Windows.Forms.Label
        Me.cmbFlowRateBasis = New System.Windows.Forms.ComboBox
        Me.cmbValidPhases = New System.Windows.Forms.ComboBox
        Me.lblValidPhases = New System.Windows.Forms.Label
        Me.lblPressure = New System.Windows.Forms.Label
        Me.lblTemerature = New System.Windows.Forms.Label
        Me.cmbPressureUOM = New System.Windows.Forms.ComboBox
        Me.txtPressure = New System.Windows.Forms.TextBox
        Me.cmbTemperatureUOM = New System.Windows.Forms.ComboBox
        Me.txtTemperature = New System.Windows.Forms.TextBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.pnlChargeStreamHeader = New System.Windows.Forms.Panel
        Me.cmbFeedConvention = New System.Windows.Forms.ComboBox
        Me.lblChargeStage = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.lblFeedConvention = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.nudChargeStage = New System.Windows.Forms.NumericUpDown
        Me.mnuContext = New System.Windows.Forms.ContextMenu
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.HelpProviderMaterialAddition = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMaterialAddition.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.pnlMainBody.SuspendLayout()
        Me.pnlCompositions.SuspendLayout()
        Me.gpbComposition.SuspendLayout()
        Me.pnlCompHeader.SuspendLayout()
        CType(Me.nudDistReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConditions.SuspendLayout()
        Me.gpbConditions.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlChargeStreamHeader.SuspendLayout()
        CType(Me.nudChargeStage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(ControlResources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabMaterialAddition
        '
        Me.tabMaterialAddition.Controls.Add(Me.tpgMain)
        Me.tabMaterialAddition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMaterialAddition.ImageList = Me.imlImages
        Me.tabMaterialAddition.Location = New System.Drawing.Point(0, 0)
        Me.tabMaterialAddition.Name = "tabMaterialAddition"
        Me.tabMaterialAddition.SelectedIndex = 0
        Me.tabMaterialAddition.Size = New System.Drawing.Size(590, 391)
        Me.tabMaterialAddition.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.pnlMainBody)
        Me.tpgMain.Controls.Add(Me.pnlHeader)
        Me.HelpProviderMaterialAddition.SetHelpKeyword(Me.tpgMain, "76")
        Me.HelpProviderMaterialAddition.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMain.Location = New System.Drawing.Point(4, 23)
        Me.tpgMain.Name = "tpgMain"
        Me.HelpProviderMaterialAddition.SetShowHelp(Me.tpgMain, False)
        Me.tpgMain.Size = New System.Drawing.Size(582, 364)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        '
        'pnlMainBody
        '
        Me.pnlMainBody.Controls.Add(Me.pnlCompositions)
        Me.pnlMainBody.Controls.Add(Me.pnlConditions)
        Me.pnlMainBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMainBody.Location = New System.Drawing.Point(0, 88)
        Me.pnlMainBody.Name = "pnlMainBody"
        Me.pnlMainBody.Size = New System.Drawing.Size(582, 276)
        Me.pnlMainBody.TabIndex = 1
        '
        'pnlCompositions
        '
        Me.pnlCompositions.Controls.Add(Me.gpbComposition)
        Me.pnlCompositions.Controls.Add(Me.lblSDReceiver)
        Me.pnlCompositions.Controls.Add(Me.lblDistReceiver)
        Me.pnlCompositions.Controls.Add(Me.cmbSDReceiver)
        Me.pnlCompositions.Controls.Add(Me.nudDistReceiver)
        Me.pnlCompositions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCompositions.Location = New System.Drawing.Point(272, 0)
        Me.pnlCompositions.Name = "pnlCompositions"
        Me.pnlCompositions.Size = New System.Drawing.Size(310, 276)
        Me.pnlCompositions.TabIndex = 1
        '
        'gpbComposition
        '
        Me.gpbComposition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gpbComposition.Controls.Add(Me.grdComp)
        Me.gpbComposition.Controls.Add(Me.pnlCompHeader)
        Me.gpbComposition.Location = New System.Drawing.Point(5, 0)
        Me.gpbComposition.Name = "gpbComposition"
        Me.gpbComposition.Size = New System.Drawing.Size(210, 276)
        Me.gpbComposition.TabIndex = 0
        Me.gpbComposition.TabStop = False
        Me.gpbComposition.Text = "Composition"
        '
        'grdComp
        '
        Me.grdComp.ACMAttribute = Nothing
        Me.grdComp.ACMEvents = Nothing
        Me.grdComp.ACMIntParamName = Nothing
        Me.grdComp.ACMIntSetName = Nothing
        Me.grdComp.ACMSetName = Nothing
        Me.grdComp.ACMValidAtt = Nothing
        Me.grdComp.AllowAddnewRow = False
        Me.grdComp.AllowDeleteRow = False
        Me.grdComp.AllowEdit = True
        Me.grdComp.AllowIndexEdit = False
        Me.grdComp.AllowTotalsRow = True
        Me.grdComp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdComp.AutoScroll = True
        Me.grdComp.AutoValueChange = False
        Me.grdComp.BSTop = Nothing
        Me.grdComp.ControlContext = Nothing
        Me.grdComp.DataSet = Nothing
        Me.grdComp.FormName = Nothing
        Me.grdComp.HasSections = False
        Me.grdComp.HasUnitsRow = True
        Me.grdComp.HideIndexColumn = False
        Me.grdComp.HighStage = 1
        Me.grdComp.IndexColumnName = "Index"
        Me.grdComp.IndexIsComponentList = False
        Me.grdComp.IndexIsComponentSet = False
        Me.grdComp.IsEnabled = True
        Me.grdComp.IsInitialising = False
        Me.grdComp.IsInitialising = False
        Me.grdComp.isUpToDate = False
        Me.grdComp.Location = New System.Drawing.Point(3, 64)
        Me.grdComp.LowStage = 1
        Me.grdComp.Name = "grdComp"
        Me.grdComp.NextIndex = 1
        Me.grdComp.ParentRoute = Nothing
        Me.grdComp.Size = New System.Drawing.Size(200, 206)
        Me.grdComp.StageOverlapAllowed = False
        Me.grdComp.TabIndex = 26
        Me.grdComp.TableName = Nothing
        Me.grdComp.TreeNode = Nothing
        Me.grdComp.Valid = True
        '
        'pnlCompHeader
        '
        Me.pnlCompHeader.Controls.Add(Me.cmbCompositionBasis)
        Me.pnlCompHeader.Controls.Add(Me.lblCompostionBasis)
        Me.pnlCompHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCompHeader.Location = New System.Drawing.Point(3, 16)
        Me.pnlCompHeader.Name = "pnlCompHeader"
        Me.pnlCompHeader.Size = New System.Drawing.Size(204, 48)
        Me.pnlCompHeader.TabIndex = 0
        '
        'cmbCompositionBasis
        '
        Me.cmbCompositionBasis.Location = New System.Drawing.Point(8, 16)
        Me.cmbCompositionBasis.Name = "cmbCompositionBasis"
        Me.cmbCompositionBasis.Size = New System.Drawing.Size(121, 21)
        Me.cmbCompositionBasis.TabIndex = 0
        Me.cmbCompositionBasis.Tag = "CompBasis"
        '
        'lblCompostionBasis
        '
        Me.lblCompostionBasis.Location = New System.Drawing.Point(5, 0)
        Me.lblCompostionBasis.Name = "lblCompostionBasis"
        Me.lblCompostionBasis.Size = New System.Drawing.Size(100, 20)
        Me.lblCompostionBasis.TabIndex = 2
        Me.lblCompostionBasis.Tag = "CompBasis"
        Me.lblCompostionBasis.Text = "Composition basis:"
        '
        'lblSDReceiver
        '
        Me.lblSDReceiver.Location = New System.Drawing.Point(8, 8)
        Me.lblSDReceiver.Name = "lblSDReceiver"
        Me.lblSDReceiver.Size = New System.Drawing.Size(104, 23)
        Me.lblSDReceiver.TabIndex = 2
        Me.lblSDReceiver.Text = "Side draw receiver:"
        Me.lblSDReceiver.Visible = False
        '
        'lblDistReceiver
        '
        Me.lblDistReceiver.Location = New System.Drawing.Point(8, 8)
        Me.lblDistReceiver.Name = "lblDistReceiver"
        Me.lblDistReceiver.Size = New System.Drawing.Size(104, 23)
        Me.lblDistReceiver.TabIndex = 1
        Me.lblDistReceiver.Text = "Distillate receiver:"
        Me.lblDistReceiver.Visible = False
        '
        'cmbSDReceiver
        '
        Me.cmbSDReceiver.Location = New System.Drawing.Point(128, 8)
        Me.cmbSDReceiver.Name = "cmbSDReceiver"
        Me.cmbSDReceiver.Size = New System.Drawing.Size(121, 21)
        Me.cmbSDReceiver.TabIndex = 4
        Me.cmbSDReceiver.Tag = "SDRecRecycle"
        Me.cmbSDReceiver.Visible = False
        '
        'nudDistReceiver
        '
        Me.nudDistReceiver.Location = New System.Drawing.Point(128, 8)
        Me.nudDistReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDistReceiver.Name = "nudDistReceiver"
        Me.nudDistReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudDistReceiver.TabIndex = 3
        Me.nudDistReceiver.Tag = "DistRecRecycle"
        Me.nudDistReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDistReceiver.Visible = False
        '
        'pnlConditions
        '
        Me.pnlConditions.Controls.Add(Me.gpbConditions)
        Me.pnlConditions.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlConditions.Location = New System.Drawing.Point(0, 0)
        Me.pnlConditions.Name = "pnlConditions"
        Me.pnlConditions.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.pnlConditions.Size = New System.Drawing.Size(272, 276)
        Me.pnlConditions.TabIndex = 0
        '
        'gpbConditions
        '
        Me.gpbConditions.Controls.Add(Me.lblConditionComment)
        Me.gpbConditions.Controls.Add(Me.lblDoseComment)
        Me.gpbConditions.Controls.Add(Me.lblFlowRateBasis)
        Me.gpbConditions.Controls.Add(Me.cmbFlowRateBasis)
        Me.gpbConditions.Controls.Add(Me.cmbValidPhases)
        Me.gpbConditions.Controls.Add(Me.lblValidPhases)
        Me.gpbConditions.Controls.Add(Me.lblPressure)
        Me.gpbConditions.Controls.Add(Me.lblTemerature)
        Me.gpbConditions.Controls.Add(Me.cmbPressureUOM)
        Me.gpbConditions.Controls.Add(Me.txtPressure)
        Me.gpbConditions.Controls.Add(Me.cmbTemperatureUOM)
        Me.gpbConditions.Controls.Add(Me.txtTemperature)
        Me.gpbConditions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpbConditions.Location = New System.Drawing.Point(0, 0)
        Me.gpbConditions.Name = "gpbConditions"
        Me.gpbConditions.Size = New System.Drawing.Size(270, 276)
        Me.gpbConditions.TabIndex = 0
        Me.gpbConditions.TabStop = False
        Me.gpbConditions.Text = "Conditions"
        '
        'lblConditionComment
        '
        Me.lblConditionComment.Location = New System.Drawing.Point(8, 172)
        Me.lblConditionComment.Name = "lblConditionComment"
        Me.lblConditionComment.Size = New System.Drawing.Size(214, 35)
        Me.lblConditionComment.TabIndex = 14
        Me.lblConditionComment.Text = "Flow can be specified in an Operating Step or in Experiment Measurements."
        '
        'lblDoseComment
        '
        Me.lblDoseComment.Location = New System.Drawing.Point(6, 138)
        Me.lblDoseComment.Name = "lblDoseComment"
        Me.lblDoseComment.Size = New System.Drawing.Size(241, 35)
        Me.lblDoseComment.TabIndex = 14
        Me.lblDoseComment.Text = "Amount and duration of dose can be specified in an Experiment "
        '
        'lblFlowRateBasis
        '
        Me.lblFlowRateBasis.Location = New System.Drawing.Point(8, 93)
        Me.lblFlowRateBasis.Name = "lblFlowRateBasis"
        Me.lblFlowRateBasis.Size = New System.Drawing.Size(84, 13)
        Me.lblFlowRateBasis.TabIndex = 13
        Me.lblFlowRateBasis.Tag = "FlowBasis"
        Me.lblFlowRateBasis.Text = "Flow rate basis:"
        '
        'cmbFlowRateBasis
        '
        Me.cmbFlowRateBasis.Location = New System.Drawing.Point(95, 89)
        Me.cmbFlowRateBasis.Name = "cmbFlowRateBasis"
        Me.cmbFlowRateBasis.Size = New System.Drawing.Size(72, 21)
        Me.cmbFlowRateBasis.TabIndex = 12
        Me.cmbFlowRateBasis.Tag = "FlowBasis"
        '
        'cmbValidPhases
        '
        Me.cmbValidPhases.Location = New System.Drawing.Point(95, 16)
        Me.cmbValidPhases.Name = "cmbValidPhases"
        Me.cmbValidPhases.Size = New System.Drawing.Size(152, 21)
        Me.cmbValidPhases.TabIndex = 10
        Me.cmbValidPhases.Tag = "ChargeValidPhases"
        '
        'lblValidPhases
        '
        Me.lblValidPhases.Location = New System.Drawing.Point(8, 19)
        Me.lblValidPhases.Name = "lblValidPhases"
        Me.lblValidPhases.Size = New System.Drawing.Size(80, 13)
        Me.lblValidPhases.TabIndex = 11
        Me.lblValidPhases.Tag = "ValidPhases"
        Me.lblValidPhases.Text = "Valid phases:"
        '
        'lblPressure
        '
        Me.lblPressure.AutoSize = True
        Me.lblPressure.Location = New System.Drawing.Point(8, 68)
        Me.lblPressure.Name = "lblPressure"
        Me.lblPressure.Size = New System.Drawing.Size(51, 13)
        Me.lblPressure.TabIndex = 8
        Me.lblPressure.Text = "Pressure:"
        '
        'lblTemerature
        '
        Me.lblTemerature.AutoSize = True
        Me.lblTemerature.Location = New System.Drawing.Point(8, 43)
        Me.lblTemerature.Name = "lblTemerature"
        Me.lblTemerature.Size = New System.Drawing.Size(70, 13)
        Me.lblTemerature.TabIndex = 7
        Me.lblTemerature.Text = "Temperature:"
        '
        'cmbPressureUOM
        '
        Me.cmbPressureUOM.Location = New System.Drawing.Point(167, 64)
        Me.cmbPressureUOM.Name = "cmbPressureUOM"
        Me.cmbPressureUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbPressureUOM.TabIndex = 5
        Me.cmbPressureUOM.Tag = "P"
        '
        'txtPressure
        '
        Me.txtPressure.Location = New System.Drawing.Point(95, 64)
        Me.txtPressure.Name = "txtPressure"
        Me.txtPressure.Size = New System.Drawing.Size(72, 20)
        Me.txtPressure.TabIndex = 4
        Me.txtPressure.Tag = "P"
        '
        'cmbTemperatureUOM
        '
        Me.cmbTemperatureUOM.Location = New System.Drawing.Point(167, 40)
        Me.cmbTemperatureUOM.Name = "cmbTemperatureUOM"
        Me.cmbTemperatureUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbTemperatureUOM.TabIndex = 2
        Me.cmbTemperatureUOM.Tag = "T"
        '
        'txtTemperature
        '
        Me.txtTemperature.Location = New System.Drawing.Point(95, 40)
        Me.txtTemperature.Name = "txtTemperature"
        Me.txtTemperature.Size = New System.Drawing.Size(72, 20)
        Me.txtTemperature.TabIndex = 1
        Me.txtTemperature.Tag = "T"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.pnlChargeStreamHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(582, 88)
        Me.pnlHeader.TabIndex = 0
        '
        'pnlChargeStreamHeader
        '
        Me.pnlChargeStreamHeader.Controls.Add(Me.cmbFeedConvention)
        Me.pnlChargeStreamHeader.Controls.Add(Me.lblChargeStage)
        Me.pnlChargeStreamHeader.Controls.Add(Me.cmbType)
        Me.pnlChargeStreamHeader.Controls.Add(Me.lblFeedConvention)
        Me.pnlChargeStreamHeader.Controls.Add(Me.lblType)
        Me.pnlChargeStreamHeader.Controls.Add(Me.nudChargeStage)
        Me.pnlChargeStreamHeader.Location = New System.Drawing.Point(4, 3)
        Me.pnlChargeStreamHeader.Name = "pnlChargeStreamHeader"
        Me.pnlChargeStreamHeader.Size = New System.Drawing.Size(276, 79)
        Me.pnlChargeStreamHeader.TabIndex = 11
        '
        'cmbFeedConvention
        '
        Me.cmbFeedConvention.Location = New System.Drawing.Point(101, 28)
        Me.cmbFeedConvention.Name = "cmbFeedConvention"
        Me.cmbFeedConvention.Size = New System.Drawing.Size(100, 21)
        Me.cmbFeedConvention.TabIndex = 1
        Me.cmbFeedConvention.Tag = "ChargeConv"
        '
        'lblChargeStage
        '
        Me.lblChargeStage.Location = New System.Drawing.Point(5, 4)
        Me.lblChargeStage.Name = "lblChargeStage"
        Me.lblChargeStage.Size = New System.Drawing.Size(80, 23)
        Me.lblChargeStage.TabIndex = 6
        Me.lblChargeStage.Tag = "ChargeStage"
        Me.lblChargeStage.Text = "Charge stage:"
        '
        'cmbType
        '
        Me.cmbType.Location = New System.Drawing.Point(58, 52)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(143, 21)
        Me.cmbType.TabIndex = 10
        Me.cmbType.Tag = "ChargeType"
        '
        'lblFeedConvention
        '
        Me.lblFeedConvention.Location = New System.Drawing.Point(5, 28)
        Me.lblFeedConvention.Name = "lblFeedConvention"
        Me.lblFeedConvention.Size = New System.Drawing.Size(96, 23)
        Me.lblFeedConvention.TabIndex = 7
        Me.lblFeedConvention.Tag = "ChargeConv"
        Me.lblFeedConvention.Text = "Feed convention:"
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(5, 51)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(40, 23)
        Me.lblType.TabIndex = 9
        Me.lblType.Tag = "ChargeType"
        Me.lblType.Text = "Type:"
        '
        'nudChargeStage
        '
        Me.nudChargeStage.Location = New System.Drawing.Point(161, 4)
        Me.nudChargeStage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudChargeStage.Name = "nudChargeStage"
        Me.nudChargeStage.Size = New System.Drawing.Size(40, 20)
        Me.nudChargeStage.TabIndex = 0
        Me.nudChargeStage.Tag = "ChargeStage"
        Me.nudChargeStage.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        'ctlMaterialAddition
        '
        Me.Controls.Add(Me.tabMaterialAddition)
        Me.Name = "ctlMaterialAddition"
        Me.Size = New System.Drawing.Size(590, 391)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMaterialAddition.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.pnlMainBody.ResumeLayout(False)
        Me.pnlCompositions.ResumeLayout(False)
        Me.gpbComposition.ResumeLayout(False)
        Me.pnlCompHeader.ResumeLayout(False)
        CType(Me.nudDistReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConditions.ResumeLayout(False)
        Me.gpbConditions.ResumeLayout(False)
        Me.gpbConditions.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlChargeStreamHeader.ResumeLayout(False)
        CType(Me.nudChargeStage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblFlowRateBasis As System.Windows.Forms.Label
    Friend WithEvents cmbFlowRateBasis As System.Windows.Forms.ComboBox
    Friend WithEvents cmbValidPhases As System.Windows.Forms.ComboBox
    Friend WithEvents lblValidPhases As System.Windows.Forms.Label
    Friend WithEvents lblPressure As System.Windows.Forms.Label
    Friend WithEvents lblTemerature As System.Windows.Forms.Label
    Friend WithEvents pnlChargeStreamHeader As System.Windows.Forms.Panel
    Friend WithEvents lblConditionComment As System.Windows.Forms.Label
    Friend WithEvents lblDoseComment As System.Windows.Forms.Label
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents cmbFeedConvention As System.Windows.Forms.ComboBox
    Friend WithEvents nudChargeStage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFeedConvention As System.Windows.Forms.Label
    Friend WithEvents lblChargeStage As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents tabMaterialAddition As System.Windows.Forms.TabControl
    Friend WithEvents pnlMainBody As System.Windows.Forms.Panel
    Friend WithEvents pnlConditions As System.Windows.Forms.Panel
    Friend WithEvents gpbConditions As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPressureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtPressure As System.Windows.Forms.TextBox
    Friend WithEvents cmbTemperatureUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtTemperature As System.Windows.Forms.TextBox
    Friend WithEvents pnlCompositions As System.Windows.Forms.Panel
    Friend WithEvents gpbComposition As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCompHeader As System.Windows.Forms.Panel
    Friend WithEvents cmbCompositionBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompostionBasis As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDistReceiver As System.Windows.Forms.Label
    Friend WithEvents lblSDReceiver As System.Windows.Forms.Label
    Friend WithEvents cmbSDReceiver As System.Windows.Forms.ComboBox
    Friend WithEvents nudDistReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem

#End Region

End Class
