Partial Class ctlDistillateResults
    Inherits BatchSep.ctlABSForm

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents tabDistillateResults As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents tpgComp As System.Windows.Forms.TabPage
    Friend WithEvents grdMain As BatchSep.ResultsGrid
    Friend WithEvents grdComp As BatchSep.ResultsGrid
    Friend WithEvents lblMainBasis As System.Windows.Forms.Label
    Friend WithEvents cboMainBasis As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompBasis As System.Windows.Forms.Label
    Friend WithEvents HelpProviderDistillateResults As System.Windows.Forms.HelpProvider
    Friend WithEvents cboCompBasis As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabDistillateResults = New System.Windows.Forms.TabControl
        Me.tpgMain = New System.Windows.Forms.TabPage
        Me.lblMainBasis = New System.Windows.Forms.Label
        Me.cboMainBasis = New System.Windows.Forms.ComboBox
        Me.grdMain = New BatchSep.ResultsGrid
        Me.tpgComp = New System.Windows.Forms.TabPage
        Me.lblCompBasis = New System.Windows.Forms.Label
        Me.cboCompBasis = New System.Windows.Forms.ComboBox
        Me.grdComp = New BatchSep.ResultsGrid
        Me.HelpProviderDistillateResults = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDistillateResults.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.tpgComp.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabDistillateResults
        '
        Me.tabDistillateResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDistillateResults.Controls.Add(Me.tpgMain)
        Me.tabDistillateResults.Controls.Add(Me.tpgComp)
        Me.HelpProviderDistillateResults.SetHelpKeyword(Me.tabDistillateResults, "120")
        Me.HelpProviderDistillateResults.SetHelpNavigator(Me.tabDistillateResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabDistillateResults.Location = New System.Drawing.Point(0, 0)
        Me.tabDistillateResults.Name = "tabDistillateResults"
        Me.tabDistillateResults.SelectedIndex = 0
        Me.HelpProviderDistillateResults.SetShowHelp(Me.tabDistillateResults, False)
        Me.tabDistillateResults.Size = New System.Drawing.Size(425, 275)
        Me.tabDistillateResults.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.lblMainBasis)
        Me.tpgMain.Controls.Add(Me.cboMainBasis)
        Me.tpgMain.Controls.Add(Me.grdMain)
        Me.tpgMain.Location = New System.Drawing.Point(4, 22)
        Me.tpgMain.Name = "tpgMain"
        Me.tpgMain.Size = New System.Drawing.Size(417, 249)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        '
        'lblMainBasis
        '
        Me.lblMainBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMainBasis.Location = New System.Drawing.Point(300, 10)
        Me.lblMainBasis.Name = "lblMainBasis"
        Me.lblMainBasis.Size = New System.Drawing.Size(40, 21)
        Me.lblMainBasis.TabIndex = 5
        Me.lblMainBasis.Text = "Basis:"
        Me.lblMainBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMainBasis
        '
        Me.cboMainBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMainBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMainBasis.Location = New System.Drawing.Point(340, 10)
        Me.cboMainBasis.Name = "cboMainBasis"
        Me.cboMainBasis.Size = New System.Drawing.Size(70, 21)
        Me.cboMainBasis.TabIndex = 6
        Me.cboMainBasis.Tag = ""
        '
        'grdMain
        '
        Me.grdMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.grdMain.Location = New System.Drawing.Point(0, 40)
        Me.grdMain.Name = "grdMain"
        Me.grdMain.Size = New System.Drawing.Size(417, 209)
        Me.grdMain.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdMain.TabIndex = 0
        '
        'tpgComp
        '
        Me.tpgComp.Controls.Add(Me.lblCompBasis)
        Me.tpgComp.Controls.Add(Me.cboCompBasis)
        Me.tpgComp.Controls.Add(Me.grdComp)
        Me.tpgComp.Location = New System.Drawing.Point(4, 22)
        Me.tpgComp.Name = "tpgComp"
        Me.tpgComp.Size = New System.Drawing.Size(417, 249)
        Me.tpgComp.TabIndex = 1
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
        Me.grdComp.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdComp.TabIndex = 0
        '
        'ctlDistillateResults
        '
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Controls.Add(Me.tabDistillateResults)
        Me.Name = "ctlDistillateResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDistillateResults.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.tpgComp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
