<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSpecies
    Inherits ctlABSForm

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlSpecies))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpPropOption = New System.Windows.Forms.GroupBox()
        Me.rbRigorous = New System.Windows.Forms.RadioButton()
        Me.rbSimple = New System.Windows.Forms.RadioButton()
        Me.pnlSectionRigProps = New System.Windows.Forms.Panel()
        Me.txtExcludeComponents = New System.Windows.Forms.RichTextBox()
        Me.grpRigComps = New System.Windows.Forms.GroupBox()
        Me.grdRigComps = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSRigComps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyWithHeadersTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtRigOpSet = New System.Windows.Forms.TextBox()
        Me.lblRigOpSet = New System.Windows.Forms.Label()
        Me.grpConfigureRig = New System.Windows.Forms.GroupBox()
        Me.btnEditProps = New System.Windows.Forms.Button()
        Me.btnImportProps = New System.Windows.Forms.Button()
        Me.pnlSectionSimpleProps = New System.Windows.Forms.Panel()
        Me.grpPrecipitation = New System.Windows.Forms.GroupBox()
        Me.lblSolidBasis = New System.Windows.Forms.Label()
        Me.cmbSolidBasis = New System.Windows.Forms.ComboBox()
        Me.grdPrecipitation = New BatchSep.ctlARMGridInf()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpSimpleProps = New System.Windows.Forms.GroupBox()
        Me.grdSimpleProps = New BatchSep.ctlARMGridInf()
        Me.tabSpecies = New System.Windows.Forms.TabControl()
        Me.tpgMain = New System.Windows.Forms.TabPage()
        Me.HelpProviderSpecies = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPropOption.SuspendLayout()
        Me.pnlSectionRigProps.SuspendLayout()
        Me.grpRigComps.SuspendLayout()
        CType(Me.grdRigComps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSRigComps.SuspendLayout()
        Me.grpConfigureRig.SuspendLayout()
        Me.pnlSectionSimpleProps.SuspendLayout()
        Me.grpPrecipitation.SuspendLayout()
        Me.grpSimpleProps.SuspendLayout()
        Me.tabSpecies.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "roundexclam.ico")
        '
        'grpPropOption
        '
        Me.grpPropOption.Controls.Add(Me.rbRigorous)
        Me.grpPropOption.Controls.Add(Me.rbSimple)
        Me.grpPropOption.Location = New System.Drawing.Point(6, 6)
        Me.grpPropOption.Name = "grpPropOption"
        Me.grpPropOption.Size = New System.Drawing.Size(610, 61)
        Me.grpPropOption.TabIndex = 1
        Me.grpPropOption.TabStop = False
        Me.grpPropOption.Tag = "PropOption"
        Me.grpPropOption.Text = "Property calculation option"
        '
        'rbRigorous
        '
        Me.rbRigorous.AutoSize = True
        Me.rbRigorous.Location = New System.Drawing.Point(7, 17)
        Me.rbRigorous.Name = "rbRigorous"
        Me.rbRigorous.Size = New System.Drawing.Size(401, 17)
        Me.rbRigorous.TabIndex = 1
        Me.rbRigorous.Tag = "Rigorous"
        Me.rbRigorous.Text = "Rigorous (use Aspen Properties to specify components and calculate properties)"
        Me.rbRigorous.UseVisualStyleBackColor = True
        '
        'rbSimple
        '
        Me.rbSimple.AutoSize = True
        Me.rbSimple.Location = New System.Drawing.Point(7, 37)
        Me.rbSimple.Name = "rbSimple"
        Me.rbSimple.Size = New System.Drawing.Size(203, 17)
        Me.rbSimple.TabIndex = 0
        Me.rbSimple.Tag = "Simple"
        Me.rbSimple.Text = "Simple (specify component properties)"
        Me.rbSimple.UseVisualStyleBackColor = True
        '
        'pnlSectionRigProps
        '
        Me.pnlSectionRigProps.Controls.Add(Me.txtExcludeComponents)
        Me.pnlSectionRigProps.Controls.Add(Me.grpRigComps)
        Me.pnlSectionRigProps.Controls.Add(Me.txtRigOpSet)
        Me.pnlSectionRigProps.Controls.Add(Me.lblRigOpSet)
        Me.pnlSectionRigProps.Controls.Add(Me.grpConfigureRig)
        Me.pnlSectionRigProps.Location = New System.Drawing.Point(6, 70)
        Me.pnlSectionRigProps.Name = "pnlSectionRigProps"
        Me.pnlSectionRigProps.Size = New System.Drawing.Size(616, 320)
        Me.pnlSectionRigProps.TabIndex = 2
        '
        'txtExcludeComponents
        '
        Me.txtExcludeComponents.BackColor = System.Drawing.SystemColors.Control
        Me.txtExcludeComponents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExcludeComponents.Location = New System.Drawing.Point(228, 164)
        Me.txtExcludeComponents.Name = "txtExcludeComponents"
        Me.txtExcludeComponents.Size = New System.Drawing.Size(178, 102)
        Me.txtExcludeComponents.TabIndex = 3
        Me.txtExcludeComponents.Text = "If you want to exclude one or more components from the simulation, in the Simulat" & _
    "ion Explorer select Component Lists and edit the Default Component List. "
        '
        'grpRigComps
        '
        Me.grpRigComps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpRigComps.Controls.Add(Me.grdRigComps)
        Me.grpRigComps.Location = New System.Drawing.Point(0, 78)
        Me.grpRigComps.Name = "grpRigComps"
        Me.grpRigComps.Size = New System.Drawing.Size(222, 239)
        Me.grpRigComps.TabIndex = 1
        Me.grpRigComps.TabStop = False
        Me.grpRigComps.Text = "Components defined in Aspen Properties"
        '
        'grdRigComps
        '
        Me.grdRigComps.ContextMenuStrip = Me.CMSRigComps
        Me.grdRigComps.DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Me.grdRigComps.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance1
        Me.grdRigComps.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdRigComps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRigComps.Location = New System.Drawing.Point(3, 16)
        Me.grdRigComps.Name = "grdRigComps"
        Me.grdRigComps.Size = New System.Drawing.Size(216, 220)
        Me.grdRigComps.TabIndex = 0
        '
        'CMSRigComps
        '
        Me.CMSRigComps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWithHeadersTSMI, Me.CopyTSMI, Me.PasteTSMI})
        Me.CMSRigComps.Name = "ContextMenuStrip1"
        Me.CMSRigComps.Size = New System.Drawing.Size(165, 70)
        '
        'CopyWithHeadersTSMI
        '
        Me.CopyWithHeadersTSMI.Enabled = False
        Me.CopyWithHeadersTSMI.Name = "CopyWithHeadersTSMI"
        Me.CopyWithHeadersTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyWithHeadersTSMI.Text = "Copy with headers"
        '
        'CopyTSMI
        '
        Me.CopyTSMI.Name = "CopyTSMI"
        Me.CopyTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyTSMI.Text = "Copy"
        '
        'PasteTSMI
        '
        Me.PasteTSMI.Enabled = False
        Me.PasteTSMI.Name = "PasteTSMI"
        Me.PasteTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteTSMI.Text = "Paste"
        '
        'txtRigOpSet
        '
        Me.txtRigOpSet.Location = New System.Drawing.Point(324, 85)
        Me.txtRigOpSet.Name = "txtRigOpSet"
        Me.txtRigOpSet.ReadOnly = True
        Me.txtRigOpSet.Size = New System.Drawing.Size(80, 20)
        Me.txtRigOpSet.TabIndex = 2
        '
        'lblRigOpSet
        '
        Me.lblRigOpSet.AutoSize = True
        Me.lblRigOpSet.Location = New System.Drawing.Point(228, 89)
        Me.lblRigOpSet.Name = "lblRigOpSet"
        Me.lblRigOpSet.Size = New System.Drawing.Size(87, 13)
        Me.lblRigOpSet.TabIndex = 1
        Me.lblRigOpSet.Text = "Property method:"
        '
        'grpConfigureRig
        '
        Me.grpConfigureRig.Controls.Add(Me.btnEditProps)
        Me.grpConfigureRig.Controls.Add(Me.btnImportProps)
        Me.grpConfigureRig.Location = New System.Drawing.Point(0, 0)
        Me.grpConfigureRig.Name = "grpConfigureRig"
        Me.grpConfigureRig.Size = New System.Drawing.Size(405, 70)
        Me.grpConfigureRig.TabIndex = 0
        Me.grpConfigureRig.TabStop = False
        Me.grpConfigureRig.Text = "Configure  properties"
        '
        'btnEditProps
        '
        Me.btnEditProps.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditProps.Location = New System.Drawing.Point(209, 23)
        Me.btnEditProps.Name = "btnEditProps"
        Me.btnEditProps.Size = New System.Drawing.Size(183, 30)
        Me.btnEditProps.TabIndex = 1
        Me.btnEditProps.Text = "Edit Using Aspen Properties..."
        Me.btnEditProps.UseVisualStyleBackColor = False
        '
        'btnImportProps
        '
        Me.btnImportProps.Location = New System.Drawing.Point(7, 23)
        Me.btnImportProps.Name = "btnImportProps"
        Me.btnImportProps.Size = New System.Drawing.Size(183, 30)
        Me.btnImportProps.TabIndex = 0
        Me.btnImportProps.Text = "Import Aspen Properties File..."
        Me.btnImportProps.UseVisualStyleBackColor = True
        '
        'pnlSectionSimpleProps
        '
        Me.pnlSectionSimpleProps.Controls.Add(Me.grpPrecipitation)
        Me.pnlSectionSimpleProps.Controls.Add(Me.grpSimpleProps)
        Me.pnlSectionSimpleProps.Location = New System.Drawing.Point(6, 70)
        Me.pnlSectionSimpleProps.Name = "pnlSectionSimpleProps"
        Me.pnlSectionSimpleProps.Size = New System.Drawing.Size(610, 434)
        Me.pnlSectionSimpleProps.TabIndex = 3
        Me.pnlSectionSimpleProps.Visible = False
        '
        'grpPrecipitation
        '
        Me.grpPrecipitation.Controls.Add(Me.lblSolidBasis)
        Me.grpPrecipitation.Controls.Add(Me.cmbSolidBasis)
        Me.grpPrecipitation.Controls.Add(Me.grdPrecipitation)
        Me.grpPrecipitation.Controls.Add(Me.Label1)
        Me.grpPrecipitation.Location = New System.Drawing.Point(0, 238)
        Me.grpPrecipitation.Name = "grpPrecipitation"
        Me.grpPrecipitation.Size = New System.Drawing.Size(610, 175)
        Me.grpPrecipitation.TabIndex = 1
        Me.grpPrecipitation.TabStop = False
        Me.grpPrecipitation.Text = "Precipitation/Solubility"
        '
        'lblSolidBasis
        '
        Me.lblSolidBasis.AutoSize = True
        Me.lblSolidBasis.Location = New System.Drawing.Point(6, 39)
        Me.lblSolidBasis.Name = "lblSolidBasis"
        Me.lblSolidBasis.Size = New System.Drawing.Size(123, 13)
        Me.lblSolidBasis.TabIndex = 6
        Me.lblSolidBasis.Text = "Solubility product basis : "
        '
        'cmbSolidBasis
        '
        Me.cmbSolidBasis.FormattingEnabled = True
        Me.cmbSolidBasis.Location = New System.Drawing.Point(135, 36)
        Me.cmbSolidBasis.Name = "cmbSolidBasis"
        Me.cmbSolidBasis.Size = New System.Drawing.Size(121, 21)
        Me.cmbSolidBasis.TabIndex = 0
        Me.cmbSolidBasis.Tag = "SolidBasis"
        '
        'grdPrecipitation
        '
        Me.grdPrecipitation.ACMAttribute = Nothing
        Me.grdPrecipitation.ACMEvents = Nothing
        Me.grdPrecipitation.ACMIntParamName = Nothing
        Me.grdPrecipitation.ACMIntSetName = Nothing
        Me.grdPrecipitation.ACMSetName = Nothing
        Me.grdPrecipitation.ACMValidAtt = Nothing
        Me.grdPrecipitation.AllowAddnewRow = False
        Me.grdPrecipitation.AllowDeleteRow = False
        Me.grdPrecipitation.AllowEdit = True
        Me.grdPrecipitation.AllowIndexEdit = False
        Me.grdPrecipitation.AllowTotalsRow = False
        Me.grdPrecipitation.AutoScroll = True
        Me.grdPrecipitation.AutoValueChange = False
        Me.grdPrecipitation.BSTop = Nothing
        Me.grdPrecipitation.ControlContext = Nothing
        Me.grdPrecipitation.DataSet = Nothing
        Me.grdPrecipitation.FormName = Nothing
        Me.grdPrecipitation.HasSections = False
        Me.grdPrecipitation.HasUnitsRow = True
        Me.grdPrecipitation.HideIndexColumn = False
        Me.grdPrecipitation.HighStage = 1
        Me.grdPrecipitation.IndexColumnName = "Component"
        Me.grdPrecipitation.IndexIsComponentList = False
        Me.grdPrecipitation.IndexIsComponentSet = False
        Me.grdPrecipitation.IsEnabled = True
        Me.grdPrecipitation.IsInitialising = False
        Me.grdPrecipitation.IsInitialising = False
        Me.grdPrecipitation.isUpToDate = False
        Me.grdPrecipitation.Location = New System.Drawing.Point(6, 62)
        Me.grdPrecipitation.LowStage = 1
        Me.grdPrecipitation.Name = "grdPrecipitation"
        Me.grdPrecipitation.NextIndex = 1
        Me.grdPrecipitation.ParentRoute = Nothing
        Me.grdPrecipitation.Size = New System.Drawing.Size(601, 107)
        Me.grdPrecipitation.StageOverlapAllowed = False
        Me.grdPrecipitation.TabIndex = 1
        Me.grdPrecipitation.TableName = Nothing
        Me.grdPrecipitation.TreeNode = Nothing
        Me.grdPrecipitation.Valid = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(331, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "ln(K)=A+B/T+C*ln(T) + D*T, T in degrees Kelvin, K=Solubility product"
        '
        'grpSimpleProps
        '
        Me.grpSimpleProps.Controls.Add(Me.grdSimpleProps)
        Me.grpSimpleProps.Location = New System.Drawing.Point(0, 0)
        Me.grpSimpleProps.Name = "grpSimpleProps"
        Me.grpSimpleProps.Size = New System.Drawing.Size(610, 232)
        Me.grpSimpleProps.TabIndex = 0
        Me.grpSimpleProps.TabStop = False
        Me.grpSimpleProps.Text = "Define components"
        '
        'grdSimpleProps
        '
        Me.grdSimpleProps.ACMAttribute = Nothing
        Me.grdSimpleProps.ACMEvents = Nothing
        Me.grdSimpleProps.ACMIntParamName = Nothing
        Me.grdSimpleProps.ACMIntSetName = Nothing
        Me.grdSimpleProps.ACMSetName = Nothing
        Me.grdSimpleProps.ACMValidAtt = Nothing
        Me.grdSimpleProps.AllowAddnewRow = False
        Me.grdSimpleProps.AllowDeleteRow = False
        Me.grdSimpleProps.AllowEdit = True
        Me.grdSimpleProps.AllowIndexEdit = False
        Me.grdSimpleProps.AllowTotalsRow = False
        Me.grdSimpleProps.AutoScroll = True
        Me.grdSimpleProps.AutoValueChange = False
        Me.grdSimpleProps.BSTop = Nothing
        Me.grdSimpleProps.ControlContext = Nothing
        Me.grdSimpleProps.DataSet = Nothing
        Me.grdSimpleProps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSimpleProps.FormName = Nothing
        Me.grdSimpleProps.HasSections = False
        Me.grdSimpleProps.HasUnitsRow = True
        Me.grdSimpleProps.HideIndexColumn = False
        Me.grdSimpleProps.HighStage = 1
        Me.grdSimpleProps.IndexColumnName = "Component"
        Me.grdSimpleProps.IndexIsComponentList = False
        Me.grdSimpleProps.IndexIsComponentSet = False
        Me.grdSimpleProps.IsEnabled = True
        Me.grdSimpleProps.IsInitialising = False
        Me.grdSimpleProps.IsInitialising = False
        Me.grdSimpleProps.isUpToDate = False
        Me.grdSimpleProps.Location = New System.Drawing.Point(3, 16)
        Me.grdSimpleProps.LowStage = 1
        Me.grdSimpleProps.Name = "grdSimpleProps"
        Me.grdSimpleProps.NextIndex = 1
        Me.grdSimpleProps.ParentRoute = Nothing
        Me.grdSimpleProps.Size = New System.Drawing.Size(604, 213)
        Me.grdSimpleProps.StageOverlapAllowed = False
        Me.grdSimpleProps.TabIndex = 0
        Me.grdSimpleProps.TableName = Nothing
        Me.grdSimpleProps.TreeNode = Nothing
        Me.grdSimpleProps.Valid = True
        '
        'tabSpecies
        '
        Me.tabSpecies.Controls.Add(Me.tpgMain)
        Me.tabSpecies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderSpecies.SetHelpKeyword(Me.tabSpecies, "6")
        Me.HelpProviderSpecies.SetHelpNavigator(Me.tabSpecies, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabSpecies.ImageList = Me.imlImages
        Me.tabSpecies.Location = New System.Drawing.Point(0, 0)
        Me.tabSpecies.Name = "tabSpecies"
        Me.tabSpecies.SelectedIndex = 0
        Me.HelpProviderSpecies.SetShowHelp(Me.tabSpecies, False)
        Me.tabSpecies.Size = New System.Drawing.Size(635, 537)
        Me.tabSpecies.TabIndex = 4
        '
        'tpgMain
        '
        Me.tpgMain.AutoScroll = True
        Me.tpgMain.Controls.Add(Me.grpPropOption)
        Me.tpgMain.Controls.Add(Me.pnlSectionSimpleProps)
        Me.tpgMain.Controls.Add(Me.pnlSectionRigProps)
        Me.HelpProviderSpecies.SetHelpKeyword(Me.tpgMain, "6")
        Me.HelpProviderSpecies.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMain.Location = New System.Drawing.Point(4, 23)
        Me.tpgMain.Name = "tpgMain"
        Me.tpgMain.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderSpecies.SetShowHelp(Me.tpgMain, False)
        Me.tpgMain.Size = New System.Drawing.Size(627, 510)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        Me.tpgMain.UseVisualStyleBackColor = True
        '
        'ctlSpecies
        '
        Me.Controls.Add(Me.tabSpecies)
        Me.Name = "ctlSpecies"
        Me.Size = New System.Drawing.Size(635, 537)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPropOption.ResumeLayout(False)
        Me.grpPropOption.PerformLayout()
        Me.pnlSectionRigProps.ResumeLayout(False)
        Me.pnlSectionRigProps.PerformLayout()
        Me.grpRigComps.ResumeLayout(False)
        CType(Me.grdRigComps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSRigComps.ResumeLayout(False)
        Me.grpConfigureRig.ResumeLayout(False)
        Me.pnlSectionSimpleProps.ResumeLayout(False)
        Me.grpPrecipitation.ResumeLayout(False)
        Me.grpPrecipitation.PerformLayout()
        Me.grpSimpleProps.ResumeLayout(False)
        Me.tabSpecies.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpPropOption As System.Windows.Forms.GroupBox
    Friend WithEvents rbSimple As System.Windows.Forms.RadioButton
    Friend WithEvents rbRigorous As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSectionRigProps As System.Windows.Forms.Panel
    Friend WithEvents grpConfigureRig As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditProps As System.Windows.Forms.Button
    Friend WithEvents btnImportProps As System.Windows.Forms.Button
    Friend WithEvents grpRigComps As System.Windows.Forms.GroupBox
    Friend WithEvents txtRigOpSet As System.Windows.Forms.TextBox
    Friend WithEvents lblRigOpSet As System.Windows.Forms.Label
    Friend WithEvents pnlSectionSimpleProps As System.Windows.Forms.Panel
    Friend WithEvents grpSimpleProps As System.Windows.Forms.GroupBox
    Friend WithEvents grdSimpleProps As BatchSep.ctlARMGridInf
    Friend WithEvents grdRigComps As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grpPrecipitation As System.Windows.Forms.GroupBox
    Friend WithEvents grdPrecipitation As BatchSep.ctlARMGridInf
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSolidBasis As System.Windows.Forms.Label
    Friend WithEvents cmbSolidBasis As System.Windows.Forms.ComboBox
    Friend WithEvents CMSRigComps As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyWithHeadersTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabSpecies As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents txtExcludeComponents As System.Windows.Forms.RichTextBox
    Friend WithEvents HelpProviderSpecies As System.Windows.Forms.HelpProvider

End Class
