Partial Class ctlOperatingStepsResults
    Inherits BatchSep.ctlABSForm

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

    Friend WithEvents tabOperatingStepResults As System.Windows.Forms.TabControl
    Friend WithEvents tpgOperatingStepResults As System.Windows.Forms.TabPage
    Friend WithEvents HelpProviderOperatingStepResults As System.Windows.Forms.HelpProvider
    Friend WithEvents grdOperatingStepResults As BatchSep.ResultsGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlOperatingStepsResults))
        Me.tabOperatingStepResults = New System.Windows.Forms.TabControl
        Me.tpgOperatingStepResults = New System.Windows.Forms.TabPage
        Me.grdOperatingStepResults = New BatchSep.ResultsGrid
        Me.HelpProviderOperatingStepResults = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOperatingStepResults.SuspendLayout()
        Me.tpgOperatingStepResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        Me.imlImages.Images.SetKeyName(1, "")
        '
        'tabOperatingStepResults
        '
        Me.tabOperatingStepResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabOperatingStepResults.Controls.Add(Me.tpgOperatingStepResults)
        Me.HelpProviderOperatingStepResults.SetHelpKeyword(Me.tabOperatingStepResults, "120")
        Me.HelpProviderOperatingStepResults.SetHelpNavigator(Me.tabOperatingStepResults, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabOperatingStepResults.Location = New System.Drawing.Point(0, 0)
        Me.tabOperatingStepResults.Name = "tabOperatingStepResults"
        Me.tabOperatingStepResults.SelectedIndex = 0
        Me.HelpProviderOperatingStepResults.SetShowHelp(Me.tabOperatingStepResults, False)
        Me.tabOperatingStepResults.Size = New System.Drawing.Size(425, 275)
        Me.tabOperatingStepResults.TabIndex = 0
        '
        'tpgOperatingStepResults
        '
        Me.tpgOperatingStepResults.Controls.Add(Me.grdOperatingStepResults)
        Me.tpgOperatingStepResults.Location = New System.Drawing.Point(4, 22)
        Me.tpgOperatingStepResults.Name = "tpgOperatingStepResults"
        Me.tpgOperatingStepResults.Size = New System.Drawing.Size(417, 249)
        Me.tpgOperatingStepResults.TabIndex = 0
        Me.tpgOperatingStepResults.Text = "Main"
        '
        'grdOperatingStepResults
        '
        Me.grdOperatingStepResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdOperatingStepResults.AutoSizeMinHeight = 10
        Me.grdOperatingStepResults.AutoSizeMinWidth = 10
        Me.grdOperatingStepResults.AutoStretchColumnsToFitWidth = False
        Me.grdOperatingStepResults.AutoStretchRowsToFitHeight = False
        Me.grdOperatingStepResults.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.grdOperatingStepResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdOperatingStepResults.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.grdOperatingStepResults.CustomSort = False
        Me.grdOperatingStepResults.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grdOperatingStepResults.GridToolTipActive = True
        Me.grdOperatingStepResults.Location = New System.Drawing.Point(0, 0)
        Me.grdOperatingStepResults.Name = "grdOperatingStepResults"
        Me.grdOperatingStepResults.Size = New System.Drawing.Size(417, 249)
        Me.grdOperatingStepResults.SpecialKeys = CType((((((((( _
            SourceGrid2.GridSpecialKeys.Ctrl_C _
                    Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                    Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                    Or SourceGrid2.GridSpecialKeys.Delete) _
                    Or SourceGrid2.GridSpecialKeys.Arrows) _
                    Or SourceGrid2.GridSpecialKeys.Tab) _
                    Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                    Or SourceGrid2.GridSpecialKeys.Enter) _
                    Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.grdOperatingStepResults.TabIndex = 0
        '
        'HelpProviderOperatingStepResults
        '
        '
        'ctlOperatingStepsResults
        '
        Me.Controls.Add(Me.tabOperatingStepResults)
        Me.Name = "ctlOperatingStepsResults"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOperatingStepResults.ResumeLayout(False)
        Me.tpgOperatingStepResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
