Partial Class ctlExternalChargeStreams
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
    Friend WithEvents TabExternalChargeStreams As System.Windows.Forms.TabControl
    Friend WithEvents grpChargeStreams As System.Windows.Forms.GroupBox
    Friend WithEvents txtStreamName As System.Windows.Forms.TextBox
    Friend WithEvents lblStreamName As System.Windows.Forms.Label
    Friend WithEvents lblFlowRateBasis As System.Windows.Forms.Label
    Friend WithEvents cmbFlowRateBasis As System.Windows.Forms.ComboBox
    Friend WithEvents tpgStreams As System.Windows.Forms.TabPage
    Friend WithEvents grdAddFeeds As BatchSep.ctlARMGridInf
    Friend WithEvents grpAdditionalFeeds As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlExternalChargeStreams))
        Me.TabExternalChargeStreams = New System.Windows.Forms.TabControl
        Me.tpgStreams = New System.Windows.Forms.TabPage
        Me.grpAdditionalFeeds = New System.Windows.Forms.GroupBox
        Me.grdAddFeeds = New BatchSep.ctlARMGridInf
        Me.grpChargeStreams = New System.Windows.Forms.GroupBox
        Me.txtStreamName = New System.Windows.Forms.TextBox
        Me.lblStreamName = New System.Windows.Forms.Label
        Me.lblFlowRateBasis = New System.Windows.Forms.Label
        Me.cmbFlowRateBasis = New System.Windows.Forms.ComboBox
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabExternalChargeStreams.SuspendLayout()
        Me.tpgStreams.SuspendLayout()
        Me.grpAdditionalFeeds.SuspendLayout()
        Me.grpChargeStreams.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'TabExternalChargeStreams
        '
        Me.TabExternalChargeStreams.Controls.Add(Me.tpgStreams)
        Me.TabExternalChargeStreams.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabExternalChargeStreams.ImageList = Me.imlImages
        Me.TabExternalChargeStreams.Location = New System.Drawing.Point(0, 0)
        Me.TabExternalChargeStreams.Name = "TabExternalChargeStreams"
        Me.TabExternalChargeStreams.SelectedIndex = 0
        Me.TabExternalChargeStreams.Size = New System.Drawing.Size(426, 287)
        Me.TabExternalChargeStreams.TabIndex = 5
        '
        'tpgStreams
        '
        Me.tpgStreams.Controls.Add(Me.grpAdditionalFeeds)
        Me.tpgStreams.Controls.Add(Me.grpChargeStreams)
        Me.tpgStreams.Location = New System.Drawing.Point(4, 23)
        Me.tpgStreams.Name = "tpgStreams"
        Me.tpgStreams.Size = New System.Drawing.Size(418, 260)
        Me.tpgStreams.TabIndex = 0
        Me.tpgStreams.Text = "Streams"
        '
        'grpAdditionalFeeds
        '
        Me.grpAdditionalFeeds.Controls.Add(Me.grdAddFeeds)
        Me.grpAdditionalFeeds.Location = New System.Drawing.Point(0, 64)
        Me.grpAdditionalFeeds.Name = "grpAdditionalFeeds"
        Me.grpAdditionalFeeds.Size = New System.Drawing.Size(416, 190)
        Me.grpAdditionalFeeds.TabIndex = 8
        Me.grpAdditionalFeeds.TabStop = False
        Me.grpAdditionalFeeds.Text = "Additional feeds"
        '
        'grdAddFeeds
        '
        Me.grdAddFeeds.ACMAttribute = Nothing
        Me.grdAddFeeds.ACMEvents = Nothing
        Me.grdAddFeeds.ACMIntParamName = Nothing
        Me.grdAddFeeds.ACMIntSetName = Nothing
        Me.grdAddFeeds.ACMSetName = Nothing
        Me.grdAddFeeds.ACMValidAtt = Nothing
        Me.grdAddFeeds.AllowAddnewRow = False
        Me.grdAddFeeds.AllowDeleteRow = False
        Me.grdAddFeeds.AllowEdit = True
        Me.grdAddFeeds.AllowIndexEdit = False
        Me.grdAddFeeds.AllowTotalsRow = False
        Me.grdAddFeeds.AutoScroll = True
        Me.grdAddFeeds.AutoValueChange = False
        Me.grdAddFeeds.BSTop = Nothing
        Me.grdAddFeeds.ControlContext = Nothing
        Me.grdAddFeeds.DataSet = Nothing
        Me.grdAddFeeds.FormName = Nothing
        Me.grdAddFeeds.HasSections = False
        Me.grdAddFeeds.HasUnitsRow = True
        Me.grdAddFeeds.HideIndexColumn = False
        Me.grdAddFeeds.HighStage = 1
        Me.grdAddFeeds.IndexColumnName = "Component"
        Me.grdAddFeeds.IndexIsComponentList = False
        Me.grdAddFeeds.IndexIsComponentSet = False
        Me.grdAddFeeds.IsEnabled = True
        Me.grdAddFeeds.IsInitialising = False
        Me.grdAddFeeds.IsInitialising = False
        Me.grdAddFeeds.isUpToDate = False
        Me.grdAddFeeds.Location = New System.Drawing.Point(6, 19)
        Me.grdAddFeeds.LowStage = 1
        Me.grdAddFeeds.Name = "grdAddFeeds"
        Me.grdAddFeeds.NextIndex = 1
        Me.grdAddFeeds.ParentRoute = Nothing
        Me.grdAddFeeds.Size = New System.Drawing.Size(404, 165)
        Me.grdAddFeeds.StageOverlapAllowed = False
        Me.grdAddFeeds.TabIndex = 1
        Me.grdAddFeeds.TableName = Nothing
        Me.grdAddFeeds.TreeNode = Nothing
        Me.grdAddFeeds.Valid = True
        '
        'grpChargeStreams
        '
        Me.grpChargeStreams.Controls.Add(Me.txtStreamName)
        Me.grpChargeStreams.Controls.Add(Me.lblStreamName)
        Me.grpChargeStreams.Controls.Add(Me.lblFlowRateBasis)
        Me.grpChargeStreams.Controls.Add(Me.cmbFlowRateBasis)
        Me.grpChargeStreams.Location = New System.Drawing.Point(0, 1)
        Me.grpChargeStreams.Name = "grpChargeStreams"
        Me.grpChargeStreams.Size = New System.Drawing.Size(415, 48)
        Me.grpChargeStreams.TabIndex = 7
        Me.grpChargeStreams.TabStop = False
        Me.grpChargeStreams.Text = "Pot charge"
        '
        'txtStreamName
        '
        Me.txtStreamName.Location = New System.Drawing.Point(72, 16)
        Me.txtStreamName.Name = "txtStreamName"
        Me.txtStreamName.ReadOnly = True
        Me.txtStreamName.Size = New System.Drawing.Size(96, 20)
        Me.txtStreamName.TabIndex = 17
        Me.txtStreamName.Tag = "PrimaryChargeStream"
        Me.txtStreamName.Text = "TextBox1"
        '
        'lblStreamName
        '
        Me.lblStreamName.Location = New System.Drawing.Point(16, 16)
        Me.lblStreamName.Name = "lblStreamName"
        Me.lblStreamName.Size = New System.Drawing.Size(64, 24)
        Me.lblStreamName.TabIndex = 16
        Me.lblStreamName.Text = "Stream :"
        '
        'lblFlowRateBasis
        '
        Me.lblFlowRateBasis.Location = New System.Drawing.Point(216, 16)
        Me.lblFlowRateBasis.Name = "lblFlowRateBasis"
        Me.lblFlowRateBasis.Size = New System.Drawing.Size(84, 24)
        Me.lblFlowRateBasis.TabIndex = 13
        Me.lblFlowRateBasis.Tag = "FlowBasis"
        Me.lblFlowRateBasis.Text = "Flow rate basis:"
        '
        'cmbFlowRateBasis
        '
        Me.cmbFlowRateBasis.Location = New System.Drawing.Point(304, 16)
        Me.cmbFlowRateBasis.Name = "cmbFlowRateBasis"
        Me.cmbFlowRateBasis.Size = New System.Drawing.Size(100, 21)
        Me.cmbFlowRateBasis.TabIndex = 12
        Me.cmbFlowRateBasis.Tag = "PrimaryChargeFlowBasis"
        '
        'ctlExternalChargeStreams
        '
        Me.Controls.Add(Me.TabExternalChargeStreams)
        Me.Name = "ctlExternalChargeStreams"
        Me.Size = New System.Drawing.Size(426, 287)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabExternalChargeStreams.ResumeLayout(False)
        Me.tpgStreams.ResumeLayout(False)
        Me.grpAdditionalFeeds.ResumeLayout(False)
        Me.grpChargeStreams.ResumeLayout(False)
        Me.grpChargeStreams.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
