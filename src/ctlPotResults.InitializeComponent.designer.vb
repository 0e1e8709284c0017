Partial Class ctlPotResults
    Inherits ctlABSForm

    Friend WithEvents grdConditions As ResultsGrid
    Friend WithEvents HelpProviderPotResults As System.Windows.Forms.HelpProvider
    Friend WithEvents grpHoldupSummary1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpHldComposition As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbHldCompositionBasis As System.Windows.Forms.ComboBox
    Friend WithEvents grdHldComposition As ResultsGrid
    Friend WithEvents tpgHoldup As System.Windows.Forms.TabPage
    Friend WithEvents grdHoldup As ResultsGrid
    Friend WithEvents grpConditions As System.Windows.Forms.GroupBox
    Friend WithEvents grpHoldupSummary As System.Windows.Forms.GroupBox
    Friend WithEvents lblBasis As System.Windows.Forms.Label
    Friend WithEvents cmbBasis As System.Windows.Forms.ComboBox
    Friend WithEvents tabPotResults As System.Windows.Forms.TabControl
    Friend WithEvents grdHoldupSummary As ResultsGrid
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents tpgHeating As System.Windows.Forms.TabPage
    Friend WithEvents tpgJacket As System.Windows.Forms.TabPage
    Friend WithEvents tpgCoils As System.Windows.Forms.TabPage
    Friend WithEvents tpgExtHX As System.Windows.Forms.TabPage
    Friend WithEvents grdSummary As ResultsGrid
    Friend WithEvents grdJacketHeat As ResultsGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPotResults))
        Me.tabPotResults = New System.Windows.Forms.TabControl()
        Me.tpgHoldup = New System.Windows.Forms.TabPage()
        Me.GrpHldComposition = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbHldCompositionBasis = New System.Windows.Forms.ComboBox()
        Me.grdHldComposition = New BatchSep.ResultsGrid()
        Me.grpHoldupSummary1 = New System.Windows.Forms.GroupBox()
        Me.grdHoldup = New BatchSep.ResultsGrid()
        Me.tpgMain = New System.Windows.Forms.TabPage()
        Me.grpConditions = New System.Windows.Forms.GroupBox()
        Me.grdConditions = New BatchSep.ResultsGrid()
        Me.grpHoldupSummary = New System.Windows.Forms.GroupBox()
        Me.lblBasis = New System.Windows.Forms.Label()
        Me.cmbBasis = New System.Windows.Forms.ComboBox()
        Me.grdHoldupSummary = New BatchSep.ResultsGrid()
        Me.tpgHeating = New System.Windows.Forms.TabPage()
        Me.grdSummary = New BatchSep.ResultsGrid()
        Me.tpgJacket = New System.Windows.Forms.TabPage()
        Me.grdJacketHeat = New BatchSep.ResultsGrid()
        Me.grdJacketCool = New BatchSep.ResultsGrid()
        Me.tpgCoils = New System.Windows.Forms.TabPage()
        Me.grdCoilsCool = New BatchSep.ResultsGrid()
        Me.grdCoilsHeat = New BatchSep.ResultsGrid()
        Me.tpgExtHX = New System.Windows.Forms.TabPage()
        Me.grdExtHXCool = New BatchSep.ResultsGrid()
        Me.grdExtHXHeat = New BatchSep.ResultsGrid()
        Me.HelpProviderPotResults = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPotResults.SuspendLayout()
        Me.tpgHoldup.SuspendLayout()
        Me.GrpHldComposition.SuspendLayout()
        Me.grpHoldupSummary1.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.grpConditions.SuspendLayout()
        Me.grpHoldupSummary.SuspendLayout()
        Me.tpgHeating.SuspendLayout()
        Me.tpgJacket.SuspendLayout()
        Me.tpgCoils.SuspendLayout()
        Me.tpgExtHX.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabPotResults
        '
        Me.tabPotResults.Controls.Add(Me.tpgHoldup)
        Me.tabPotResults.Controls.Add(Me.tpgMain)
        Me.tabPotResults.Controls.Add(Me.tpgHeating)
        Me.tabPotResults.Controls.Add(Me.tpgJacket)
        Me.tabPotResults.Controls.Add(Me.tpgCoils)
        Me.tabPotResults.Controls.Add(Me.tpgExtHX)
        Me.tabPotResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderPotResults.SetHelpKeyword(Me.tabPotResults, "120")
        Me.HelpProviderPotResults.SetHelpNavigator(Me.tabPotResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabPotResults.Location = New System.Drawing.Point(0, 0)
        Me.tabPotResults.Name = "tabPotResults"
        Me.tabPotResults.SelectedIndex = 0
        Me.HelpProviderPotResults.SetShowHelp(Me.tabPotResults, False)
        Me.tabPotResults.Size = New System.Drawing.Size(548, 501)
        Me.tabPotResults.TabIndex = 0
        '
        'tpgHoldup
        '
        Me.tpgHoldup.Controls.Add(Me.GrpHldComposition)
        Me.tpgHoldup.Controls.Add(Me.grpHoldupSummary1)
        Me.tpgHoldup.Location = New System.Drawing.Point(4, 22)
        Me.tpgHoldup.Name = "tpgHoldup"
        Me.tpgHoldup.Size = New System.Drawing.Size(540, 475)
        Me.tpgHoldup.TabIndex = 8
        Me.tpgHoldup.Text = "Holdup"
        Me.tpgHoldup.UseVisualStyleBackColor = True
        '
        'GrpHldComposition
        '
        Me.GrpHldComposition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrpHldComposition.Controls.Add(Me.Label1)
        Me.GrpHldComposition.Controls.Add(Me.cmbHldCompositionBasis)
        Me.GrpHldComposition.Controls.Add(Me.grdHldComposition)
        Me.GrpHldComposition.Location = New System.Drawing.Point(3, 227)
        Me.GrpHldComposition.Name = "GrpHldComposition"
        Me.GrpHldComposition.Size = New System.Drawing.Size(534, 245)
        Me.GrpHldComposition.TabIndex = 3
        Me.GrpHldComposition.TabStop = False
        Me.GrpHldComposition.Text = "Composition"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(407, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Basis:"
        '
        'cmbHldCompositionBasis
        '
        Me.cmbHldCompositionBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHldCompositionBasis.FormattingEnabled = True
        Me.cmbHldCompositionBasis.Location = New System.Drawing.Point(448, 15)
        Me.cmbHldCompositionBasis.Name = "cmbHldCompositionBasis"
        Me.cmbHldCompositionBasis.Size = New System.Drawing.Size(80, 21)
        Me.cmbHldCompositionBasis.TabIndex = 1
        Me.cmbHldCompositionBasis.Tag = "ResultsBasis"
        '
        'grdHldComposition
        '
        Me.grdHldComposition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdHldComposition.AutoSizeMinHeight = 10
        Me.grdHldComposition.AutoSizeMinWidth = 10
        Me.grdHldComposition.AutoStretchColumnsToFitWidth = False
        Me.grdHldComposition.AutoStretchRowsToFitHeight = False
        Me.grdHldComposition.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdHldComposition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdHldComposition.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdHldComposition.CustomSort = False
        Me.grdHldComposition.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdHldComposition.GridToolTipActive = True
        Me.grdHldComposition.Location = New System.Drawing.Point(7, 42)
        Me.grdHldComposition.Name = "grdHldComposition"
        Me.grdHldComposition.Size = New System.Drawing.Size(521, 197)
        Me.grdHldComposition.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdHldComposition.TabIndex = 0
        '
        'grpHoldupSummary1
        '
        Me.grpHoldupSummary1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHoldupSummary1.Controls.Add(Me.grdHoldup)
        Me.grpHoldupSummary1.Location = New System.Drawing.Point(3, 3)
        Me.grpHoldupSummary1.Name = "grpHoldupSummary1"
        Me.grpHoldupSummary1.Size = New System.Drawing.Size(534, 209)
        Me.grpHoldupSummary1.TabIndex = 2
        Me.grpHoldupSummary1.TabStop = False
        Me.grpHoldupSummary1.Text = "Summary"
        '
        'grdHoldup
        '
        Me.grdHoldup.AutoSizeMinHeight = 10
        Me.grdHoldup.AutoSizeMinWidth = 10
        Me.grdHoldup.AutoStretchColumnsToFitWidth = False
        Me.grdHoldup.AutoStretchRowsToFitHeight = False
        Me.grdHoldup.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdHoldup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdHoldup.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdHoldup.CustomSort = False
        Me.grdHoldup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHoldup.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdHoldup.GridToolTipActive = True
        Me.grdHoldup.Location = New System.Drawing.Point(3, 16)
        Me.grdHoldup.Name = "grdHoldup"
        Me.grdHoldup.Size = New System.Drawing.Size(528, 190)
        Me.grdHoldup.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdHoldup.TabIndex = 1
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.grpConditions)
        Me.tpgMain.Controls.Add(Me.grpHoldupSummary)
        Me.tpgMain.Location = New System.Drawing.Point(4, 22)
        Me.tpgMain.Name = "tpgMain"
        Me.tpgMain.Size = New System.Drawing.Size(540, 475)
        Me.tpgMain.TabIndex = 3
        Me.tpgMain.Text = "Main"
        Me.tpgMain.UseVisualStyleBackColor = True
        '
        'grpConditions
        '
        Me.grpConditions.Controls.Add(Me.grdConditions)
        Me.grpConditions.Location = New System.Drawing.Point(0, 0)
        Me.grpConditions.Name = "grpConditions"
        Me.grpConditions.Size = New System.Drawing.Size(534, 170)
        Me.grpConditions.TabIndex = 2
        Me.grpConditions.TabStop = False
        Me.grpConditions.Text = "Conditions"
        '
        'grdConditions
        '
        Me.grdConditions.AutoSizeMinHeight = 10
        Me.grdConditions.AutoSizeMinWidth = 10
        Me.grdConditions.AutoStretchColumnsToFitWidth = False
        Me.grdConditions.AutoStretchRowsToFitHeight = False
        Me.grdConditions.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdConditions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdConditions.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdConditions.CustomSort = False
        Me.grdConditions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdConditions.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdConditions.GridToolTipActive = True
        Me.grdConditions.Location = New System.Drawing.Point(3, 16)
        Me.grdConditions.Name = "grdConditions"
        Me.grdConditions.Size = New System.Drawing.Size(528, 151)
        Me.grdConditions.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdConditions.TabIndex = 66
        '
        'grpHoldupSummary
        '
        Me.grpHoldupSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpHoldupSummary.Controls.Add(Me.lblBasis)
        Me.grpHoldupSummary.Controls.Add(Me.cmbBasis)
        Me.grpHoldupSummary.Controls.Add(Me.grdHoldupSummary)
        Me.grpHoldupSummary.Location = New System.Drawing.Point(0, 185)
        Me.grpHoldupSummary.Name = "grpHoldupSummary"
        Me.grpHoldupSummary.Size = New System.Drawing.Size(534, 276)
        Me.grpHoldupSummary.TabIndex = 1
        Me.grpHoldupSummary.TabStop = False
        Me.grpHoldupSummary.Text = "Holdup summary"
        '
        'lblBasis
        '
        Me.lblBasis.AutoSize = True
        Me.lblBasis.Location = New System.Drawing.Point(407, 18)
        Me.lblBasis.Name = "lblBasis"
        Me.lblBasis.Size = New System.Drawing.Size(35, 13)
        Me.lblBasis.TabIndex = 2
        Me.lblBasis.Text = "Basis:"
        '
        'cmbBasis
        '
        Me.cmbBasis.FormattingEnabled = True
        Me.cmbBasis.Location = New System.Drawing.Point(448, 15)
        Me.cmbBasis.Name = "cmbBasis"
        Me.cmbBasis.Size = New System.Drawing.Size(80, 21)
        Me.cmbBasis.TabIndex = 1
        Me.cmbBasis.Tag = "ResultsBasis"
        '
        'grdHoldupSummary
        '
        Me.grdHoldupSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdHoldupSummary.AutoSizeMinHeight = 10
        Me.grdHoldupSummary.AutoSizeMinWidth = 10
        Me.grdHoldupSummary.AutoStretchColumnsToFitWidth = False
        Me.grdHoldupSummary.AutoStretchRowsToFitHeight = False
        Me.grdHoldupSummary.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdHoldupSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdHoldupSummary.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdHoldupSummary.CustomSort = False
        Me.grdHoldupSummary.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdHoldupSummary.GridToolTipActive = True
        Me.grdHoldupSummary.Location = New System.Drawing.Point(7, 42)
        Me.grdHoldupSummary.Name = "grdHoldupSummary"
        Me.grdHoldupSummary.Size = New System.Drawing.Size(521, 228)
        Me.grdHoldupSummary.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdHoldupSummary.TabIndex = 0
        '
        'tpgHeating
        '
        Me.tpgHeating.Controls.Add(Me.grdSummary)
        Me.tpgHeating.Location = New System.Drawing.Point(4, 22)
        Me.tpgHeating.Name = "tpgHeating"
        Me.tpgHeating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tpgHeating.Size = New System.Drawing.Size(540, 475)
        Me.tpgHeating.TabIndex = 4
        Me.tpgHeating.Text = "Heat Transfer Summary"
        Me.tpgHeating.UseVisualStyleBackColor = True
        '
        'grdSummary
        '
        Me.grdSummary.AutoSizeMinHeight = 10
        Me.grdSummary.AutoSizeMinWidth = 10
        Me.grdSummary.AutoStretchColumnsToFitWidth = False
        Me.grdSummary.AutoStretchRowsToFitHeight = False
        Me.grdSummary.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdSummary.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdSummary.CustomSort = False
        Me.grdSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSummary.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdSummary.GridToolTipActive = True
        Me.grdSummary.Location = New System.Drawing.Point(0, 0)
        Me.grdSummary.Name = "grdSummary"
        Me.grdSummary.Size = New System.Drawing.Size(540, 475)
        Me.grdSummary.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdSummary.TabIndex = 0
        '
        'tpgJacket
        '
        Me.tpgJacket.Controls.Add(Me.grdJacketHeat)
        Me.tpgJacket.Controls.Add(Me.grdJacketCool)
        Me.tpgJacket.Location = New System.Drawing.Point(4, 22)
        Me.tpgJacket.Name = "tpgJacket"
        Me.tpgJacket.Size = New System.Drawing.Size(540, 475)
        Me.tpgJacket.TabIndex = 5
        Me.tpgJacket.Text = "Jacket"
        Me.tpgJacket.UseVisualStyleBackColor = True
        '
        'grdJacketHeat
        '
        Me.grdJacketHeat.AutoSizeMinHeight = 10
        Me.grdJacketHeat.AutoSizeMinWidth = 10
        Me.grdJacketHeat.AutoStretchColumnsToFitWidth = False
        Me.grdJacketHeat.AutoStretchRowsToFitHeight = False
        Me.grdJacketHeat.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdJacketHeat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdJacketHeat.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdJacketHeat.CustomSort = False
        Me.grdJacketHeat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdJacketHeat.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdJacketHeat.GridToolTipActive = True
        Me.grdJacketHeat.Location = New System.Drawing.Point(0, 0)
        Me.grdJacketHeat.Name = "grdJacketHeat"
        Me.grdJacketHeat.Size = New System.Drawing.Size(540, 475)
        Me.grdJacketHeat.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdJacketHeat.TabIndex = 1
        '
        'grdJacketCool
        '
        Me.grdJacketCool.AutoSizeMinHeight = 10
        Me.grdJacketCool.AutoSizeMinWidth = 10
        Me.grdJacketCool.AutoStretchColumnsToFitWidth = False
        Me.grdJacketCool.AutoStretchRowsToFitHeight = False
        Me.grdJacketCool.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdJacketCool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdJacketCool.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdJacketCool.CustomSort = False
        Me.grdJacketCool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdJacketCool.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdJacketCool.GridToolTipActive = True
        Me.grdJacketCool.Location = New System.Drawing.Point(0, 0)
        Me.grdJacketCool.Name = "grdJacketCool"
        Me.grdJacketCool.Size = New System.Drawing.Size(540, 475)
        Me.grdJacketCool.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdJacketCool.TabIndex = 5
        '
        'tpgCoils
        '
        Me.tpgCoils.Controls.Add(Me.grdCoilsCool)
        Me.tpgCoils.Controls.Add(Me.grdCoilsHeat)
        Me.tpgCoils.Location = New System.Drawing.Point(4, 22)
        Me.tpgCoils.Name = "tpgCoils"
        Me.tpgCoils.Size = New System.Drawing.Size(540, 475)
        Me.tpgCoils.TabIndex = 6
        Me.tpgCoils.Text = "Coils"
        Me.tpgCoils.UseVisualStyleBackColor = True
        '
        'grdCoilsCool
        '
        Me.grdCoilsCool.AutoSizeMinHeight = 10
        Me.grdCoilsCool.AutoSizeMinWidth = 10
        Me.grdCoilsCool.AutoStretchColumnsToFitWidth = False
        Me.grdCoilsCool.AutoStretchRowsToFitHeight = False
        Me.grdCoilsCool.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdCoilsCool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCoilsCool.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdCoilsCool.CustomSort = False
        Me.grdCoilsCool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCoilsCool.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdCoilsCool.GridToolTipActive = True
        Me.grdCoilsCool.Location = New System.Drawing.Point(0, 0)
        Me.grdCoilsCool.Name = "grdCoilsCool"
        Me.grdCoilsCool.Size = New System.Drawing.Size(540, 475)
        Me.grdCoilsCool.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdCoilsCool.TabIndex = 2
        '
        'grdCoilsHeat
        '
        Me.grdCoilsHeat.AutoSizeMinHeight = 10
        Me.grdCoilsHeat.AutoSizeMinWidth = 10
        Me.grdCoilsHeat.AutoStretchColumnsToFitWidth = False
        Me.grdCoilsHeat.AutoStretchRowsToFitHeight = False
        Me.grdCoilsHeat.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdCoilsHeat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCoilsHeat.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdCoilsHeat.CustomSort = False
        Me.grdCoilsHeat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCoilsHeat.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdCoilsHeat.GridToolTipActive = True
        Me.grdCoilsHeat.Location = New System.Drawing.Point(0, 0)
        Me.grdCoilsHeat.Name = "grdCoilsHeat"
        Me.grdCoilsHeat.Size = New System.Drawing.Size(540, 475)
        Me.grdCoilsHeat.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdCoilsHeat.TabIndex = 1
        '
        'tpgExtHX
        '
        Me.tpgExtHX.Controls.Add(Me.grdExtHXCool)
        Me.tpgExtHX.Controls.Add(Me.grdExtHXHeat)
        Me.tpgExtHX.Location = New System.Drawing.Point(4, 22)
        Me.tpgExtHX.Name = "tpgExtHX"
        Me.tpgExtHX.Size = New System.Drawing.Size(540, 475)
        Me.tpgExtHX.TabIndex = 7
        Me.tpgExtHX.Text = "External Exchanger"
        Me.tpgExtHX.UseVisualStyleBackColor = True
        '
        'grdExtHXCool
        '
        Me.grdExtHXCool.AutoSizeMinHeight = 10
        Me.grdExtHXCool.AutoSizeMinWidth = 10
        Me.grdExtHXCool.AutoStretchColumnsToFitWidth = False
        Me.grdExtHXCool.AutoStretchRowsToFitHeight = False
        Me.grdExtHXCool.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdExtHXCool.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdExtHXCool.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdExtHXCool.CustomSort = False
        Me.grdExtHXCool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExtHXCool.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdExtHXCool.GridToolTipActive = True
        Me.grdExtHXCool.Location = New System.Drawing.Point(0, 0)
        Me.grdExtHXCool.Name = "grdExtHXCool"
        Me.grdExtHXCool.Size = New System.Drawing.Size(540, 475)
        Me.grdExtHXCool.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdExtHXCool.TabIndex = 2
        '
        'grdExtHXHeat
        '
        Me.grdExtHXHeat.AutoSizeMinHeight = 10
        Me.grdExtHXHeat.AutoSizeMinWidth = 10
        Me.grdExtHXHeat.AutoStretchColumnsToFitWidth = False
        Me.grdExtHXHeat.AutoStretchRowsToFitHeight = False
        Me.grdExtHXHeat.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdExtHXHeat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdExtHXHeat.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdExtHXHeat.CustomSort = False
        Me.grdExtHXHeat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExtHXHeat.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdExtHXHeat.GridToolTipActive = True
        Me.grdExtHXHeat.Location = New System.Drawing.Point(0, 0)
        Me.grdExtHXHeat.Name = "grdExtHXHeat"
        Me.grdExtHXHeat.Size = New System.Drawing.Size(540, 475)
        Me.grdExtHXHeat.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdExtHXHeat.TabIndex = 1
        '
        'ctlPotResults
        '
        Me.Controls.Add(Me.tabPotResults)
        Me.Name = "ctlPotResults"
        Me.Size = New System.Drawing.Size(548, 501)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPotResults.ResumeLayout(False)
        Me.tpgHoldup.ResumeLayout(False)
        Me.GrpHldComposition.ResumeLayout(False)
        Me.GrpHldComposition.PerformLayout()
        Me.grpHoldupSummary1.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.grpConditions.ResumeLayout(False)
        Me.grpHoldupSummary.ResumeLayout(False)
        Me.grpHoldupSummary.PerformLayout()
        Me.tpgHeating.ResumeLayout(False)
        Me.tpgJacket.ResumeLayout(False)
        Me.tpgCoils.ResumeLayout(False)
        Me.tpgExtHX.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
