Option Strict Off
Option Explicit On 

Partial Class ctlReceivers
    Inherits BatchSep.ctlABSForm

    '====================================================================================
    ' Declarations
    '====================================================================================
    ''' <summary>
    ''' Each configuration keeps its own side-draw table. "Pot" uses mPotSideDraws and any other
    ''' value uses mSideDraws, so changing the configuration swaps tables without discarding either
    ''' one. Rows.Find and Rows.Contains only work when the table has a primary key, so the Name
    ''' column must stay its key. Removing that key makes every lookup in PopulateSideDraws throw.
    ''' </summary>
    Private Property SideDraws() As DataTable
        Get

            ' Configuration is read again on every get, so two reads with a configuration change
            ' between them return different tables.
            If ControlContext.Configuration.value <> "Pot" Then

                ' The stored reference itself is returned, so rows edited through it change
                ' mSideDraws directly.
                Return mSideDraws

            Else

                Return mPotSideDraws

            End If

        End Get
        Set(ByVal data As DataTable)

            ' The target table is chosen by the configuration at the time of the set. Data stored
            ' here is not returned by the getter once the configuration changes to or from "Pot".
            If ControlContext.Configuration.value <> "Pot" Then

                mSideDraws = data

            Else

                mPotSideDraws = data

            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter and setter pass mACMSetCache straight through with no configuration check, so
    ''' unlike SideDraws one list serves both configurations.
    ''' </summary>
    Private Property ACMSetCache() As ArrayList
        Get
            Return mACMSetCache
        End Get
        Set(ByVal data As ArrayList)
            mACMSetCache = data
        End Set
    End Property
    ''' <summary>
    ''' Like ACMSetCache, a single grid style is kept for both configurations.
    ''' </summary>
    Private Property Style() As DataGridTableStyle
        Get
            Return mStyle
        End Get

        Set(ByVal data As DataGridTableStyle)
            ' Assigning only replaces the stored reference; it does not change any grid that
            ' already uses the earlier style.
            mStyle = data
        End Set
    End Property

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlReceivers))
        Me.tabReceivers = New System.Windows.Forms.TabControl()
        Me.tpgDistillate = New System.Windows.Forms.TabPage()
        Me.pnlDistReceivers = New System.Windows.Forms.Panel()
        Me.grpDistProducts = New System.Windows.Forms.GroupBox()
        Me.grdDistProducts = New BatchSep.ctlARMGridInf()
        Me.nudL2RefluxDumpReceiver = New System.Windows.Forms.NumericUpDown()
        Me.nudL1RefluxDumpReceiver = New System.Windows.Forms.NumericUpDown()
        Me.lbldumpl2receiver = New System.Windows.Forms.Label()
        Me.lbldumpl1receiver = New System.Windows.Forms.Label()
        Me.nudRefluxDumpReceiver = New System.Windows.Forms.NumericUpDown()
        Me.lblDumpReceiver = New System.Windows.Forms.Label()
        Me.chkRefluxDumpPresent = New System.Windows.Forms.CheckBox()
        Me.lblCondenser2 = New System.Windows.Forms.Label()
        Me.lblCondenser1 = New System.Windows.Forms.Label()
        Me.nudVaporReceiver2 = New System.Windows.Forms.NumericUpDown()
        Me.nudLiquid2Receiver2 = New System.Windows.Forms.NumericUpDown()
        Me.nudLiquid1receiver2 = New System.Windows.Forms.NumericUpDown()
        Me.nudLiquidReceiver2 = New System.Windows.Forms.NumericUpDown()
        Me.nudVaporReceiver = New System.Windows.Forms.NumericUpDown()
        Me.nudLiquid2Receiver = New System.Windows.Forms.NumericUpDown()
        Me.nudLiquid1Receiver = New System.Windows.Forms.NumericUpDown()
        Me.lblLiquid2Receiver = New System.Windows.Forms.Label()
        Me.lblVaporReceiver = New System.Windows.Forms.Label()
        Me.lblLiquid1Receiver = New System.Windows.Forms.Label()
        Me.nudLiquidReceiver = New System.Windows.Forms.NumericUpDown()
        Me.lblLiquidReceiver = New System.Windows.Forms.Label()
        Me.lblNReceivers = New System.Windows.Forms.Label()
        Me.nudNReceivers = New System.Windows.Forms.NumericUpDown()
        Me.tpgSideDraws = New System.Windows.Forms.TabPage()
        Me.pnlSideDraws = New System.Windows.Forms.Panel()
        Me.grdSideDraws = New System.Windows.Forms.DataGrid()
        Me.HelpProviderRecievers = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReceivers.SuspendLayout()
        Me.tpgDistillate.SuspendLayout()
        Me.pnlDistReceivers.SuspendLayout()
        Me.grpDistProducts.SuspendLayout()
        CType(Me.nudL2RefluxDumpReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudL1RefluxDumpReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRefluxDumpReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVaporReceiver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLiquid2Receiver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLiquid1receiver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLiquidReceiver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVaporReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLiquid2Receiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLiquid1Receiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLiquidReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNReceivers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSideDraws.SuspendLayout()
        Me.pnlSideDraws.SuspendLayout()
        CType(Me.grdSideDraws, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabReceivers
        '
        Me.tabReceivers.Controls.Add(Me.tpgDistillate)
        Me.tabReceivers.Controls.Add(Me.tpgSideDraws)
        Me.tabReceivers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderRecievers.SetHelpKeyword(Me.tabReceivers, "65")
        Me.HelpProviderRecievers.SetHelpNavigator(Me.tabReceivers, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabReceivers.ImageList = Me.imlImages
        Me.tabReceivers.Location = New System.Drawing.Point(0, 0)
        Me.tabReceivers.Name = "tabReceivers"
        Me.tabReceivers.SelectedIndex = 0
        Me.HelpProviderRecievers.SetShowHelp(Me.tabReceivers, False)
        Me.tabReceivers.Size = New System.Drawing.Size(432, 296)
        Me.tabReceivers.TabIndex = 0
        '
        'tpgDistillate
        '
        Me.tpgDistillate.Controls.Add(Me.pnlDistReceivers)
        Me.HelpProviderRecievers.SetHelpKeyword(Me.tpgDistillate, "106")
        Me.HelpProviderRecievers.SetHelpNavigator(Me.tpgDistillate, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgDistillate.Location = New System.Drawing.Point(4, 23)
        Me.tpgDistillate.Name = "tpgDistillate"
        Me.HelpProviderRecievers.SetShowHelp(Me.tpgDistillate, False)
        Me.tpgDistillate.Size = New System.Drawing.Size(424, 269)
        Me.tpgDistillate.TabIndex = 0
        Me.tpgDistillate.Text = "Distillate"
        '
        'pnlDistReceivers
        '
        Me.pnlDistReceivers.Controls.Add(Me.grpDistProducts)
        Me.pnlDistReceivers.Controls.Add(Me.nudL2RefluxDumpReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.nudL1RefluxDumpReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.lbldumpl2receiver)
        Me.pnlDistReceivers.Controls.Add(Me.lbldumpl1receiver)
        Me.pnlDistReceivers.Controls.Add(Me.nudRefluxDumpReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.lblDumpReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.chkRefluxDumpPresent)
        Me.pnlDistReceivers.Controls.Add(Me.lblCondenser2)
        Me.pnlDistReceivers.Controls.Add(Me.lblCondenser1)
        Me.pnlDistReceivers.Controls.Add(Me.nudVaporReceiver2)
        Me.pnlDistReceivers.Controls.Add(Me.nudLiquid2Receiver2)
        Me.pnlDistReceivers.Controls.Add(Me.nudLiquid1receiver2)
        Me.pnlDistReceivers.Controls.Add(Me.nudLiquidReceiver2)
        Me.pnlDistReceivers.Controls.Add(Me.nudVaporReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.nudLiquid2Receiver)
        Me.pnlDistReceivers.Controls.Add(Me.nudLiquid1Receiver)
        Me.pnlDistReceivers.Controls.Add(Me.lblLiquid2Receiver)
        Me.pnlDistReceivers.Controls.Add(Me.lblVaporReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.lblLiquid1Receiver)
        Me.pnlDistReceivers.Controls.Add(Me.nudLiquidReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.lblLiquidReceiver)
        Me.pnlDistReceivers.Controls.Add(Me.lblNReceivers)
        Me.pnlDistReceivers.Controls.Add(Me.nudNReceivers)
        Me.pnlDistReceivers.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDistReceivers.Location = New System.Drawing.Point(0, 0)
        Me.pnlDistReceivers.Name = "pnlDistReceivers"
        Me.pnlDistReceivers.Size = New System.Drawing.Size(424, 266)
        Me.pnlDistReceivers.TabIndex = 24
        '
        'grpDistProducts
        '
        Me.grpDistProducts.Controls.Add(Me.grdDistProducts)
        Me.grpDistProducts.Location = New System.Drawing.Point(245, 136)
        Me.grpDistProducts.Name = "grpDistProducts"
        Me.grpDistProducts.Size = New System.Drawing.Size(176, 127)
        Me.grpDistProducts.TabIndex = 47
        Me.grpDistProducts.TabStop = False
        Me.grpDistProducts.Text = "Product streams"
        '
        'grdDistProducts
        '
        Me.grdDistProducts.ACMAttribute = Nothing
        Me.grdDistProducts.ACMEvents = Nothing
        Me.grdDistProducts.ACMIntParamName = Nothing
        Me.grdDistProducts.ACMIntSetName = Nothing
        Me.grdDistProducts.ACMSetName = Nothing
        Me.grdDistProducts.ACMValidAtt = Nothing
        Me.grdDistProducts.AllowAddnewRow = False
        Me.grdDistProducts.AllowDeleteRow = False
        Me.grdDistProducts.AllowEdit = True
        Me.grdDistProducts.AllowIndexEdit = False
        Me.grdDistProducts.AllowTotalsRow = False
        Me.grdDistProducts.AutoScroll = True
        Me.grdDistProducts.AutoValueChange = False
        Me.grdDistProducts.BSTop = Nothing
        Me.grdDistProducts.ControlContext = Nothing
        Me.grdDistProducts.DataSet = Nothing
        Me.grdDistProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDistProducts.FormName = Nothing
        Me.grdDistProducts.HasSections = False
        Me.grdDistProducts.HasUnitsRow = True
        Me.grdDistProducts.HideIndexColumn = False
        Me.grdDistProducts.HighStage = 1
        Me.grdDistProducts.IndexColumnName = "Component"
        Me.grdDistProducts.IndexIsComponentList = False
        Me.grdDistProducts.IndexIsComponentSet = False
        Me.grdDistProducts.IsEnabled = True
        Me.grdDistProducts.IsInitialising = False
        Me.grdDistProducts.IsInitialising = False
        Me.grdDistProducts.isUpToDate = False
        Me.grdDistProducts.Location = New System.Drawing.Point(3, 16)
        Me.grdDistProducts.LowStage = 1
        Me.grdDistProducts.Name = "grdDistProducts"
        Me.grdDistProducts.NextIndex = 1
        Me.grdDistProducts.ParentRoute = Nothing
        Me.grdDistProducts.Size = New System.Drawing.Size(170, 108)
        Me.grdDistProducts.StageOverlapAllowed = False
        Me.grdDistProducts.TabIndex = 2
        Me.grdDistProducts.TableName = Nothing
        Me.grdDistProducts.TreeNode = Nothing
        Me.grdDistProducts.Valid = True
        '
        'nudL2RefluxDumpReceiver
        '
        Me.nudL2RefluxDumpReceiver.Location = New System.Drawing.Point(188, 211)
        Me.nudL2RefluxDumpReceiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudL2RefluxDumpReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudL2RefluxDumpReceiver.Name = "nudL2RefluxDumpReceiver"
        Me.nudL2RefluxDumpReceiver.Size = New System.Drawing.Size(44, 20)
        Me.nudL2RefluxDumpReceiver.TabIndex = 46
        Me.nudL2RefluxDumpReceiver.Tag = "DrumDumpL2Recv"
        Me.nudL2RefluxDumpReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudL1RefluxDumpReceiver
        '
        Me.nudL1RefluxDumpReceiver.Location = New System.Drawing.Point(187, 187)
        Me.nudL1RefluxDumpReceiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudL1RefluxDumpReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudL1RefluxDumpReceiver.Name = "nudL1RefluxDumpReceiver"
        Me.nudL1RefluxDumpReceiver.Size = New System.Drawing.Size(44, 20)
        Me.nudL1RefluxDumpReceiver.TabIndex = 45
        Me.nudL1RefluxDumpReceiver.Tag = "DrumDumpL1Recv"
        Me.nudL1RefluxDumpReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbldumpl2receiver
        '
        Me.lbldumpl2receiver.AutoSize = True
        Me.lbldumpl2receiver.Location = New System.Drawing.Point(5, 211)
        Me.lbldumpl2receiver.Name = "lbldumpl2receiver"
        Me.lbldumpl2receiver.Size = New System.Drawing.Size(180, 13)
        Me.lbldumpl2receiver.TabIndex = 44
        Me.lbldumpl2receiver.Text = "Receiver taking L2 reflux drum dump"
        '
        'lbldumpl1receiver
        '
        Me.lbldumpl1receiver.AutoSize = True
        Me.lbldumpl1receiver.Location = New System.Drawing.Point(5, 187)
        Me.lbldumpl1receiver.Name = "lbldumpl1receiver"
        Me.lbldumpl1receiver.Size = New System.Drawing.Size(180, 13)
        Me.lbldumpl1receiver.TabIndex = 43
        Me.lbldumpl1receiver.Text = "Receiver taking L1 reflux drum dump"
        '
        'nudRefluxDumpReceiver
        '
        Me.nudRefluxDumpReceiver.Location = New System.Drawing.Point(187, 163)
        Me.nudRefluxDumpReceiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudRefluxDumpReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRefluxDumpReceiver.Name = "nudRefluxDumpReceiver"
        Me.nudRefluxDumpReceiver.Size = New System.Drawing.Size(44, 20)
        Me.nudRefluxDumpReceiver.TabIndex = 42
        Me.nudRefluxDumpReceiver.Tag = "DrumDumpLRecv"
        Me.nudRefluxDumpReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblDumpReceiver
        '
        Me.lblDumpReceiver.AutoSize = True
        Me.lblDumpReceiver.Location = New System.Drawing.Point(5, 164)
        Me.lblDumpReceiver.Name = "lblDumpReceiver"
        Me.lblDumpReceiver.Size = New System.Drawing.Size(165, 13)
        Me.lblDumpReceiver.TabIndex = 41
        Me.lblDumpReceiver.Text = "Receiver taking reflux drum dump"
        '
        'chkRefluxDumpPresent
        '
        Me.chkRefluxDumpPresent.AutoSize = True
        Me.chkRefluxDumpPresent.Location = New System.Drawing.Point(7, 136)
        Me.chkRefluxDumpPresent.Name = "chkRefluxDumpPresent"
        Me.chkRefluxDumpPresent.Size = New System.Drawing.Size(196, 17)
        Me.chkRefluxDumpPresent.TabIndex = 40
        Me.chkRefluxDumpPresent.Tag = "HaveRefluxDumpRecv"
        Me.chkRefluxDumpPresent.Text = "Include reflux drum dump receiver(s)"
        Me.chkRefluxDumpPresent.UseVisualStyleBackColor = True
        '
        'lblCondenser2
        '
        Me.lblCondenser2.Location = New System.Drawing.Point(242, 11)
        Me.lblCondenser2.Name = "lblCondenser2"
        Me.lblCondenser2.Size = New System.Drawing.Size(72, 15)
        Me.lblCondenser2.TabIndex = 39
        Me.lblCondenser2.Text = "Condenser 2"
        '
        'lblCondenser1
        '
        Me.lblCondenser1.Location = New System.Drawing.Point(174, 11)
        Me.lblCondenser1.Name = "lblCondenser1"
        Me.lblCondenser1.Size = New System.Drawing.Size(72, 15)
        Me.lblCondenser1.TabIndex = 38
        Me.lblCondenser1.Text = "Condenser 1"
        '
        'nudVaporReceiver2
        '
        Me.nudVaporReceiver2.Location = New System.Drawing.Point(250, 105)
        Me.nudVaporReceiver2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudVaporReceiver2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudVaporReceiver2.Name = "nudVaporReceiver2"
        Me.nudVaporReceiver2.Size = New System.Drawing.Size(48, 20)
        Me.nudVaporReceiver2.TabIndex = 37
        Me.nudVaporReceiver2.Tag = "C2VaporRecv"
        Me.nudVaporReceiver2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudLiquid2Receiver2
        '
        Me.nudLiquid2Receiver2.Location = New System.Drawing.Point(250, 81)
        Me.nudLiquid2Receiver2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLiquid2Receiver2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLiquid2Receiver2.Name = "nudLiquid2Receiver2"
        Me.nudLiquid2Receiver2.Size = New System.Drawing.Size(48, 20)
        Me.nudLiquid2Receiver2.TabIndex = 36
        Me.nudLiquid2Receiver2.Tag = "C2Liquid2Recv"
        Me.nudLiquid2Receiver2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudLiquid1receiver2
        '
        Me.nudLiquid1receiver2.Location = New System.Drawing.Point(250, 57)
        Me.nudLiquid1receiver2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLiquid1receiver2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLiquid1receiver2.Name = "nudLiquid1receiver2"
        Me.nudLiquid1receiver2.Size = New System.Drawing.Size(48, 20)
        Me.nudLiquid1receiver2.TabIndex = 35
        Me.nudLiquid1receiver2.Tag = "C2Liquid1Recv"
        Me.nudLiquid1receiver2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudLiquidReceiver2
        '
        Me.nudLiquidReceiver2.Location = New System.Drawing.Point(250, 33)
        Me.nudLiquidReceiver2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLiquidReceiver2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLiquidReceiver2.Name = "nudLiquidReceiver2"
        Me.nudLiquidReceiver2.Size = New System.Drawing.Size(48, 20)
        Me.nudLiquidReceiver2.TabIndex = 34
        Me.nudLiquidReceiver2.Tag = "C2LiquidRecv"
        Me.nudLiquidReceiver2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudVaporReceiver
        '
        Me.nudVaporReceiver.Location = New System.Drawing.Point(186, 105)
        Me.nudVaporReceiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudVaporReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudVaporReceiver.Name = "nudVaporReceiver"
        Me.nudVaporReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudVaporReceiver.TabIndex = 33
        Me.nudVaporReceiver.Tag = "VaporRecv"
        Me.nudVaporReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudLiquid2Receiver
        '
        Me.nudLiquid2Receiver.Location = New System.Drawing.Point(186, 81)
        Me.nudLiquid2Receiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLiquid2Receiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLiquid2Receiver.Name = "nudLiquid2Receiver"
        Me.nudLiquid2Receiver.Size = New System.Drawing.Size(48, 20)
        Me.nudLiquid2Receiver.TabIndex = 32
        Me.nudLiquid2Receiver.Tag = "Liquid2Recv"
        Me.nudLiquid2Receiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudLiquid1Receiver
        '
        Me.nudLiquid1Receiver.Location = New System.Drawing.Point(186, 57)
        Me.nudLiquid1Receiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLiquid1Receiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLiquid1Receiver.Name = "nudLiquid1Receiver"
        Me.nudLiquid1Receiver.Size = New System.Drawing.Size(48, 20)
        Me.nudLiquid1Receiver.TabIndex = 31
        Me.nudLiquid1Receiver.Tag = "Liquid1Recv"
        Me.nudLiquid1Receiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblLiquid2Receiver
        '
        Me.lblLiquid2Receiver.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLiquid2Receiver.Location = New System.Drawing.Point(4, 81)
        Me.lblLiquid2Receiver.Name = "lblLiquid2Receiver"
        Me.lblLiquid2Receiver.Size = New System.Drawing.Size(176, 23)
        Me.lblLiquid2Receiver.TabIndex = 30
        Me.lblLiquid2Receiver.Tag = "Liquid2Recv"
        Me.lblLiquid2Receiver.Text = "Receiver taking liquid 2 distillate:"
        '
        'lblVaporReceiver
        '
        Me.lblVaporReceiver.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblVaporReceiver.Location = New System.Drawing.Point(4, 105)
        Me.lblVaporReceiver.Name = "lblVaporReceiver"
        Me.lblVaporReceiver.Size = New System.Drawing.Size(176, 23)
        Me.lblVaporReceiver.TabIndex = 29
        Me.lblVaporReceiver.Tag = "VaporRecv"
        Me.lblVaporReceiver.Text = "Receiver taking vapor distillate:"
        '
        'lblLiquid1Receiver
        '
        Me.lblLiquid1Receiver.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLiquid1Receiver.Location = New System.Drawing.Point(4, 57)
        Me.lblLiquid1Receiver.Name = "lblLiquid1Receiver"
        Me.lblLiquid1Receiver.Size = New System.Drawing.Size(176, 23)
        Me.lblLiquid1Receiver.TabIndex = 28
        Me.lblLiquid1Receiver.Tag = "Liquid1Recv"
        Me.lblLiquid1Receiver.Text = "Receiver taking liquid 1 distillate:"
        '
        'nudLiquidReceiver
        '
        Me.nudLiquidReceiver.Location = New System.Drawing.Point(186, 33)
        Me.nudLiquidReceiver.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLiquidReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLiquidReceiver.Name = "nudLiquidReceiver"
        Me.nudLiquidReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudLiquidReceiver.TabIndex = 27
        Me.nudLiquidReceiver.Tag = "LiquidRecv"
        Me.nudLiquidReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblLiquidReceiver
        '
        Me.lblLiquidReceiver.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLiquidReceiver.Location = New System.Drawing.Point(4, 33)
        Me.lblLiquidReceiver.Name = "lblLiquidReceiver"
        Me.lblLiquidReceiver.Size = New System.Drawing.Size(176, 23)
        Me.lblLiquidReceiver.TabIndex = 26
        Me.lblLiquidReceiver.Tag = "LiquidRecv"
        Me.lblLiquidReceiver.Text = "Receiver taking liquid distillate:"
        '
        'lblNReceivers
        '
        Me.lblNReceivers.Location = New System.Drawing.Point(4, 8)
        Me.lblNReceivers.Name = "lblNReceivers"
        Me.lblNReceivers.Size = New System.Drawing.Size(112, 23)
        Me.lblNReceivers.TabIndex = 25
        Me.lblNReceivers.Tag = "NDistRecv"
        Me.lblNReceivers.Text = "Number of  receivers:"
        '
        'nudNReceivers
        '
        Me.nudNReceivers.Location = New System.Drawing.Point(120, 6)
        Me.nudNReceivers.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudNReceivers.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNReceivers.Name = "nudNReceivers"
        Me.nudNReceivers.Size = New System.Drawing.Size(48, 20)
        Me.nudNReceivers.TabIndex = 24
        Me.nudNReceivers.Tag = "NDistRecv"
        Me.nudNReceivers.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'tpgSideDraws
        '
        Me.tpgSideDraws.Controls.Add(Me.pnlSideDraws)
        Me.HelpProviderRecievers.SetHelpKeyword(Me.tpgSideDraws, "110")
        Me.HelpProviderRecievers.SetHelpNavigator(Me.tpgSideDraws, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgSideDraws.Location = New System.Drawing.Point(4, 23)
        Me.tpgSideDraws.Name = "tpgSideDraws"
        Me.HelpProviderRecievers.SetShowHelp(Me.tpgSideDraws, False)
        Me.tpgSideDraws.Size = New System.Drawing.Size(424, 269)
        Me.tpgSideDraws.TabIndex = 1
        Me.tpgSideDraws.Text = "Side Draws"
        '
        'pnlSideDraws
        '
        Me.pnlSideDraws.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSideDraws.Controls.Add(Me.grdSideDraws)
        Me.pnlSideDraws.Location = New System.Drawing.Point(0, 0)
        Me.pnlSideDraws.Name = "pnlSideDraws"
        Me.pnlSideDraws.Size = New System.Drawing.Size(405, 266)
        Me.pnlSideDraws.TabIndex = 0
        '
        'grdSideDraws
        '
        Me.grdSideDraws.AllowSorting = False
        Me.grdSideDraws.CaptionText = "Side Draws"
        Me.grdSideDraws.CaptionVisible = False
        Me.grdSideDraws.DataMember = ""
        Me.grdSideDraws.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSideDraws.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSideDraws.Location = New System.Drawing.Point(0, 0)
        Me.grdSideDraws.Name = "grdSideDraws"
        Me.grdSideDraws.Size = New System.Drawing.Size(405, 266)
        Me.grdSideDraws.TabIndex = 0
        '
        'ctlReceivers
        '
        Me.Controls.Add(Me.tabReceivers)
        Me.Name = "ctlReceivers"
        Me.Size = New System.Drawing.Size(432, 296)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReceivers.ResumeLayout(False)
        Me.tpgDistillate.ResumeLayout(False)
        Me.pnlDistReceivers.ResumeLayout(False)
        Me.pnlDistReceivers.PerformLayout()
        Me.grpDistProducts.ResumeLayout(False)
        CType(Me.nudL2RefluxDumpReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudL1RefluxDumpReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefluxDumpReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVaporReceiver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLiquid2Receiver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLiquid1receiver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLiquidReceiver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVaporReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLiquid2Receiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLiquid1Receiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLiquidReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNReceivers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSideDraws.ResumeLayout(False)
        Me.pnlSideDraws.ResumeLayout(False)
        CType(Me.grdSideDraws, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
