Partial Class ctlControllerResults
    Inherits ctlABSForm

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tabControllerResults As System.Windows.Forms.TabControl
    Friend WithEvents tpgControllerResults As System.Windows.Forms.TabPage
    Friend WithEvents HelpProviderControllerResults As System.Windows.Forms.HelpProvider
    Friend WithEvents grdControllerResults As BatchSep.ResultsGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabControllerResults = New System.Windows.Forms.TabControl
        Me.tpgControllerResults = New System.Windows.Forms.TabPage
        Me.grdControllerResults = New BatchSep.ResultsGrid
        Me.HelpProviderControllerResults = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControllerResults.SuspendLayout()
        Me.tpgControllerResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControllerResults
        '
        Me.tabControllerResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControllerResults.Controls.Add(Me.tpgControllerResults)
        Me.HelpProviderControllerResults.SetHelpKeyword(Me.tabControllerResults, "120")
        Me.HelpProviderControllerResults.SetHelpNavigator(Me.tabControllerResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabControllerResults.Location = New System.Drawing.Point(0, 0)
        Me.tabControllerResults.Name = "tabControllerResults"
        Me.tabControllerResults.SelectedIndex = 0
        Me.HelpProviderControllerResults.SetShowHelp(Me.tabControllerResults, False)
        Me.tabControllerResults.Size = New System.Drawing.Size(425, 275)
        Me.tabControllerResults.TabIndex = 0
        '
        'tpgControllerResults
        '
        Me.tpgControllerResults.Controls.Add(Me.grdControllerResults)
        Me.tpgControllerResults.Location = New System.Drawing.Point(4, 22)
        Me.tpgControllerResults.Name = "tpgControllerResults"
        Me.tpgControllerResults.Size = New System.Drawing.Size(417, 249)
        Me.tpgControllerResults.TabIndex = 0
        Me.tpgControllerResults.Text = "Main"
        '
        'grdControllerResults
        '
        Me.grdControllerResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdControllerResults.AutoSizeMinHeight = 10
        Me.grdControllerResults.AutoSizeMinWidth = 10
        Me.grdControllerResults.AutoStretchColumnsToFitWidth = True
        Me.grdControllerResults.AutoStretchRowsToFitHeight = False
        Me.grdControllerResults.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdControllerResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdControllerResults.ContextMenuStyle = CType(0, SourceGrid2.ContextMenuStyle)
        Me.grdControllerResults.CustomSort = False
        Me.grdControllerResults.FocusStyle = CType(0, SourceGrid2.FocusStyle)
        Me.grdControllerResults.GridToolTipActive = True
        Me.grdControllerResults.Location = New System.Drawing.Point(0, 0)
        Me.grdControllerResults.Name = "grdControllerResults"
        Me.grdControllerResults.Size = New System.Drawing.Size(415, 250)
        Me.grdControllerResults.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grdControllerResults.TabIndex = 0
        '
        'ctlControllerResults
        '
        Me.Controls.Add(Me.tabControllerResults)
        Me.Name = "ctlControllerResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControllerResults.ResumeLayout(False)
        Me.tpgControllerResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
