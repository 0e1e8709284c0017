Partial Class ctlChargeStreamResults
    Inherits BatchSep.ctlABSForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tabChargeStreamResults As System.Windows.Forms.TabControl
    Friend WithEvents tpgChargeStreamResults As System.Windows.Forms.TabPage
    Friend WithEvents HelpProviderChargeStreamResults As System.Windows.Forms.HelpProvider
    Friend WithEvents grdChargeStreamResults As ResultsGrid
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabChargeStreamResults = New System.Windows.Forms.TabControl
        Me.tpgChargeStreamResults = New System.Windows.Forms.TabPage
        Me.grdChargeStreamResults = New BatchSep.ResultsGrid
        Me.HelpProviderChargeStreamResults = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChargeStreamResults.SuspendLayout()
        Me.tpgChargeStreamResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabChargeStreamResults
        '
        Me.tabChargeStreamResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabChargeStreamResults.Controls.Add(Me.tpgChargeStreamResults)
        Me.HelpProviderChargeStreamResults.SetHelpKeyword(Me.tabChargeStreamResults, "120")
        Me.HelpProviderChargeStreamResults.SetHelpNavigator(Me.tabChargeStreamResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabChargeStreamResults.Location = New System.Drawing.Point(0, 0)
        Me.tabChargeStreamResults.Name = "tabChargeStreamResults"
        Me.tabChargeStreamResults.SelectedIndex = 0
        Me.HelpProviderChargeStreamResults.SetShowHelp(Me.tabChargeStreamResults, False)
        Me.tabChargeStreamResults.Size = New System.Drawing.Size(425, 275)
        Me.tabChargeStreamResults.TabIndex = 0
        '
        'tpgChargeStreamResults
        '
        Me.tpgChargeStreamResults.Controls.Add(Me.grdChargeStreamResults)
        Me.tpgChargeStreamResults.Location = New System.Drawing.Point(4, 22)
        Me.tpgChargeStreamResults.Name = "tpgChargeStreamResults"
        Me.tpgChargeStreamResults.Size = New System.Drawing.Size(417, 249)
        Me.tpgChargeStreamResults.TabIndex = 0
        Me.tpgChargeStreamResults.Text = "Main"
        '
        'grdChargeStreamResults
        '
        Me.grdChargeStreamResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdChargeStreamResults.AutoSizeMinHeight = 10
        Me.grdChargeStreamResults.AutoSizeMinWidth = 10
        Me.grdChargeStreamResults.AutoStretchColumnsToFitWidth = False
        Me.grdChargeStreamResults.AutoStretchRowsToFitHeight = False
        Me.grdChargeStreamResults.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdChargeStreamResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdChargeStreamResults.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdChargeStreamResults.CustomSort = False
        Me.grdChargeStreamResults.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdChargeStreamResults.GridToolTipActive = True
        Me.grdChargeStreamResults.Location = New System.Drawing.Point(0, 0)
        Me.grdChargeStreamResults.Name = "grdChargeStreamResults"
        Me.grdChargeStreamResults.Size = New System.Drawing.Size(417, 249)
        Me.grdChargeStreamResults.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdChargeStreamResults.TabIndex = 0
        '
        'ctlChargeStreamResults
        '
        Me.Controls.Add(Me.tabChargeStreamResults)
        Me.Name = "ctlChargeStreamResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChargeStreamResults.ResumeLayout(False)
        Me.tpgChargeStreamResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
