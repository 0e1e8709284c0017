Partial Class ctlEfficiencies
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tabEfficiencies As System.Windows.Forms.TabControl
    Friend WithEvents tpgEfficiencies As System.Windows.Forms.TabPage
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents cmbEffType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEffMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblEffType As System.Windows.Forms.Label
    Friend WithEvents lblEffMethod As System.Windows.Forms.Label
    Friend WithEvents grdStage As ctlARMGridInf
    Friend WithEvents grdComp As ctlARMGridInf
    Friend WithEvents HelpProviderEfficiencies As System.Windows.Forms.HelpProvider
    Friend WithEvents pnlEfficiencies As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlEfficiencies))
        Me.tabEfficiencies = New System.Windows.Forms.TabControl
        Me.tpgEfficiencies = New System.Windows.Forms.TabPage
        Me.pnlEfficiencies = New System.Windows.Forms.Panel
        Me.grdComp = New ctlARMGridInf
        Me.grdStage = New ctlARMGridInf
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.cmbEffType = New System.Windows.Forms.ComboBox
        Me.cmbEffMethod = New System.Windows.Forms.ComboBox
        Me.lblEffType = New System.Windows.Forms.Label
        Me.lblEffMethod = New System.Windows.Forms.Label
        Me.HelpProviderEfficiencies = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEfficiencies.SuspendLayout()
        Me.tpgEfficiencies.SuspendLayout()
        Me.pnlEfficiencies.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabEfficiencies
        '
        Me.tabEfficiencies.Controls.Add(Me.tpgEfficiencies)
        Me.tabEfficiencies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderEfficiencies.SetHelpKeyword(Me.tabEfficiencies, "64")
        Me.HelpProviderEfficiencies.SetHelpNavigator(Me.tabEfficiencies, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabEfficiencies.ImageList = Me.imlImages
        Me.tabEfficiencies.Location = New System.Drawing.Point(0, 0)
        Me.tabEfficiencies.Name = "tabEfficiencies"
        Me.tabEfficiencies.SelectedIndex = 0
        Me.HelpProviderEfficiencies.SetShowHelp(Me.tabEfficiencies, False)
        Me.tabEfficiencies.Size = New System.Drawing.Size(425, 275)
        Me.tabEfficiencies.TabIndex = 0
        '
        'tpgEfficiencies
        '
        Me.tpgEfficiencies.Controls.Add(Me.pnlEfficiencies)
        Me.tpgEfficiencies.Controls.Add(Me.pnlHeader)
        Me.HelpProviderEfficiencies.SetHelpKeyword(Me.tpgEfficiencies, "103")
        Me.HelpProviderEfficiencies.SetHelpNavigator(Me.tpgEfficiencies, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgEfficiencies.Location = New System.Drawing.Point(4, 23)
        Me.tpgEfficiencies.Name = "tpgEfficiencies"
        Me.HelpProviderEfficiencies.SetShowHelp(Me.tpgEfficiencies, False)
        Me.tpgEfficiencies.Size = New System.Drawing.Size(417, 248)
        Me.tpgEfficiencies.TabIndex = 0
        Me.tpgEfficiencies.Text = "Efficiencies"
        '
        'pnlEfficiencies
        '
        Me.pnlEfficiencies.Controls.Add(Me.grdComp)
        Me.pnlEfficiencies.Controls.Add(Me.grdStage)
        Me.pnlEfficiencies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEfficiencies.Location = New System.Drawing.Point(0, 64)
        Me.pnlEfficiencies.Name = "pnlEfficiencies"
        Me.pnlEfficiencies.Size = New System.Drawing.Size(417, 184)
        Me.pnlEfficiencies.TabIndex = 1
        '
        'grdComp
        '
        Me.grdComp.ACMAttribute = Nothing
        Me.grdComp.ACMEvents = Nothing
        Me.grdComp.ACMIntParamName = Nothing
        Me.grdComp.ACMIntSetName = Nothing
        Me.grdComp.ACMSetName = Nothing
        Me.grdComp.ACMValidAtt = Nothing
        Me.grdComp.AllowAddnewRow = False
        Me.grdComp.AllowDeleteRow = False
        Me.grdComp.AllowEdit = True
        Me.grdComp.AllowIndexEdit = False
        Me.grdComp.AllowTotalsRow = False
        Me.grdComp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdComp.AutoScroll = True
        Me.grdComp.AutoValueChange = False
        Me.grdComp.BSTop = Nothing
        Me.grdComp.ControlContext = Nothing
        Me.grdComp.DataSet = Nothing
        Me.grdComp.FormName = Nothing
        Me.grdComp.HasSections = False
        Me.grdComp.HasUnitsRow = True
        Me.grdComp.HideIndexColumn = False
        Me.grdComp.HighStage = 1
        Me.grdComp.IndexColumnName = "Index"
        Me.grdComp.IndexIsComponentList = False
        Me.grdComp.IndexIsComponentSet = False
        Me.grdComp.IsEnabled = True
        Me.grdComp.IsInitialising = False
        Me.grdComp.IsInitialising = False
        Me.grdComp.isUpToDate = False
        Me.grdComp.Location = New System.Drawing.Point(0, 0)
        Me.grdComp.LowStage = 1
        Me.grdComp.Name = "grdComp"
        Me.grdComp.NextIndex = 1
        Me.grdComp.ParentRoute = Nothing
        Me.grdComp.Size = New System.Drawing.Size(394, 184)
        Me.grdComp.StageOverlapAllowed = False
        Me.grdComp.TabIndex = 4
        Me.grdComp.TableName = Nothing
        Me.grdComp.TreeNode = Nothing
        Me.grdComp.Valid = True
        '
        'grdStage
        '
        Me.grdStage.ACMAttribute = Nothing
        Me.grdStage.ACMEvents = Nothing
        Me.grdStage.ACMIntParamName = Nothing
        Me.grdStage.ACMIntSetName = Nothing
        Me.grdStage.ACMSetName = Nothing
        Me.grdStage.ACMValidAtt = Nothing
        Me.grdStage.AllowAddnewRow = False
        Me.grdStage.AllowDeleteRow = False
        Me.grdStage.AllowEdit = True
        Me.grdStage.AllowIndexEdit = False
        Me.grdStage.AllowTotalsRow = False
        Me.grdStage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdStage.AutoScroll = True
        Me.grdStage.AutoValueChange = False
        Me.grdStage.BSTop = Nothing
        Me.grdStage.ControlContext = Nothing
        Me.grdStage.DataSet = Nothing
        Me.grdStage.FormName = Nothing
        Me.grdStage.HasSections = False
        Me.grdStage.HasUnitsRow = True
        Me.grdStage.HideIndexColumn = False
        Me.grdStage.HighStage = 1
        Me.grdStage.IndexColumnName = "Index"
        Me.grdStage.IndexIsComponentList = False
        Me.grdStage.IndexIsComponentSet = False
        Me.grdStage.IsEnabled = True
        Me.grdStage.IsInitialising = False
        Me.grdStage.IsInitialising = False
        Me.grdStage.isUpToDate = False
        Me.grdStage.Location = New System.Drawing.Point(2, 0)
        Me.grdStage.LowStage = 1
        Me.grdStage.Name = "grdStage"
        Me.grdStage.NextIndex = 1
        Me.grdStage.ParentRoute = Nothing
        Me.grdStage.Size = New System.Drawing.Size(278, 184)
        Me.grdStage.StageOverlapAllowed = False
        Me.grdStage.TabIndex = 3
        Me.grdStage.TableName = Nothing
        Me.grdStage.TreeNode = Nothing
        Me.grdStage.Valid = True
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.cmbEffType)
        Me.pnlHeader.Controls.Add(Me.cmbEffMethod)
        Me.pnlHeader.Controls.Add(Me.lblEffType)
        Me.pnlHeader.Controls.Add(Me.lblEffMethod)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(417, 64)
        Me.pnlHeader.TabIndex = 0
        '
        'cmbEffType
        '
        Me.cmbEffType.Location = New System.Drawing.Point(128, 32)
        Me.cmbEffType.Name = "cmbEffType"
        Me.cmbEffType.Size = New System.Drawing.Size(152, 21)
        Me.cmbEffType.TabIndex = 1
        Me.cmbEffType.Tag = "EffType"
        '
        'cmbEffMethod
        '
        Me.cmbEffMethod.Location = New System.Drawing.Point(128, 8)
        Me.cmbEffMethod.Name = "cmbEffMethod"
        Me.cmbEffMethod.Size = New System.Drawing.Size(152, 21)
        Me.cmbEffMethod.TabIndex = 0
        Me.cmbEffMethod.Tag = "EffMethod"
        '
        'lblEffType
        '
        Me.lblEffType.Location = New System.Drawing.Point(8, 32)
        Me.lblEffType.Name = "lblEffType"
        Me.lblEffType.Size = New System.Drawing.Size(100, 23)
        Me.lblEffType.TabIndex = 5
        Me.lblEffType.Tag = "EffType"
        Me.lblEffType.Text = "Efficiency type:"
        '
        'lblEffMethod
        '
        Me.lblEffMethod.Location = New System.Drawing.Point(8, 8)
        Me.lblEffMethod.Name = "lblEffMethod"
        Me.lblEffMethod.Size = New System.Drawing.Size(100, 23)
        Me.lblEffMethod.TabIndex = 4
        Me.lblEffMethod.Tag = "EffMethod"
        Me.lblEffMethod.Text = "Efficiency method:"
        '
        'ctlEfficiencies
        '
        Me.Controls.Add(Me.tabEfficiencies)
        Me.Name = "ctlEfficiencies"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEfficiencies.ResumeLayout(False)
        Me.tpgEfficiencies.ResumeLayout(False)
        Me.pnlEfficiencies.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
