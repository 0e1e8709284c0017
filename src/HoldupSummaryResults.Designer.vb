Partial Friend Class HoldupSummaryResults
    Inherits ctlABSForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents HelpProviderHoldupSummaryResults As System.Windows.Forms.HelpProvider
    Friend WithEvents tabHoldupSummary As System.Windows.Forms.TabControl
    Friend WithEvents tpgColumn As System.Windows.Forms.TabPage
    Friend WithEvents tpgDistillate As System.Windows.Forms.TabPage
    Friend WithEvents tpgSideDraw As System.Windows.Forms.TabPage
    Friend WithEvents pnlColumnHeader As System.Windows.Forms.Panel
    Friend WithEvents lblColumnBasis As System.Windows.Forms.Label
    Friend WithEvents cmbColumnBasis As System.Windows.Forms.ComboBox
    Friend WithEvents grdColumn As ResultsGrid
    Friend WithEvents pnlDistillateHeader As System.Windows.Forms.Panel
    Friend WithEvents cmbDistillateBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblDistillateBasis As System.Windows.Forms.Label
    Friend WithEvents pnlSDHeader As System.Windows.Forms.Panel
    Friend WithEvents cmbSDBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblSDBasis As System.Windows.Forms.Label
    Friend WithEvents grdDistillate As ResultsGrid
    Friend WithEvents grdSideDraw As ResultsGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HoldupSummaryResults))
        Me.tabHoldupSummary = New System.Windows.Forms.TabControl
        Me.tpgColumn = New System.Windows.Forms.TabPage
        Me.grdColumn = New BatchSep.ResultsGrid
        Me.pnlColumnHeader = New System.Windows.Forms.Panel
        Me.cmbColumnBasis = New System.Windows.Forms.ComboBox
        Me.lblColumnBasis = New System.Windows.Forms.Label
        Me.tpgDistillate = New System.Windows.Forms.TabPage
        Me.grdDistillate = New BatchSep.ResultsGrid
        Me.pnlDistillateHeader = New System.Windows.Forms.Panel
        Me.cmbDistillateBasis = New System.Windows.Forms.ComboBox
        Me.lblDistillateBasis = New System.Windows.Forms.Label
        Me.tpgSideDraw = New System.Windows.Forms.TabPage
        Me.grdSideDraw = New BatchSep.ResultsGrid
        Me.pnlSDHeader = New System.Windows.Forms.Panel
        Me.cmbSDBasis = New System.Windows.Forms.ComboBox
        Me.lblSDBasis = New System.Windows.Forms.Label
        Me.HelpProviderHoldupSummaryResults = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHoldupSummary.SuspendLayout()
        Me.tpgColumn.SuspendLayout()
        Me.pnlColumnHeader.SuspendLayout()
        Me.tpgDistillate.SuspendLayout()
        Me.pnlDistillateHeader.SuspendLayout()
        Me.tpgSideDraw.SuspendLayout()
        Me.pnlSDHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabHoldupSummary
        '
        Me.tabHoldupSummary.Controls.Add(Me.tpgColumn)
        Me.tabHoldupSummary.Controls.Add(Me.tpgDistillate)
        Me.tabHoldupSummary.Controls.Add(Me.tpgSideDraw)
        Me.tabHoldupSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderHoldupSummaryResults.SetHelpKeyword(Me.tabHoldupSummary, "120")
        Me.HelpProviderHoldupSummaryResults.SetHelpNavigator(Me.tabHoldupSummary, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabHoldupSummary.Location = New System.Drawing.Point(0, 0)
        Me.tabHoldupSummary.Name = "tabHoldupSummary"
        Me.tabHoldupSummary.SelectedIndex = 0
        Me.HelpProviderHoldupSummaryResults.SetShowHelp(Me.tabHoldupSummary, False)
        Me.tabHoldupSummary.Size = New System.Drawing.Size(425, 275)
        Me.tabHoldupSummary.TabIndex = 0
        '
        'tpgColumn
        '
        Me.tpgColumn.Controls.Add(Me.grdColumn)
        Me.tpgColumn.Controls.Add(Me.pnlColumnHeader)
        Me.tpgColumn.Location = New System.Drawing.Point(4, 22)
        Me.tpgColumn.Name = "tpgColumn"
        Me.tpgColumn.Size = New System.Drawing.Size(417, 249)
        Me.tpgColumn.TabIndex = 0
        Me.tpgColumn.Text = "Column"
        '
        'grdColumn
        '
        Me.grdColumn.AutoSizeMinHeight = 10
        Me.grdColumn.AutoSizeMinWidth = 10
        Me.grdColumn.AutoStretchColumnsToFitWidth = False
        Me.grdColumn.AutoStretchRowsToFitHeight = False
        Me.grdColumn.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdColumn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdColumn.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdColumn.CustomSort = False
        Me.grdColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdColumn.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdColumn.GridToolTipActive = True
        Me.grdColumn.Location = New System.Drawing.Point(0, 40)
        Me.grdColumn.Name = "grdColumn"
        Me.grdColumn.Size = New System.Drawing.Size(417, 209)
        Me.grdColumn.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdColumn.TabIndex = 1
        '
        'pnlColumnHeader
        '
        Me.pnlColumnHeader.Controls.Add(Me.cmbColumnBasis)
        Me.pnlColumnHeader.Controls.Add(Me.lblColumnBasis)
        Me.pnlColumnHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlColumnHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlColumnHeader.Name = "pnlColumnHeader"
        Me.pnlColumnHeader.Size = New System.Drawing.Size(417, 40)
        Me.pnlColumnHeader.TabIndex = 0
        '
        'cmbColumnBasis
        '
        Me.cmbColumnBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbColumnBasis.Location = New System.Drawing.Point(328, 8)
        Me.cmbColumnBasis.Name = "cmbColumnBasis"
        Me.cmbColumnBasis.Size = New System.Drawing.Size(80, 21)
        Me.cmbColumnBasis.TabIndex = 1
        Me.cmbColumnBasis.Tag = "ResultsBasis"
        '
        'lblColumnBasis
        '
        Me.lblColumnBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumnBasis.Location = New System.Drawing.Point(288, 8)
        Me.lblColumnBasis.Name = "lblColumnBasis"
        Me.lblColumnBasis.Size = New System.Drawing.Size(40, 23)
        Me.lblColumnBasis.TabIndex = 0
        Me.lblColumnBasis.Text = "Basis:"
        '
        'tpgDistillate
        '
        Me.tpgDistillate.Controls.Add(Me.grdDistillate)
        Me.tpgDistillate.Controls.Add(Me.pnlDistillateHeader)
        Me.tpgDistillate.Location = New System.Drawing.Point(4, 22)
        Me.tpgDistillate.Name = "tpgDistillate"
        Me.tpgDistillate.Size = New System.Drawing.Size(417, 249)
        Me.tpgDistillate.TabIndex = 1
        Me.tpgDistillate.Text = "Distillate"
        '
        'grdDistillate
        '
        Me.grdDistillate.AutoSizeMinHeight = 10
        Me.grdDistillate.AutoSizeMinWidth = 10
        Me.grdDistillate.AutoStretchColumnsToFitWidth = False
        Me.grdDistillate.AutoStretchRowsToFitHeight = False
        Me.grdDistillate.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdDistillate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdDistillate.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdDistillate.CustomSort = False
        Me.grdDistillate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDistillate.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdDistillate.GridToolTipActive = True
        Me.grdDistillate.Location = New System.Drawing.Point(0, 40)
        Me.grdDistillate.Name = "grdDistillate"
        Me.grdDistillate.Size = New System.Drawing.Size(417, 209)
        Me.grdDistillate.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdDistillate.TabIndex = 2
        '
        'pnlDistillateHeader
        '
        Me.pnlDistillateHeader.Controls.Add(Me.cmbDistillateBasis)
        Me.pnlDistillateHeader.Controls.Add(Me.lblDistillateBasis)
        Me.pnlDistillateHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDistillateHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlDistillateHeader.Name = "pnlDistillateHeader"
        Me.pnlDistillateHeader.Size = New System.Drawing.Size(417, 40)
        Me.pnlDistillateHeader.TabIndex = 0
        '
        'cmbDistillateBasis
        '
        Me.cmbDistillateBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDistillateBasis.Location = New System.Drawing.Point(328, 8)
        Me.cmbDistillateBasis.Name = "cmbDistillateBasis"
        Me.cmbDistillateBasis.Size = New System.Drawing.Size(80, 21)
        Me.cmbDistillateBasis.TabIndex = 3
        Me.cmbDistillateBasis.Tag = "ResultsBasis"
        '
        'lblDistillateBasis
        '
        Me.lblDistillateBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDistillateBasis.Location = New System.Drawing.Point(288, 8)
        Me.lblDistillateBasis.Name = "lblDistillateBasis"
        Me.lblDistillateBasis.Size = New System.Drawing.Size(40, 23)
        Me.lblDistillateBasis.TabIndex = 2
        Me.lblDistillateBasis.Text = "Basis:"
        '
        'tpgSideDraw
        '
        Me.tpgSideDraw.Controls.Add(Me.grdSideDraw)
        Me.tpgSideDraw.Controls.Add(Me.pnlSDHeader)
        Me.tpgSideDraw.Location = New System.Drawing.Point(4, 22)
        Me.tpgSideDraw.Name = "tpgSideDraw"
        Me.tpgSideDraw.Size = New System.Drawing.Size(417, 249)
        Me.tpgSideDraw.TabIndex = 2
        Me.tpgSideDraw.Text = "Side Draw"
        '
        'grdSideDraw
        '
        Me.grdSideDraw.AutoSizeMinHeight = 10
        Me.grdSideDraw.AutoSizeMinWidth = 10
        Me.grdSideDraw.AutoStretchColumnsToFitWidth = False
        Me.grdSideDraw.AutoStretchRowsToFitHeight = False
        Me.grdSideDraw.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdSideDraw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdSideDraw.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdSideDraw.CustomSort = False
        Me.grdSideDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSideDraw.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdSideDraw.GridToolTipActive = True
        Me.grdSideDraw.Location = New System.Drawing.Point(0, 40)
        Me.grdSideDraw.Name = "grdSideDraw"
        Me.grdSideDraw.Size = New System.Drawing.Size(417, 209)
        Me.grdSideDraw.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdSideDraw.TabIndex = 2
        '
        'pnlSDHeader
        '
        Me.pnlSDHeader.Controls.Add(Me.cmbSDBasis)
        Me.pnlSDHeader.Controls.Add(Me.lblSDBasis)
        Me.pnlSDHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSDHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlSDHeader.Name = "pnlSDHeader"
        Me.pnlSDHeader.Size = New System.Drawing.Size(417, 40)
        Me.pnlSDHeader.TabIndex = 1
        '
        'cmbSDBasis
        '
        Me.cmbSDBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSDBasis.Location = New System.Drawing.Point(328, 8)
        Me.cmbSDBasis.Name = "cmbSDBasis"
        Me.cmbSDBasis.Size = New System.Drawing.Size(80, 21)
        Me.cmbSDBasis.TabIndex = 3
        Me.cmbSDBasis.Tag = "ResultsBasis"
        '
        'lblSDBasis
        '
        Me.lblSDBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSDBasis.Location = New System.Drawing.Point(288, 8)
        Me.lblSDBasis.Name = "lblSDBasis"
        Me.lblSDBasis.Size = New System.Drawing.Size(40, 23)
        Me.lblSDBasis.TabIndex = 2
        Me.lblSDBasis.Text = "Basis:"
        '
        'HoldupSummaryResults
        '
        Me.Controls.Add(Me.tabHoldupSummary)
        Me.Name = "HoldupSummaryResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHoldupSummary.ResumeLayout(False)
        Me.tpgColumn.ResumeLayout(False)
        Me.pnlColumnHeader.ResumeLayout(False)
        Me.tpgDistillate.ResumeLayout(False)
        Me.pnlDistillateHeader.ResumeLayout(False)
        Me.tpgSideDraw.ResumeLayout(False)
        Me.pnlSDHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
