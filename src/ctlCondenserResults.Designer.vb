Partial Class ctlCondenserResults
    Inherits BatchSep.ctlABSForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
      MyBase.Dispose(disposing)
    End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents tabCondenserResults As System.Windows.Forms.TabControl
  Friend WithEvents tpgCooling As System.Windows.Forms.TabPage
  Friend WithEvents tpgComp As System.Windows.Forms.TabPage
  Friend WithEvents grdCooling As BatchSep.ResultsGrid
  Friend WithEvents grdComp As BatchSep.ResultsGrid
  Friend WithEvents tpgMain As System.Windows.Forms.TabPage
  Friend WithEvents grdMain As BatchSep.ResultsGrid
  Friend WithEvents lblCoolBasis As System.Windows.Forms.Label
  Friend WithEvents cboCoolBasis As System.Windows.Forms.ComboBox
  Friend WithEvents lblCompBasis As System.Windows.Forms.Label
  Friend WithEvents HelpProviderCondenserResults As System.Windows.Forms.HelpProvider
  Friend WithEvents cboCompBasis As System.Windows.Forms.ComboBox
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.tabCondenserResults = New System.Windows.Forms.TabControl()
    Me.tpgMain = New System.Windows.Forms.TabPage()
    Me.grdMain = New BatchSep.ResultsGrid()
    Me.tpgCooling = New System.Windows.Forms.TabPage()
    Me.lblCoolBasis = New System.Windows.Forms.Label()
    Me.cboCoolBasis = New System.Windows.Forms.ComboBox()
    Me.grdCooling = New BatchSep.ResultsGrid()
    Me.tpgComp = New System.Windows.Forms.TabPage()
    Me.lblCompBasis = New System.Windows.Forms.Label()
    Me.cboCompBasis = New System.Windows.Forms.ComboBox()
    Me.grdComp = New BatchSep.ResultsGrid()
    Me.HelpProviderCondenserResults = New System.Windows.Forms.HelpProvider()
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabCondenserResults.SuspendLayout()
    Me.tpgMain.SuspendLayout()
    Me.tpgCooling.SuspendLayout()
    Me.tpgComp.SuspendLayout()
    Me.SuspendLayout()
    '
    'tabCondenserResults
    '
    Me.tabCondenserResults.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
    Me.tabCondenserResults.Controls.Add(Me.tpgMain)
    Me.tabCondenserResults.Controls.Add(Me.tpgCooling)
    Me.tabCondenserResults.Controls.Add(Me.tpgComp)
    Me.HelpProviderCondenserResults.SetHelpKeyword(Me.tabCondenserResults, "120")
    Me.HelpProviderCondenserResults.SetHelpNavigator(Me.tabCondenserResults, System.Windows.Forms.HelpNavigator.TopicId)
    Me.tabCondenserResults.Location = New System.Drawing.Point(0, 0)
    Me.tabCondenserResults.Name = "tabCondenserResults"
    Me.tabCondenserResults.SelectedIndex = 0
    Me.HelpProviderCondenserResults.SetShowHelp(Me.tabCondenserResults, False)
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
    Me.grdMain.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
    Me.grdMain.AutoSizeMinHeight = 10
    Me.grdMain.AutoSizeMinWidth = 10
    Me.grdMain.AutoStretchColumnsToFitWidth = False
    Me.grdMain.AutoStretchRowsToFitHeight = False
    Me.grdMain.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.grdMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.grdMain.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
    Me.grdMain.CustomSort = False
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
    Me.tpgCooling.Controls.Add(Me.lblCoolBasis)
    Me.tpgCooling.Controls.Add(Me.cboCoolBasis)
    Me.tpgCooling.Controls.Add(Me.grdCooling)
    Me.tpgCooling.Location = New System.Drawing.Point(4, 22)
    Me.tpgCooling.Name = "tpgCooling"
    Me.tpgCooling.Size = New System.Drawing.Size(417, 249)
    Me.tpgCooling.TabIndex = 1
    Me.tpgCooling.Text = "Cooling"
    '
    'lblCoolBasis
    '
    Me.lblCoolBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblCoolBasis.Location = New System.Drawing.Point(300, 10)
    Me.lblCoolBasis.Name = "lblCoolBasis"
    Me.lblCoolBasis.Size = New System.Drawing.Size(40, 21)
    Me.lblCoolBasis.TabIndex = 3
    Me.lblCoolBasis.Text = "Basis:"
    Me.lblCoolBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cboCoolBasis
    '
    Me.cboCoolBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboCoolBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCoolBasis.Location = New System.Drawing.Point(340, 10)
    Me.cboCoolBasis.Name = "cboCoolBasis"
    Me.cboCoolBasis.Size = New System.Drawing.Size(70, 21)
    Me.cboCoolBasis.TabIndex = 4
    Me.cboCoolBasis.Tag = ""
    '
    'grdCooling
    '
    Me.grdCooling.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
    Me.grdCooling.AutoSizeMinHeight = 10
    Me.grdCooling.AutoSizeMinWidth = 10
    Me.grdCooling.AutoStretchColumnsToFitWidth = False
    Me.grdCooling.AutoStretchRowsToFitHeight = False
    Me.grdCooling.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.grdCooling.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.grdCooling.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
    Me.grdCooling.CustomSort = False
    Me.grdCooling.FocusStyle = SourceGrid2.FocusStyle.None
    Me.grdCooling.GridToolTipActive = True
    Me.grdCooling.Location = New System.Drawing.Point(0, 40)
    Me.grdCooling.Name = "grdCooling"
    Me.grdCooling.Size = New System.Drawing.Size(417, 209)
    Me.grdCooling.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
    Me.grdCooling.TabIndex = 0
    '
    'tpgComp
    '
    Me.tpgComp.Controls.Add(Me.lblCompBasis)
    Me.tpgComp.Controls.Add(Me.cboCompBasis)
    Me.tpgComp.Controls.Add(Me.grdComp)
    Me.tpgComp.Location = New System.Drawing.Point(4, 22)
    Me.tpgComp.Name = "tpgComp"
    Me.tpgComp.Size = New System.Drawing.Size(417, 249)
    Me.tpgComp.TabIndex = 2
    Me.tpgComp.Text = "Composition"
    '
    'lblCompBasis
    '
    Me.lblCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblCompBasis.Location = New System.Drawing.Point(300, 10)
    Me.lblCompBasis.Name = "lblCompBasis"
    Me.lblCompBasis.Size = New System.Drawing.Size(40, 21)
    Me.lblCompBasis.TabIndex = 5
    Me.lblCompBasis.Text = "Basis:"
    Me.lblCompBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cboCompBasis
    '
    Me.cboCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboCompBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCompBasis.Location = New System.Drawing.Point(340, 10)
    Me.cboCompBasis.Name = "cboCompBasis"
    Me.cboCompBasis.Size = New System.Drawing.Size(70, 21)
    Me.cboCompBasis.TabIndex = 6
    Me.cboCompBasis.Tag = ""
    '
    'grdComp
    '
    Me.grdComp.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
    Me.grdComp.AutoSizeMinHeight = 10
    Me.grdComp.AutoSizeMinWidth = 10
    Me.grdComp.AutoStretchColumnsToFitWidth = False
    Me.grdComp.AutoStretchRowsToFitHeight = False
    Me.grdComp.BackColor = System.Drawing.SystemColors.AppWorkspace
    Me.grdComp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.grdComp.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
    Me.grdComp.CustomSort = False
    Me.grdComp.FocusStyle = SourceGrid2.FocusStyle.None
    Me.grdComp.GridToolTipActive = True
    Me.grdComp.Location = New System.Drawing.Point(0, 40)
    Me.grdComp.Name = "grdComp"
    Me.grdComp.Size = New System.Drawing.Size(417, 209)
    Me.grdComp.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
    Me.grdComp.TabIndex = 0
    '
    'ctlCondenserResults
    '
    Me.Controls.Add(Me.tabCondenserResults)
    Me.Name = "ctlCondenserResults"
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabCondenserResults.ResumeLayout(False)
    Me.tpgMain.ResumeLayout(False)
    Me.tpgCooling.ResumeLayout(False)
    Me.tpgComp.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
