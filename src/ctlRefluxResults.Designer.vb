Partial Class ctlRefluxResults
   Inherits BatchSep.ctlABSForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

   'UserControl overrides dispose to clean up the component list.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

    Friend WithEvents tabRefluxResults As System.Windows.Forms.TabControl
    Friend WithEvents tpgReflux As System.Windows.Forms.TabPage
    Friend WithEvents grdHoldup As BatchSep.ResultsGrid
    Friend WithEvents grdReflux As BatchSep.ResultsGrid
    Friend WithEvents tpgHoldup As System.Windows.Forms.TabPage
    Friend WithEvents tpgComp As System.Windows.Forms.TabPage
    Friend WithEvents grdComp As BatchSep.ResultsGrid
    Friend WithEvents lblRefluxBasis As System.Windows.Forms.Label
    Friend WithEvents cboRefluxBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblHoldupBasis As System.Windows.Forms.Label
    Friend WithEvents cboHoldupBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompBasis As System.Windows.Forms.Label
    Friend WithEvents HelpProviderRefluxResults As System.Windows.Forms.HelpProvider
    Friend WithEvents cboCompBasis As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabRefluxResults = New System.Windows.Forms.TabControl
        Me.tpgReflux = New System.Windows.Forms.TabPage
        Me.lblRefluxBasis = New System.Windows.Forms.Label
        Me.cboRefluxBasis = New System.Windows.Forms.ComboBox
        Me.grdReflux = New BatchSep.ResultsGrid
        Me.tpgHoldup = New System.Windows.Forms.TabPage
        Me.lblHoldupBasis = New System.Windows.Forms.Label
        Me.cboHoldupBasis = New System.Windows.Forms.ComboBox
        Me.grdHoldup = New BatchSep.ResultsGrid
        Me.tpgComp = New System.Windows.Forms.TabPage
        Me.lblCompBasis = New System.Windows.Forms.Label
        Me.cboCompBasis = New System.Windows.Forms.ComboBox
        Me.grdComp = New BatchSep.ResultsGrid
        Me.HelpProviderRefluxResults = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRefluxResults.SuspendLayout()
        Me.tpgReflux.SuspendLayout()
        Me.tpgHoldup.SuspendLayout()
        Me.tpgComp.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabRefluxResults
        '
        Me.tabRefluxResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabRefluxResults.Controls.Add(Me.tpgReflux)
        Me.tabRefluxResults.Controls.Add(Me.tpgHoldup)
        Me.tabRefluxResults.Controls.Add(Me.tpgComp)
        Me.HelpProviderRefluxResults.SetHelpKeyword(Me.tabRefluxResults, "120")
        Me.HelpProviderRefluxResults.SetHelpNavigator(Me.tabRefluxResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabRefluxResults.Location = New System.Drawing.Point(0, 0)
        Me.tabRefluxResults.Name = "tabRefluxResults"
        Me.tabRefluxResults.SelectedIndex = 0
        Me.HelpProviderRefluxResults.SetShowHelp(Me.tabRefluxResults, False)
        Me.tabRefluxResults.Size = New System.Drawing.Size(425, 275)
        Me.tabRefluxResults.TabIndex = 0
        '
        'tpgReflux
        '
        Me.tpgReflux.Controls.Add(Me.lblRefluxBasis)
        Me.tpgReflux.Controls.Add(Me.cboRefluxBasis)
        Me.tpgReflux.Controls.Add(Me.grdReflux)
        Me.tpgReflux.Location = New System.Drawing.Point(4, 22)
        Me.tpgReflux.Name = "tpgReflux"
        Me.tpgReflux.Size = New System.Drawing.Size(417, 249)
        Me.tpgReflux.TabIndex = 0
        Me.tpgReflux.Text = "Reflux"
        '
        'lblRefluxBasis
        '
        Me.lblRefluxBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRefluxBasis.Location = New System.Drawing.Point(300, 10)
        Me.lblRefluxBasis.Name = "lblRefluxBasis"
        Me.lblRefluxBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblRefluxBasis.TabIndex = 7
        Me.lblRefluxBasis.Text = "Basis:"
        Me.lblRefluxBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRefluxBasis
        '
        Me.cboRefluxBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRefluxBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRefluxBasis.Location = New System.Drawing.Point(340, 10)
        Me.cboRefluxBasis.Name = "cboRefluxBasis"
        Me.cboRefluxBasis.Size = New System.Drawing.Size(70, 21)
        Me.cboRefluxBasis.TabIndex = 8
        Me.cboRefluxBasis.Tag = ""
        '
        'grdReflux
        '
        Me.grdReflux.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdReflux.AutoSizeMinHeight = 10
        Me.grdReflux.AutoSizeMinWidth = 10
        Me.grdReflux.AutoStretchColumnsToFitWidth = False
        Me.grdReflux.AutoStretchRowsToFitHeight = False
        Me.grdReflux.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdReflux.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdReflux.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdReflux.CustomSort = False
        Me.grdReflux.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdReflux.GridToolTipActive = True
        Me.grdReflux.Location = New System.Drawing.Point(0, 40)
        Me.grdReflux.Name = "grdReflux"
        Me.grdReflux.Size = New System.Drawing.Size(417, 209)
        Me.grdReflux.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdReflux.TabIndex = 0
        '
        'tpgHoldup
        '
        Me.tpgHoldup.Controls.Add(Me.lblHoldupBasis)
        Me.tpgHoldup.Controls.Add(Me.cboHoldupBasis)
        Me.tpgHoldup.Controls.Add(Me.grdHoldup)
        Me.tpgHoldup.Location = New System.Drawing.Point(4, 22)
        Me.tpgHoldup.Name = "tpgHoldup"
        Me.tpgHoldup.Size = New System.Drawing.Size(417, 249)
        Me.tpgHoldup.TabIndex = 1
        Me.tpgHoldup.Text = "Drum Holdup"
        '
        'lblHoldupBasis
        '
        Me.lblHoldupBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHoldupBasis.Location = New System.Drawing.Point(300, 10)
        Me.lblHoldupBasis.Name = "lblHoldupBasis"
        Me.lblHoldupBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblHoldupBasis.TabIndex = 7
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
        Me.cboHoldupBasis.TabIndex = 8
        Me.cboHoldupBasis.Tag = ""
        '
        'grdHoldup
        '
        Me.grdHoldup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.grdHoldup.Location = New System.Drawing.Point(0, 40)
        Me.grdHoldup.Name = "grdHoldup"
        Me.grdHoldup.Size = New System.Drawing.Size(417, 209)
        Me.grdHoldup.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.grdHoldup.TabIndex = 6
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
        Me.tpgComp.Text = "Drum Composition"
        '
        'lblCompBasis
        '
        Me.lblCompBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompBasis.Location = New System.Drawing.Point(300, 10)
        Me.lblCompBasis.Name = "lblCompBasis"
        Me.lblCompBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblCompBasis.TabIndex = 7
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
        Me.cboCompBasis.TabIndex = 8
        Me.cboCompBasis.Tag = ""
        '
        'grdComp
        '
        Me.grdComp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.grdComp.TabIndex = 3
        '
        'ctlRefluxResults
        '
        Me.Controls.Add(Me.tabRefluxResults)
        Me.Name = "ctlRefluxResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRefluxResults.ResumeLayout(False)
        Me.tpgReflux.ResumeLayout(False)
        Me.tpgHoldup.ResumeLayout(False)
        Me.tpgComp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
