Partial Class ctlFinalConditions
    Inherits BatchSep.ctlABSForm

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFinalConditions))
        Me.tabFinalConditions = New System.Windows.Forms.TabControl()
        Me.tpgMain = New System.Windows.Forms.TabPage()
        Me.nudPotReceiver = New System.Windows.Forms.NumericUpDown()
        Me.nudInternalReceiver = New System.Windows.Forms.NumericUpDown()
        Me.nudDrumReceiver = New System.Windows.Forms.NumericUpDown()
        Me.lblReceiver = New System.Windows.Forms.Label()
        Me.cmbInternalContents = New System.Windows.Forms.ComboBox()
        Me.cmbPotContents = New System.Windows.Forms.ComboBox()
        Me.cmbDrumContents = New System.Windows.Forms.ComboBox()
        Me.lblInternalContents = New System.Windows.Forms.Label()
        Me.lblPotContents = New System.Windows.Forms.Label()
        Me.lblDrumContents = New System.Windows.Forms.Label()
        Me.HelpProviderFinalConditions = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFinalConditions.SuspendLayout()
        Me.tpgMain.SuspendLayout()
        CType(Me.nudPotReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInternalReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDrumReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabFinalConditions
        '
        Me.tabFinalConditions.Controls.Add(Me.tpgMain)
        Me.tabFinalConditions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderFinalConditions.SetHelpKeyword(Me.tabFinalConditions, "70")
        Me.HelpProviderFinalConditions.SetHelpNavigator(Me.tabFinalConditions, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabFinalConditions.Location = New System.Drawing.Point(0, 0)
        Me.tabFinalConditions.Name = "tabFinalConditions"
        Me.tabFinalConditions.SelectedIndex = 0
        Me.HelpProviderFinalConditions.SetShowHelp(Me.tabFinalConditions, False)
        Me.tabFinalConditions.Size = New System.Drawing.Size(425, 275)
        Me.tabFinalConditions.TabIndex = 0
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.nudPotReceiver)
        Me.tpgMain.Controls.Add(Me.nudInternalReceiver)
        Me.tpgMain.Controls.Add(Me.nudDrumReceiver)
        Me.tpgMain.Controls.Add(Me.lblReceiver)
        Me.tpgMain.Controls.Add(Me.cmbInternalContents)
        Me.tpgMain.Controls.Add(Me.cmbPotContents)
        Me.tpgMain.Controls.Add(Me.cmbDrumContents)
        Me.tpgMain.Controls.Add(Me.lblInternalContents)
        Me.tpgMain.Controls.Add(Me.lblPotContents)
        Me.tpgMain.Controls.Add(Me.lblDrumContents)
        Me.HelpProviderFinalConditions.SetHelpKeyword(Me.tpgMain, "134")
        Me.HelpProviderFinalConditions.SetHelpNavigator(Me.tpgMain, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMain.Location = New System.Drawing.Point(4, 22)
        Me.tpgMain.Name = "tpgMain"
        Me.HelpProviderFinalConditions.SetShowHelp(Me.tpgMain, False)
        Me.tpgMain.Size = New System.Drawing.Size(417, 249)
        Me.tpgMain.TabIndex = 0
        Me.tpgMain.Text = "Main"
        '
        'nudPotReceiver
        '
        Me.nudPotReceiver.Location = New System.Drawing.Point(304, 80)
        Me.nudPotReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPotReceiver.Name = "nudPotReceiver"
        Me.nudPotReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudPotReceiver.TabIndex = 9
        Me.nudPotReceiver.Tag = "PotFinalCondRec"
        Me.nudPotReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudInternalReceiver
        '
        Me.nudInternalReceiver.Location = New System.Drawing.Point(304, 56)
        Me.nudInternalReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInternalReceiver.Name = "nudInternalReceiver"
        Me.nudInternalReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudInternalReceiver.TabIndex = 8
        Me.nudInternalReceiver.Tag = "InternalsFinalCondRec"
        Me.nudInternalReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudDrumReceiver
        '
        Me.nudDrumReceiver.Location = New System.Drawing.Point(304, 32)
        Me.nudDrumReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDrumReceiver.Name = "nudDrumReceiver"
        Me.nudDrumReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudDrumReceiver.TabIndex = 7
        Me.nudDrumReceiver.Tag = "DrumFinalCondRec"
        Me.nudDrumReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblReceiver
        '
        Me.lblReceiver.Location = New System.Drawing.Point(304, 8)
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Size = New System.Drawing.Size(100, 23)
        Me.lblReceiver.TabIndex = 6
        Me.lblReceiver.Tag = "PotFinalCondRec"
        Me.lblReceiver.Text = "Receiver:"
        '
        'cmbInternalContents
        '
        Me.cmbInternalContents.Items.AddRange(New Object() {"Leave in place", "Leave in place & recycle", "Dump to Distillate Receiver"})
        Me.cmbInternalContents.Location = New System.Drawing.Point(144, 56)
        Me.cmbInternalContents.Name = "cmbInternalContents"
        Me.cmbInternalContents.Size = New System.Drawing.Size(152, 21)
        Me.cmbInternalContents.TabIndex = 5
        Me.cmbInternalContents.Tag = "InternalsFinalCond"
        '
        'cmbPotContents
        '
        Me.cmbPotContents.Items.AddRange(New Object() {"Leave in place", "Leave in place & recycle", "Dump to Distillate Receiver"})
        Me.cmbPotContents.Location = New System.Drawing.Point(144, 80)
        Me.cmbPotContents.Name = "cmbPotContents"
        Me.cmbPotContents.Size = New System.Drawing.Size(152, 21)
        Me.cmbPotContents.TabIndex = 4
        Me.cmbPotContents.Tag = "PotFinalCond"
        '
        'cmbDrumContents
        '
        Me.cmbDrumContents.Items.AddRange(New Object() {"Leave in place", "Leave in place & recycle", "Dump to Distillate Receiver"})
        Me.cmbDrumContents.Location = New System.Drawing.Point(144, 32)
        Me.cmbDrumContents.Name = "cmbDrumContents"
        Me.cmbDrumContents.Size = New System.Drawing.Size(152, 21)
        Me.cmbDrumContents.TabIndex = 3
        Me.cmbDrumContents.Tag = "DrumFinalCond"
        '
        'lblInternalContents
        '
        Me.lblInternalContents.Location = New System.Drawing.Point(8, 56)
        Me.lblInternalContents.Name = "lblInternalContents"
        Me.lblInternalContents.Size = New System.Drawing.Size(120, 23)
        Me.lblInternalContents.TabIndex = 2
        Me.lblInternalContents.Tag = "InternalsFinalCond"
        Me.lblInternalContents.Text = "Tray/Packing contents:"
        '
        'lblPotContents
        '
        Me.lblPotContents.Location = New System.Drawing.Point(8, 80)
        Me.lblPotContents.Name = "lblPotContents"
        Me.lblPotContents.Size = New System.Drawing.Size(120, 23)
        Me.lblPotContents.TabIndex = 1
        Me.lblPotContents.Tag = "PotFinalCond"
        Me.lblPotContents.Text = "Pot contents:"
        '
        'lblDrumContents
        '
        Me.lblDrumContents.Location = New System.Drawing.Point(8, 32)
        Me.lblDrumContents.Name = "lblDrumContents"
        Me.lblDrumContents.Size = New System.Drawing.Size(120, 23)
        Me.lblDrumContents.TabIndex = 0
        Me.lblDrumContents.Tag = "DrumFinalCond"
        Me.lblDrumContents.Text = "Reflux drum contents:"
        '
        'ctlFinalConditions
        '
        Me.Controls.Add(Me.tabFinalConditions)
        Me.Name = "ctlFinalConditions"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFinalConditions.ResumeLayout(False)
        Me.tpgMain.ResumeLayout(False)
        CType(Me.nudPotReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInternalReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDrumReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


    Friend WithEvents tabFinalConditions As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents lblDrumContents As System.Windows.Forms.Label
    Friend WithEvents lblPotContents As System.Windows.Forms.Label
    Friend WithEvents lblInternalContents As System.Windows.Forms.Label
    Friend WithEvents cmbDrumContents As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPotContents As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInternalContents As System.Windows.Forms.ComboBox
    Friend WithEvents lblReceiver As System.Windows.Forms.Label
    Friend WithEvents nudDrumReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInternalReceiver As System.Windows.Forms.NumericUpDown
    Friend WithEvents HelpProviderFinalConditions As System.Windows.Forms.HelpProvider
    Friend WithEvents nudPotReceiver As System.Windows.Forms.NumericUpDown

#End Region

End Class
