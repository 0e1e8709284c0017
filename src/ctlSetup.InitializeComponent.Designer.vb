Partial Friend Class ctlSetup
    Inherits ctlABSForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlSetup))
        Me.tabSetupTabs = New System.Windows.Forms.TabControl()
        Me.tpgConfiguration = New System.Windows.Forms.TabPage()
        Me.grpPotOnly = New System.Windows.Forms.GroupBox()
        Me.grpSimOption = New System.Windows.Forms.GroupBox()
        Me.cmbSimulateExperiment = New System.Windows.Forms.ComboBox()
        Me.rbSimulateExperiment = New System.Windows.Forms.RadioButton()
        Me.rbExecuteOperatingSteps = New System.Windows.Forms.RadioButton()
        Me.grpShortcutSpecifications = New System.Windows.Forms.GroupBox()
        Me.cmbVentUOM = New System.Windows.Forms.ComboBox()
        Me.txtVent = New System.Windows.Forms.TextBox()
        Me.lblVent = New System.Windows.Forms.Label()
        Me.chkVentVapor = New System.Windows.Forms.CheckBox()
        Me.cmbSpecifyTemperatureUOM = New System.Windows.Forms.ComboBox()
        Me.txtSpecifyTemperature = New System.Windows.Forms.TextBox()
        Me.cmbSpecifyDutyUOM = New System.Windows.Forms.ComboBox()
        Me.txtSpecifyDuty = New System.Windows.Forms.TextBox()
        Me.rbSpecifyTemperature = New System.Windows.Forms.RadioButton()
        Me.rbSpecifyDuty = New System.Windows.Forms.RadioButton()
        Me.lblReactorVolume = New System.Windows.Forms.Label()
        Me.txtReactorVolume = New System.Windows.Forms.TextBox()
        Me.cmbReactorVolumeUOM = New System.Windows.Forms.ComboBox()
        Me.grpModelDetail = New System.Windows.Forms.GroupBox()
        Me.rbDetailed = New System.Windows.Forms.RadioButton()
        Me.rbShortcut = New System.Windows.Forms.RadioButton()
        Me.grpConfiguration = New System.Windows.Forms.GroupBox()
        Me.grpKeyCompAPlus = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblKeyComponentsAPlus = New System.Windows.Forms.Label()
        Me.btnRemoveNComponentsAPlus = New System.Windows.Forms.Button()
        Me.btnRemove1ComponentAPlus = New System.Windows.Forms.Button()
        Me.btnAddNComponentsAPlus = New System.Windows.Forms.Button()
        Me.btnAdd1ComponentAPlus = New System.Windows.Forms.Button()
        Me.lstAllComponentsAPlus = New System.Windows.Forms.ListBox()
        Me.lstKeyComponentsAPlus = New System.Windows.Forms.ListBox()
        Me.lblAllComponentsAPlus = New System.Windows.Forms.Label()
        Me.cmbValidPhases1 = New System.Windows.Forms.ComboBox()
        Me.lblValidPhases1 = New System.Windows.Forms.Label()
        Me.chkReactions = New System.Windows.Forms.CheckBox()
        Me.rbBatchDistillationColumn = New System.Windows.Forms.RadioButton()
        Me.rbTankOverheadCondenser = New System.Windows.Forms.RadioButton()
        Me.rbTank = New System.Windows.Forms.RadioButton()
        Me.lblNumberOfStages = New System.Windows.Forms.Label()
        Me.nudNumberOfStages = New System.Windows.Forms.NumericUpDown()
        Me.tpgPhases = New System.Windows.Forms.TabPage()
        Me.grpInterPhaseMassTransfer = New System.Windows.Forms.GroupBox()
        Me.lblMassTransferRate = New System.Windows.Forms.Label()
        Me.cmbKLAsolidUOM = New System.Windows.Forms.ComboBox()
        Me.txtKLAsolid = New System.Windows.Forms.TextBox()
        Me.lblKLAsolid = New System.Windows.Forms.Label()
        Me.cmbKLAgasUOM = New System.Windows.Forms.ComboBox()
        Me.txtKLAgas = New System.Windows.Forms.TextBox()
        Me.lblKLAgas = New System.Windows.Forms.Label()
        Me.rbModelMassTransfer = New System.Windows.Forms.RadioButton()
        Me.rbAssumePhaseEquilibrium = New System.Windows.Forms.RadioButton()
        Me.gpbKeyComp = New System.Windows.Forms.GroupBox()
        Me.lblKeyCompInfo = New System.Windows.Forms.Label()
        Me.lblKeyComponents = New System.Windows.Forms.Label()
        Me.btnRemoveNComponents = New System.Windows.Forms.Button()
        Me.btnRemove1Component = New System.Windows.Forms.Button()
        Me.btnAdd1Component = New System.Windows.Forms.Button()
        Me.lstAllComponents = New System.Windows.Forms.ListBox()
        Me.lstKeyComponents = New System.Windows.Forms.ListBox()
        Me.lblAllComponents = New System.Windows.Forms.Label()
        Me.tpgReactions = New System.Windows.Forms.TabPage()
        Me.grpReactions = New System.Windows.Forms.GroupBox()
        Me.rbInPotOnly = New System.Windows.Forms.RadioButton()
        Me.rbInAllStages = New System.Windows.Forms.RadioButton()
        Me.cmbColumnReactionModel = New System.Windows.Forms.ComboBox()
        Me.lblColumnReactionModel = New System.Windows.Forms.Label()
        Me.grpCatalyst = New System.Windows.Forms.GroupBox()
        Me.cmbCatalystDensityUOM = New System.Windows.Forms.ComboBox()
        Me.txtCatalystDensity = New System.Windows.Forms.TextBox()
        Me.cmbCatalystVolumeUOM = New System.Windows.Forms.ComboBox()
        Me.txtCatalystVolume = New System.Windows.Forms.TextBox()
        Me.rbCatalystDensity = New System.Windows.Forms.RadioButton()
        Me.rbCatalystVolume = New System.Windows.Forms.RadioButton()
        Me.chkIgnoreVolume = New System.Windows.Forms.CheckBox()
        Me.cmbCatalystMassUOM = New System.Windows.Forms.ComboBox()
        Me.txtCatalystMass = New System.Windows.Forms.TextBox()
        Me.chkSolidCatalystPresent = New System.Windows.Forms.CheckBox()
        Me.lblCatalystMass = New System.Windows.Forms.Label()
        Me.HelpProviderSetup = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSetupTabs.SuspendLayout()
        Me.tpgConfiguration.SuspendLayout()
        Me.grpPotOnly.SuspendLayout()
        Me.grpSimOption.SuspendLayout()
        Me.grpShortcutSpecifications.SuspendLayout()
        Me.grpModelDetail.SuspendLayout()
        Me.grpConfiguration.SuspendLayout()
        Me.grpKeyCompAPlus.SuspendLayout()
        CType(Me.nudNumberOfStages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgPhases.SuspendLayout()
        Me.grpInterPhaseMassTransfer.SuspendLayout()
        Me.gpbKeyComp.SuspendLayout()
        Me.tpgReactions.SuspendLayout()
        Me.grpReactions.SuspendLayout()
        Me.grpCatalyst.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "FormInputIncompleteB16.ico")
        '
        'tabSetupTabs
        '
        Me.tabSetupTabs.Controls.Add(Me.tpgConfiguration)
        Me.tabSetupTabs.Controls.Add(Me.tpgPhases)
        Me.tabSetupTabs.Controls.Add(Me.tpgReactions)
        Me.tabSetupTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderSetup.SetHelpKeyword(Me.tabSetupTabs, "60")
        Me.HelpProviderSetup.SetHelpNavigator(Me.tabSetupTabs, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabSetupTabs.ImageList = Me.imlImages
        Me.tabSetupTabs.Location = New System.Drawing.Point(0, 0)
        Me.tabSetupTabs.Name = "tabSetupTabs"
        Me.tabSetupTabs.SelectedIndex = 0
        Me.HelpProviderSetup.SetShowHelp(Me.tabSetupTabs, False)
        Me.tabSetupTabs.Size = New System.Drawing.Size(705, 531)
        Me.tabSetupTabs.TabIndex = 0
        '
        'tpgConfiguration
        '
        Me.tpgConfiguration.AutoScroll = True
        Me.tpgConfiguration.Controls.Add(Me.grpPotOnly)
        Me.tpgConfiguration.Controls.Add(Me.grpConfiguration)
        Me.HelpProviderSetup.SetHelpKeyword(Me.tpgConfiguration, "108")
        Me.HelpProviderSetup.SetHelpNavigator(Me.tpgConfiguration, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgConfiguration.Location = New System.Drawing.Point(4, 23)
        Me.tpgConfiguration.Name = "tpgConfiguration"
        Me.HelpProviderSetup.SetShowHelp(Me.tpgConfiguration, False)
        Me.tpgConfiguration.Size = New System.Drawing.Size(697, 504)
        Me.tpgConfiguration.TabIndex = 0
        Me.tpgConfiguration.Text = "Main"
        Me.tpgConfiguration.UseVisualStyleBackColor = True
        '
        'grpPotOnly
        '
        Me.grpPotOnly.Controls.Add(Me.grpSimOption)
        Me.grpPotOnly.Controls.Add(Me.grpShortcutSpecifications)
        Me.grpPotOnly.Controls.Add(Me.grpModelDetail)
        Me.grpPotOnly.Location = New System.Drawing.Point(267, 3)
        Me.grpPotOnly.Name = "grpPotOnly"
        Me.grpPotOnly.Size = New System.Drawing.Size(320, 352)
        Me.grpPotOnly.TabIndex = 13
        Me.grpPotOnly.TabStop = False
        Me.grpPotOnly.Text = "Pot-only options"
        '
        'grpSimOption
        '
        Me.grpSimOption.Controls.Add(Me.cmbSimulateExperiment)
        Me.grpSimOption.Controls.Add(Me.rbSimulateExperiment)
        Me.grpSimOption.Controls.Add(Me.rbExecuteOperatingSteps)
        Me.grpSimOption.Location = New System.Drawing.Point(10, 265)
        Me.grpSimOption.Name = "grpSimOption"
        Me.grpSimOption.Size = New System.Drawing.Size(300, 73)
        Me.grpSimOption.TabIndex = 15
        Me.grpSimOption.TabStop = False
        Me.grpSimOption.Tag = "SimOption"
        Me.grpSimOption.Text = "Simulation option"
        '
        'cmbSimulateExperiment
        '
        Me.cmbSimulateExperiment.FormattingEnabled = True
        Me.cmbSimulateExperiment.Location = New System.Drawing.Point(129, 41)
        Me.cmbSimulateExperiment.Name = "cmbSimulateExperiment"
        Me.cmbSimulateExperiment.Size = New System.Drawing.Size(121, 21)
        Me.cmbSimulateExperiment.TabIndex = 6
        Me.cmbSimulateExperiment.Tag = "CurrentExperiment"
        '
        'rbSimulateExperiment
        '
        Me.rbSimulateExperiment.AutoSize = True
        Me.rbSimulateExperiment.Location = New System.Drawing.Point(7, 42)
        Me.rbSimulateExperiment.Name = "rbSimulateExperiment"
        Me.rbSimulateExperiment.Size = New System.Drawing.Size(122, 17)
        Me.rbSimulateExperiment.TabIndex = 2
        Me.rbSimulateExperiment.Tag = "Experiment"
        Me.rbSimulateExperiment.Text = "Simulate experiment:"
        Me.rbSimulateExperiment.UseVisualStyleBackColor = True
        '
        'rbExecuteOperatingSteps
        '
        Me.rbExecuteOperatingSteps.AutoSize = True
        Me.rbExecuteOperatingSteps.Location = New System.Drawing.Point(7, 19)
        Me.rbExecuteOperatingSteps.Name = "rbExecuteOperatingSteps"
        Me.rbExecuteOperatingSteps.Size = New System.Drawing.Size(119, 17)
        Me.rbExecuteOperatingSteps.TabIndex = 1
        Me.rbExecuteOperatingSteps.Tag = "Operating steps"
        Me.rbExecuteOperatingSteps.Text = "Use operating steps"
        Me.rbExecuteOperatingSteps.UseVisualStyleBackColor = True
        '
        'grpShortcutSpecifications
        '
        Me.grpShortcutSpecifications.Controls.Add(Me.cmbVentUOM)
        Me.grpShortcutSpecifications.Controls.Add(Me.txtVent)
        Me.grpShortcutSpecifications.Controls.Add(Me.lblVent)
        Me.grpShortcutSpecifications.Controls.Add(Me.chkVentVapor)
        Me.grpShortcutSpecifications.Controls.Add(Me.cmbSpecifyTemperatureUOM)
        Me.grpShortcutSpecifications.Controls.Add(Me.txtSpecifyTemperature)
        Me.grpShortcutSpecifications.Controls.Add(Me.cmbSpecifyDutyUOM)
        Me.grpShortcutSpecifications.Controls.Add(Me.txtSpecifyDuty)
        Me.grpShortcutSpecifications.Controls.Add(Me.rbSpecifyTemperature)
        Me.grpShortcutSpecifications.Controls.Add(Me.rbSpecifyDuty)
        Me.grpShortcutSpecifications.Controls.Add(Me.lblReactorVolume)
        Me.grpShortcutSpecifications.Controls.Add(Me.txtReactorVolume)
        Me.grpShortcutSpecifications.Controls.Add(Me.cmbReactorVolumeUOM)
        Me.grpShortcutSpecifications.Location = New System.Drawing.Point(9, 93)
        Me.grpShortcutSpecifications.Name = "grpShortcutSpecifications"
        Me.grpShortcutSpecifications.Size = New System.Drawing.Size(301, 164)
        Me.grpShortcutSpecifications.TabIndex = 14
        Me.grpShortcutSpecifications.TabStop = False
        Me.grpShortcutSpecifications.Tag = "Pot.ThermalSpec"
        Me.grpShortcutSpecifications.Text = "Shortcut specifications"
        '
        'cmbVentUOM
        '
        Me.cmbVentUOM.FormattingEnabled = True
        Me.cmbVentUOM.Location = New System.Drawing.Point(196, 138)
        Me.cmbVentUOM.Name = "cmbVentUOM"
        Me.cmbVentUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbVentUOM.TabIndex = 27
        Me.cmbVentUOM.Tag = "Pot.P_vent"
        '
        'txtVent
        '
        Me.txtVent.Location = New System.Drawing.Point(147, 138)
        Me.txtVent.Name = "txtVent"
        Me.txtVent.Size = New System.Drawing.Size(48, 20)
        Me.txtVent.TabIndex = 26
        Me.txtVent.Tag = "Pot.P_vent"
        '
        'lblVent
        '
        Me.lblVent.AutoSize = True
        Me.lblVent.Location = New System.Drawing.Point(11, 141)
        Me.lblVent.Name = "lblVent"
        Me.lblVent.Size = New System.Drawing.Size(75, 13)
        Me.lblVent.TabIndex = 25
        Me.lblVent.Text = "Vent pressure:"
        '
        'chkVentVapor
        '
        Me.chkVentVapor.AutoSize = True
        Me.chkVentVapor.Location = New System.Drawing.Point(14, 116)
        Me.chkVentVapor.Name = "chkVentVapor"
        Me.chkVentVapor.Size = New System.Drawing.Size(175, 17)
        Me.chkVentVapor.TabIndex = 24
        Me.chkVentVapor.Tag = "Pot.Vent_Vapor"
        Me.chkVentVapor.Text = "Vent vapor to maintain pressure"
        Me.chkVentVapor.UseVisualStyleBackColor = True
        '
        'cmbSpecifyTemperatureUOM
        '
        Me.cmbSpecifyTemperatureUOM.FormattingEnabled = True
        Me.cmbSpecifyTemperatureUOM.Location = New System.Drawing.Point(196, 49)
        Me.cmbSpecifyTemperatureUOM.Name = "cmbSpecifyTemperatureUOM"
        Me.cmbSpecifyTemperatureUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbSpecifyTemperatureUOM.TabIndex = 23
        Me.cmbSpecifyTemperatureUOM.Tag = "Pot.TR"
        '
        'txtSpecifyTemperature
        '
        Me.txtSpecifyTemperature.Location = New System.Drawing.Point(147, 49)
        Me.txtSpecifyTemperature.Name = "txtSpecifyTemperature"
        Me.txtSpecifyTemperature.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecifyTemperature.TabIndex = 22
        Me.txtSpecifyTemperature.Tag = "Pot.TR"
        '
        'cmbSpecifyDutyUOM
        '
        Me.cmbSpecifyDutyUOM.FormattingEnabled = True
        Me.cmbSpecifyDutyUOM.Location = New System.Drawing.Point(196, 26)
        Me.cmbSpecifyDutyUOM.Name = "cmbSpecifyDutyUOM"
        Me.cmbSpecifyDutyUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbSpecifyDutyUOM.TabIndex = 21
        Me.cmbSpecifyDutyUOM.Tag = "Pot.QR"
        '
        'txtSpecifyDuty
        '
        Me.txtSpecifyDuty.Location = New System.Drawing.Point(147, 26)
        Me.txtSpecifyDuty.Name = "txtSpecifyDuty"
        Me.txtSpecifyDuty.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecifyDuty.TabIndex = 20
        Me.txtSpecifyDuty.Tag = "Pot.QR"
        '
        'rbSpecifyTemperature
        '
        Me.rbSpecifyTemperature.AutoSize = True
        Me.rbSpecifyTemperature.Location = New System.Drawing.Point(11, 50)
        Me.rbSpecifyTemperature.Name = "rbSpecifyTemperature"
        Me.rbSpecifyTemperature.Size = New System.Drawing.Size(119, 17)
        Me.rbSpecifyTemperature.TabIndex = 19
        Me.rbSpecifyTemperature.TabStop = True
        Me.rbSpecifyTemperature.Tag = "Temperature"
        Me.rbSpecifyTemperature.Text = "Specify temperature"
        Me.rbSpecifyTemperature.UseVisualStyleBackColor = True
        '
        'rbSpecifyDuty
        '
        Me.rbSpecifyDuty.AutoSize = True
        Me.rbSpecifyDuty.Location = New System.Drawing.Point(11, 27)
        Me.rbSpecifyDuty.Name = "rbSpecifyDuty"
        Me.rbSpecifyDuty.Size = New System.Drawing.Size(83, 17)
        Me.rbSpecifyDuty.TabIndex = 18
        Me.rbSpecifyDuty.TabStop = True
        Me.rbSpecifyDuty.Tag = "Duty"
        Me.rbSpecifyDuty.Text = "Specify duty"
        Me.rbSpecifyDuty.UseVisualStyleBackColor = True
        '
        'lblReactorVolume
        '
        Me.lblReactorVolume.AutoSize = True
        Me.lblReactorVolume.Location = New System.Drawing.Point(9, 88)
        Me.lblReactorVolume.Name = "lblReactorVolume"
        Me.lblReactorVolume.Size = New System.Drawing.Size(66, 13)
        Me.lblReactorVolume.TabIndex = 11
        Me.lblReactorVolume.Text = "Pot volume :"
        '
        'txtReactorVolume
        '
        Me.txtReactorVolume.Location = New System.Drawing.Point(147, 86)
        Me.txtReactorVolume.Name = "txtReactorVolume"
        Me.txtReactorVolume.Size = New System.Drawing.Size(48, 20)
        Me.txtReactorVolume.TabIndex = 10
        Me.txtReactorVolume.Tag = "Pot.VReactor"
        '
        'cmbReactorVolumeUOM
        '
        Me.cmbReactorVolumeUOM.FormattingEnabled = True
        Me.cmbReactorVolumeUOM.Location = New System.Drawing.Point(196, 85)
        Me.cmbReactorVolumeUOM.Name = "cmbReactorVolumeUOM"
        Me.cmbReactorVolumeUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbReactorVolumeUOM.TabIndex = 9
        Me.cmbReactorVolumeUOM.Tag = "Pot.VReactor"
        '
        'grpModelDetail
        '
        Me.grpModelDetail.Controls.Add(Me.rbDetailed)
        Me.grpModelDetail.Controls.Add(Me.rbShortcut)
        Me.grpModelDetail.Location = New System.Drawing.Point(9, 17)
        Me.grpModelDetail.Name = "grpModelDetail"
        Me.grpModelDetail.Size = New System.Drawing.Size(301, 70)
        Me.grpModelDetail.TabIndex = 13
        Me.grpModelDetail.TabStop = False
        Me.grpModelDetail.Tag = "Pot.ModelDetail"
        Me.grpModelDetail.Text = "Model detail"
        '
        'rbDetailed
        '
        Me.rbDetailed.AutoSize = True
        Me.rbDetailed.Location = New System.Drawing.Point(13, 42)
        Me.rbDetailed.Name = "rbDetailed"
        Me.rbDetailed.Size = New System.Drawing.Size(257, 17)
        Me.rbDetailed.TabIndex = 3
        Me.rbDetailed.TabStop = True
        Me.rbDetailed.Tag = "Detailed"
        Me.rbDetailed.Text = "Detailed(specify geometry && heat transfer options)"
        Me.rbDetailed.UseVisualStyleBackColor = True
        '
        'rbShortcut
        '
        Me.rbShortcut.AutoSize = True
        Me.rbShortcut.Location = New System.Drawing.Point(13, 19)
        Me.rbShortcut.Name = "rbShortcut"
        Me.rbShortcut.Size = New System.Drawing.Size(65, 17)
        Me.rbShortcut.TabIndex = 2
        Me.rbShortcut.TabStop = True
        Me.rbShortcut.Tag = "Shortcut"
        Me.rbShortcut.Text = "Shortcut"
        Me.rbShortcut.UseVisualStyleBackColor = True
        '
        'grpConfiguration
        '
        Me.grpConfiguration.Controls.Add(Me.grpKeyCompAPlus)
        Me.grpConfiguration.Controls.Add(Me.cmbValidPhases1)
        Me.grpConfiguration.Controls.Add(Me.lblValidPhases1)
        Me.grpConfiguration.Controls.Add(Me.chkReactions)
        Me.grpConfiguration.Controls.Add(Me.rbBatchDistillationColumn)
        Me.grpConfiguration.Controls.Add(Me.rbTankOverheadCondenser)
        Me.grpConfiguration.Controls.Add(Me.rbTank)
        Me.grpConfiguration.Controls.Add(Me.lblNumberOfStages)
        Me.grpConfiguration.Controls.Add(Me.nudNumberOfStages)
        Me.grpConfiguration.Location = New System.Drawing.Point(3, 3)
        Me.grpConfiguration.Name = "grpConfiguration"
        Me.grpConfiguration.Size = New System.Drawing.Size(257, 352)
        Me.grpConfiguration.TabIndex = 10
        Me.grpConfiguration.TabStop = False
        Me.grpConfiguration.Tag = "Configuration"
        Me.grpConfiguration.Text = "Configuration"
        '
        'grpKeyCompAPlus
        '
        Me.grpKeyCompAPlus.Controls.Add(Me.Label1)
        Me.grpKeyCompAPlus.Controls.Add(Me.lblKeyComponentsAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.btnRemoveNComponentsAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.btnRemove1ComponentAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.btnAddNComponentsAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.btnAdd1ComponentAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.lstAllComponentsAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.lstKeyComponentsAPlus)
        Me.grpKeyCompAPlus.Controls.Add(Me.lblAllComponentsAPlus)
        Me.grpKeyCompAPlus.Location = New System.Drawing.Point(7, 165)
        Me.grpKeyCompAPlus.Name = "grpKeyCompAPlus"
        Me.grpKeyCompAPlus.Size = New System.Drawing.Size(328, 176)
        Me.grpKeyCompAPlus.TabIndex = 12
        Me.grpKeyCompAPlus.TabStop = False
        Me.grpKeyCompAPlus.Text = "Key components to identify 2nd liquid phase"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(144, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(8, 23)
        Me.Label1.TabIndex = 22
        '
        'lblKeyComponentsAPlus
        '
        Me.lblKeyComponentsAPlus.Enabled = False
        Me.lblKeyComponentsAPlus.Location = New System.Drawing.Point(196, 14)
        Me.lblKeyComponentsAPlus.Name = "lblKeyComponentsAPlus"
        Me.lblKeyComponentsAPlus.Size = New System.Drawing.Size(120, 24)
        Me.lblKeyComponentsAPlus.TabIndex = 21
        Me.lblKeyComponentsAPlus.Text = "Selected components"
        Me.lblKeyComponentsAPlus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRemoveNComponentsAPlus
        '
        Me.btnRemoveNComponentsAPlus.Enabled = False
        Me.btnRemoveNComponentsAPlus.Location = New System.Drawing.Point(144, 120)
        Me.btnRemoveNComponentsAPlus.Name = "btnRemoveNComponentsAPlus"
        Me.btnRemoveNComponentsAPlus.Size = New System.Drawing.Size(40, 24)
        Me.btnRemoveNComponentsAPlus.TabIndex = 5
        Me.btnRemoveNComponentsAPlus.Text = "<<"
        '
        'btnRemove1ComponentAPlus
        '
        Me.btnRemove1ComponentAPlus.Enabled = False
        Me.btnRemove1ComponentAPlus.Location = New System.Drawing.Point(144, 96)
        Me.btnRemove1ComponentAPlus.Name = "btnRemove1ComponentAPlus"
        Me.btnRemove1ComponentAPlus.Size = New System.Drawing.Size(40, 24)
        Me.btnRemove1ComponentAPlus.TabIndex = 4
        Me.btnRemove1ComponentAPlus.Text = "<"
        '
        'btnAddNComponentsAPlus
        '
        Me.btnAddNComponentsAPlus.Enabled = False
        Me.btnAddNComponentsAPlus.Location = New System.Drawing.Point(144, 64)
        Me.btnAddNComponentsAPlus.Name = "btnAddNComponentsAPlus"
        Me.btnAddNComponentsAPlus.Size = New System.Drawing.Size(40, 24)
        Me.btnAddNComponentsAPlus.TabIndex = 3
        Me.btnAddNComponentsAPlus.Text = ">>"
        '
        'btnAdd1ComponentAPlus
        '
        Me.btnAdd1ComponentAPlus.Enabled = False
        Me.btnAdd1ComponentAPlus.Location = New System.Drawing.Point(144, 40)
        Me.btnAdd1ComponentAPlus.Name = "btnAdd1ComponentAPlus"
        Me.btnAdd1ComponentAPlus.Size = New System.Drawing.Size(40, 24)
        Me.btnAdd1ComponentAPlus.TabIndex = 2
        Me.btnAdd1ComponentAPlus.Text = ">"
        '
        'lstAllComponentsAPlus
        '
        Me.lstAllComponentsAPlus.Enabled = False
        Me.lstAllComponentsAPlus.Location = New System.Drawing.Point(12, 38)
        Me.lstAllComponentsAPlus.Name = "lstAllComponentsAPlus"
        Me.lstAllComponentsAPlus.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstAllComponentsAPlus.Size = New System.Drawing.Size(120, 121)
        Me.lstAllComponentsAPlus.Sorted = True
        Me.lstAllComponentsAPlus.TabIndex = 0
        Me.lstAllComponentsAPlus.Tag = "ComponentList"
        '
        'lstKeyComponentsAPlus
        '
        Me.lstKeyComponentsAPlus.Enabled = False
        Me.lstKeyComponentsAPlus.Location = New System.Drawing.Point(196, 38)
        Me.lstKeyComponentsAPlus.Name = "lstKeyComponentsAPlus"
        Me.lstKeyComponentsAPlus.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstKeyComponentsAPlus.Size = New System.Drawing.Size(120, 121)
        Me.lstKeyComponentsAPlus.Sorted = True
        Me.lstKeyComponentsAPlus.TabIndex = 1
        Me.lstKeyComponentsAPlus.Tag = "KeyComps"
        '
        'lblAllComponentsAPlus
        '
        Me.lblAllComponentsAPlus.Enabled = False
        Me.lblAllComponentsAPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllComponentsAPlus.Location = New System.Drawing.Point(12, 14)
        Me.lblAllComponentsAPlus.Name = "lblAllComponentsAPlus"
        Me.lblAllComponentsAPlus.Size = New System.Drawing.Size(120, 24)
        Me.lblAllComponentsAPlus.TabIndex = 14
        Me.lblAllComponentsAPlus.Text = "Available components"
        Me.lblAllComponentsAPlus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbValidPhases1
        '
        Me.cmbValidPhases1.Location = New System.Drawing.Point(79, 130)
        Me.cmbValidPhases1.Name = "cmbValidPhases1"
        Me.cmbValidPhases1.Size = New System.Drawing.Size(172, 21)
        Me.cmbValidPhases1.TabIndex = 10
        Me.cmbValidPhases1.Tag = "ValidPhases"
        '
        'lblValidPhases1
        '
        Me.lblValidPhases1.Location = New System.Drawing.Point(7, 133)
        Me.lblValidPhases1.Name = "lblValidPhases1"
        Me.lblValidPhases1.Size = New System.Drawing.Size(73, 23)
        Me.lblValidPhases1.TabIndex = 11
        Me.lblValidPhases1.Tag = "ValidPhases"
        Me.lblValidPhases1.Text = "Valid phases:"
        '
        'chkReactions
        '
        Me.chkReactions.AutoSize = True
        Me.chkReactions.Location = New System.Drawing.Point(7, 172)
        Me.chkReactions.Name = "chkReactions"
        Me.chkReactions.Size = New System.Drawing.Size(112, 17)
        Me.chkReactions.TabIndex = 3
        Me.chkReactions.Tag = "UseReactions"
        Me.chkReactions.Text = "Reactions present"
        Me.chkReactions.UseVisualStyleBackColor = True
        '
        'rbBatchDistillationColumn
        '
        Me.rbBatchDistillationColumn.AutoSize = True
        Me.rbBatchDistillationColumn.Location = New System.Drawing.Point(7, 67)
        Me.rbBatchDistillationColumn.Name = "rbBatchDistillationColumn"
        Me.rbBatchDistillationColumn.Size = New System.Drawing.Size(138, 17)
        Me.rbBatchDistillationColumn.TabIndex = 2
        Me.rbBatchDistillationColumn.Tag = "Batch distillation column"
        Me.rbBatchDistillationColumn.Text = "Batch distillation column"
        Me.rbBatchDistillationColumn.UseVisualStyleBackColor = True
        '
        'rbTankOverheadCondenser
        '
        Me.rbTankOverheadCondenser.AutoSize = True
        Me.rbTankOverheadCondenser.Location = New System.Drawing.Point(7, 43)
        Me.rbTankOverheadCondenser.Name = "rbTankOverheadCondenser"
        Me.rbTankOverheadCondenser.Size = New System.Drawing.Size(151, 17)
        Me.rbTankOverheadCondenser.TabIndex = 1
        Me.rbTankOverheadCondenser.Tag = "Pot + overhead condenser"
        Me.rbTankOverheadCondenser.Text = "Pot + overhead condenser"
        Me.rbTankOverheadCondenser.UseVisualStyleBackColor = True
        '
        'rbTank
        '
        Me.rbTank.AutoSize = True
        Me.rbTank.Location = New System.Drawing.Point(7, 19)
        Me.rbTank.Name = "rbTank"
        Me.rbTank.Size = New System.Drawing.Size(63, 17)
        Me.rbTank.TabIndex = 0
        Me.rbTank.Tag = "Pot"
        Me.rbTank.Text = "Pot only"
        Me.rbTank.UseVisualStyleBackColor = True
        '
        'lblNumberOfStages
        '
        Me.lblNumberOfStages.Location = New System.Drawing.Point(25, 89)
        Me.lblNumberOfStages.Name = "lblNumberOfStages"
        Me.lblNumberOfStages.Size = New System.Drawing.Size(94, 20)
        Me.lblNumberOfStages.TabIndex = 0
        Me.lblNumberOfStages.Tag = "NStage"
        Me.lblNumberOfStages.Text = "Number of stages:"
        '
        'nudNumberOfStages
        '
        Me.nudNumberOfStages.Location = New System.Drawing.Point(121, 87)
        Me.nudNumberOfStages.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNumberOfStages.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudNumberOfStages.Name = "nudNumberOfStages"
        Me.nudNumberOfStages.Size = New System.Drawing.Size(48, 20)
        Me.nudNumberOfStages.TabIndex = 0
        Me.nudNumberOfStages.Tag = "NStage"
        Me.nudNumberOfStages.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'tpgPhases
        '
        Me.tpgPhases.AutoScroll = True
        Me.tpgPhases.Controls.Add(Me.grpInterPhaseMassTransfer)
        Me.tpgPhases.Controls.Add(Me.gpbKeyComp)
        Me.HelpProviderSetup.SetHelpKeyword(Me.tpgPhases, "16")
        Me.HelpProviderSetup.SetHelpNavigator(Me.tpgPhases, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgPhases.Location = New System.Drawing.Point(4, 23)
        Me.tpgPhases.Name = "tpgPhases"
        Me.HelpProviderSetup.SetShowHelp(Me.tpgPhases, False)
        Me.tpgPhases.Size = New System.Drawing.Size(697, 504)
        Me.tpgPhases.TabIndex = 7
        Me.tpgPhases.Text = "Phases"
        Me.tpgPhases.UseVisualStyleBackColor = True
        '
        'grpInterPhaseMassTransfer
        '
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.lblMassTransferRate)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.cmbKLAsolidUOM)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.txtKLAsolid)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.lblKLAsolid)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.cmbKLAgasUOM)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.txtKLAgas)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.lblKLAgas)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.rbModelMassTransfer)
        Me.grpInterPhaseMassTransfer.Controls.Add(Me.rbAssumePhaseEquilibrium)
        Me.grpInterPhaseMassTransfer.Location = New System.Drawing.Point(3, 197)
        Me.grpInterPhaseMassTransfer.Name = "grpInterPhaseMassTransfer"
        Me.grpInterPhaseMassTransfer.Size = New System.Drawing.Size(328, 149)
        Me.grpInterPhaseMassTransfer.TabIndex = 11
        Me.grpInterPhaseMassTransfer.TabStop = False
        Me.grpInterPhaseMassTransfer.Tag = "Pot.PhaseEquilibrium"
        Me.grpInterPhaseMassTransfer.Text = "Inter-phase mass transfer"
        '
        'lblMassTransferRate
        '
        Me.lblMassTransferRate.AutoSize = True
        Me.lblMassTransferRate.Location = New System.Drawing.Point(12, 63)
        Me.lblMassTransferRate.Name = "lblMassTransferRate"
        Me.lblMassTransferRate.Size = New System.Drawing.Size(184, 13)
        Me.lblMassTransferRate.TabIndex = 11
        Me.lblMassTransferRate.Text = "Mass transfer rate = KLA(Ceq - Cbulk)"
        '
        'cmbKLAsolidUOM
        '
        Me.cmbKLAsolidUOM.FormattingEnabled = True
        Me.cmbKLAsolidUOM.Location = New System.Drawing.Point(130, 116)
        Me.cmbKLAsolidUOM.Name = "cmbKLAsolidUOM"
        Me.cmbKLAsolidUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbKLAsolidUOM.TabIndex = 10
        Me.cmbKLAsolidUOM.Tag = "Pot.KLA_solid"
        '
        'txtKLAsolid
        '
        Me.txtKLAsolid.Location = New System.Drawing.Point(81, 116)
        Me.txtKLAsolid.Name = "txtKLAsolid"
        Me.txtKLAsolid.Size = New System.Drawing.Size(48, 20)
        Me.txtKLAsolid.TabIndex = 9
        Me.txtKLAsolid.Tag = "Pot.KLA_solid"
        '
        'lblKLAsolid
        '
        Me.lblKLAsolid.AutoSize = True
        Me.lblKLAsolid.Location = New System.Drawing.Point(12, 119)
        Me.lblKLAsolid.Name = "lblKLAsolid"
        Me.lblKLAsolid.Size = New System.Drawing.Size(57, 13)
        Me.lblKLAsolid.TabIndex = 8
        Me.lblKLAsolid.Text = "KLA(solid):"
        '
        'cmbKLAgasUOM
        '
        Me.cmbKLAgasUOM.FormattingEnabled = True
        Me.cmbKLAgasUOM.Location = New System.Drawing.Point(130, 87)
        Me.cmbKLAgasUOM.Name = "cmbKLAgasUOM"
        Me.cmbKLAgasUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbKLAgasUOM.TabIndex = 7
        Me.cmbKLAgasUOM.Tag = "Pot.KLA"
        '
        'txtKLAgas
        '
        Me.txtKLAgas.Location = New System.Drawing.Point(81, 87)
        Me.txtKLAgas.Name = "txtKLAgas"
        Me.txtKLAgas.Size = New System.Drawing.Size(48, 20)
        Me.txtKLAgas.TabIndex = 6
        Me.txtKLAgas.Tag = "Pot.KLA"
        '
        'lblKLAgas
        '
        Me.lblKLAgas.AutoSize = True
        Me.lblKLAgas.Location = New System.Drawing.Point(12, 90)
        Me.lblKLAgas.Name = "lblKLAgas"
        Me.lblKLAgas.Size = New System.Drawing.Size(53, 13)
        Me.lblKLAgas.TabIndex = 5
        Me.lblKLAgas.Text = "KLA(gas):"
        '
        'rbModelMassTransfer
        '
        Me.rbModelMassTransfer.AutoSize = True
        Me.rbModelMassTransfer.Location = New System.Drawing.Point(12, 42)
        Me.rbModelMassTransfer.Name = "rbModelMassTransfer"
        Me.rbModelMassTransfer.Size = New System.Drawing.Size(207, 17)
        Me.rbModelMassTransfer.TabIndex = 4
        Me.rbModelMassTransfer.TabStop = True
        Me.rbModelMassTransfer.Tag = "No"
        Me.rbModelMassTransfer.Text = "Model mass transfer in the liquid phase"
        Me.rbModelMassTransfer.UseVisualStyleBackColor = True
        '
        'rbAssumePhaseEquilibrium
        '
        Me.rbAssumePhaseEquilibrium.AutoSize = True
        Me.rbAssumePhaseEquilibrium.Location = New System.Drawing.Point(12, 19)
        Me.rbAssumePhaseEquilibrium.Name = "rbAssumePhaseEquilibrium"
        Me.rbAssumePhaseEquilibrium.Size = New System.Drawing.Size(146, 17)
        Me.rbAssumePhaseEquilibrium.TabIndex = 3
        Me.rbAssumePhaseEquilibrium.TabStop = True
        Me.rbAssumePhaseEquilibrium.Tag = "Yes"
        Me.rbAssumePhaseEquilibrium.Text = "Assume phase equilibrium"
        Me.rbAssumePhaseEquilibrium.UseVisualStyleBackColor = True
        '
        'gpbKeyComp
        '
        Me.gpbKeyComp.Controls.Add(Me.lblKeyCompInfo)
        Me.gpbKeyComp.Controls.Add(Me.lblKeyComponents)
        Me.gpbKeyComp.Controls.Add(Me.btnRemoveNComponents)
        Me.gpbKeyComp.Controls.Add(Me.btnRemove1Component)
        Me.gpbKeyComp.Controls.Add(Me.btnAdd1Component)
        Me.gpbKeyComp.Controls.Add(Me.lstAllComponents)
        Me.gpbKeyComp.Controls.Add(Me.lstKeyComponents)
        Me.gpbKeyComp.Controls.Add(Me.lblAllComponents)
        Me.gpbKeyComp.Location = New System.Drawing.Point(3, 15)
        Me.gpbKeyComp.Name = "gpbKeyComp"
        Me.gpbKeyComp.Size = New System.Drawing.Size(328, 176)
        Me.gpbKeyComp.TabIndex = 10
        Me.gpbKeyComp.TabStop = False
        Me.gpbKeyComp.Text = "Key components to identify 2nd liquid phase"
        '
        'lblKeyCompInfo
        '
        Me.lblKeyCompInfo.Location = New System.Drawing.Point(144, 16)
        Me.lblKeyCompInfo.Name = "lblKeyCompInfo"
        Me.lblKeyCompInfo.Size = New System.Drawing.Size(8, 23)
        Me.lblKeyCompInfo.TabIndex = 22
        '
        'lblKeyComponents
        '
        Me.lblKeyComponents.Enabled = False
        Me.lblKeyComponents.Location = New System.Drawing.Point(196, 14)
        Me.lblKeyComponents.Name = "lblKeyComponents"
        Me.lblKeyComponents.Size = New System.Drawing.Size(120, 24)
        Me.lblKeyComponents.TabIndex = 21
        Me.lblKeyComponents.Text = "Selected components"
        Me.lblKeyComponents.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRemoveNComponents
        '
        Me.btnRemoveNComponents.Enabled = False
        Me.btnRemoveNComponents.Location = New System.Drawing.Point(144, 88)
        Me.btnRemoveNComponents.Name = "btnRemoveNComponents"
        Me.btnRemoveNComponents.Size = New System.Drawing.Size(40, 24)
        Me.btnRemoveNComponents.TabIndex = 5
        Me.btnRemoveNComponents.Text = "<<"
        '
        'btnRemove1Component
        '
        Me.btnRemove1Component.Enabled = False
        Me.btnRemove1Component.Location = New System.Drawing.Point(144, 64)
        Me.btnRemove1Component.Name = "btnRemove1Component"
        Me.btnRemove1Component.Size = New System.Drawing.Size(40, 24)
        Me.btnRemove1Component.TabIndex = 4
        Me.btnRemove1Component.Text = "<"
        '
        'btnAdd1Component
        '
        Me.btnAdd1Component.Enabled = False
        Me.btnAdd1Component.Location = New System.Drawing.Point(144, 40)
        Me.btnAdd1Component.Name = "btnAdd1Component"
        Me.btnAdd1Component.Size = New System.Drawing.Size(40, 24)
        Me.btnAdd1Component.TabIndex = 2
        Me.btnAdd1Component.Text = ">"
        '
        'lstAllComponents
        '
        Me.lstAllComponents.Enabled = False
        Me.lstAllComponents.Location = New System.Drawing.Point(12, 38)
        Me.lstAllComponents.Name = "lstAllComponents"
        Me.lstAllComponents.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstAllComponents.Size = New System.Drawing.Size(120, 121)
        Me.lstAllComponents.Sorted = True
        Me.lstAllComponents.TabIndex = 0
        Me.lstAllComponents.Tag = "ComponentList"
        '
        'lstKeyComponents
        '
        Me.lstKeyComponents.Enabled = False
        Me.lstKeyComponents.Location = New System.Drawing.Point(196, 38)
        Me.lstKeyComponents.Name = "lstKeyComponents"
        Me.lstKeyComponents.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstKeyComponents.Size = New System.Drawing.Size(120, 121)
        Me.lstKeyComponents.Sorted = True
        Me.lstKeyComponents.TabIndex = 1
        Me.lstKeyComponents.Tag = "KeyComps"
        '
        'lblAllComponents
        '
        Me.lblAllComponents.Enabled = False
        Me.lblAllComponents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllComponents.Location = New System.Drawing.Point(12, 14)
        Me.lblAllComponents.Name = "lblAllComponents"
        Me.lblAllComponents.Size = New System.Drawing.Size(120, 24)
        Me.lblAllComponents.TabIndex = 14
        Me.lblAllComponents.Text = "Available components"
        Me.lblAllComponents.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpgReactions
        '
        Me.tpgReactions.Controls.Add(Me.grpReactions)
        Me.tpgReactions.Controls.Add(Me.grpCatalyst)
        Me.HelpProviderSetup.SetHelpKeyword(Me.tpgReactions, "17")
        Me.HelpProviderSetup.SetHelpNavigator(Me.tpgReactions, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgReactions.Location = New System.Drawing.Point(4, 23)
        Me.tpgReactions.Name = "tpgReactions"
        Me.HelpProviderSetup.SetShowHelp(Me.tpgReactions, False)
        Me.tpgReactions.Size = New System.Drawing.Size(697, 504)
        Me.tpgReactions.TabIndex = 8
        Me.tpgReactions.Text = "Reactions"
        Me.tpgReactions.UseVisualStyleBackColor = True
        '
        'grpReactions
        '
        Me.grpReactions.Controls.Add(Me.rbInPotOnly)
        Me.grpReactions.Controls.Add(Me.rbInAllStages)
        Me.grpReactions.Controls.Add(Me.cmbColumnReactionModel)
        Me.grpReactions.Controls.Add(Me.lblColumnReactionModel)
        Me.grpReactions.Location = New System.Drawing.Point(3, 3)
        Me.grpReactions.Name = "grpReactions"
        Me.grpReactions.Size = New System.Drawing.Size(361, 100)
        Me.grpReactions.TabIndex = 6
        Me.grpReactions.TabStop = False
        Me.grpReactions.Tag = "ReactionMode"
        Me.grpReactions.Text = "Reactions"
        '
        'rbInPotOnly
        '
        Me.rbInPotOnly.AutoSize = True
        Me.rbInPotOnly.Location = New System.Drawing.Point(9, 71)
        Me.rbInPotOnly.Name = "rbInPotOnly"
        Me.rbInPotOnly.Size = New System.Drawing.Size(154, 17)
        Me.rbInPotOnly.TabIndex = 3
        Me.rbInPotOnly.TabStop = True
        Me.rbInPotOnly.Tag = "Pot only"
        Me.rbInPotOnly.Text = "Reactions occur in pot only"
        Me.rbInPotOnly.UseVisualStyleBackColor = True
        '
        'rbInAllStages
        '
        Me.rbInAllStages.AutoSize = True
        Me.rbInAllStages.Location = New System.Drawing.Point(9, 47)
        Me.rbInAllStages.Name = "rbInAllStages"
        Me.rbInAllStages.Size = New System.Drawing.Size(342, 17)
        Me.rbInAllStages.TabIndex = 2
        Me.rbInAllStages.TabStop = True
        Me.rbInAllStages.Tag = "All stages"
        Me.rbInAllStages.Text = "Reactions occur in all stages except the condenser and reflux drum"
        Me.rbInAllStages.UseVisualStyleBackColor = True
        '
        'cmbColumnReactionModel
        '
        Me.cmbColumnReactionModel.FormattingEnabled = True
        Me.cmbColumnReactionModel.Location = New System.Drawing.Point(107, 16)
        Me.cmbColumnReactionModel.Name = "cmbColumnReactionModel"
        Me.cmbColumnReactionModel.Size = New System.Drawing.Size(121, 21)
        Me.cmbColumnReactionModel.TabIndex = 1
        Me.cmbColumnReactionModel.Tag = "ReactionModel"
        '
        'lblColumnReactionModel
        '
        Me.lblColumnReactionModel.AutoSize = True
        Me.lblColumnReactionModel.Location = New System.Drawing.Point(6, 20)
        Me.lblColumnReactionModel.Name = "lblColumnReactionModel"
        Me.lblColumnReactionModel.Size = New System.Drawing.Size(85, 13)
        Me.lblColumnReactionModel.TabIndex = 0
        Me.lblColumnReactionModel.Text = "Reaction Model:"
        '
        'grpCatalyst
        '
        Me.grpCatalyst.Controls.Add(Me.cmbCatalystDensityUOM)
        Me.grpCatalyst.Controls.Add(Me.txtCatalystDensity)
        Me.grpCatalyst.Controls.Add(Me.cmbCatalystVolumeUOM)
        Me.grpCatalyst.Controls.Add(Me.txtCatalystVolume)
        Me.grpCatalyst.Controls.Add(Me.rbCatalystDensity)
        Me.grpCatalyst.Controls.Add(Me.rbCatalystVolume)
        Me.grpCatalyst.Controls.Add(Me.chkIgnoreVolume)
        Me.grpCatalyst.Controls.Add(Me.cmbCatalystMassUOM)
        Me.grpCatalyst.Controls.Add(Me.txtCatalystMass)
        Me.grpCatalyst.Controls.Add(Me.chkSolidCatalystPresent)
        Me.grpCatalyst.Controls.Add(Me.lblCatalystMass)
        Me.grpCatalyst.Location = New System.Drawing.Point(3, 109)
        Me.grpCatalyst.Name = "grpCatalyst"
        Me.grpCatalyst.Size = New System.Drawing.Size(361, 152)
        Me.grpCatalyst.TabIndex = 7
        Me.grpCatalyst.TabStop = False
        Me.grpCatalyst.Tag = "Pot.CatVolSpec"
        Me.grpCatalyst.Text = "Catalyst"
        '
        'cmbCatalystDensityUOM
        '
        Me.cmbCatalystDensityUOM.FormattingEnabled = True
        Me.cmbCatalystDensityUOM.Location = New System.Drawing.Point(127, 121)
        Me.cmbCatalystDensityUOM.Name = "cmbCatalystDensityUOM"
        Me.cmbCatalystDensityUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbCatalystDensityUOM.TabIndex = 11
        Me.cmbCatalystDensityUOM.Tag = "Pot.CatDensity"
        '
        'txtCatalystDensity
        '
        Me.txtCatalystDensity.Location = New System.Drawing.Point(78, 121)
        Me.txtCatalystDensity.Name = "txtCatalystDensity"
        Me.txtCatalystDensity.Size = New System.Drawing.Size(48, 20)
        Me.txtCatalystDensity.TabIndex = 10
        Me.txtCatalystDensity.Tag = "Pot.CatDensity"
        '
        'cmbCatalystVolumeUOM
        '
        Me.cmbCatalystVolumeUOM.FormattingEnabled = True
        Me.cmbCatalystVolumeUOM.Location = New System.Drawing.Point(127, 98)
        Me.cmbCatalystVolumeUOM.Name = "cmbCatalystVolumeUOM"
        Me.cmbCatalystVolumeUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbCatalystVolumeUOM.TabIndex = 9
        Me.cmbCatalystVolumeUOM.Tag = "Pot.VCatInput"
        '
        'txtCatalystVolume
        '
        Me.txtCatalystVolume.Location = New System.Drawing.Point(78, 98)
        Me.txtCatalystVolume.Name = "txtCatalystVolume"
        Me.txtCatalystVolume.Size = New System.Drawing.Size(48, 20)
        Me.txtCatalystVolume.TabIndex = 8
        Me.txtCatalystVolume.Tag = "Pot.VCatInput"
        '
        'rbCatalystDensity
        '
        Me.rbCatalystDensity.AutoSize = True
        Me.rbCatalystDensity.Location = New System.Drawing.Point(9, 122)
        Me.rbCatalystDensity.Name = "rbCatalystDensity"
        Me.rbCatalystDensity.Size = New System.Drawing.Size(63, 17)
        Me.rbCatalystDensity.TabIndex = 7
        Me.rbCatalystDensity.TabStop = True
        Me.rbCatalystDensity.Tag = "Density"
        Me.rbCatalystDensity.Text = "Density:"
        Me.rbCatalystDensity.UseVisualStyleBackColor = True
        '
        'rbCatalystVolume
        '
        Me.rbCatalystVolume.AutoSize = True
        Me.rbCatalystVolume.Location = New System.Drawing.Point(9, 99)
        Me.rbCatalystVolume.Name = "rbCatalystVolume"
        Me.rbCatalystVolume.Size = New System.Drawing.Size(63, 17)
        Me.rbCatalystVolume.TabIndex = 6
        Me.rbCatalystVolume.TabStop = True
        Me.rbCatalystVolume.Tag = "Volume"
        Me.rbCatalystVolume.Text = "Volume:"
        Me.rbCatalystVolume.UseVisualStyleBackColor = True
        '
        'chkIgnoreVolume
        '
        Me.chkIgnoreVolume.AutoSize = True
        Me.chkIgnoreVolume.Location = New System.Drawing.Point(9, 76)
        Me.chkIgnoreVolume.Name = "chkIgnoreVolume"
        Me.chkIgnoreVolume.Size = New System.Drawing.Size(193, 17)
        Me.chkIgnoreVolume.TabIndex = 5
        Me.chkIgnoreVolume.Tag = "Pot.IgnoreCatVol"
        Me.chkIgnoreVolume.Text = "Ignore volume occupied by catalyst"
        Me.chkIgnoreVolume.UseVisualStyleBackColor = True
        '
        'cmbCatalystMassUOM
        '
        Me.cmbCatalystMassUOM.FormattingEnabled = True
        Me.cmbCatalystMassUOM.Location = New System.Drawing.Point(96, 40)
        Me.cmbCatalystMassUOM.Name = "cmbCatalystMassUOM"
        Me.cmbCatalystMassUOM.Size = New System.Drawing.Size(58, 21)
        Me.cmbCatalystMassUOM.TabIndex = 4
        Me.cmbCatalystMassUOM.Tag = "Pot.CatWt"
        '
        'txtCatalystMass
        '
        Me.txtCatalystMass.Location = New System.Drawing.Point(47, 40)
        Me.txtCatalystMass.Name = "txtCatalystMass"
        Me.txtCatalystMass.Size = New System.Drawing.Size(48, 20)
        Me.txtCatalystMass.TabIndex = 3
        Me.txtCatalystMass.Tag = "Pot.CatWt"
        '
        'chkSolidCatalystPresent
        '
        Me.chkSolidCatalystPresent.AutoSize = True
        Me.chkSolidCatalystPresent.Location = New System.Drawing.Point(9, 19)
        Me.chkSolidCatalystPresent.Name = "chkSolidCatalystPresent"
        Me.chkSolidCatalystPresent.Size = New System.Drawing.Size(126, 17)
        Me.chkSolidCatalystPresent.TabIndex = 2
        Me.chkSolidCatalystPresent.Tag = "Pot.CatPresent"
        Me.chkSolidCatalystPresent.Text = "Solid catalyst present"
        Me.chkSolidCatalystPresent.UseVisualStyleBackColor = True
        '
        'lblCatalystMass
        '
        Me.lblCatalystMass.AutoSize = True
        Me.lblCatalystMass.Location = New System.Drawing.Point(6, 43)
        Me.lblCatalystMass.Name = "lblCatalystMass"
        Me.lblCatalystMass.Size = New System.Drawing.Size(35, 13)
        Me.lblCatalystMass.TabIndex = 1
        Me.lblCatalystMass.Text = "Mass:"
        '
        'HelpProviderSetup
        '
        Me.HelpProviderSetup.HelpNamespace = ""
        '
        'ctlSetup
        '
        Me.Controls.Add(Me.tabSetupTabs)
        Me.Name = "ctlSetup"
        Me.Size = New System.Drawing.Size(705, 531)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSetupTabs.ResumeLayout(False)
        Me.tpgConfiguration.ResumeLayout(False)
        Me.grpPotOnly.ResumeLayout(False)
        Me.grpSimOption.ResumeLayout(False)
        Me.grpSimOption.PerformLayout()
        Me.grpShortcutSpecifications.ResumeLayout(False)
        Me.grpShortcutSpecifications.PerformLayout()
        Me.grpModelDetail.ResumeLayout(False)
        Me.grpModelDetail.PerformLayout()
        Me.grpConfiguration.ResumeLayout(False)
        Me.grpConfiguration.PerformLayout()
        Me.grpKeyCompAPlus.ResumeLayout(False)
        CType(Me.nudNumberOfStages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgPhases.ResumeLayout(False)
        Me.grpInterPhaseMassTransfer.ResumeLayout(False)
        Me.grpInterPhaseMassTransfer.PerformLayout()
        Me.gpbKeyComp.ResumeLayout(False)
        Me.tpgReactions.ResumeLayout(False)
        Me.grpReactions.ResumeLayout(False)
        Me.grpReactions.PerformLayout()
        Me.grpCatalyst.ResumeLayout(False)
        Me.grpCatalyst.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
