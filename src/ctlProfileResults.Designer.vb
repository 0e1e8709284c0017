Partial Class ctlProfileResults
    Inherits Global.BatchSep.ctlABSForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim componentResources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlProfileResults))
        Me.tabProfileResults = New System.Windows.Forms.TabControl()
        Me.tpgTPFQ = New System.Windows.Forms.TabPage()
        Me.cboTPFQOpStep = New System.Windows.Forms.ComboBox()
        Me.rbTPFQOp = New System.Windows.Forms.RadioButton()
        Me.rbTPFQCurrent = New System.Windows.Forms.RadioButton()
        Me.grdTPFQ = New BatchSep.ResultsGrid()
        Me.lblTPFQBasis = New System.Windows.Forms.Label()
        Me.cboTPFQBasis = New System.Windows.Forms.ComboBox()
        Me.tpgComposition = New System.Windows.Forms.TabPage()
        Me.cboCompOpStep = New System.Windows.Forms.ComboBox()
        Me.rbCompOp = New System.Windows.Forms.RadioButton()
        Me.rbCompCurrent = New System.Windows.Forms.RadioButton()
        Me.cboCompView = New System.Windows.Forms.ComboBox()
        Me.lblCompView = New System.Windows.Forms.Label()
        Me.grdCompositions = New BatchSep.ResultsGrid()
        Me.lblCompBasis = New System.Windows.Forms.Label()
        Me.cboCompBasis = New System.Windows.Forms.ComboBox()
        Me.tpgHoldups = New System.Windows.Forms.TabPage()
        Me.cboHoldupOpStep = New System.Windows.Forms.ComboBox()
        Me.rbHoldupOp = New System.Windows.Forms.RadioButton()
        Me.rbHoldupCurrent = New System.Windows.Forms.RadioButton()
        Me.grdHoldup = New BatchSep.ResultsGrid()
        Me.lblHoldupBasis = New System.Windows.Forms.Label()
        Me.cboHoldupBasis = New System.Windows.Forms.ComboBox()
        Me.tpgReactions = New System.Windows.Forms.TabPage()
        Me.cboReactionsOpStep = New System.Windows.Forms.ComboBox()
        Me.rbReactionsOp = New System.Windows.Forms.RadioButton()
        Me.rbReactionsCurrent = New System.Windows.Forms.RadioButton()
        Me.grdReactions = New BatchSep.ResultsGrid()
        Me.tpgProperties = New System.Windows.Forms.TabPage()
        Me.cboPropOpStep = New System.Windows.Forms.ComboBox()
        Me.rbPropOp = New System.Windows.Forms.RadioButton()
        Me.rbPropCurrent = New System.Windows.Forms.RadioButton()
        Me.pnlDummy = New System.Windows.Forms.Panel()
        Me.grdProperties = New BatchSep.ResultsGrid()
        Me.tpgFlooding = New System.Windows.Forms.TabPage()
        Me.cboFloodOpStep = New System.Windows.Forms.ComboBox()
        Me.rbFloodOp = New System.Windows.Forms.RadioButton()
        Me.rbFloodCurrent = New System.Windows.Forms.RadioButton()
        Me.grdFlooding = New BatchSep.ResultsGrid()
        Me.HelpProviderProfileResults = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProfileResults.SuspendLayout()
        Me.tpgTPFQ.SuspendLayout()
        Me.tpgComposition.SuspendLayout()
        Me.tpgHoldups.SuspendLayout()
        Me.tpgReactions.SuspendLayout()
        Me.tpgProperties.SuspendLayout()
        Me.tpgFlooding.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrProvider
        '
        Me.ErrProvider.Icon = CType(componentResources.GetObject("ErrProvider.Icon"), System.Drawing.Icon)
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(componentResources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        Me.imlImages.Images.SetKeyName(1, "")
        '
        'tabProfileResults
        '
        Me.tabProfileResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabProfileResults.Controls.Add(Me.tpgTPFQ)
        Me.tabProfileResults.Controls.Add(Me.tpgComposition)
        Me.tabProfileResults.Controls.Add(Me.tpgHoldups)
        Me.tabProfileResults.Controls.Add(Me.tpgReactions)
        Me.tabProfileResults.Controls.Add(Me.tpgProperties)
        Me.tabProfileResults.Controls.Add(Me.tpgFlooding)
        Me.HelpProviderProfileResults.SetHelpKeyword(Me.tabProfileResults, "120")
        Me.HelpProviderProfileResults.SetHelpNavigator(Me.tabProfileResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabProfileResults.Location = New System.Drawing.Point(0, 0)
        Me.tabProfileResults.Name = "tabProfileResults"
        Me.tabProfileResults.SelectedIndex = 0
        Me.HelpProviderProfileResults.SetShowHelp(Me.tabProfileResults, False)
        Me.tabProfileResults.Size = New System.Drawing.Size(425, 275)
        Me.tabProfileResults.TabIndex = 0
        '
        'tpgTPFQ
        '
        Me.tpgTPFQ.Controls.Add(Me.cboTPFQOpStep)
        Me.tpgTPFQ.Controls.Add(Me.rbTPFQOp)
        Me.tpgTPFQ.Controls.Add(Me.rbTPFQCurrent)
        Me.tpgTPFQ.Controls.Add(Me.grdTPFQ)
        Me.tpgTPFQ.Controls.Add(Me.lblTPFQBasis)
        Me.tpgTPFQ.Controls.Add(Me.cboTPFQBasis)
        Me.tpgTPFQ.Location = New System.Drawing.Point(4, 22)
        Me.tpgTPFQ.Name = "tpgTPFQ"
        Me.tpgTPFQ.Size = New System.Drawing.Size(417, 249)
        Me.tpgTPFQ.TabIndex = 0
        Me.tpgTPFQ.Text = "TPFQ"
        '
        'cboTPFQOpStep
        '
        Me.cboTPFQOpStep.FormattingEnabled = True
        Me.cboTPFQOpStep.Location = New System.Drawing.Point(206, 28)
        Me.cboTPFQOpStep.Name = "cboTPFQOpStep"
        Me.cboTPFQOpStep.Size = New System.Drawing.Size(97, 21)
        Me.cboTPFQOpStep.TabIndex = 10
        Me.cboTPFQOpStep.Tag = "SelectedOpStep"
        '
        'rbTPFQOp
        '
        Me.rbTPFQOp.AutoSize = True
        Me.rbTPFQOp.Location = New System.Drawing.Point(8, 30)
        Me.rbTPFQOp.Name = "rbTPFQOp"
        Me.rbTPFQOp.Size = New System.Drawing.Size(174, 17)
        Me.rbTPFQOp.TabIndex = 9
        Me.rbTPFQOp.TabStop = True
        Me.rbTPFQOp.Text = "Profiles at end of operating step"
        Me.rbTPFQOp.UseVisualStyleBackColor = True
        '
        'rbTPFQCurrent
        '
        Me.rbTPFQCurrent.AutoSize = True
        Me.rbTPFQCurrent.Location = New System.Drawing.Point(8, 7)
        Me.rbTPFQCurrent.Name = "rbTPFQCurrent"
        Me.rbTPFQCurrent.Size = New System.Drawing.Size(95, 17)
        Me.rbTPFQCurrent.TabIndex = 8
        Me.rbTPFQCurrent.TabStop = True
        Me.rbTPFQCurrent.Text = "Current profiles"
        Me.rbTPFQCurrent.UseVisualStyleBackColor = True
        '
        'grdTPFQ
        '
        Me.grdTPFQ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTPFQ.AutoSizeMinHeight = 10
        Me.grdTPFQ.AutoSizeMinWidth = 10
        Me.grdTPFQ.AutoStretchColumnsToFitWidth = False
        Me.grdTPFQ.AutoStretchRowsToFitHeight = False
        Me.grdTPFQ.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdTPFQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTPFQ.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdTPFQ.CustomSort = False
        Me.grdTPFQ.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdTPFQ.GridToolTipActive = True
        Me.grdTPFQ.Location = New System.Drawing.Point(0, 60)
        Me.grdTPFQ.Name = "grdTPFQ"
        Me.grdTPFQ.Size = New System.Drawing.Size(417, 189)
        Me.grdTPFQ.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdTPFQ.TabIndex = 0
        '
        'lblTPFQBasis
        '
        Me.lblTPFQBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTPFQBasis.Location = New System.Drawing.Point(300, 10)
        Me.lblTPFQBasis.Name = "lblTPFQBasis"
        Me.lblTPFQBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblTPFQBasis.TabIndex = 6
        Me.lblTPFQBasis.Text = "Basis:"
        Me.lblTPFQBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTPFQBasis
        '
        Me.cboTPFQBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTPFQBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTPFQBasis.Location = New System.Drawing.Point(340, 10)
        Me.cboTPFQBasis.Name = "cboTPFQBasis"
        Me.cboTPFQBasis.Size = New System.Drawing.Size(70, 21)
        Me.cboTPFQBasis.TabIndex = 7
        Me.cboTPFQBasis.Tag = ""
        '
        'tpgComposition
        '
        Me.tpgComposition.Controls.Add(Me.cboCompOpStep)
        Me.tpgComposition.Controls.Add(Me.rbCompOp)
        Me.tpgComposition.Controls.Add(Me.rbCompCurrent)
        Me.tpgComposition.Controls.Add(Me.cboCompView)
        Me.tpgComposition.Controls.Add(Me.lblCompView)
        Me.tpgComposition.Controls.Add(Me.grdCompositions)
        Me.tpgComposition.Controls.Add(Me.lblCompBasis)
        Me.tpgComposition.Controls.Add(Me.cboCompBasis)
        Me.tpgComposition.Location = New System.Drawing.Point(4, 22)
        Me.tpgComposition.Name = "tpgComposition"
        Me.tpgComposition.Size = New System.Drawing.Size(417, 249)
        Me.tpgComposition.TabIndex = 1
        Me.tpgComposition.Text = "Composition"
        '
        'cboCompOpStep
        '
        Me.cboCompOpStep.FormattingEnabled = True
        Me.cboCompOpStep.Location = New System.Drawing.Point(187, 33)
        Me.cboCompOpStep.Name = "cboCompOpStep"
        Me.cboCompOpStep.Size = New System.Drawing.Size(97, 21)
        Me.cboCompOpStep.TabIndex = 13
        Me.cboCompOpStep.Tag = "SelectedOpStep"
        '
        'rbCompOp
        '
        Me.rbCompOp.AutoSize = True
        Me.rbCompOp.Location = New System.Drawing.Point(7, 35)
        Me.rbCompOp.Name = "rbCompOp"
        Me.rbCompOp.Size = New System.Drawing.Size(174, 17)
        Me.rbCompOp.TabIndex = 12
        Me.rbCompOp.TabStop = True
        Me.rbCompOp.Text = "Profiles at end of operating step"
        Me.rbCompOp.UseVisualStyleBackColor = True
        '
        'rbCompCurrent
        '
        Me.rbCompCurrent.AutoSize = True
        Me.rbCompCurrent.Location = New System.Drawing.Point(7, 12)
        Me.rbCompCurrent.Name = "rbCompCurrent"
        Me.rbCompCurrent.Size = New System.Drawing.Size(95, 17)
        Me.rbCompCurrent.TabIndex = 11
        Me.rbCompCurrent.TabStop = True
        Me.rbCompCurrent.Text = "Current profiles"
        Me.rbCompCurrent.UseVisualStyleBackColor = True
        '
        'cboCompView
        '
        Me.cboCompView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCompView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompView.Location = New System.Drawing.Point(340, 8)
        Me.cboCompView.Name = "cboCompView"
        Me.cboCompView.Size = New System.Drawing.Size(70, 21)
        Me.cboCompView.TabIndex = 2
        '
        'lblCompView
        '
        Me.lblCompView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompView.Location = New System.Drawing.Point(300, 8)
        Me.lblCompView.Name = "lblCompView"
        Me.lblCompView.Size = New System.Drawing.Size(40, 21)
        Me.lblCompView.TabIndex = 1
        Me.lblCompView.Text = "View:"
        Me.lblCompView.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdCompositions
        '
        Me.grdCompositions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCompositions.AutoSizeMinHeight = 10
        Me.grdCompositions.AutoSizeMinWidth = 10
        Me.grdCompositions.AutoStretchColumnsToFitWidth = False
        Me.grdCompositions.AutoStretchRowsToFitHeight = False
        Me.grdCompositions.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdCompositions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCompositions.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdCompositions.CustomSort = False
        Me.grdCompositions.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdCompositions.GridToolTipActive = True
        Me.grdCompositions.Location = New System.Drawing.Point(0, 60)
        Me.grdCompositions.Name = "grdCompositions"
        Me.grdCompositions.Size = New System.Drawing.Size(417, 189)
        Me.grdCompositions.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdCompositions.TabIndex = 0
        '
        'lblCompBasis
        '
        Me.lblCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompBasis.Location = New System.Drawing.Point(300, 33)
        Me.lblCompBasis.Name = "lblCompBasis"
        Me.lblCompBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblCompBasis.TabIndex = 1
        Me.lblCompBasis.Text = "Basis:"
        Me.lblCompBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCompBasis
        '
        Me.cboCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCompBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompBasis.Location = New System.Drawing.Point(340, 33)
        Me.cboCompBasis.Name = "cboCompBasis"
        Me.cboCompBasis.Size = New System.Drawing.Size(70, 21)
        Me.cboCompBasis.TabIndex = 2
        Me.cboCompBasis.Tag = ""
        '
        'tpgHoldups
        '
        Me.tpgHoldups.Controls.Add(Me.cboHoldupOpStep)
        Me.tpgHoldups.Controls.Add(Me.rbHoldupOp)
        Me.tpgHoldups.Controls.Add(Me.rbHoldupCurrent)
        Me.tpgHoldups.Controls.Add(Me.grdHoldup)
        Me.tpgHoldups.Controls.Add(Me.lblHoldupBasis)
        Me.tpgHoldups.Controls.Add(Me.cboHoldupBasis)
        Me.tpgHoldups.Location = New System.Drawing.Point(4, 22)
        Me.tpgHoldups.Name = "tpgHoldups"
        Me.tpgHoldups.Size = New System.Drawing.Size(417, 249)
        Me.tpgHoldups.TabIndex = 2
        Me.tpgHoldups.Text = "Holdup"
        '
        'cboHoldupOpStep
        '
        Me.cboHoldupOpStep.FormattingEnabled = True
        Me.cboHoldupOpStep.Location = New System.Drawing.Point(212, 31)
        Me.cboHoldupOpStep.Name = "cboHoldupOpStep"
        Me.cboHoldupOpStep.Size = New System.Drawing.Size(97, 21)
        Me.cboHoldupOpStep.TabIndex = 13
        Me.cboHoldupOpStep.Tag = "SelectedOpStep"
        '
        'rbHoldupOp
        '
        Me.rbHoldupOp.AutoSize = True
        Me.rbHoldupOp.Location = New System.Drawing.Point(14, 33)
        Me.rbHoldupOp.Name = "rbHoldupOp"
        Me.rbHoldupOp.Size = New System.Drawing.Size(174, 17)
        Me.rbHoldupOp.TabIndex = 12
        Me.rbHoldupOp.TabStop = True
        Me.rbHoldupOp.Text = "Profiles at end of operating step"
        Me.rbHoldupOp.UseVisualStyleBackColor = True
        '
        'rbHoldupCurrent
        '
        Me.rbHoldupCurrent.AutoSize = True
        Me.rbHoldupCurrent.Location = New System.Drawing.Point(14, 10)
        Me.rbHoldupCurrent.Name = "rbHoldupCurrent"
        Me.rbHoldupCurrent.Size = New System.Drawing.Size(95, 17)
        Me.rbHoldupCurrent.TabIndex = 11
        Me.rbHoldupCurrent.TabStop = True
        Me.rbHoldupCurrent.Text = "Current profiles"
        Me.rbHoldupCurrent.UseVisualStyleBackColor = True
        '
        'grdHoldup
        '
        Me.grdHoldup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdHoldup.AutoSizeMinHeight = 10
        Me.grdHoldup.AutoSizeMinWidth = 10
        Me.grdHoldup.AutoStretchColumnsToFitWidth = False
        Me.grdHoldup.AutoStretchRowsToFitHeight = False
        Me.grdHoldup.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdHoldup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdHoldup.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdHoldup.CustomSort = False
        Me.grdHoldup.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdHoldup.GridToolTipActive = True
        Me.grdHoldup.Location = New System.Drawing.Point(0, 60)
        Me.grdHoldup.Name = "grdHoldup"
        Me.grdHoldup.Size = New System.Drawing.Size(417, 189)
        Me.grdHoldup.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdHoldup.TabIndex = 3
        '
        'lblHoldupBasis
        '
        Me.lblHoldupBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHoldupBasis.Location = New System.Drawing.Point(300, 10)
        Me.lblHoldupBasis.Name = "lblHoldupBasis"
        Me.lblHoldupBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblHoldupBasis.TabIndex = 4
        Me.lblHoldupBasis.Text = "Basis:"
        Me.lblHoldupBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboHoldupBasis
        '
        Me.cboHoldupBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHoldupBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHoldupBasis.Location = New System.Drawing.Point(340, 10)
        Me.cboHoldupBasis.Name = "cboHoldupBasis"
        Me.cboHoldupBasis.Size = New System.Drawing.Size(70, 21)
        Me.cboHoldupBasis.TabIndex = 5
        Me.cboHoldupBasis.Tag = ""
        '
        'tpgReactions
        '
        Me.tpgReactions.Controls.Add(Me.cboReactionsOpStep)
        Me.tpgReactions.Controls.Add(Me.rbReactionsOp)
        Me.tpgReactions.Controls.Add(Me.rbReactionsCurrent)
        Me.tpgReactions.Controls.Add(Me.grdReactions)
        Me.tpgReactions.Location = New System.Drawing.Point(4, 22)
        Me.tpgReactions.Name = "tpgReactions"
        Me.tpgReactions.Size = New System.Drawing.Size(417, 249)
        Me.tpgReactions.TabIndex = 3
        Me.tpgReactions.Text = "Reactions"
        '
        'cboReactionsOpStep
        '
        Me.cboReactionsOpStep.FormattingEnabled = True
        Me.cboReactionsOpStep.Location = New System.Drawing.Point(210, 26)
        Me.cboReactionsOpStep.Name = "cboReactionsOpStep"
        Me.cboReactionsOpStep.Size = New System.Drawing.Size(97, 21)
        Me.cboReactionsOpStep.TabIndex = 13
        Me.cboReactionsOpStep.Tag = "SelectedOpStep"
        '
        'rbReactionsOp
        '
        Me.rbReactionsOp.AutoSize = True
        Me.rbReactionsOp.Location = New System.Drawing.Point(12, 28)
        Me.rbReactionsOp.Name = "rbReactionsOp"
        Me.rbReactionsOp.Size = New System.Drawing.Size(174, 17)
        Me.rbReactionsOp.TabIndex = 12
        Me.rbReactionsOp.TabStop = True
        Me.rbReactionsOp.Text = "Profiles at end of operating step"
        Me.rbReactionsOp.UseVisualStyleBackColor = True
        '
        'rbReactionsCurrent
        '
        Me.rbReactionsCurrent.AutoSize = True
        Me.rbReactionsCurrent.Location = New System.Drawing.Point(12, 5)
        Me.rbReactionsCurrent.Name = "rbReactionsCurrent"
        Me.rbReactionsCurrent.Size = New System.Drawing.Size(95, 17)
        Me.rbReactionsCurrent.TabIndex = 11
        Me.rbReactionsCurrent.TabStop = True
        Me.rbReactionsCurrent.Text = "Current profiles"
        Me.rbReactionsCurrent.UseVisualStyleBackColor = True
        '
        'grdReactions
        '
        Me.grdReactions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdReactions.AutoSizeMinHeight = 10
        Me.grdReactions.AutoSizeMinWidth = 10
        Me.grdReactions.AutoStretchColumnsToFitWidth = False
        Me.grdReactions.AutoStretchRowsToFitHeight = False
        Me.grdReactions.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdReactions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdReactions.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdReactions.CustomSort = False
        Me.grdReactions.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdReactions.GridToolTipActive = True
        Me.grdReactions.Location = New System.Drawing.Point(0, 60)
        Me.grdReactions.Name = "grdReactions"
        Me.grdReactions.Size = New System.Drawing.Size(417, 189)
        Me.grdReactions.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdReactions.TabIndex = 0
        '
        'tpgProperties
        '
        Me.tpgProperties.Controls.Add(Me.cboPropOpStep)
        Me.tpgProperties.Controls.Add(Me.rbPropOp)
        Me.tpgProperties.Controls.Add(Me.rbPropCurrent)
        Me.tpgProperties.Controls.Add(Me.pnlDummy)
        Me.tpgProperties.Controls.Add(Me.grdProperties)
        Me.tpgProperties.Location = New System.Drawing.Point(4, 22)
        Me.tpgProperties.Name = "tpgProperties"
        Me.tpgProperties.Size = New System.Drawing.Size(417, 249)
        Me.tpgProperties.TabIndex = 4
        Me.tpgProperties.Text = "Properties"
        '
        'cboPropOpStep
        '
        Me.cboPropOpStep.FormattingEnabled = True
        Me.cboPropOpStep.Location = New System.Drawing.Point(206, 29)
        Me.cboPropOpStep.Name = "cboPropOpStep"
        Me.cboPropOpStep.Size = New System.Drawing.Size(97, 21)
        Me.cboPropOpStep.TabIndex = 13
        Me.cboPropOpStep.Tag = "SelectedOpStep"
        '
        'rbPropOp
        '
        Me.rbPropOp.AutoSize = True
        Me.rbPropOp.Location = New System.Drawing.Point(8, 31)
        Me.rbPropOp.Name = "rbPropOp"
        Me.rbPropOp.Size = New System.Drawing.Size(174, 17)
        Me.rbPropOp.TabIndex = 12
        Me.rbPropOp.Text = "Profiles at end of operating step"
        Me.rbPropOp.UseVisualStyleBackColor = True
        '
        'rbPropCurrent
        '
        Me.rbPropCurrent.AutoSize = True
        Me.rbPropCurrent.Checked = True
        Me.rbPropCurrent.Location = New System.Drawing.Point(8, 8)
        Me.rbPropCurrent.Name = "rbPropCurrent"
        Me.rbPropCurrent.Size = New System.Drawing.Size(95, 17)
        Me.rbPropCurrent.TabIndex = 11
        Me.rbPropCurrent.TabStop = True
        Me.rbPropCurrent.Text = "Current profiles"
        Me.rbPropCurrent.UseVisualStyleBackColor = True
        '
        'pnlDummy
        '
        Me.pnlDummy.Location = New System.Drawing.Point(109, 9)
        Me.pnlDummy.Name = "pnlDummy"
        Me.pnlDummy.Size = New System.Drawing.Size(16, 16)
        Me.pnlDummy.TabIndex = 1
        '
        'grdProperties
        '
        Me.grdProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdProperties.AutoSizeMinHeight = 10
        Me.grdProperties.AutoSizeMinWidth = 10
        Me.grdProperties.AutoStretchColumnsToFitWidth = False
        Me.grdProperties.AutoStretchRowsToFitHeight = False
        Me.grdProperties.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdProperties.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdProperties.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdProperties.CustomSort = False
        Me.grdProperties.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdProperties.GridToolTipActive = True
        Me.grdProperties.Location = New System.Drawing.Point(0, 60)
        Me.grdProperties.Name = "grdProperties"
        Me.grdProperties.Size = New System.Drawing.Size(417, 189)
        Me.grdProperties.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdProperties.TabIndex = 0
        '
        'tpgFlooding
        '
        Me.tpgFlooding.Controls.Add(Me.cboFloodOpStep)
        Me.tpgFlooding.Controls.Add(Me.rbFloodOp)
        Me.tpgFlooding.Controls.Add(Me.rbFloodCurrent)
        Me.tpgFlooding.Controls.Add(Me.grdFlooding)
        Me.tpgFlooding.Location = New System.Drawing.Point(4, 22)
        Me.tpgFlooding.Name = "tpgFlooding"
        Me.tpgFlooding.Size = New System.Drawing.Size(417, 249)
        Me.tpgFlooding.TabIndex = 5
        Me.tpgFlooding.Text = "Flooding"
        '
        'cboFloodOpStep
        '
        Me.cboFloodOpStep.FormattingEnabled = True
        Me.cboFloodOpStep.Location = New System.Drawing.Point(210, 26)
        Me.cboFloodOpStep.Name = "cboFloodOpStep"
        Me.cboFloodOpStep.Size = New System.Drawing.Size(97, 21)
        Me.cboFloodOpStep.TabIndex = 13
        Me.cboFloodOpStep.Tag = "SelectedOpStep"
        '
        'rbFloodOp
        '
        Me.rbFloodOp.AutoSize = True
        Me.rbFloodOp.Location = New System.Drawing.Point(12, 28)
        Me.rbFloodOp.Name = "rbFloodOp"
        Me.rbFloodOp.Size = New System.Drawing.Size(174, 17)
        Me.rbFloodOp.TabIndex = 12
        Me.rbFloodOp.Text = "Profiles at end of operating step"
        Me.rbFloodOp.UseVisualStyleBackColor = True
        '
        'rbFloodCurrent
        '
        Me.rbFloodCurrent.AutoSize = True
        Me.rbFloodCurrent.Checked = True
        Me.rbFloodCurrent.Location = New System.Drawing.Point(12, 5)
        Me.rbFloodCurrent.Name = "rbFloodCurrent"
        Me.rbFloodCurrent.Size = New System.Drawing.Size(95, 17)
        Me.rbFloodCurrent.TabIndex = 11
        Me.rbFloodCurrent.TabStop = True
        Me.rbFloodCurrent.Text = "Current profiles"
        Me.rbFloodCurrent.UseVisualStyleBackColor = True
        '
        'grdFlooding
        '
        Me.grdFlooding.AutoSizeMinHeight = 10
        Me.grdFlooding.AutoSizeMinWidth = 10
        Me.grdFlooding.AutoStretchColumnsToFitWidth = False
        Me.grdFlooding.AutoStretchRowsToFitHeight = False
        Me.grdFlooding.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdFlooding.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdFlooding.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdFlooding.CustomSort = False
        Me.grdFlooding.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdFlooding.GridToolTipActive = True
        Me.grdFlooding.Location = New System.Drawing.Point(0, 60)
        Me.grdFlooding.Name = "grdFlooding"
        Me.grdFlooding.Size = New System.Drawing.Size(417, 189)
        Me.grdFlooding.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdFlooding.TabIndex = 1
        '
        'ctlProfileResults
        '
        Me.Controls.Add(Me.tabProfileResults)
        Me.Name = "ctlProfileResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProfileResults.ResumeLayout(False)
        Me.tpgTPFQ.ResumeLayout(False)
        Me.tpgTPFQ.PerformLayout()
        Me.tpgComposition.ResumeLayout(False)
        Me.tpgComposition.PerformLayout()
        Me.tpgHoldups.ResumeLayout(False)
        Me.tpgHoldups.PerformLayout()
        Me.tpgReactions.ResumeLayout(False)
        Me.tpgReactions.PerformLayout()
        Me.tpgProperties.ResumeLayout(False)
        Me.tpgProperties.PerformLayout()
        Me.tpgFlooding.ResumeLayout(False)
        Me.tpgFlooding.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
