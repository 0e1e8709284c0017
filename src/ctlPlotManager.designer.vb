Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPlotManager
    Inherits BatchSep.ctlABSForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPlotManager))
        Me.tabPlotManager = New System.Windows.Forms.TabControl()
        Me.tpgMain = New System.Windows.Forms.TabPage()
        Me.grpCustom = New System.Windows.Forms.GroupBox()
        Me.grdCustomPlot = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.grpProfiles = New System.Windows.Forms.GroupBox()
        Me.btnCompProfiles = New System.Windows.Forms.Button()
        Me.btnPProfile = New System.Windows.Forms.Button()
        Me.btnTProfile = New System.Windows.Forms.Button()
        Me.grpPot = New System.Windows.Forms.GroupBox()
        Me.btnHoldup = New System.Windows.Forms.Button()
        Me.btnExperiment = New System.Windows.Forms.Button()
        Me.btnTemperature = New System.Windows.Forms.Button()
        Me.btnDuty = New System.Windows.Forms.Button()
        Me.btnRates = New System.Windows.Forms.Button()
        Me.btnPressure = New System.Windows.Forms.Button()
        Me.btnComposition = New System.Windows.Forms.Button()
        Me.HelpProviderPlots = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPlotManager.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        Me.grpCustom.SuspendLayout()
        CType(Me.grdCustomPlot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProfiles.SuspendLayout()
        Me.grpPot.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPlotManager
        '
        Me.tabPlotManager.Controls.Add(Me.tpgMain)
        Me.tabPlotManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderPlots.SetHelpKeyword(Me.tabPlotManager, "55")
        Me.HelpProviderPlots.SetHelpNavigator(Me.tabPlotManager, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabPlotManager.Location = New System.Drawing.Point(0, 0)
        Me.tabPlotManager.Name = "tabPlotManager"
        Me.tabPlotManager.SelectedIndex = 0
        Me.HelpProviderPlots.SetShowHelp(Me.tabPlotManager, False)
        Me.tabPlotManager.Size = New System.Drawing.Size(505, 504)
        Me.tabPlotManager.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.grpCustom)
        Me.tpgMain.Controls.Add(Me.grpProfiles)
        Me.tpgMain.Controls.Add(Me.grpPot)
        Me.HelpProviderPlots.SetHelpKeyword(Me.tpgMain, "55")
        Me.HelpProviderPlots.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMain.Location = New System.Drawing.Point(4, 22)
        Me.tpgMain.Name = "tpgMain"
        Me.tpgMain.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderPlots.SetShowHelp(Me.tpgMain, False)
        Me.tpgMain.Size = New System.Drawing.Size(497, 478)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        Me.tpgMain.UseVisualStyleBackColor = True
        '
        'grpCustom
        '
        Me.grpCustom.Controls.Add(Me.grdCustomPlot)
        Me.grpCustom.Controls.Add(Me.btnDelete)
        Me.grpCustom.Controls.Add(Me.btnView)
        Me.grpCustom.Controls.Add(Me.btnNew)
        Me.grpCustom.Location = New System.Drawing.Point(7, 275)
        Me.grpCustom.Name = "grpCustom"
        Me.grpCustom.Size = New System.Drawing.Size(476, 196)
        Me.grpCustom.TabIndex = 12
        Me.grpCustom.TabStop = False
        Me.grpCustom.Text = "Custom plots"
        '
        'grdCustomPlot
        '
        Me.grdCustomPlot.Location = New System.Drawing.Point(7, 21)
        Me.grdCustomPlot.Name = "grdCustomPlot"
        Me.grdCustomPlot.Size = New System.Drawing.Size(364, 169)
        Me.grdCustomPlot.TabIndex = 5
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(390, 80)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(390, 50)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 23)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "View..."
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(390, 20)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New..."
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'grpProfiles
        '
        Me.grpProfiles.Controls.Add(Me.btnCompProfiles)
        Me.grpProfiles.Controls.Add(Me.btnPProfile)
        Me.grpProfiles.Controls.Add(Me.btnTProfile)
        Me.grpProfiles.Location = New System.Drawing.Point(6, 176)
        Me.grpProfiles.Name = "grpProfiles"
        Me.grpProfiles.Size = New System.Drawing.Size(477, 91)
        Me.grpProfiles.TabIndex = 11
        Me.grpProfiles.TabStop = False
        Me.grpProfiles.Text = "Column profiles"
        '
        'btnCompProfiles
        '
        Me.btnCompProfiles.Image = CType(resources.GetObject("btnCompProfiles.Image"), System.Drawing.Image)
        Me.btnCompProfiles.Location = New System.Drawing.Point(189, 19)
        Me.btnCompProfiles.Name = "btnCompProfiles"
        Me.btnCompProfiles.Size = New System.Drawing.Size(75, 55)
        Me.btnCompProfiles.TabIndex = 2
        Me.btnCompProfiles.Text = "Composition"
        Me.btnCompProfiles.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCompProfiles.UseVisualStyleBackColor = True
        '
        'btnPProfile
        '
        Me.btnPProfile.Image = CType(resources.GetObject("btnPProfile.Image"), System.Drawing.Image)
        Me.btnPProfile.Location = New System.Drawing.Point(97, 20)
        Me.btnPProfile.Name = "btnPProfile"
        Me.btnPProfile.Size = New System.Drawing.Size(75, 55)
        Me.btnPProfile.TabIndex = 1
        Me.btnPProfile.Text = "Pressure"
        Me.btnPProfile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPProfile.UseVisualStyleBackColor = True
        '
        'btnTProfile
        '
        Me.btnTProfile.Image = CType(resources.GetObject("btnTProfile.Image"), System.Drawing.Image)
        Me.btnTProfile.Location = New System.Drawing.Point(7, 20)
        Me.btnTProfile.Name = "btnTProfile"
        Me.btnTProfile.Size = New System.Drawing.Size(75, 55)
        Me.btnTProfile.TabIndex = 0
        Me.btnTProfile.Text = "Temperature"
        Me.btnTProfile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTProfile.UseVisualStyleBackColor = True
        '
        'grpPot
        '
        Me.grpPot.Controls.Add(Me.btnHoldup)
        Me.grpPot.Controls.Add(Me.btnExperiment)
        Me.grpPot.Controls.Add(Me.btnTemperature)
        Me.grpPot.Controls.Add(Me.btnDuty)
        Me.grpPot.Controls.Add(Me.btnRates)
        Me.grpPot.Controls.Add(Me.btnPressure)
        Me.grpPot.Controls.Add(Me.btnComposition)
        Me.grpPot.Location = New System.Drawing.Point(6, 12)
        Me.grpPot.Name = "grpPot"
        Me.grpPot.Size = New System.Drawing.Size(477, 155)
        Me.grpPot.TabIndex = 10
        Me.grpPot.TabStop = False
        Me.grpPot.Text = "Pot conditions"
        '
        'btnHoldup
        '
        Me.btnHoldup.Image = CType(resources.GetObject("btnHoldup.Image"), System.Drawing.Image)
        Me.btnHoldup.Location = New System.Drawing.Point(280, 19)
        Me.btnHoldup.Name = "btnHoldup"
        Me.btnHoldup.Size = New System.Drawing.Size(73, 55)
        Me.btnHoldup.TabIndex = 12
        Me.btnHoldup.Text = "Holdup"
        Me.btnHoldup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnHoldup.UseVisualStyleBackColor = True
        '
        'btnExperiment
        '
        Me.btnExperiment.Image = CType(resources.GetObject("btnExperiment.Image"), System.Drawing.Image)
        Me.btnExperiment.Location = New System.Drawing.Point(97, 86)
        Me.btnExperiment.Name = "btnExperiment"
        Me.btnExperiment.Size = New System.Drawing.Size(73, 55)
        Me.btnExperiment.TabIndex = 11
        Me.btnExperiment.Text = "Experiment"
        Me.btnExperiment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnExperiment.UseVisualStyleBackColor = True
        '
        'btnTemperature
        '
        Me.btnTemperature.Image = CType(resources.GetObject("btnTemperature.Image"), System.Drawing.Image)
        Me.btnTemperature.Location = New System.Drawing.Point(6, 19)
        Me.btnTemperature.Name = "btnTemperature"
        Me.btnTemperature.Size = New System.Drawing.Size(75, 55)
        Me.btnTemperature.TabIndex = 5
        Me.btnTemperature.Text = "Temperature"
        Me.btnTemperature.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTemperature.UseVisualStyleBackColor = True
        '
        'btnDuty
        '
        Me.btnDuty.Image = CType(resources.GetObject("btnDuty.Image"), System.Drawing.Image)
        Me.btnDuty.Location = New System.Drawing.Point(373, 19)
        Me.btnDuty.Name = "btnDuty"
        Me.btnDuty.Size = New System.Drawing.Size(75, 55)
        Me.btnDuty.TabIndex = 8
        Me.btnDuty.Text = "Duty"
        Me.btnDuty.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDuty.UseVisualStyleBackColor = True
        '
        'btnRates
        '
        Me.btnRates.Image = CType(resources.GetObject("btnRates.Image"), System.Drawing.Image)
        Me.btnRates.Location = New System.Drawing.Point(8, 86)
        Me.btnRates.Name = "btnRates"
        Me.btnRates.Size = New System.Drawing.Size(75, 55)
        Me.btnRates.TabIndex = 9
        Me.btnRates.Text = "Rates"
        Me.btnRates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRates.UseVisualStyleBackColor = True
        '
        'btnPressure
        '
        Me.btnPressure.Image = CType(resources.GetObject("btnPressure.Image"), System.Drawing.Image)
        Me.btnPressure.Location = New System.Drawing.Point(97, 19)
        Me.btnPressure.Name = "btnPressure"
        Me.btnPressure.Size = New System.Drawing.Size(75, 55)
        Me.btnPressure.TabIndex = 6
        Me.btnPressure.Text = "Pressure"
        Me.btnPressure.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPressure.UseVisualStyleBackColor = True
        '
        'btnComposition
        '
        Me.btnComposition.Image = CType(resources.GetObject("btnComposition.Image"), System.Drawing.Image)
        Me.btnComposition.Location = New System.Drawing.Point(189, 19)
        Me.btnComposition.Name = "btnComposition"
        Me.btnComposition.Size = New System.Drawing.Size(73, 55)
        Me.btnComposition.TabIndex = 7
        Me.btnComposition.Text = "Composition"
        Me.btnComposition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnComposition.UseVisualStyleBackColor = True
        '
        'ctlPlotManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabPlotManager)
        Me.Name = "ctlPlotManager"
        Me.Size = New System.Drawing.Size(505, 504)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPlotManager.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        Me.grpCustom.ResumeLayout(False)
        CType(Me.grdCustomPlot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProfiles.ResumeLayout(False)
        Me.grpPot.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabPlotManager As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents btnTemperature As System.Windows.Forms.Button
    Friend WithEvents btnComposition As System.Windows.Forms.Button
    Friend WithEvents btnPressure As System.Windows.Forms.Button
    Friend WithEvents btnDuty As System.Windows.Forms.Button
    Friend WithEvents btnRates As System.Windows.Forms.Button
    Friend WithEvents grpProfiles As System.Windows.Forms.GroupBox
    Friend WithEvents grpPot As System.Windows.Forms.GroupBox
    Friend WithEvents btnCompProfiles As System.Windows.Forms.Button
    Friend WithEvents btnPProfile As System.Windows.Forms.Button
    Friend WithEvents btnTProfile As System.Windows.Forms.Button
    Friend WithEvents btnExperiment As System.Windows.Forms.Button
    Friend WithEvents HelpProviderPlots As System.Windows.Forms.HelpProvider
    Friend WithEvents grpCustom As System.Windows.Forms.GroupBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents grdCustomPlot As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnHoldup As System.Windows.Forms.Button

End Class
