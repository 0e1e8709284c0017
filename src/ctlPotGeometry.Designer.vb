<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPotGeometry
    Inherits BatchSep.ctlABSForm

    ' Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPotGeometry))
        Me.TabPotGeometry = New System.Windows.Forms.TabControl
        Me.tpgPotGeometry = New System.Windows.Forms.TabPage
        Me.grpVesselLibrary = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVesselDescription = New System.Windows.Forms.TextBox
        Me.lblVesselID = New System.Windows.Forms.Label
        Me.txtVesselID = New System.Windows.Forms.TextBox
        Me.btnExportVessel = New System.Windows.Forms.Button
        Me.btnImportVessel = New System.Windows.Forms.Button
        Me.lblBottomHead = New System.Windows.Forms.Label
        Me.lblTopHead = New System.Windows.Forms.Label
        Me.lblKnuckleRatio = New System.Windows.Forms.Label
        Me.lblConeHeight = New System.Windows.Forms.Label
        Me.lblDishRatio = New System.Windows.Forms.Label
        Me.cmbConeHeightUOM = New System.Windows.Forms.ComboBox
        Me.cmbPotBottomHeadType = New System.Windows.Forms.ComboBox
        Me.txtKnuckleRatio = New System.Windows.Forms.TextBox
        Me.txtDishRatio = New System.Windows.Forms.TextBox
        Me.txtConeHeight = New System.Windows.Forms.TextBox
        Me.cmbPotOrientation = New System.Windows.Forms.ComboBox
        Me.lblPotOrientation = New System.Windows.Forms.Label
        Me.rbLV = New System.Windows.Forms.RadioButton
        Me.rbDV = New System.Windows.Forms.RadioButton
        Me.rbDL = New System.Windows.Forms.RadioButton
        Me.cmbPotVolumeUOM = New System.Windows.Forms.ComboBox
        Me.txtPotVolume = New System.Windows.Forms.TextBox
        Me.lblPotVolume = New System.Windows.Forms.Label
        Me.cmbPotHeightUOM = New System.Windows.Forms.ComboBox
        Me.txtPotHeight = New System.Windows.Forms.TextBox
        Me.cmbPotDiameterUOM = New System.Windows.Forms.ComboBox
        Me.txtPotDiameter = New System.Windows.Forms.TextBox
        Me.lblPotHeight = New System.Windows.Forms.Label
        Me.lblPotDiameter = New System.Windows.Forms.Label
        Me.cmbPotTopHeadType = New System.Windows.Forms.ComboBox
        Me.lblPotHeadType = New System.Windows.Forms.Label
        Me.HelpProviderPotGeometry = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPotGeometry.SuspendLayout()
        Me.tpgPotGeometry.SuspendLayout()
        Me.grpVesselLibrary.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "FormInputIncomplete.ico")
        '
        'TabPotGeometry
        '
        Me.TabPotGeometry.Controls.Add(Me.tpgPotGeometry)
        Me.TabPotGeometry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderPotGeometry.SetHelpKeyword(Me.TabPotGeometry, "109")
        Me.HelpProviderPotGeometry.SetHelpNavigator(Me.TabPotGeometry, System.Windows.Forms.HelpNavigator.TopicId)
        Me.TabPotGeometry.Location = New System.Drawing.Point(0, 0)
        Me.TabPotGeometry.Name = "TabPotGeometry"
        Me.TabPotGeometry.SelectedIndex = 0
        Me.HelpProviderPotGeometry.SetShowHelp(Me.TabPotGeometry, False)
        Me.TabPotGeometry.Size = New System.Drawing.Size(705, 531)
        Me.TabPotGeometry.TabIndex = 0
        '
        'tpgPotGeometry
        '
        Me.tpgPotGeometry.AutoScroll = True
        Me.tpgPotGeometry.Controls.Add(Me.grpVesselLibrary)
        Me.tpgPotGeometry.Controls.Add(Me.lblBottomHead)
        Me.tpgPotGeometry.Controls.Add(Me.lblTopHead)
        Me.tpgPotGeometry.Controls.Add(Me.lblKnuckleRatio)
        Me.tpgPotGeometry.Controls.Add(Me.lblConeHeight)
        Me.tpgPotGeometry.Controls.Add(Me.lblDishRatio)
        Me.tpgPotGeometry.Controls.Add(Me.cmbConeHeightUOM)
        Me.tpgPotGeometry.Controls.Add(Me.cmbPotBottomHeadType)
        Me.tpgPotGeometry.Controls.Add(Me.txtKnuckleRatio)
        Me.tpgPotGeometry.Controls.Add(Me.txtDishRatio)
        Me.tpgPotGeometry.Controls.Add(Me.txtConeHeight)
        Me.tpgPotGeometry.Controls.Add(Me.cmbPotOrientation)
        Me.tpgPotGeometry.Controls.Add(Me.lblPotOrientation)
        Me.tpgPotGeometry.Controls.Add(Me.rbLV)
        Me.tpgPotGeometry.Controls.Add(Me.rbDV)
        Me.tpgPotGeometry.Controls.Add(Me.rbDL)
        Me.tpgPotGeometry.Controls.Add(Me.cmbPotVolumeUOM)
        Me.tpgPotGeometry.Controls.Add(Me.txtPotVolume)
        Me.tpgPotGeometry.Controls.Add(Me.lblPotVolume)
        Me.tpgPotGeometry.Controls.Add(Me.cmbPotHeightUOM)
        Me.tpgPotGeometry.Controls.Add(Me.txtPotHeight)
        Me.tpgPotGeometry.Controls.Add(Me.cmbPotDiameterUOM)
        Me.tpgPotGeometry.Controls.Add(Me.txtPotDiameter)
        Me.tpgPotGeometry.Controls.Add(Me.lblPotHeight)
        Me.tpgPotGeometry.Controls.Add(Me.lblPotDiameter)
        Me.tpgPotGeometry.Controls.Add(Me.cmbPotTopHeadType)
        Me.tpgPotGeometry.Controls.Add(Me.lblPotHeadType)
        Me.tpgPotGeometry.Location = New System.Drawing.Point(4, 22)
        Me.tpgPotGeometry.Name = "tpgPotGeometry"
        Me.tpgPotGeometry.Size = New System.Drawing.Size(697, 505)
        Me.tpgPotGeometry.TabIndex = 2
        Me.tpgPotGeometry.Text = "Main"
        Me.tpgPotGeometry.UseVisualStyleBackColor = True
        Me.tpgPotGeometry.Visible = False
        '
        'grpVesselLibrary
        '
        Me.grpVesselLibrary.Controls.Add(Me.Label1)
        Me.grpVesselLibrary.Controls.Add(Me.txtVesselDescription)
        Me.grpVesselLibrary.Controls.Add(Me.lblVesselID)
        Me.grpVesselLibrary.Controls.Add(Me.txtVesselID)
        Me.grpVesselLibrary.Controls.Add(Me.btnExportVessel)
        Me.grpVesselLibrary.Controls.Add(Me.btnImportVessel)
        Me.grpVesselLibrary.Location = New System.Drawing.Point(11, 252)
        Me.grpVesselLibrary.Name = "grpVesselLibrary"
        Me.grpVesselLibrary.Size = New System.Drawing.Size(358, 164)
        Me.grpVesselLibrary.TabIndex = 55
        Me.grpVesselLibrary.TabStop = False
        Me.grpVesselLibrary.Text = "Vessel library"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Vessel description :"
        '
        'txtVesselDescription
        '
        Me.txtVesselDescription.Location = New System.Drawing.Point(125, 45)
        Me.txtVesselDescription.Name = "txtVesselDescription"
        Me.txtVesselDescription.Size = New System.Drawing.Size(224, 20)
        Me.txtVesselDescription.TabIndex = 60
        Me.txtVesselDescription.Tag = "Pot.VesselDescription"
        '
        'lblVesselID
        '
        Me.lblVesselID.AutoSize = True
        Me.lblVesselID.Location = New System.Drawing.Point(10, 22)
        Me.lblVesselID.Name = "lblVesselID"
        Me.lblVesselID.Size = New System.Drawing.Size(58, 13)
        Me.lblVesselID.TabIndex = 59
        Me.lblVesselID.Text = "Vessel ID :"
        '
        'txtVesselID
        '
        Me.txtVesselID.Location = New System.Drawing.Point(125, 19)
        Me.txtVesselID.Name = "txtVesselID"
        Me.txtVesselID.Size = New System.Drawing.Size(224, 20)
        Me.txtVesselID.TabIndex = 58
        Me.txtVesselID.Tag = "Pot.VesselID"
        '
        'btnExportVessel
        '
        Me.btnExportVessel.Location = New System.Drawing.Point(13, 126)
        Me.btnExportVessel.Name = "btnExportVessel"
        Me.btnExportVessel.Size = New System.Drawing.Size(146, 24)
        Me.btnExportVessel.TabIndex = 56
        Me.btnExportVessel.Text = "Save vessel to library..."
        Me.btnExportVessel.UseVisualStyleBackColor = True
        '
        'btnImportVessel
        '
        Me.btnImportVessel.Location = New System.Drawing.Point(13, 92)
        Me.btnImportVessel.Name = "btnImportVessel"
        Me.btnImportVessel.Size = New System.Drawing.Size(146, 23)
        Me.btnImportVessel.TabIndex = 55
        Me.btnImportVessel.Text = "Load  vessel from library..."
        Me.btnImportVessel.UseVisualStyleBackColor = True
        '
        'lblBottomHead
        '
        Me.lblBottomHead.Location = New System.Drawing.Point(232, 32)
        Me.lblBottomHead.Name = "lblBottomHead"
        Me.lblBottomHead.Size = New System.Drawing.Size(96, 16)
        Me.lblBottomHead.TabIndex = 51
        Me.lblBottomHead.Tag = "Pot.BottomHead"
        Me.lblBottomHead.Text = "Bottom"
        Me.lblBottomHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTopHead
        '
        Me.lblTopHead.Location = New System.Drawing.Point(136, 32)
        Me.lblTopHead.Name = "lblTopHead"
        Me.lblTopHead.Size = New System.Drawing.Size(96, 16)
        Me.lblTopHead.TabIndex = 50
        Me.lblTopHead.Tag = "Pot.TopHead"
        Me.lblTopHead.Text = "Top"
        Me.lblTopHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKnuckleRatio
        '
        Me.lblKnuckleRatio.Location = New System.Drawing.Point(8, 216)
        Me.lblKnuckleRatio.Name = "lblKnuckleRatio"
        Me.lblKnuckleRatio.Size = New System.Drawing.Size(112, 23)
        Me.lblKnuckleRatio.TabIndex = 48
        Me.lblKnuckleRatio.Tag = "Pot.kD"
        Me.lblKnuckleRatio.Text = "Knuckle radius ratio:"
        '
        'lblConeHeight
        '
        Me.lblConeHeight.Location = New System.Drawing.Point(8, 168)
        Me.lblConeHeight.Name = "lblConeHeight"
        Me.lblConeHeight.Size = New System.Drawing.Size(112, 23)
        Me.lblConeHeight.TabIndex = 47
        Me.lblConeHeight.Tag = "Pot.ConeHeight"
        Me.lblConeHeight.Text = "Cone height:"
        '
        'lblDishRatio
        '
        Me.lblDishRatio.Location = New System.Drawing.Point(8, 192)
        Me.lblDishRatio.Name = "lblDishRatio"
        Me.lblDishRatio.Size = New System.Drawing.Size(112, 23)
        Me.lblDishRatio.TabIndex = 46
        Me.lblDishRatio.Tag = "Pot.fD"
        Me.lblDishRatio.Text = "Dish radius ratio:"
        '
        'cmbConeHeightUOM
        '
        Me.cmbConeHeightUOM.Location = New System.Drawing.Point(208, 168)
        Me.cmbConeHeightUOM.Name = "cmbConeHeightUOM"
        Me.cmbConeHeightUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbConeHeightUOM.TabIndex = 43
        Me.cmbConeHeightUOM.Tag = "Pot.ConeHeight"
        '
        'cmbPotBottomHeadType
        '
        Me.cmbPotBottomHeadType.Location = New System.Drawing.Point(232, 48)
        Me.cmbPotBottomHeadType.Name = "cmbPotBottomHeadType"
        Me.cmbPotBottomHeadType.Size = New System.Drawing.Size(96, 21)
        Me.cmbPotBottomHeadType.TabIndex = 39
        Me.cmbPotBottomHeadType.Tag = "Pot.BottomHead"
        Me.cmbPotBottomHeadType.Text = "Hemispherical"
        '
        'txtKnuckleRatio
        '
        Me.txtKnuckleRatio.Location = New System.Drawing.Point(136, 216)
        Me.txtKnuckleRatio.Name = "txtKnuckleRatio"
        Me.txtKnuckleRatio.Size = New System.Drawing.Size(72, 20)
        Me.txtKnuckleRatio.TabIndex = 36
        Me.txtKnuckleRatio.Tag = "Pot.kD"
        '
        'txtDishRatio
        '
        Me.txtDishRatio.Location = New System.Drawing.Point(136, 192)
        Me.txtDishRatio.Name = "txtDishRatio"
        Me.txtDishRatio.Size = New System.Drawing.Size(72, 20)
        Me.txtDishRatio.TabIndex = 35
        Me.txtDishRatio.Tag = "Pot.fD"
        '
        'txtConeHeight
        '
        Me.txtConeHeight.Location = New System.Drawing.Point(136, 168)
        Me.txtConeHeight.Name = "txtConeHeight"
        Me.txtConeHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtConeHeight.TabIndex = 34
        Me.txtConeHeight.Tag = "Pot.ConeHeight"
        '
        'cmbPotOrientation
        '
        Me.cmbPotOrientation.Location = New System.Drawing.Point(136, 8)
        Me.cmbPotOrientation.Name = "cmbPotOrientation"
        Me.cmbPotOrientation.Size = New System.Drawing.Size(152, 21)
        Me.cmbPotOrientation.TabIndex = 33
        Me.cmbPotOrientation.Tag = "Pot.Orientation"
        '
        'lblPotOrientation
        '
        Me.lblPotOrientation.Location = New System.Drawing.Point(8, 8)
        Me.lblPotOrientation.Name = "lblPotOrientation"
        Me.lblPotOrientation.Size = New System.Drawing.Size(112, 23)
        Me.lblPotOrientation.TabIndex = 32
        Me.lblPotOrientation.Tag = "Pot.Orientation"
        Me.lblPotOrientation.Text = "Pot orientation:"
        '
        'rbLV
        '
        Me.rbLV.Location = New System.Drawing.Point(264, 72)
        Me.rbLV.Name = "rbLV"
        Me.rbLV.Size = New System.Drawing.Size(120, 18)
        Me.rbLV.TabIndex = 31
        Me.rbLV.Tag = "Pot.GeometrySpec"
        Me.rbLV.Text = "Length + Volume"
        '
        'rbDV
        '
        Me.rbDV.Location = New System.Drawing.Point(144, 73)
        Me.rbDV.Name = "rbDV"
        Me.rbDV.Size = New System.Drawing.Size(120, 16)
        Me.rbDV.TabIndex = 30
        Me.rbDV.Tag = "Pot.GeometrySpec"
        Me.rbDV.Text = "Diameter + Volume"
        '
        'rbDL
        '
        Me.rbDL.Location = New System.Drawing.Point(24, 72)
        Me.rbDL.Name = "rbDL"
        Me.rbDL.Size = New System.Drawing.Size(120, 18)
        Me.rbDL.TabIndex = 29
        Me.rbDL.Tag = "Pot.GeometrySpec"
        Me.rbDL.Text = "Diameter + Length"
        '
        'cmbPotVolumeUOM
        '
        Me.cmbPotVolumeUOM.Location = New System.Drawing.Point(208, 144)
        Me.cmbPotVolumeUOM.Name = "cmbPotVolumeUOM"
        Me.cmbPotVolumeUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbPotVolumeUOM.TabIndex = 28
        Me.cmbPotVolumeUOM.Tag = "Pot.V"
        '
        'txtPotVolume
        '
        Me.txtPotVolume.Location = New System.Drawing.Point(136, 144)
        Me.txtPotVolume.Name = "txtPotVolume"
        Me.txtPotVolume.Size = New System.Drawing.Size(72, 20)
        Me.txtPotVolume.TabIndex = 27
        Me.txtPotVolume.Tag = "Pot.V"
        '
        'lblPotVolume
        '
        Me.lblPotVolume.Location = New System.Drawing.Point(8, 144)
        Me.lblPotVolume.Name = "lblPotVolume"
        Me.lblPotVolume.Size = New System.Drawing.Size(112, 23)
        Me.lblPotVolume.TabIndex = 26
        Me.lblPotVolume.Tag = "Pot.V"
        Me.lblPotVolume.Text = "Volume:"
        '
        'cmbPotHeightUOM
        '
        Me.cmbPotHeightUOM.Location = New System.Drawing.Point(208, 120)
        Me.cmbPotHeightUOM.Name = "cmbPotHeightUOM"
        Me.cmbPotHeightUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbPotHeightUOM.TabIndex = 25
        Me.cmbPotHeightUOM.Tag = "Pot.L"
        '
        'txtPotHeight
        '
        Me.txtPotHeight.Location = New System.Drawing.Point(136, 120)
        Me.txtPotHeight.Name = "txtPotHeight"
        Me.txtPotHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtPotHeight.TabIndex = 24
        Me.txtPotHeight.Tag = "Pot.L"
        '
        'cmbPotDiameterUOM
        '
        Me.cmbPotDiameterUOM.Location = New System.Drawing.Point(208, 96)
        Me.cmbPotDiameterUOM.Name = "cmbPotDiameterUOM"
        Me.cmbPotDiameterUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbPotDiameterUOM.TabIndex = 23
        Me.cmbPotDiameterUOM.Tag = "Pot.D"
        '
        'txtPotDiameter
        '
        Me.txtPotDiameter.Location = New System.Drawing.Point(136, 96)
        Me.txtPotDiameter.Name = "txtPotDiameter"
        Me.txtPotDiameter.Size = New System.Drawing.Size(72, 20)
        Me.txtPotDiameter.TabIndex = 22
        Me.txtPotDiameter.Tag = "Pot.D"
        '
        'lblPotHeight
        '
        Me.lblPotHeight.Location = New System.Drawing.Point(8, 120)
        Me.lblPotHeight.Name = "lblPotHeight"
        Me.lblPotHeight.Size = New System.Drawing.Size(136, 23)
        Me.lblPotHeight.TabIndex = 20
        Me.lblPotHeight.Tag = "Pot.L"
        Me.lblPotHeight.Text = "Length:"
        '
        'lblPotDiameter
        '
        Me.lblPotDiameter.Location = New System.Drawing.Point(8, 96)
        Me.lblPotDiameter.Name = "lblPotDiameter"
        Me.lblPotDiameter.Size = New System.Drawing.Size(112, 23)
        Me.lblPotDiameter.TabIndex = 21
        Me.lblPotDiameter.Tag = "Pot.D"
        Me.lblPotDiameter.Text = "Diameter:"
        '
        'cmbPotTopHeadType
        '
        Me.cmbPotTopHeadType.Location = New System.Drawing.Point(136, 48)
        Me.cmbPotTopHeadType.Name = "cmbPotTopHeadType"
        Me.cmbPotTopHeadType.Size = New System.Drawing.Size(96, 21)
        Me.cmbPotTopHeadType.TabIndex = 0
        Me.cmbPotTopHeadType.Tag = "Pot.TopHead"
        Me.cmbPotTopHeadType.Text = "Hemispherical"
        '
        'lblPotHeadType
        '
        Me.lblPotHeadType.Location = New System.Drawing.Point(8, 48)
        Me.lblPotHeadType.Name = "lblPotHeadType"
        Me.lblPotHeadType.Size = New System.Drawing.Size(112, 23)
        Me.lblPotHeadType.TabIndex = 0
        Me.lblPotHeadType.Tag = "Pot.TopHead"
        Me.lblPotHeadType.Text = "Pot head type:"
        '
        'ctlPotGeometry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabPotGeometry)
        Me.Name = "ctlPotGeometry"
        Me.Size = New System.Drawing.Size(705, 531)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPotGeometry.ResumeLayout(False)
        Me.tpgPotGeometry.ResumeLayout(False)
        Me.tpgPotGeometry.PerformLayout()
        Me.grpVesselLibrary.ResumeLayout(False)
        Me.grpVesselLibrary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPotGeometry As System.Windows.Forms.TabControl
    Friend WithEvents tpgPotGeometry As System.Windows.Forms.TabPage
    Friend WithEvents grpVesselLibrary As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVesselDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblVesselID As System.Windows.Forms.Label
    Friend WithEvents txtVesselID As System.Windows.Forms.TextBox
    Friend WithEvents btnExportVessel As System.Windows.Forms.Button
    Friend WithEvents btnImportVessel As System.Windows.Forms.Button
    Friend WithEvents lblBottomHead As System.Windows.Forms.Label
    Friend WithEvents lblTopHead As System.Windows.Forms.Label
    Friend WithEvents lblKnuckleRatio As System.Windows.Forms.Label
    Friend WithEvents lblConeHeight As System.Windows.Forms.Label
    Friend WithEvents lblDishRatio As System.Windows.Forms.Label
    Friend WithEvents cmbConeHeightUOM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPotBottomHeadType As System.Windows.Forms.ComboBox
    Friend WithEvents txtKnuckleRatio As System.Windows.Forms.TextBox
    Friend WithEvents txtDishRatio As System.Windows.Forms.TextBox
    Friend WithEvents txtConeHeight As System.Windows.Forms.TextBox
    Friend WithEvents cmbPotOrientation As System.Windows.Forms.ComboBox
    Friend WithEvents lblPotOrientation As System.Windows.Forms.Label
    Friend WithEvents rbLV As System.Windows.Forms.RadioButton
    Friend WithEvents rbDV As System.Windows.Forms.RadioButton
    Friend WithEvents rbDL As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPotVolumeUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtPotVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblPotVolume As System.Windows.Forms.Label
    Friend WithEvents cmbPotHeightUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtPotHeight As System.Windows.Forms.TextBox
    Friend WithEvents cmbPotDiameterUOM As System.Windows.Forms.ComboBox
    Friend WithEvents txtPotDiameter As System.Windows.Forms.TextBox
    Friend WithEvents lblPotHeight As System.Windows.Forms.Label
    Friend WithEvents lblPotDiameter As System.Windows.Forms.Label
    Friend WithEvents cmbPotTopHeadType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPotHeadType As System.Windows.Forms.Label
    Friend WithEvents HelpProviderPotGeometry As System.Windows.Forms.HelpProvider
End Class
