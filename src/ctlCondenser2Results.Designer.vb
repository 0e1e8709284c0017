<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCondenser2Results
    Inherits BatchSep.ctlABSForm

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabCondenserResults As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents tpgCooling As System.Windows.Forms.TabPage
    Friend WithEvents tpgComposition As System.Windows.Forms.TabPage
    Friend WithEvents grdMain As BatchSep.ResultsGrid
    Friend WithEvents pnlCoolBasis As System.Windows.Forms.Panel
    Friend WithEvents cmbCoolBasis As System.Windows.Forms.ComboBox
    Friend WithEvents grdCooling As BatchSep.ResultsGrid
    Friend WithEvents lblCoolBasis As System.Windows.Forms.Label
    Friend WithEvents pnlCompBasis As System.Windows.Forms.Panel
    Friend WithEvents cmbCompBasis As System.Windows.Forms.ComboBox
    Friend WithEvents grdComp As BatchSep.ResultsGrid
    Friend WithEvents HelpProviderCondenser2Results As System.Windows.Forms.HelpProvider
    Friend WithEvents lblCompBasis As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabCondenserResults = New System.Windows.Forms.TabControl
        Me.tpgMain = New System.Windows.Forms.TabPage
        Me.grdMain = New BatchSep.ResultsGrid
        Me.tpgCooling = New System.Windows.Forms.TabPage
        Me.grdCooling = New BatchSep.ResultsGrid
        Me.pnlCoolBasis = New System.Windows.Forms.Panel
        Me.lblCoolBasis = New System.Windows.Forms.Label
        Me.cmbCoolBasis = New System.Windows.Forms.ComboBox
        Me.tpgComposition = New System.Windows.Forms.TabPage
        Me.grdComp = New BatchSep.ResultsGrid
        Me.pnlCompBasis = New System.Windows.Forms.Panel
        Me.lblCompBasis = New System.Windows.Forms.Label
        Me.cmbCompBasis = New System.Windows.Forms.ComboBox
        Me.HelpProviderCondenser2Results = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCondenserResults.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.tpgCooling.SuspendLayout()
        Me.pnlCoolBasis.SuspendLayout()
        Me.tpgComposition.SuspendLayout()
        Me.pnlCompBasis.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCondenserResults
        '
        Me.tabCondenserResults.Controls.Add(Me.tpgMain)
        Me.tabCondenserResults.Controls.Add(Me.tpgCooling)
        Me.tabCondenserResults.Controls.Add(Me.tpgComposition)
        Me.tabCondenserResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderCondenser2Results.SetHelpKeyword(Me.tabCondenserResults, "120")
        Me.HelpProviderCondenser2Results.SetHelpNavigator(Me.tabCondenserResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabCondenserResults.Location = New System.Drawing.Point(0, 0)
        Me.tabCondenserResults.Name = "tabCondenserResults"
        Me.tabCondenserResults.SelectedIndex = 0
        Me.HelpProviderCondenser2Results.SetShowHelp(Me.tabCondenserResults, False)
        Me.tabCondenserResults.Size = New System.Drawing.Size(425, 275)
        Me.tabCondenserResults.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.grdMain)
        Me.tpgMain.Location = New System.Drawing.Point(4, 22)
        Me.tpgMain.Name = "tpgMain"
        Me.tpgMain.Size = New System.Drawing.Size(417, 249)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        '
        'grdMain
        '
        Me.grdMain.AutoSizeMinHeight = 10
        Me.grdMain.AutoSizeMinWidth = 10
        Me.grdMain.AutoStretchColumnsToFitWidth = False
        Me.grdMain.AutoStretchRowsToFitHeight = False
        Me.grdMain.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdMain.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdMain.CustomSort = False
        Me.grdMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMain.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdMain.GridToolTipActive = True
        Me.grdMain.Location = New System.Drawing.Point(0, 0)
        Me.grdMain.Name = "grdMain"
        Me.grdMain.Size = New System.Drawing.Size(417, 249)
        Me.grdMain.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdMain.TabIndex = 0
        '
        'tpgCooling
        '
        Me.tpgCooling.Controls.Add(Me.grdCooling)
        Me.tpgCooling.Controls.Add(Me.pnlCoolBasis)
        Me.tpgCooling.Location = New System.Drawing.Point(4, 22)
        Me.tpgCooling.Name = "tpgCooling"
        Me.tpgCooling.Size = New System.Drawing.Size(417, 249)
        Me.tpgCooling.TabIndex = 1
        Me.tpgCooling.Text = "Cooling"
        '
        'grdCooling
        '
        Me.grdCooling.AutoSizeMinHeight = 10
        Me.grdCooling.AutoSizeMinWidth = 10
        Me.grdCooling.AutoStretchColumnsToFitWidth = False
        Me.grdCooling.AutoStretchRowsToFitHeight = False
        Me.grdCooling.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdCooling.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCooling.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdCooling.CustomSort = False
        Me.grdCooling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCooling.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdCooling.GridToolTipActive = True
        Me.grdCooling.Location = New System.Drawing.Point(0, 35)
        Me.grdCooling.Name = "grdCooling"
        Me.grdCooling.Size = New System.Drawing.Size(417, 214)
        Me.grdCooling.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdCooling.TabIndex = 1
        '
        'pnlCoolBasis
        '
        Me.pnlCoolBasis.Controls.Add(Me.lblCoolBasis)
        Me.pnlCoolBasis.Controls.Add(Me.cmbCoolBasis)
        Me.pnlCoolBasis.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCoolBasis.Location = New System.Drawing.Point(0, 0)
        Me.pnlCoolBasis.Name = "pnlCoolBasis"
        Me.pnlCoolBasis.Size = New System.Drawing.Size(417, 35)
        Me.pnlCoolBasis.TabIndex = 0
        '
        'lblCoolBasis
        '
        Me.lblCoolBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCoolBasis.Location = New System.Drawing.Point(295, 5)
        Me.lblCoolBasis.Name = "lblCoolBasis"
        Me.lblCoolBasis.Size = New System.Drawing.Size(40, 23)
        Me.lblCoolBasis.TabIndex = 1
        Me.lblCoolBasis.Text = "Basis:"
        '
        'cmbCoolBasis
        '
        Me.cmbCoolBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCoolBasis.Location = New System.Drawing.Point(340, 5)
        Me.cmbCoolBasis.Name = "cmbCoolBasis"
        Me.cmbCoolBasis.Size = New System.Drawing.Size(72, 21)
        Me.cmbCoolBasis.TabIndex = 0
        '
        'tpgComposition
        '
        Me.tpgComposition.Controls.Add(Me.grdComp)
        Me.tpgComposition.Controls.Add(Me.pnlCompBasis)
        Me.tpgComposition.Location = New System.Drawing.Point(4, 22)
        Me.tpgComposition.Name = "tpgComposition"
        Me.tpgComposition.Size = New System.Drawing.Size(417, 249)
        Me.tpgComposition.TabIndex = 2
        Me.tpgComposition.Text = "Composition"
        '
        'grdComp
        '
        Me.grdComp.AutoSizeMinHeight = 10
        Me.grdComp.AutoSizeMinWidth = 10
        Me.grdComp.AutoStretchColumnsToFitWidth = False
        Me.grdComp.AutoStretchRowsToFitHeight = False
        Me.grdComp.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdComp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdComp.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdComp.CustomSort = False
        Me.grdComp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdComp.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdComp.GridToolTipActive = True
        Me.grdComp.Location = New System.Drawing.Point(0, 35)
        Me.grdComp.Name = "grdComp"
        Me.grdComp.Size = New System.Drawing.Size(417, 214)
        Me.grdComp.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdComp.TabIndex = 1
        '
        'pnlCompBasis
        '
        Me.pnlCompBasis.Controls.Add(Me.lblCompBasis)
        Me.pnlCompBasis.Controls.Add(Me.cmbCompBasis)
        Me.pnlCompBasis.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCompBasis.Location = New System.Drawing.Point(0, 0)
        Me.pnlCompBasis.Name = "pnlCompBasis"
        Me.pnlCompBasis.Size = New System.Drawing.Size(417, 35)
        Me.pnlCompBasis.TabIndex = 0
        '
        'lblCompBasis
        '
        Me.lblCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompBasis.Location = New System.Drawing.Point(295, 5)
        Me.lblCompBasis.Name = "lblCompBasis"
        Me.lblCompBasis.Size = New System.Drawing.Size(40, 23)
        Me.lblCompBasis.TabIndex = 2
        Me.lblCompBasis.Text = "Basis:"
        '
        'cmbCompBasis
        '
        Me.cmbCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCompBasis.Location = New System.Drawing.Point(340, 5)
        Me.cmbCompBasis.Name = "cmbCompBasis"
        Me.cmbCompBasis.Size = New System.Drawing.Size(72, 21)
        Me.cmbCompBasis.TabIndex = 0
        '
        'ctlCondenser2Results
        '
        Me.Controls.Add(Me.tabCondenserResults)
        Me.Name = "ctlCondenser2Results"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCondenserResults.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.tpgCooling.ResumeLayout(False)
        Me.pnlCoolBasis.ResumeLayout(False)
        Me.tpgComposition.ResumeLayout(False)
        Me.pnlCompBasis.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
