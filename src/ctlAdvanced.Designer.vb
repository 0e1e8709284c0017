<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlAdvanced
    Inherits ctlABSForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlAdvanced))
        Me.TabAdvanced = New System.Windows.Forms.TabControl
        Me.tpgMain = New System.Windows.Forms.TabPage
        Me.grpPerformance = New System.Windows.Forms.GroupBox
        Me.chkUpdateResults = New System.Windows.Forms.CheckBox
        Me.grpMisc = New System.Windows.Forms.GroupBox
        Me.cmbDrumKLLSpec = New System.Windows.Forms.ComboBox
        Me.lblDrumKLLSpec = New System.Windows.Forms.Label
        Me.chkTearViscosity = New System.Windows.Forms.CheckBox
        Me.cmbPropertyMode = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpTotalReflux = New System.Windows.Forms.GroupBox
        Me.chkTearHoldups = New System.Windows.Forms.CheckBox
        Me.cmbFixedPHoldupFlowMeth = New System.Windows.Forms.ComboBox
        Me.lblFlowCalcMeth = New System.Windows.Forms.Label
        Me.txtInitAbsTol = New System.Windows.Forms.TextBox
        Me.lblInitAbsTol = New System.Windows.Forms.Label
        Me.txtInitRelTol = New System.Windows.Forms.TextBox
        Me.lblInitRelTol = New System.Windows.Forms.Label
        Me.chkLegacy = New System.Windows.Forms.CheckBox
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProviderAdvanced = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAdvanced.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.grpPerformance.SuspendLayout()
        Me.grpMisc.SuspendLayout()
        Me.grpTotalReflux.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "roundexclam.ico")
        '
        'TabAdvanced
        '
        Me.TabAdvanced.Controls.Add(Me.tpgMain)
        Me.TabAdvanced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderAdvanced.SetHelpKeyword(Me.TabAdvanced, "1")
        Me.HelpProviderAdvanced.SetHelpNavigator(Me.TabAdvanced, System.Windows.Forms.HelpNavigator.TopicId)
        Me.TabAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.TabAdvanced.Name = "TabAdvanced"
        Me.TabAdvanced.SelectedIndex = 0
        Me.HelpProviderAdvanced.SetShowHelp(Me.TabAdvanced, False)
        Me.TabAdvanced.Size = New System.Drawing.Size(566, 441)
        Me.TabAdvanced.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.grpPerformance)
        Me.tpgMain.Controls.Add(Me.grpMisc)
        Me.tpgMain.Controls.Add(Me.grpTotalReflux)
        Me.HelpProviderAdvanced.SetHelpKeyword(Me.tpgMain, "1")
        Me.HelpProviderAdvanced.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMain.Location = New System.Drawing.Point(4, 22)
        Me.tpgMain.Name = "tpgMain"
        Me.tpgMain.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderAdvanced.SetShowHelp(Me.tpgMain, False)
        Me.tpgMain.Size = New System.Drawing.Size(558, 415)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        Me.tpgMain.UseVisualStyleBackColor = True
        '
        'grpPerformance
        '
        Me.grpPerformance.Controls.Add(Me.chkUpdateResults)
        Me.grpPerformance.Location = New System.Drawing.Point(6, 164)
        Me.grpPerformance.Name = "grpPerformance"
        Me.grpPerformance.Size = New System.Drawing.Size(440, 48)
        Me.grpPerformance.TabIndex = 2
        Me.grpPerformance.TabStop = False
        Me.grpPerformance.Text = "Performance"
        '
        'chkUpdateResults
        '
        Me.chkUpdateResults.AutoSize = True
        Me.chkUpdateResults.Location = New System.Drawing.Point(9, 20)
        Me.chkUpdateResults.Name = "chkUpdateResults"
        Me.chkUpdateResults.Size = New System.Drawing.Size(382, 17)
        Me.chkUpdateResults.TabIndex = 98
        Me.chkUpdateResults.Tag = "UpdateResultsAfterStep"
        Me.chkUpdateResults.Text = "Update results forms at the end of each time step (increases simulation time)"
        Me.chkUpdateResults.UseVisualStyleBackColor = True
        '
        'grpMisc
        '
        Me.grpMisc.Controls.Add(Me.cmbDrumKLLSpec)
        Me.grpMisc.Controls.Add(Me.lblDrumKLLSpec)
        Me.grpMisc.Controls.Add(Me.chkTearViscosity)
        Me.grpMisc.Controls.Add(Me.cmbPropertyMode)
        Me.grpMisc.Controls.Add(Me.Label1)
        Me.grpMisc.Location = New System.Drawing.Point(6, 220)
        Me.grpMisc.Name = "grpMisc"
        Me.grpMisc.Size = New System.Drawing.Size(440, 110)
        Me.grpMisc.TabIndex = 1
        Me.grpMisc.TabStop = False
        Me.grpMisc.Text = "Miscellaneous"
        '
        'cmbDrumKLLSpec
        '
        Me.cmbDrumKLLSpec.FormattingEnabled = True
        Me.cmbDrumKLLSpec.Location = New System.Drawing.Point(258, 44)
        Me.cmbDrumKLLSpec.Name = "cmbDrumKLLSpec"
        Me.cmbDrumKLLSpec.Size = New System.Drawing.Size(159, 21)
        Me.cmbDrumKLLSpec.TabIndex = 96
        Me.cmbDrumKLLSpec.Tag = "DrumKLLSpec"
        '
        'lblDrumKLLSpec
        '
        Me.lblDrumKLLSpec.Location = New System.Drawing.Point(6, 44)
        Me.lblDrumKLLSpec.Name = "lblDrumKLLSpec"
        Me.lblDrumKLLSpec.Size = New System.Drawing.Size(220, 30)
        Me.lblDrumKLLSpec.TabIndex = 95
        Me.lblDrumKLLSpec.Tag = "DrumKLLSpec"
        Me.lblDrumKLLSpec.Text = "K-value calculation method for reflux drum LLE flash :"
        '
        'chkTearViscosity
        '
        Me.chkTearViscosity.AutoSize = True
        Me.chkTearViscosity.Location = New System.Drawing.Point(9, 79)
        Me.chkTearViscosity.Name = "chkTearViscosity"
        Me.chkTearViscosity.Size = New System.Drawing.Size(91, 17)
        Me.chkTearViscosity.TabIndex = 94
        Me.chkTearViscosity.Tag = "TearViscosity"
        Me.chkTearViscosity.Text = "Tear viscosity"
        Me.chkTearViscosity.UseVisualStyleBackColor = True
        '
        'cmbPropertyMode
        '
        Me.cmbPropertyMode.FormattingEnabled = True
        Me.cmbPropertyMode.Location = New System.Drawing.Point(258, 22)
        Me.cmbPropertyMode.Name = "cmbPropertyMode"
        Me.cmbPropertyMode.Size = New System.Drawing.Size(159, 21)
        Me.cmbPropertyMode.TabIndex = 93
        Me.cmbPropertyMode.Tag = "PropertyMode"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Tag = "PropertyMode"
        Me.Label1.Text = "Property calculation option:"
        '
        'grpTotalReflux
        '
        Me.grpTotalReflux.Controls.Add(Me.chkTearHoldups)
        Me.grpTotalReflux.Controls.Add(Me.cmbFixedPHoldupFlowMeth)
        Me.grpTotalReflux.Controls.Add(Me.lblFlowCalcMeth)
        Me.grpTotalReflux.Controls.Add(Me.txtInitAbsTol)
        Me.grpTotalReflux.Controls.Add(Me.lblInitAbsTol)
        Me.grpTotalReflux.Controls.Add(Me.txtInitRelTol)
        Me.grpTotalReflux.Controls.Add(Me.lblInitRelTol)
        Me.grpTotalReflux.Controls.Add(Me.chkLegacy)
        Me.grpTotalReflux.Location = New System.Drawing.Point(6, 6)
        Me.grpTotalReflux.Name = "grpTotalReflux"
        Me.grpTotalReflux.Size = New System.Drawing.Size(440, 152)
        Me.grpTotalReflux.TabIndex = 0
        Me.grpTotalReflux.TabStop = False
        Me.grpTotalReflux.Text = "Total reflux initialization"
        '
        'chkTearHoldups
        '
        Me.chkTearHoldups.AutoSize = True
        Me.chkTearHoldups.Location = New System.Drawing.Point(9, 113)
        Me.chkTearHoldups.Name = "chkTearHoldups"
        Me.chkTearHoldups.Size = New System.Drawing.Size(302, 17)
        Me.chkTearHoldups.TabIndex = 92
        Me.chkTearHoldups.Tag = "TearHoldups"
        Me.chkTearHoldups.Text = "Use tearing for holdups (calculated pressures and holdups)"
        Me.chkTearHoldups.UseVisualStyleBackColor = True
        '
        'cmbFixedPHoldupFlowMeth
        '
        Me.cmbFixedPHoldupFlowMeth.FormattingEnabled = True
        Me.cmbFixedPHoldupFlowMeth.Location = New System.Drawing.Point(298, 63)
        Me.cmbFixedPHoldupFlowMeth.Name = "cmbFixedPHoldupFlowMeth"
        Me.cmbFixedPHoldupFlowMeth.Size = New System.Drawing.Size(119, 21)
        Me.cmbFixedPHoldupFlowMeth.TabIndex = 91
        Me.cmbFixedPHoldupFlowMeth.Tag = "FixedPHoldupFlowMeth"
        '
        'lblFlowCalcMeth
        '
        Me.lblFlowCalcMeth.AutoSize = True
        Me.lblFlowCalcMeth.Location = New System.Drawing.Point(6, 66)
        Me.lblFlowCalcMeth.Name = "lblFlowCalcMeth"
        Me.lblFlowCalcMeth.Size = New System.Drawing.Size(252, 13)
        Me.lblFlowCalcMeth.TabIndex = 90
        Me.lblFlowCalcMeth.Text = "Flow calculation method (fixed pressures && holdups):"
        '
        'txtInitAbsTol
        '
        Me.txtInitAbsTol.Location = New System.Drawing.Point(298, 42)
        Me.txtInitAbsTol.Name = "txtInitAbsTol"
        Me.txtInitAbsTol.Size = New System.Drawing.Size(119, 20)
        Me.txtInitAbsTol.TabIndex = 87
        Me.txtInitAbsTol.Tag = "InitAbsTol"
        '
        'lblInitAbsTol
        '
        Me.lblInitAbsTol.AutoSize = True
        Me.lblInitAbsTol.Location = New System.Drawing.Point(6, 45)
        Me.lblInitAbsTol.Name = "lblInitAbsTol"
        Me.lblInitAbsTol.Size = New System.Drawing.Size(277, 13)
        Me.lblInitAbsTol.TabIndex = 89
        Me.lblInitAbsTol.Text = "Absolute error tolerance (calculated pressures && holdups):"
        '
        'txtInitRelTol
        '
        Me.txtInitRelTol.Location = New System.Drawing.Point(298, 22)
        Me.txtInitRelTol.Name = "txtInitRelTol"
        Me.txtInitRelTol.Size = New System.Drawing.Size(119, 20)
        Me.txtInitRelTol.TabIndex = 86
        Me.txtInitRelTol.Tag = "InitRelTol"
        '
        'lblInitRelTol
        '
        Me.lblInitRelTol.AutoSize = True
        Me.lblInitRelTol.Location = New System.Drawing.Point(6, 25)
        Me.lblInitRelTol.Name = "lblInitRelTol"
        Me.lblInitRelTol.Size = New System.Drawing.Size(275, 13)
        Me.lblInitRelTol.TabIndex = 88
        Me.lblInitRelTol.Text = "Relative error tolerance (calculated pressures && holdups):"
        '
        'chkLegacy
        '
        Me.chkLegacy.AutoSize = True
        Me.chkLegacy.Location = New System.Drawing.Point(9, 90)
        Me.chkLegacy.Name = "chkLegacy"
        Me.chkLegacy.Size = New System.Drawing.Size(253, 17)
        Me.chkLegacy.TabIndex = 0
        Me.chkLegacy.Tag = "UseLegacyInitMethod"
        Me.chkLegacy.Text = "Perform additional initialization prior to homotopy "
        Me.chkLegacy.UseVisualStyleBackColor = True
        '
        'HelpProviderAdvanced
        '
        '
        'ctlAdvanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabAdvanced)
        Me.Name = "ctlAdvanced"
        Me.Size = New System.Drawing.Size(566, 441)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAdvanced.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.grpPerformance.ResumeLayout(False)
        Me.grpPerformance.PerformLayout()
        Me.grpMisc.ResumeLayout(False)
        Me.grpMisc.PerformLayout()
        Me.grpTotalReflux.ResumeLayout(False)
        Me.grpTotalReflux.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabAdvanced As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents grpTotalReflux As System.Windows.Forms.GroupBox
    Friend WithEvents chkLegacy As System.Windows.Forms.CheckBox
    Friend WithEvents txtInitAbsTol As System.Windows.Forms.TextBox
    Friend WithEvents lblInitAbsTol As System.Windows.Forms.Label
    Friend WithEvents txtInitRelTol As System.Windows.Forms.TextBox
    Friend WithEvents lblInitRelTol As System.Windows.Forms.Label
    Friend WithEvents cmbFixedPHoldupFlowMeth As System.Windows.Forms.ComboBox
    Friend WithEvents lblFlowCalcMeth As System.Windows.Forms.Label
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents grpMisc As System.Windows.Forms.GroupBox
    Friend WithEvents chkTearViscosity As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPropertyMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDrumKLLSpec As System.Windows.Forms.ComboBox
    Friend WithEvents lblDrumKLLSpec As System.Windows.Forms.Label
    Friend WithEvents grpPerformance As System.Windows.Forms.GroupBox
    Friend WithEvents chkUpdateResults As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProviderAdvanced As System.Windows.Forms.HelpProvider
    Friend WithEvents chkTearHoldups As System.Windows.Forms.CheckBox

End Class
