Option Strict Off
Option Explicit On

Imports RxnXMLVb
Imports System.ApplicationException
Imports System.Windows.Forms
Imports System.Data
Imports BatchSep.Common
Imports System.Drawing.Color
Imports Infragistics.Win.UltraWinGrid
Imports System.math
Imports System.Collections.Generic

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlExperiment))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpReactorInitialCharge = New System.Windows.Forms.GroupBox()
        Me.grpReactorComposition = New System.Windows.Forms.GroupBox()
        Me.grdReactorComposition = New BatchSep.ctlARMGridInf()
        Me.lblChargeCompBasis = New System.Windows.Forms.Label()
        Me.cmbReactorCompChargeBasis = New System.Windows.Forms.ComboBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblReactorTemp = New System.Windows.Forms.Label()
        Me.txtReactorT = New System.Windows.Forms.TextBox()
        Me.cboReactorMmTotMTotUnits = New System.Windows.Forms.ComboBox()
        Me.cboReactorTUnits = New System.Windows.Forms.ComboBox()
        Me.txtReactorMmTotMTot = New System.Windows.Forms.TextBox()
        Me.lblReactorPressure = New System.Windows.Forms.Label()
        Me.lblReactorAmount = New System.Windows.Forms.Label()
        Me.txtReactorPressure = New System.Windows.Forms.TextBox()
        Me.cboReactorChargeBasis = New System.Windows.Forms.ComboBox()
        Me.cboReactorPressureUnits = New System.Windows.Forms.ComboBox()
        Me.lblReactorChargeBasis = New System.Windows.Forms.Label()
        Me.txtExpDescription = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpComposition = New System.Windows.Forms.GroupBox()
        Me.grdMeasurements = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSMeasurement = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExcludeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncludeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnInsertOneRow = New System.Windows.Forms.Button()
        Me.btnMeasExclude = New System.Windows.Forms.Button()
        Me.btnMeasInclude = New System.Windows.Forms.Button()
        Me.btnRemoveRowOrCol = New System.Windows.Forms.Button()
        Me.btnMeasImport = New System.Windows.Forms.Button()
        Me.btnMeasExport = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraGridExcelExporter1 = New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter(Me.components)
        Me.TabExperiment = New System.Windows.Forms.TabControl()
        Me.tpgDescription = New System.Windows.Forms.TabPage()
        Me.tpgReactorConditions = New System.Windows.Forms.TabPage()
        Me.tpgDoses = New System.Windows.Forms.TabPage()
        Me.grpDoses = New System.Windows.Forms.GroupBox()
        Me.grdDoses = New BatchSep.ctlARMGridInf()
        Me.tpgMeasurements = New System.Windows.Forms.TabPage()
        Me.HelpProviderExperiment = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReactorInitialCharge.SuspendLayout()
        Me.grpReactorComposition.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.grdMeasurements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSMeasurement.SuspendLayout()
        Me.TabExperiment.SuspendLayout()
        Me.tpgDescription.SuspendLayout()
        Me.tpgReactorConditions.SuspendLayout()
        Me.tpgDoses.SuspendLayout()
        Me.grpDoses.SuspendLayout()
        Me.tpgMeasurements.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "roundexclam.ico")
        '
        'grpReactorInitialCharge
        '
        Me.grpReactorInitialCharge.Controls.Add(Me.grpReactorComposition)
        Me.grpReactorInitialCharge.Controls.Add(Me.pnlTop)
        Me.grpReactorInitialCharge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpReactorInitialCharge.Location = New System.Drawing.Point(3, 3)
        Me.grpReactorInitialCharge.Name = "grpReactorInitialCharge"
        Me.grpReactorInitialCharge.Size = New System.Drawing.Size(778, 519)
        Me.grpReactorInitialCharge.TabIndex = 5
        Me.grpReactorInitialCharge.TabStop = False
        Me.grpReactorInitialCharge.Text = "Initial charge"
        '
        'grpReactorComposition
        '
        Me.grpReactorComposition.Controls.Add(Me.grdReactorComposition)
        Me.grpReactorComposition.Controls.Add(Me.lblChargeCompBasis)
        Me.grpReactorComposition.Controls.Add(Me.cmbReactorCompChargeBasis)
        Me.grpReactorComposition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpReactorComposition.Location = New System.Drawing.Point(3, 124)
        Me.grpReactorComposition.Name = "grpReactorComposition"
        Me.grpReactorComposition.Size = New System.Drawing.Size(772, 392)
        Me.grpReactorComposition.TabIndex = 18
        Me.grpReactorComposition.TabStop = False
        Me.grpReactorComposition.Text = "Composition"
        '
        'grdReactorComposition
        '
        Me.grdReactorComposition.ACMAttribute = Nothing
        Me.grdReactorComposition.ACMEvents = Nothing
        Me.grdReactorComposition.ACMIntParamName = Nothing
        Me.grdReactorComposition.ACMIntSetName = Nothing
        Me.grdReactorComposition.ACMSetName = Nothing
        Me.grdReactorComposition.ACMValidAtt = Nothing
        Me.grdReactorComposition.AllowAddnewRow = False
        Me.grdReactorComposition.AllowDeleteRow = False
        Me.grdReactorComposition.AllowEdit = True
        Me.grdReactorComposition.AllowIndexEdit = False
        Me.grdReactorComposition.AllowTotalsRow = False
        Me.grdReactorComposition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdReactorComposition.AutoScroll = True
        Me.grdReactorComposition.AutoValueChange = False
        Me.grdReactorComposition.BSTop = Nothing
        Me.grdReactorComposition.ControlContext = Nothing
        Me.grdReactorComposition.DataSet = Nothing
        Me.grdReactorComposition.FormName = Nothing
        Me.grdReactorComposition.HasSections = False
        Me.grdReactorComposition.HasUnitsRow = True
        Me.grdReactorComposition.HideIndexColumn = False
        Me.grdReactorComposition.HighStage = 1
        Me.grdReactorComposition.IndexColumnName = "Component"
        Me.grdReactorComposition.IndexIsComponentList = False
        Me.grdReactorComposition.IndexIsComponentSet = False
        Me.grdReactorComposition.IsEnabled = True
        Me.grdReactorComposition.IsInitialising = False
        Me.grdReactorComposition.IsInitialising = False
        Me.grdReactorComposition.isUpToDate = False
        Me.grdReactorComposition.Location = New System.Drawing.Point(5, 40)
        Me.grdReactorComposition.LowStage = 1
        Me.grdReactorComposition.Name = "grdReactorComposition"
        Me.grdReactorComposition.NextIndex = 1
        Me.grdReactorComposition.ParentRoute = Nothing
        Me.grdReactorComposition.Size = New System.Drawing.Size(287, 346)
        Me.grdReactorComposition.StageOverlapAllowed = False
        Me.grdReactorComposition.TabIndex = 1
        Me.grdReactorComposition.TableName = Nothing
        Me.grdReactorComposition.TabStop = False
        Me.grdReactorComposition.TreeNode = Nothing
        Me.grdReactorComposition.Valid = True
        '
        'lblChargeCompBasis
        '
        Me.lblChargeCompBasis.Location = New System.Drawing.Point(3, 16)
        Me.lblChargeCompBasis.Name = "lblChargeCompBasis"
        Me.lblChargeCompBasis.Size = New System.Drawing.Size(48, 18)
        Me.lblChargeCompBasis.TabIndex = 2
        Me.lblChargeCompBasis.Text = "Basis :"
        '
        'cmbReactorCompChargeBasis
        '
        Me.cmbReactorCompChargeBasis.FormattingEnabled = True
        Me.cmbReactorCompChargeBasis.Location = New System.Drawing.Point(172, 13)
        Me.cmbReactorCompChargeBasis.Name = "cmbReactorCompChargeBasis"
        Me.cmbReactorCompChargeBasis.Size = New System.Drawing.Size(121, 21)
        Me.cmbReactorCompChargeBasis.TabIndex = 0
        Me.cmbReactorCompChargeBasis.Tag = "CompChargeBasis"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblReactorTemp)
        Me.pnlTop.Controls.Add(Me.txtReactorT)
        Me.pnlTop.Controls.Add(Me.cboReactorMmTotMTotUnits)
        Me.pnlTop.Controls.Add(Me.cboReactorTUnits)
        Me.pnlTop.Controls.Add(Me.txtReactorMmTotMTot)
        Me.pnlTop.Controls.Add(Me.lblReactorPressure)
        Me.pnlTop.Controls.Add(Me.lblReactorAmount)
        Me.pnlTop.Controls.Add(Me.txtReactorPressure)
        Me.pnlTop.Controls.Add(Me.cboReactorChargeBasis)
        Me.pnlTop.Controls.Add(Me.cboReactorPressureUnits)
        Me.pnlTop.Controls.Add(Me.lblReactorChargeBasis)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(3, 16)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(772, 108)
        Me.pnlTop.TabIndex = 17
        '
        'lblReactorTemp
        '
        Me.lblReactorTemp.Location = New System.Drawing.Point(3, 9)
        Me.lblReactorTemp.Name = "lblReactorTemp"
        Me.lblReactorTemp.Size = New System.Drawing.Size(73, 18)
        Me.lblReactorTemp.TabIndex = 7
        Me.lblReactorTemp.Text = "Temperature :"
        '
        'txtReactorT
        '
        Me.txtReactorT.Location = New System.Drawing.Point(135, 6)
        Me.txtReactorT.Name = "txtReactorT"
        Me.txtReactorT.Size = New System.Drawing.Size(84, 20)
        Me.txtReactorT.TabIndex = 0
        Me.txtReactorT.Tag = "T"
        '
        'cboReactorMmTotMTotUnits
        '
        Me.cboReactorMmTotMTotUnits.FormattingEnabled = True
        Me.cboReactorMmTotMTotUnits.Location = New System.Drawing.Point(220, 71)
        Me.cboReactorMmTotMTotUnits.Name = "cboReactorMmTotMTotUnits"
        Me.cboReactorMmTotMTotUnits.Size = New System.Drawing.Size(73, 21)
        Me.cboReactorMmTotMTotUnits.TabIndex = 6
        '
        'cboReactorTUnits
        '
        Me.cboReactorTUnits.FormattingEnabled = True
        Me.cboReactorTUnits.Location = New System.Drawing.Point(220, 6)
        Me.cboReactorTUnits.Name = "cboReactorTUnits"
        Me.cboReactorTUnits.Size = New System.Drawing.Size(73, 21)
        Me.cboReactorTUnits.TabIndex = 1
        Me.cboReactorTUnits.Tag = "T"
        '
        'txtReactorMmTotMTot
        '
        Me.txtReactorMmTotMTot.Location = New System.Drawing.Point(135, 71)
        Me.txtReactorMmTotMTot.Name = "txtReactorMmTotMTot"
        Me.txtReactorMmTotMTot.Size = New System.Drawing.Size(84, 20)
        Me.txtReactorMmTotMTot.TabIndex = 5
        '
        'lblReactorPressure
        '
        Me.lblReactorPressure.Location = New System.Drawing.Point(3, 30)
        Me.lblReactorPressure.Name = "lblReactorPressure"
        Me.lblReactorPressure.Size = New System.Drawing.Size(73, 18)
        Me.lblReactorPressure.TabIndex = 10
        Me.lblReactorPressure.Text = "Pressure :"
        '
        'lblReactorAmount
        '
        Me.lblReactorAmount.Location = New System.Drawing.Point(3, 74)
        Me.lblReactorAmount.Name = "lblReactorAmount"
        Me.lblReactorAmount.Size = New System.Drawing.Size(73, 18)
        Me.lblReactorAmount.TabIndex = 16
        Me.lblReactorAmount.Text = "Amount :"
        '
        'txtReactorPressure
        '
        Me.txtReactorPressure.Location = New System.Drawing.Point(135, 28)
        Me.txtReactorPressure.Name = "txtReactorPressure"
        Me.txtReactorPressure.Size = New System.Drawing.Size(84, 20)
        Me.txtReactorPressure.TabIndex = 2
        Me.txtReactorPressure.Tag = "P"
        '
        'cboReactorChargeBasis
        '
        Me.cboReactorChargeBasis.FormattingEnabled = True
        Me.cboReactorChargeBasis.Location = New System.Drawing.Point(135, 49)
        Me.cboReactorChargeBasis.Name = "cboReactorChargeBasis"
        Me.cboReactorChargeBasis.Size = New System.Drawing.Size(84, 21)
        Me.cboReactorChargeBasis.TabIndex = 4
        Me.cboReactorChargeBasis.Tag = "ChargeBasis"
        '
        'cboReactorPressureUnits
        '
        Me.cboReactorPressureUnits.FormattingEnabled = True
        Me.cboReactorPressureUnits.Location = New System.Drawing.Point(220, 28)
        Me.cboReactorPressureUnits.Name = "cboReactorPressureUnits"
        Me.cboReactorPressureUnits.Size = New System.Drawing.Size(73, 21)
        Me.cboReactorPressureUnits.TabIndex = 3
        Me.cboReactorPressureUnits.Tag = "P"
        '
        'lblReactorChargeBasis
        '
        Me.lblReactorChargeBasis.Location = New System.Drawing.Point(3, 51)
        Me.lblReactorChargeBasis.Name = "lblReactorChargeBasis"
        Me.lblReactorChargeBasis.Size = New System.Drawing.Size(73, 19)
        Me.lblReactorChargeBasis.TabIndex = 13
        Me.lblReactorChargeBasis.Text = "Charge basis :"
        '
        'txtExpDescription
        '
        Me.txtExpDescription.AcceptsReturn = True
        Me.txtExpDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpDescription.Location = New System.Drawing.Point(3, 3)
        Me.txtExpDescription.Multiline = True
        Me.txtExpDescription.Name = "txtExpDescription"
        Me.txtExpDescription.Size = New System.Drawing.Size(778, 519)
        Me.txtExpDescription.TabIndex = 0
        Me.txtExpDescription.Tag = "ExperimentDesc"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(341, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(347, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Enter values for feed flow rates versus time in the Measurements section"
        '
        'grpComposition
        '
        Me.grpComposition.Location = New System.Drawing.Point(0, 0)
        Me.grpComposition.Name = "grpComposition"
        Me.grpComposition.Size = New System.Drawing.Size(200, 100)
        Me.grpComposition.TabIndex = 0
        Me.grpComposition.TabStop = False
        '
        'grdMeasurements
        '
        Me.grdMeasurements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMeasurements.ContextMenuStrip = Me.CMSMeasurement
        Me.grdMeasurements.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdMeasurements.DisplayLayout.Override.AllowMultiCellOperations = CType(((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.CopyWithHeaders Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) _
            Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Undo), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        Me.grdMeasurements.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance1
        Me.grdMeasurements.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdMeasurements.Location = New System.Drawing.Point(0, 0)
        Me.grdMeasurements.Name = "grdMeasurements"
        Me.grdMeasurements.Size = New System.Drawing.Size(632, 517)
        Me.grdMeasurements.TabIndex = 0
        '
        'CMSMeasurement
        '
        Me.CMSMeasurement.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExcludeToolStripMenuItem, Me.IncludeToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.CMSMeasurement.Name = "ContextMenuStrip1"
        Me.CMSMeasurement.Size = New System.Drawing.Size(112, 114)
        '
        'ExcludeToolStripMenuItem
        '
        Me.ExcludeToolStripMenuItem.Name = "ExcludeToolStripMenuItem"
        Me.ExcludeToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.ExcludeToolStripMenuItem.Text = "Exclude"
        '
        'IncludeToolStripMenuItem
        '
        Me.IncludeToolStripMenuItem.Name = "IncludeToolStripMenuItem"
        Me.IncludeToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.IncludeToolStripMenuItem.Text = "Include"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'btnInsertOneRow
        '
        Me.btnInsertOneRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInsertOneRow.Location = New System.Drawing.Point(642, 106)
        Me.btnInsertOneRow.Name = "btnInsertOneRow"
        Me.btnInsertOneRow.Size = New System.Drawing.Size(131, 23)
        Me.btnInsertOneRow.TabIndex = 4
        Me.btnInsertOneRow.Text = "Insert Row"
        Me.btnInsertOneRow.UseVisualStyleBackColor = True
        '
        'btnMeasExclude
        '
        Me.btnMeasExclude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeasExclude.Location = New System.Drawing.Point(642, 167)
        Me.btnMeasExclude.Name = "btnMeasExclude"
        Me.btnMeasExclude.Size = New System.Drawing.Size(131, 23)
        Me.btnMeasExclude.TabIndex = 6
        Me.btnMeasExclude.Text = "Exclude Rows/Columns"
        Me.btnMeasExclude.UseVisualStyleBackColor = True
        '
        'btnMeasInclude
        '
        Me.btnMeasInclude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeasInclude.Location = New System.Drawing.Point(642, 138)
        Me.btnMeasInclude.Name = "btnMeasInclude"
        Me.btnMeasInclude.Size = New System.Drawing.Size(131, 23)
        Me.btnMeasInclude.TabIndex = 5
        Me.btnMeasInclude.Text = "Include Rows/Columns"
        Me.btnMeasInclude.UseVisualStyleBackColor = True
        '
        'btnRemoveRowOrCol
        '
        Me.btnRemoveRowOrCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveRowOrCol.Location = New System.Drawing.Point(642, 74)
        Me.btnRemoveRowOrCol.Name = "btnRemoveRowOrCol"
        Me.btnRemoveRowOrCol.Size = New System.Drawing.Size(131, 23)
        Me.btnRemoveRowOrCol.TabIndex = 3
        Me.btnRemoveRowOrCol.Text = "Remove Rows/Columns"
        Me.btnRemoveRowOrCol.UseVisualStyleBackColor = True
        '
        'btnMeasImport
        '
        Me.btnMeasImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeasImport.Location = New System.Drawing.Point(642, 10)
        Me.btnMeasImport.Name = "btnMeasImport"
        Me.btnMeasImport.Size = New System.Drawing.Size(131, 23)
        Me.btnMeasImport.TabIndex = 1
        Me.btnMeasImport.Text = "Import from Excel..."
        Me.btnMeasImport.UseVisualStyleBackColor = True
        '
        'btnMeasExport
        '
        Me.btnMeasExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeasExport.Location = New System.Drawing.Point(642, 42)
        Me.btnMeasExport.Name = "btnMeasExport"
        Me.btnMeasExport.Size = New System.Drawing.Size(131, 23)
        Me.btnMeasExport.TabIndex = 2
        Me.btnMeasExport.Text = "Export to Excel..."
        Me.btnMeasExport.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Basis:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "expand.bmp")
        Me.ImageList1.Images.SetKeyName(1, "contract.bmp")
        '
        'TabExperiment
        '
        Me.TabExperiment.Controls.Add(Me.tpgDescription)
        Me.TabExperiment.Controls.Add(Me.tpgReactorConditions)
        Me.TabExperiment.Controls.Add(Me.tpgDoses)
        Me.TabExperiment.Controls.Add(Me.tpgMeasurements)
        Me.TabExperiment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabExperiment.ImageList = Me.imlImages
        Me.TabExperiment.Location = New System.Drawing.Point(0, 0)
        Me.TabExperiment.Name = "TabExperiment"
        Me.TabExperiment.SelectedIndex = 0
        Me.TabExperiment.Size = New System.Drawing.Size(792, 552)
        Me.TabExperiment.TabIndex = 10
        '
        'tpgDescription
        '
        Me.tpgDescription.AutoScroll = True
        Me.tpgDescription.Controls.Add(Me.txtExpDescription)
        Me.HelpProviderExperiment.SetHelpKeyword(Me.tpgDescription, "46")
        Me.HelpProviderExperiment.SetHelpNavigator(Me.tpgDescription, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgDescription.Location = New System.Drawing.Point(4, 23)
        Me.tpgDescription.Name = "tpgDescription"
        Me.tpgDescription.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderExperiment.SetShowHelp(Me.tpgDescription, False)
        Me.tpgDescription.Size = New System.Drawing.Size(784, 525)
        Me.tpgDescription.TabIndex = 0
        Me.tpgDescription.Text = "Description"
        Me.tpgDescription.UseVisualStyleBackColor = True
        '
        'tpgReactorConditions
        '
        Me.tpgReactorConditions.AutoScroll = True
        Me.tpgReactorConditions.Controls.Add(Me.grpReactorInitialCharge)
        Me.HelpProviderExperiment.SetHelpKeyword(Me.tpgReactorConditions, "47")
        Me.HelpProviderExperiment.SetHelpNavigator(Me.tpgReactorConditions, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgReactorConditions.Location = New System.Drawing.Point(4, 23)
        Me.tpgReactorConditions.Name = "tpgReactorConditions"
        Me.tpgReactorConditions.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProviderExperiment.SetShowHelp(Me.tpgReactorConditions, False)
        Me.tpgReactorConditions.Size = New System.Drawing.Size(784, 525)
        Me.tpgReactorConditions.TabIndex = 1
        Me.tpgReactorConditions.Text = "Reactor Conditions"
        Me.tpgReactorConditions.UseVisualStyleBackColor = True
        '
        'tpgDoses
        '
        Me.tpgDoses.Controls.Add(Me.grpDoses)
        Me.HelpProviderExperiment.SetHelpKeyword(Me.tpgDoses, "48")
        Me.HelpProviderExperiment.SetHelpNavigator(Me.tpgDoses, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgDoses.Location = New System.Drawing.Point(4, 23)
        Me.tpgDoses.Name = "tpgDoses"
        Me.HelpProviderExperiment.SetShowHelp(Me.tpgDoses, False)
        Me.tpgDoses.Size = New System.Drawing.Size(784, 525)
        Me.tpgDoses.TabIndex = 3
        Me.tpgDoses.Text = "Doses"
        Me.tpgDoses.UseVisualStyleBackColor = True
        '
        'grpDoses
        '
        Me.grpDoses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpDoses.Controls.Add(Me.grdDoses)
        Me.grpDoses.Location = New System.Drawing.Point(3, 3)
        Me.grpDoses.Name = "grpDoses"
        Me.grpDoses.Size = New System.Drawing.Size(436, 393)
        Me.grpDoses.TabIndex = 0
        Me.grpDoses.TabStop = False
        Me.grpDoses.Text = "Dosing profile"
        '
        'grdDoses
        '
        Me.grdDoses.ACMAttribute = Nothing
        Me.grdDoses.ACMEvents = Nothing
        Me.grdDoses.ACMIntParamName = Nothing
        Me.grdDoses.ACMIntSetName = Nothing
        Me.grdDoses.ACMSetName = Nothing
        Me.grdDoses.ACMValidAtt = Nothing
        Me.grdDoses.AllowAddnewRow = False
        Me.grdDoses.AllowDeleteRow = False
        Me.grdDoses.AllowEdit = True
        Me.grdDoses.AllowIndexEdit = False
        Me.grdDoses.AllowTotalsRow = False
        Me.grdDoses.AutoScroll = True
        Me.grdDoses.AutoValueChange = False
        Me.grdDoses.BSTop = Nothing
        Me.grdDoses.ControlContext = Nothing
        Me.grdDoses.DataSet = Nothing
        Me.grdDoses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDoses.FormName = Nothing
        Me.grdDoses.HasSections = False
        Me.grdDoses.HasUnitsRow = True
        Me.grdDoses.HideIndexColumn = False
        Me.grdDoses.HighStage = 1
        Me.grdDoses.IndexColumnName = "Component"
        Me.grdDoses.IndexIsComponentList = False
        Me.grdDoses.IndexIsComponentSet = False
        Me.grdDoses.IsEnabled = True
        Me.grdDoses.IsInitialising = False
        Me.grdDoses.IsInitialising = False
        Me.grdDoses.isUpToDate = False
        Me.grdDoses.Location = New System.Drawing.Point(3, 16)
        Me.grdDoses.LowStage = 1
        Me.grdDoses.Name = "grdDoses"
        Me.grdDoses.NextIndex = 1
        Me.grdDoses.ParentRoute = Nothing
        Me.grdDoses.Size = New System.Drawing.Size(430, 374)
        Me.grdDoses.StageOverlapAllowed = False
        Me.grdDoses.TabIndex = 0
        Me.grdDoses.TableName = Nothing
        Me.grdDoses.TreeNode = Nothing
        Me.grdDoses.Valid = True
        '
        'tpgMeasurements
        '
        Me.tpgMeasurements.AutoScroll = True
        Me.tpgMeasurements.Controls.Add(Me.btnMeasImport)
        Me.tpgMeasurements.Controls.Add(Me.btnMeasExport)
        Me.tpgMeasurements.Controls.Add(Me.grdMeasurements)
        Me.tpgMeasurements.Controls.Add(Me.btnMeasExclude)
        Me.tpgMeasurements.Controls.Add(Me.btnRemoveRowOrCol)
        Me.tpgMeasurements.Controls.Add(Me.btnInsertOneRow)
        Me.tpgMeasurements.Controls.Add(Me.btnMeasInclude)
        Me.HelpProviderExperiment.SetHelpKeyword(Me.tpgMeasurements, "49")
        Me.HelpProviderExperiment.SetHelpNavigator(Me.tpgMeasurements, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgMeasurements.Location = New System.Drawing.Point(4, 23)
        Me.tpgMeasurements.Name = "tpgMeasurements"
        Me.HelpProviderExperiment.SetShowHelp(Me.tpgMeasurements, False)
        Me.tpgMeasurements.Size = New System.Drawing.Size(784, 525)
        Me.tpgMeasurements.TabIndex = 2
        Me.tpgMeasurements.Text = "Measurements"
        Me.tpgMeasurements.UseVisualStyleBackColor = True
        '
        'ctlExperiment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabExperiment)
        Me.Name = "ctlExperiment"
        Me.Size = New System.Drawing.Size(792, 552)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReactorInitialCharge.ResumeLayout(False)
        Me.grpReactorComposition.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.grdMeasurements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSMeasurement.ResumeLayout(False)
        Me.TabExperiment.ResumeLayout(False)
        Me.tpgDescription.ResumeLayout(False)
        Me.tpgDescription.PerformLayout()
        Me.tpgReactorConditions.ResumeLayout(False)
        Me.tpgDoses.ResumeLayout(False)
        Me.grpDoses.ResumeLayout(False)
        Me.tpgMeasurements.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Dim dt As New DataTable

    Dim formLoading As Boolean

    'Flags for initializing the UnippfnGrid and for fillling the mTable
    Dim bIsInitialising As Boolean = True
    Dim bInitializeTimeData As Boolean
    Dim bInitializeStageData As Boolean
    Dim iRow As Integer
    'overload constructors
    Public Sub New()
        ' InitializeComponent configures imlImages and ErrProvider but never creates them, so they
        ' must already exist when it runs, after the base constructor.
        MyBase.New()

        ' isInitialising stays True while the designer code sets control values. It is cleared
        ' only after setup finishes.
        isInitialising = True
        InitializeComponent()

        ' We can safely assume CheckFor... was set to True by default once and here we can just set to False once
        ' No need to do it every time we load this
        Control.CheckForIllegalCrossThreadCalls = False
        isInitialising = False

    End Sub

    ''' <summary>
    ''' This constructor follows the same sequence as the parameterless one; the only addition is
    ''' that Index takes nodeName before the flag is cleared.
    ''' </summary>
    Public Sub New(ByVal nodeName As String)
        MyBase.New()

        isInitialising = True
        InitializeComponent()

        'constructor -- to pass the parent name
        Control.CheckForIllegalCrossThreadCalls = False
        ' Index is assigned while isInitialising is still True.
        Index = nodeName
        isInitialising = False
    End Sub

    ''' <summary>
    ''' EventName is never read, so every call has the same effect whatever name is passed.
    ''' </summary>
    Public Sub HandleRunEvents(ByVal EventName As String)
        ' CheckForIllegalCrossThreadCalls is Shared, so setting it affects every control in the
        ' process, not only this page.
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    ''' <summary>
    ''' Both column-order flags are public and start False; nothing shown in this class sets them.
    ''' </summary>
    Public bTimeColumnFirst As Boolean = False 'in the GridMeasurements

    Public bLastColumnFirst As Boolean = False ' in the GridMeasurements
    Public Tunit As String = String.Empty

End Class
