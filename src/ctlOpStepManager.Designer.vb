Partial Class ctlOpStepManager
    Inherits ctlNodeManager

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  Do not modify it
    'using the code editor.
    Friend WithEvents tpgMultipleBatches As System.Windows.Forms.TabPage
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents txtAbsTolerance As System.Windows.Forms.TextBox
    Friend WithEvents txtRelTolerance As System.Windows.Forms.TextBox
    Friend WithEvents nudMaxNumBatches As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudNumberBatches As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxNumBatches As System.Windows.Forms.Label
    Friend WithEvents lblAbsTolerance As System.Windows.Forms.Label
    Friend WithEvents lblRelTolerance As System.Windows.Forms.Label
    Friend WithEvents lblNumberBatches As System.Windows.Forms.Label
    Friend WithEvents cmbEndCondition As System.Windows.Forms.ComboBox
    Friend WithEvents lblEndCondition As System.Windows.Forms.Label
    Friend WithEvents HelpProviderOpStepManager As System.Windows.Forms.HelpProvider
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlOpStepManager))
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.tpgMultipleBatches = New System.Windows.Forms.TabPage
        Me.txtAbsTolerance = New System.Windows.Forms.TextBox
        Me.txtRelTolerance = New System.Windows.Forms.TextBox
        Me.nudMaxNumBatches = New System.Windows.Forms.NumericUpDown
        Me.nudNumberBatches = New System.Windows.Forms.NumericUpDown
        Me.cmbEndCondition = New System.Windows.Forms.ComboBox
        Me.lblMaxNumBatches = New System.Windows.Forms.Label
        Me.lblAbsTolerance = New System.Windows.Forms.Label
        Me.lblRelTolerance = New System.Windows.Forms.Label
        Me.lblNumberBatches = New System.Windows.Forms.Label
        Me.lblEndCondition = New System.Windows.Forms.Label
        Me.btnCopy = New System.Windows.Forms.Button
        Me.HelpProviderOpStepManager = New System.Windows.Forms.HelpProvider
        Me.tabNodeManager.SuspendLayout()
        Me.tpgNodes.SuspendLayout()
        Me.pnlDataGrid.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        CType(Me.grdNodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMultipleBatches.SuspendLayout()
        CType(Me.nudMaxNumBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumberBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabNodeManager
        '
        Me.tabNodeManager.Controls.Add(Me.tpgMultipleBatches)
        Me.HelpProviderOpStepManager.SetHelpKeyword(Me.tabNodeManager, "80")
        Me.HelpProviderOpStepManager.SetHelpNavigator(Me.tabNodeManager, System.Windows.Forms.HelpNavigator.TopicId)
        Me.HelpProviderOpStepManager.SetShowHelp(Me.tabNodeManager, False)
        Me.tabNodeManager.Controls.SetChildIndex(Me.tpgNodes, 0)
        Me.tabNodeManager.Controls.SetChildIndex(Me.tpgMultipleBatches, 0)
        '
        'tpgNodes
        '
        Me.HelpProviderOpStepManager.SetHelpKeyword(Me.tpgNodes, "80")
        Me.HelpProviderOpStepManager.SetHelpNavigator(Me.tpgNodes, System.Windows.Forms.HelpNavigator.TopicId)
        Me.HelpProviderOpStepManager.SetShowHelp(Me.tpgNodes, False)
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnCopy)
        Me.pnlButtons.Controls.Add(Me.btnDown)
        Me.pnlButtons.Controls.Add(Me.btnUp)
        Me.pnlButtons.Controls.SetChildIndex(Me.btnUp, 0)
        Me.pnlButtons.Controls.SetChildIndex(Me.btnDown, 0)
        Me.pnlButtons.Controls.SetChildIndex(Me.btnCopy, 0)
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(16, 168)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(75, 23)
        Me.btnUp.TabIndex = 7
        Me.btnUp.Text = "Move Up"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(16, 200)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(75, 23)
        Me.btnDown.TabIndex = 8
        Me.btnDown.Text = "MoveDown"
        '
        'tpgMultipleBatches
        '
        Me.tpgMultipleBatches.Controls.Add(Me.txtAbsTolerance)
        Me.tpgMultipleBatches.Controls.Add(Me.txtRelTolerance)
        Me.tpgMultipleBatches.Controls.Add(Me.nudMaxNumBatches)
        Me.tpgMultipleBatches.Controls.Add(Me.nudNumberBatches)
        Me.tpgMultipleBatches.Controls.Add(Me.cmbEndCondition)
        Me.tpgMultipleBatches.Controls.Add(Me.lblMaxNumBatches)
        Me.tpgMultipleBatches.Controls.Add(Me.lblAbsTolerance)
        Me.tpgMultipleBatches.Controls.Add(Me.lblRelTolerance)
        Me.tpgMultipleBatches.Controls.Add(Me.lblNumberBatches)
        Me.tpgMultipleBatches.Controls.Add(Me.lblEndCondition)
        Me.HelpProviderOpStepManager.SetHelpKeyword(Me.tpgMultipleBatches, "139")
        Me.HelpProviderOpStepManager.SetHelpNavigator(Me.tpgMultipleBatches, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMultipleBatches.Location = New System.Drawing.Point(4, 23)
        Me.tpgMultipleBatches.Name = "tpgMultipleBatches"
        Me.HelpProviderOpStepManager.SetShowHelp(Me.tpgMultipleBatches, False)
        Me.tpgMultipleBatches.Size = New System.Drawing.Size(417, 248)
        Me.tpgMultipleBatches.TabIndex = 1
        Me.tpgMultipleBatches.Text = "Multiple Batches"
        '
        'txtAbsTolerance
        '
        Me.txtAbsTolerance.Location = New System.Drawing.Point(184, 80)
        Me.txtAbsTolerance.Name = "txtAbsTolerance"
        Me.txtAbsTolerance.Size = New System.Drawing.Size(72, 20)
        Me.txtAbsTolerance.TabIndex = 19
        Me.txtAbsTolerance.Tag = "AbsTol"
        '
        'txtRelTolerance
        '
        Me.txtRelTolerance.Location = New System.Drawing.Point(184, 56)
        Me.txtRelTolerance.Name = "txtRelTolerance"
        Me.txtRelTolerance.Size = New System.Drawing.Size(72, 20)
        Me.txtRelTolerance.TabIndex = 18
        Me.txtRelTolerance.Tag = "RelTol"
        '
        'nudMaxNumBatches
        '
        Me.nudMaxNumBatches.Location = New System.Drawing.Point(184, 104)
        Me.nudMaxNumBatches.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudMaxNumBatches.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudMaxNumBatches.Name = "nudMaxNumBatches"
        Me.nudMaxNumBatches.Size = New System.Drawing.Size(56, 20)
        Me.nudMaxNumBatches.TabIndex = 17
        Me.nudMaxNumBatches.Tag = "MaxNumberOfBatches"
        Me.nudMaxNumBatches.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'nudNumberBatches
        '
        Me.nudNumberBatches.Location = New System.Drawing.Point(184, 32)
        Me.nudNumberBatches.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudNumberBatches.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumberBatches.Name = "nudNumberBatches"
        Me.nudNumberBatches.Size = New System.Drawing.Size(56, 20)
        Me.nudNumberBatches.TabIndex = 16
        Me.nudNumberBatches.Tag = "NumberOfBatches"
        Me.nudNumberBatches.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbEndCondition
        '
        Me.cmbEndCondition.Location = New System.Drawing.Point(184, 8)
        Me.cmbEndCondition.Name = "cmbEndCondition"
        Me.cmbEndCondition.Size = New System.Drawing.Size(152, 21)
        Me.cmbEndCondition.TabIndex = 15
        Me.cmbEndCondition.Tag = "EndCondition"
        '
        'lblMaxNumBatches
        '
        Me.lblMaxNumBatches.Location = New System.Drawing.Point(8, 104)
        Me.lblMaxNumBatches.Name = "lblMaxNumBatches"
        Me.lblMaxNumBatches.Size = New System.Drawing.Size(160, 23)
        Me.lblMaxNumBatches.TabIndex = 14
        Me.lblMaxNumBatches.Text = "Maximum number of batches:"
        '
        'lblAbsTolerance
        '
        Me.lblAbsTolerance.Location = New System.Drawing.Point(8, 80)
        Me.lblAbsTolerance.Name = "lblAbsTolerance"
        Me.lblAbsTolerance.Size = New System.Drawing.Size(160, 23)
        Me.lblAbsTolerance.TabIndex = 13
        Me.lblAbsTolerance.Text = "Absolute tolerance:"
        '
        'lblRelTolerance
        '
        Me.lblRelTolerance.Location = New System.Drawing.Point(8, 56)
        Me.lblRelTolerance.Name = "lblRelTolerance"
        Me.lblRelTolerance.Size = New System.Drawing.Size(160, 23)
        Me.lblRelTolerance.TabIndex = 12
        Me.lblRelTolerance.Text = "Relative tolerance:"
        '
        'lblNumberBatches
        '
        Me.lblNumberBatches.Location = New System.Drawing.Point(8, 32)
        Me.lblNumberBatches.Name = "lblNumberBatches"
        Me.lblNumberBatches.Size = New System.Drawing.Size(160, 23)
        Me.lblNumberBatches.TabIndex = 11
        Me.lblNumberBatches.Text = "Number of batches:"
        '
        'lblEndCondition
        '
        Me.lblEndCondition.Location = New System.Drawing.Point(8, 8)
        Me.lblEndCondition.Name = "lblEndCondition"
        Me.lblEndCondition.Size = New System.Drawing.Size(160, 23)
        Me.lblEndCondition.TabIndex = 10
        Me.lblEndCondition.Text = "End condition:"
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(16, 136)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(75, 23)
        Me.btnCopy.TabIndex = 9
        Me.btnCopy.Text = "Copy"
        '
        'ctlOpStepManager
        '
        Me.Name = "ctlOpStepManager"
        Me.tabNodeManager.ResumeLayout(False)
        Me.tpgNodes.ResumeLayout(False)
        Me.pnlDataGrid.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.grdNodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMultipleBatches.ResumeLayout(False)
        Me.tpgMultipleBatches.PerformLayout()
        CType(Me.nudMaxNumBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumberBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
