Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports Infragistics.Win.UltraWinGrid


Partial Class ctlOperatingSteps
    Inherits ATNodeControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlOperatingSteps))
        Me.tabOpSteps = New System.Windows.Forms.TabControl
        Me.tpgChangedParameters = New System.Windows.Forms.TabPage
        Me.pnlGrid = New System.Windows.Forms.Panel
        Me.grdParms = New System.Windows.Forms.DataGrid
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblLoc = New System.Windows.Forms.Label
        Me.cmbVar = New System.Windows.Forms.ComboBox
        Me.cmbDepends = New System.Windows.Forms.ComboBox
        Me.cmbLoc = New System.Windows.Forms.ComboBox
        Me.tpgEndCondition = New System.Windows.Forms.TabPage
        Me.cmbDurationUOM = New System.Windows.Forms.ComboBox
        Me.txtDuration = New System.Windows.Forms.TextBox
        Me.cmbEndCondition = New System.Windows.Forms.ComboBox
        Me.gpbTrigger = New System.Windows.Forms.GroupBox
        Me.cmbMaxDurationUOM = New System.Windows.Forms.ComboBox
        Me.txtMaxDuration = New System.Windows.Forms.TextBox
        Me.lblMaxDuration = New System.Windows.Forms.Label
        Me.nudReceiver = New System.Windows.Forms.NumericUpDown
        Me.cmbSideDraw = New System.Windows.Forms.ComboBox
        Me.lblSideDraw = New System.Windows.Forms.Label
        Me.lblReceiver = New System.Windows.Forms.Label
        Me.cmbCondition = New System.Windows.Forms.ComboBox
        Me.cmbValueUOM = New System.Windows.Forms.ComboBox
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.cmbComponent = New System.Windows.Forms.ComboBox
        Me.cmbVariable = New System.Windows.Forms.ComboBox
        Me.nudStage = New System.Windows.Forms.NumericUpDown
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.lblCondition = New System.Windows.Forms.Label
        Me.lblComponent = New System.Windows.Forms.Label
        Me.lblVariable = New System.Windows.Forms.Label
        Me.lblStage = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblEndCondition = New System.Windows.Forms.Label
        Me.HelpProviderOperatingSteps = New System.Windows.Forms.HelpProvider
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOpSteps.SuspendLayout()
        Me.tpgChangedParameters.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        CType(Me.grdParms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.tpgEndCondition.SuspendLayout()
        Me.gpbTrigger.SuspendLayout()
        CType(Me.nudReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'tabOpSteps
        '
        Me.tabOpSteps.Controls.Add(Me.tpgChangedParameters)
        Me.tabOpSteps.Controls.Add(Me.tpgEndCondition)
        Me.tabOpSteps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProviderOperatingSteps.SetHelpKeyword(Me.tabOpSteps, "80")
        Me.HelpProviderOperatingSteps.SetHelpNavigator(Me.tabOpSteps, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tabOpSteps.ImageList = Me.imlImages
        Me.tabOpSteps.Location = New System.Drawing.Point(0, 0)
        Me.tabOpSteps.Name = "tabOpSteps"
        Me.tabOpSteps.SelectedIndex = 0
        Me.HelpProviderOperatingSteps.SetShowHelp(Me.tabOpSteps, False)
        Me.tabOpSteps.Size = New System.Drawing.Size(425, 275)
        Me.tabOpSteps.TabIndex = 0
        '
        'tpgChangedParameters
        '
        Me.tpgChangedParameters.AutoScroll = True
        Me.tpgChangedParameters.Controls.Add(Me.pnlGrid)
        Me.tpgChangedParameters.Controls.Add(Me.pnlHeader)
        Me.HelpProviderOperatingSteps.SetHelpKeyword(Me.tpgChangedParameters, "81")
        Me.HelpProviderOperatingSteps.SetHelpNavigator(Me.tpgChangedParameters, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgChangedParameters.Location = New System.Drawing.Point(4, 23)
        Me.tpgChangedParameters.Name = "tpgChangedParameters"
        Me.HelpProviderOperatingSteps.SetShowHelp(Me.tpgChangedParameters, False)
        Me.tpgChangedParameters.Size = New System.Drawing.Size(417, 248)
        Me.tpgChangedParameters.TabIndex = 1
        Me.tpgChangedParameters.Text = "Changed Parameters"
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.grdParms)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 48)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(417, 200)
        Me.pnlGrid.TabIndex = 1
        '
        'grdParms
        '
        Me.grdParms.CaptionVisible = False
        Me.grdParms.DataMember = ""
        Me.grdParms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdParms.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdParms.Location = New System.Drawing.Point(0, 0)
        Me.grdParms.Name = "grdParms"
        Me.grdParms.Size = New System.Drawing.Size(417, 200)
        Me.grdParms.TabIndex = 0
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblLoc)
        Me.pnlHeader.Controls.Add(Me.cmbVar)
        Me.pnlHeader.Controls.Add(Me.cmbDepends)
        Me.pnlHeader.Controls.Add(Me.cmbLoc)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(417, 48)
        Me.pnlHeader.TabIndex = 0
        '
        'lblLoc
        '
        Me.lblLoc.Location = New System.Drawing.Point(8, 8)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(64, 16)
        Me.lblLoc.TabIndex = 3
        Me.lblLoc.Tag = "Loc"
        Me.lblLoc.Text = "Location:"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVar
        '
        Me.cmbVar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVar.Enabled = False
        Me.cmbVar.Location = New System.Drawing.Point(224, 24)
        Me.cmbVar.Name = "cmbVar"
        Me.cmbVar.Size = New System.Drawing.Size(152, 21)
        Me.cmbVar.TabIndex = 2
        Me.cmbVar.Tag = "Change"
        '
        'cmbDepends
        '
        Me.cmbDepends.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepends.Enabled = False
        Me.cmbDepends.Location = New System.Drawing.Point(72, 24)
        Me.cmbDepends.Name = "cmbDepends"
        Me.cmbDepends.Size = New System.Drawing.Size(152, 21)
        Me.cmbDepends.TabIndex = 1
        '
        'cmbLoc
        '
        Me.cmbLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoc.Enabled = False
        Me.cmbLoc.Location = New System.Drawing.Point(72, 0)
        Me.cmbLoc.Name = "cmbLoc"
        Me.cmbLoc.Size = New System.Drawing.Size(304, 21)
        Me.cmbLoc.TabIndex = 0
        Me.cmbLoc.Tag = "Loc"
        '
        'tpgEndCondition
        '
        Me.tpgEndCondition.Controls.Add(Me.cmbDurationUOM)
        Me.tpgEndCondition.Controls.Add(Me.txtDuration)
        Me.tpgEndCondition.Controls.Add(Me.cmbEndCondition)
        Me.tpgEndCondition.Controls.Add(Me.gpbTrigger)
        Me.tpgEndCondition.Controls.Add(Me.lblDuration)
        Me.tpgEndCondition.Controls.Add(Me.lblEndCondition)
        Me.HelpProviderOperatingSteps.SetHelpKeyword(Me.tpgEndCondition, "82")
        Me.HelpProviderOperatingSteps.SetHelpNavigator(Me.tpgEndCondition, System.Windows.Forms.HelpNavigator.TopicId)
        Me.tpgEndCondition.Location = New System.Drawing.Point(4, 23)
        Me.tpgEndCondition.Name = "tpgEndCondition"
        Me.HelpProviderOperatingSteps.SetShowHelp(Me.tpgEndCondition, False)
        Me.tpgEndCondition.Size = New System.Drawing.Size(417, 248)
        Me.tpgEndCondition.TabIndex = 0
        Me.tpgEndCondition.Text = "End Condition"
        '
        'cmbDurationUOM
        '
        Me.cmbDurationUOM.Location = New System.Drawing.Point(224, 32)
        Me.cmbDurationUOM.Name = "cmbDurationUOM"
        Me.cmbDurationUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbDurationUOM.TabIndex = 2
        Me.cmbDurationUOM.Tag = "Duration"
        '
        'txtDuration
        '
        Me.txtDuration.Location = New System.Drawing.Point(152, 32)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(72, 20)
        Me.txtDuration.TabIndex = 1
        Me.txtDuration.Tag = "Duration"
        '
        'cmbEndCondition
        '
        Me.cmbEndCondition.Location = New System.Drawing.Point(152, 8)
        Me.cmbEndCondition.Name = "cmbEndCondition"
        Me.cmbEndCondition.Size = New System.Drawing.Size(152, 21)
        Me.cmbEndCondition.TabIndex = 0
        Me.cmbEndCondition.Tag = "EndCondition"
        '
        'gpbTrigger
        '
        Me.gpbTrigger.Controls.Add(Me.cmbMaxDurationUOM)
        Me.gpbTrigger.Controls.Add(Me.txtMaxDuration)
        Me.gpbTrigger.Controls.Add(Me.lblMaxDuration)
        Me.gpbTrigger.Controls.Add(Me.nudReceiver)
        Me.gpbTrigger.Controls.Add(Me.cmbSideDraw)
        Me.gpbTrigger.Controls.Add(Me.lblSideDraw)
        Me.gpbTrigger.Controls.Add(Me.lblReceiver)
        Me.gpbTrigger.Controls.Add(Me.cmbCondition)
        Me.gpbTrigger.Controls.Add(Me.cmbValueUOM)
        Me.gpbTrigger.Controls.Add(Me.txtValue)
        Me.gpbTrigger.Controls.Add(Me.cmbComponent)
        Me.gpbTrigger.Controls.Add(Me.cmbVariable)
        Me.gpbTrigger.Controls.Add(Me.nudStage)
        Me.gpbTrigger.Controls.Add(Me.cmbLocation)
        Me.gpbTrigger.Controls.Add(Me.lblValue)
        Me.gpbTrigger.Controls.Add(Me.lblCondition)
        Me.gpbTrigger.Controls.Add(Me.lblComponent)
        Me.gpbTrigger.Controls.Add(Me.lblVariable)
        Me.gpbTrigger.Controls.Add(Me.lblStage)
        Me.gpbTrigger.Controls.Add(Me.lblLocation)
        Me.gpbTrigger.Location = New System.Drawing.Point(16, 54)
        Me.gpbTrigger.Name = "gpbTrigger"
        Me.gpbTrigger.Size = New System.Drawing.Size(328, 189)
        Me.gpbTrigger.TabIndex = 3
        Me.gpbTrigger.TabStop = False
        Me.gpbTrigger.Text = "Trigger"
        '
        'cmbMaxDurationUOM
        '
        Me.cmbMaxDurationUOM.Location = New System.Drawing.Point(242, 162)
        Me.cmbMaxDurationUOM.Name = "cmbMaxDurationUOM"
        Me.cmbMaxDurationUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbMaxDurationUOM.TabIndex = 26
        Me.cmbMaxDurationUOM.Tag = "Duration"
        '
        'txtMaxDuration
        '
        Me.txtMaxDuration.Location = New System.Drawing.Point(170, 162)
        Me.txtMaxDuration.Name = "txtMaxDuration"
        Me.txtMaxDuration.Size = New System.Drawing.Size(72, 20)
        Me.txtMaxDuration.TabIndex = 25
        Me.txtMaxDuration.Tag = "MaxDuration"
        '
        'lblMaxDuration
        '
        Me.lblMaxDuration.Location = New System.Drawing.Point(8, 165)
        Me.lblMaxDuration.Name = "lblMaxDuration"
        Me.lblMaxDuration.Size = New System.Drawing.Size(156, 21)
        Me.lblMaxDuration.TabIndex = 24
        Me.lblMaxDuration.Tag = "MaxDuration"
        Me.lblMaxDuration.Text = "Stop if condition not met in :"
        '
        'nudReceiver
        '
        Me.nudReceiver.Location = New System.Drawing.Point(170, 43)
        Me.nudReceiver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudReceiver.Name = "nudReceiver"
        Me.nudReceiver.Size = New System.Drawing.Size(48, 20)
        Me.nudReceiver.TabIndex = 1
        Me.nudReceiver.Tag = "TriggerDistReceiver"
        Me.nudReceiver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudReceiver.Visible = False
        '
        'cmbSideDraw
        '
        Me.cmbSideDraw.Location = New System.Drawing.Point(170, 43)
        Me.cmbSideDraw.Name = "cmbSideDraw"
        Me.cmbSideDraw.Size = New System.Drawing.Size(152, 21)
        Me.cmbSideDraw.Sorted = True
        Me.cmbSideDraw.TabIndex = 1
        Me.cmbSideDraw.Tag = "TriggerSDReceiver"
        Me.cmbSideDraw.Visible = False
        '
        'lblSideDraw
        '
        Me.lblSideDraw.Location = New System.Drawing.Point(8, 43)
        Me.lblSideDraw.Name = "lblSideDraw"
        Me.lblSideDraw.Size = New System.Drawing.Size(128, 23)
        Me.lblSideDraw.TabIndex = 23
        Me.lblSideDraw.Tag = "TriggerSDReceiver"
        Me.lblSideDraw.Text = "Side draw receiver:"
        Me.lblSideDraw.Visible = False
        '
        'lblReceiver
        '
        Me.lblReceiver.Location = New System.Drawing.Point(8, 48)
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Size = New System.Drawing.Size(128, 23)
        Me.lblReceiver.TabIndex = 21
        Me.lblReceiver.Tag = "TriggerDistReceiver"
        Me.lblReceiver.Text = "Distillate receiver:"
        Me.lblReceiver.Visible = False
        '
        'cmbCondition
        '
        Me.cmbCondition.Location = New System.Drawing.Point(170, 115)
        Me.cmbCondition.Name = "cmbCondition"
        Me.cmbCondition.Size = New System.Drawing.Size(152, 21)
        Me.cmbCondition.TabIndex = 4
        Me.cmbCondition.Tag = "TriggerCond"
        '
        'cmbValueUOM
        '
        Me.cmbValueUOM.Location = New System.Drawing.Point(242, 139)
        Me.cmbValueUOM.Name = "cmbValueUOM"
        Me.cmbValueUOM.Size = New System.Drawing.Size(80, 21)
        Me.cmbValueUOM.TabIndex = 6
        Me.cmbValueUOM.Tag = ""
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(170, 139)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(72, 20)
        Me.txtValue.TabIndex = 5
        Me.txtValue.Tag = ""
        '
        'cmbComponent
        '
        Me.cmbComponent.Location = New System.Drawing.Point(170, 91)
        Me.cmbComponent.Name = "cmbComponent"
        Me.cmbComponent.Size = New System.Drawing.Size(152, 21)
        Me.cmbComponent.Sorted = True
        Me.cmbComponent.TabIndex = 3
        Me.cmbComponent.Tag = "TriggerComp"
        '
        'cmbVariable
        '
        Me.cmbVariable.Location = New System.Drawing.Point(170, 67)
        Me.cmbVariable.Name = "cmbVariable"
        Me.cmbVariable.Size = New System.Drawing.Size(152, 21)
        Me.cmbVariable.Sorted = True
        Me.cmbVariable.TabIndex = 2
        Me.cmbVariable.Tag = "Trigger"
        '
        'nudStage
        '
        Me.nudStage.Location = New System.Drawing.Point(170, 43)
        Me.nudStage.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudStage.Name = "nudStage"
        Me.nudStage.Size = New System.Drawing.Size(48, 20)
        Me.nudStage.TabIndex = 1
        Me.nudStage.Tag = "TriggerStage"
        Me.nudStage.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudStage.Visible = False
        '
        'cmbLocation
        '
        Me.cmbLocation.Location = New System.Drawing.Point(170, 19)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(152, 21)
        Me.cmbLocation.Sorted = True
        Me.cmbLocation.TabIndex = 0
        Me.cmbLocation.Tag = "TriggerLoc"
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(8, 139)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(128, 23)
        Me.lblValue.TabIndex = 13
        Me.lblValue.Text = "Value:"
        '
        'lblCondition
        '
        Me.lblCondition.Location = New System.Drawing.Point(8, 115)
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.Size = New System.Drawing.Size(128, 23)
        Me.lblCondition.TabIndex = 12
        Me.lblCondition.Tag = "TriggerCond"
        Me.lblCondition.Text = "Approach from:"
        '
        'lblComponent
        '
        Me.lblComponent.Location = New System.Drawing.Point(8, 91)
        Me.lblComponent.Name = "lblComponent"
        Me.lblComponent.Size = New System.Drawing.Size(128, 23)
        Me.lblComponent.TabIndex = 11
        Me.lblComponent.Tag = "TriggerComp"
        Me.lblComponent.Text = "Component:"
        '
        'lblVariable
        '
        Me.lblVariable.Location = New System.Drawing.Point(8, 69)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(128, 19)
        Me.lblVariable.TabIndex = 10
        Me.lblVariable.Tag = "Trigger"
        Me.lblVariable.Text = "Variable:"
        '
        'lblStage
        '
        Me.lblStage.Location = New System.Drawing.Point(8, 48)
        Me.lblStage.Name = "lblStage"
        Me.lblStage.Size = New System.Drawing.Size(128, 23)
        Me.lblStage.TabIndex = 9
        Me.lblStage.Tag = "TriggerStage"
        Me.lblStage.Text = "Stage:"
        Me.lblStage.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(8, 19)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(128, 23)
        Me.lblLocation.TabIndex = 8
        Me.lblLocation.Tag = "TriggerLoc"
        Me.lblLocation.Text = "Variable location:"
        '
        'lblDuration
        '
        Me.lblDuration.Location = New System.Drawing.Point(16, 32)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(112, 23)
        Me.lblDuration.TabIndex = 1
        Me.lblDuration.Tag = "Duration"
        Me.lblDuration.Text = "Duration:"
        '
        'lblEndCondition
        '
        Me.lblEndCondition.Location = New System.Drawing.Point(16, 8)
        Me.lblEndCondition.Name = "lblEndCondition"
        Me.lblEndCondition.Size = New System.Drawing.Size(112, 23)
        Me.lblEndCondition.TabIndex = 0
        Me.lblEndCondition.Tag = "EndCondition"
        Me.lblEndCondition.Text = "Step end condition:"
        '
        'ctlOperatingSteps
        '
        Me.Controls.Add(Me.tabOpSteps)
        Me.Name = "ctlOperatingSteps"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOpSteps.ResumeLayout(False)
        Me.tpgChangedParameters.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        CType(Me.grdParms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.tpgEndCondition.ResumeLayout(False)
        Me.tpgEndCondition.PerformLayout()
        Me.gpbTrigger.ResumeLayout(False)
        Me.gpbTrigger.PerformLayout()
        CType(Me.nudReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Keeps the step's position in a local field and mirrors it into the model whenever a control
    ''' context exists; with no context only the field changes.
    ''' </summary>
    Public Property RunPosition() As Integer
        Get
            Return mRunPosition
        End Get
        Set(ByVal Value As Integer)
            mRunPosition = Value
            If (Not ControlContext Is Nothing) Then
                'Find the current value and set the new value only if the current value is different
                Dim slT As String = ACMAttribute & "(" & DQ & Index & DQ & ")" & ".Index"
                ' The path is ACMAttribute, then this node's Index wrapped in DQ and brackets,
                ' then ".Index", the same root InitialiseFields builds for its other attributes.
                Dim iSub As Object = ControlContext.resolve(slT)
                ' Writes back and flags the steps dirty only when the stored index differs, so
                ' reloading a step at its own position leaves the steps clean.
                If iSub.value <> Value Then
                    iSub = ControlContext.resolve(slT)
                    iSub.value = Value
                    Utils.FlagOpStepsDirty()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Parameter table behind the grid; the location combo handler appends rows to it and the
    ''' RowChanged handler reacts to each added row.
    ''' </summary>
    Private Property DataTable() As DataTable
        Get
            Return mDataTable
        End Get
        Set(ByVal Value As DataTable)
            mDataTable = Value
        End Set
    End Property
    Private Property Style() As DataGridTableStyle
        Get
            Return mStyle
        End Get
        Set(ByVal Value As DataGridTableStyle)
            mStyle = Value
        End Set
    End Property
    ''' <summary>
    ''' Index given to the next parameter row added from the location combo, which increases it by
    ''' one after each use.
    ''' </summary>
    Private Property NextIndex() As Integer
        Get
            Return mNextIndex
        End Get
        Set(ByVal Value As Integer)
            mNextIndex = Value
        End Set
    End Property
    Private Property VarOpts() As Object
        Get
            Return mVarOpts
        End Get
        Set(ByVal Value As Object)
            mVarOpts = Value
        End Set
    End Property

    ''' <summary>
    ''' View the parameter grid is bound to after loading and again after each registered row.
    ''' </summary>
    Private Property DView() As DataView
        Get
            Return mDataView
        End Get
        Set(ByVal Value As DataView)
            mDataView = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts true so handlers that test it ignore events raised while the constructor builds
    ''' controls and the parameter table; InitialiseFields sets it again for its own run.
    ''' </summary>
    Private isInitialising As Boolean = True

    ''' <summary>
    ''' Builds the editor controls before Index and DataSet are set, then a parameter table and
    ''' style if the chosen name is free.
    ''' </summary>
    Public Sub New(ByVal nodeName As String, ByVal dSet As DataSet)
        InitializeComponent()

        ' These attach hidden editors to grdParms and need only the designer controls, so they run
        ' before Index and DataSet are assigned.
        InitialiseModeCombo()
        InitialiseTableNUD()
        InitialiseHTModeCombo()
        InitialiseDumpModeCombo()

        ' initialise the node data and controls

        ' DataSet should EITHER just come from the nodeData obj (if it hasn't changed) 
        '                   OR from the site graph control (if it has changed)
        Index = nodeName
        DataSet = dSet
        ' Randomize seeds from the timer, so each instance can draw a different suffix.
        Randomize()
        ' Suffix range is 1..1001, e.g. Rnd 0.4567 gives 456.7, rounded to 457, plus 1 is 458. If
        ' the resulting name already exists, the suffix is increased until the name is free.
        Dim idx As Integer = CInt(Rnd() * 1000) + 1
        Dim tName As String = Index & "Parameters" & CStr(idx)
        Do While DataSet.Tables.Contains(tName)
            idx += 1
            tName = Index & "Parameters" & CStr(idx)
        Loop
        ' The loop exits only once the name is free, so the table and style are built under that
        ' name.
        If Not DataSet.Tables.Contains(tName) Then
            InitialiseParameterTable(tName)
            InitialiseParameterStyle(tName)
        End If
        ' Cleared last, so events raised while the table and style are set up are still ignored.
        isInitialising = False
    End Sub

#Region " private functions "
    Private Sub InitialiseModeCombo()
        ModeCombo.Visible = False
        ' Hosted inside the grid so its position is relative to the grid; hidden until needed.
        grdParms.Controls.Add(ModeCombo)
        ' Auto and Manual are the only entries, and the DropDownList style below blocks typed
        ' values.
        ModeCombo.Items.Add("Auto")
        ModeCombo.Items.Add("Manual")
        ModeCombo.Width = 68
        ModeCombo.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub InitialiseDumpModeCombo()
        DumpModeCombo.Visible = False
        grdParms.Controls.Add(DumpModeCombo)
        DumpModeCombo.Items.Add("Yes")
        DumpModeCombo.Items.Add("No")
        DumpModeCombo.Width = 68
        DumpModeCombo.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' Nud gets its Maximum later in InitialiseFields from NDistRecv; only the lower bound of 1 is
    ''' set here.
    ''' </summary>
    Private Sub InitialiseTableNUD()
        Nud.Visible = False
        grdParms.Controls.Add(Nud)
        Nud.Width = 68
        Nud.Minimum = 1
        Nud.Increment = 1
    End Sub

    Private Sub InitialiseHTModeCombo()
        HTModeCombo.Visible = False
        grdParms.Controls.Add(HTModeCombo)
        HTModeCombo.Items.Add("Heating")
        HTModeCombo.Items.Add("Cooling")
        HTModeCombo.Width = 68
        HTModeCombo.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
#End Region

    ''' <summary>
    ''' Reloads each editor from the model under the node's attribute root, then rebuilds and
    ''' rebinds the parameter grid; isInitialising is held true throughout so handlers that test it
    ''' skip their writes.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        ' A disabled control keeps its fields as they are.
        If Not (IsEnabled) Then
            Return
        End If
        isInitialising = True
        MyBase.InitialiseFields()
        HelpProviderOperatingSteps.HelpNamespace = MyBase.ABDHelpProvider.HelpNamespace
        ' Stays true only while fields are being loaded.
        originator = True
        mValidPhases = ControlContext.ValidPhases.value

        Dim slRoot As String
        Dim iSub As Object

        ' A value of 0 points at an existing row, so the combo handlers edit it rather than
        ' starting a new row as they do at -1.
        mRow = 0

        ' initialise the controls
        slRoot = ACMAttribute & "(" & DQ & Index & DQ & ")"
        Utils.InitialiseCombo(cmbEndCondition, slRoot, Nothing)
        Utils.InitialiseText(txtDuration, slRoot, Nothing)
        Utils.InitialiseUnitsCombo(cmbDurationUOM, slRoot)
        Utils.InitialiseText(txtMaxDuration, slRoot, Nothing)
        Utils.InitialiseUnitsCombo(cmbMaxDurationUOM, slRoot)

        Utils.InitialiseCombo(cmbLocation, slRoot, Nothing)
        Utils.InitialiseText(nudStage, slRoot, Nothing)
        ' nstage has limits
        ' update maximum value
        Dim [iN] As Integer = ControlContext.NStage.value
        ' Stage range is 2..NStage-1, e.g. NStage 10 allows stages 2 to 9.
        nudStage.Maximum = [iN] - 1

        Utils.InitialiseText(nudReceiver, slRoot, Nothing)
        ' update maximum value
        [iN] = ControlContext.NDistRecv.value
        ' Receiver range is 1..NDistRecv.
        nudReceiver.Maximum = [iN]

        ' The remaining trigger controls load from the same root before the option lists are set
        ' just below.
        Utils.InitialiseCombo(cmbSideDraw, slRoot, Nothing)
        Utils.InitialiseCombo(cmbVariable, slRoot, Nothing)
        Utils.InitialiseCombo(cmbComponent, slRoot, Nothing)
        Utils.InitialiseCombo(cmbCondition, slRoot, Nothing)
        Utils.InitialiseText(txtValue, slRoot, Nothing)
        Utils.InitialiseUnitsCombo(cmbValueUOM, slRoot)

        SetLocationOptions()
        SetTriggerOptions()

        iSub = ControlContext.resolve(slRoot)
        ' The value comes from the stored index, so the setter finds no difference and flags
        ' nothing.
        RunPosition = iSub.Index.value
        iSub = ControlContext.resolve(slRoot)
        ' Active is read from the same resolved root as RunPosition.
        Active = iSub.Active.value

        Dim s As String = DataTable.TableName
        PopulateParameters()

        ' Binding to another member first makes the next call a real change of source for the
        ' grid.
        grdParms.SetDataBinding(DataSet, "Dummy")
        ' The grid ends up showing DView with its rows sized to fit.
        grdParms.SetDataBinding(DView, "")
        Utils.ResizeGrid(grdParms)

        InitialiseCombos()

        ' update maximum value
        Nud.Maximum = ControlContext.NDistRecv.value
        ' Removing before adding keeps one subscription when InitialiseFields runs more than once.
        RemoveHandler PageValidChanged, AddressOf PageValidChangedHandler
        AddHandler PageValidChanged, AddressOf PageValidChangedHandler
        ' The grid cursor and mRow both point at the first row, so the header combos and the grid
        ' start on the same row.
        grdParms.CurrentRowIndex = 0
        mRow = 0
        ' Validate runs while originator and isInitialising are still true; both are cleared only
        ' afterwards.
        Validate()
        originator = False
        isInitialising = False
    End Sub

End Class
