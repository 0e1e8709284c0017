' Loads and binds the controls of a column section's internals editor, where trays or packing are
' described and each control's Tag names a model parameter resolved through ControlContext,
' normally under Route. InitialiseFields drives the work: it reads PressureHoldUps and NStage,
' clamps the stage spinners, builds a TPSARPack from the model's packing parameters and an empty
' TPSARTray, then fills every frame through LoadTabPages and LoadFrameControls. LoadFrameControls
' dispatches on control type, and its combos take their lists from those two objects before the
' stored value is selected through TPSARInitialiseCombo. Finally the tab control is disabled
' unless holdups are calculated and there are more than two stages. isInitialising is held True
' across that work and reset at the end.
#Region "Imports"

Imports SharedProject
Imports CoolPropInterface
Imports System.Math

#End Region

Partial Class ctlInternalSection
    Inherits ATNodeControl
    '**********************************************************************************
    'Initialisation code
    '**********************************************************************************

    Public Overrides Sub InitialiseFields()

        ' The help namespace is set even when the control is disabled, so help works in config
        ' mode too.
        HelpProviderInternalSection.HelpNamespace = BSTop.HelpFileName

        'A nasty bodge but a nasty spec - there is a specified hold-up if PressureHoldups = Fixed
        'This propagates as the holdup mechanism for the internals because the fixed dimensions aren't propagated
        'Turn off all internals in this situation
        Dim aPressureHoldups As String = ControlContext.Resolve("PressureHoldUps").Value
        ' Equals is case-sensitive, so only the exact text "Fixed" marks holdups as fixed; any
        ' other value, such as "fixed", counts as calculated.
        isCalculatedHoldups = Not (aPressureHoldups.Equals("Fixed"))

        ' Every branch of the holdup and stage test below assigns this, so the False default only
        ' matters if that block is skipped.
        Dim nef As Boolean = False
        ' NStage of 1 or 2 both count as "2 stages"; for example NStage 5 gives False.
        is2Stages = (ControlContext.Resolve("NStage").Value <= 2)

        ' In config mode none of the binding below runs, so the controls keep whatever values they
        ' already had.
        If IsEnabled Then 'means not in config mode in UOSTree

            isInitialising = True
            ' Both statements after Then belong to the single-line If, so the two spinners are
            ' only left-aligned under Mono.
            If Utilities.IsMono Then nudStartStage.TextAlign = HorizontalAlignment.Left : nudEndStage.TextAlign = HorizontalAlignment.Left

            'Code added to trap a startup problem
            Dim anObject As Object
            With nudStartStage
                ' The spinner's Tag is the parameter name under Route.
                anObject = ControlContext.Resolve(Route & "." & nudStartStage.Tag)
                ' NumericUpDown rejects a Value outside Minimum..Maximum, so the range is copied
                ' from the parameter before InitialiseNud pushes the value in.
                .Minimum = anObject.Lower
                .Maximum = anObject.Upper
                ' A start stage above the upper limit is reset to the lower limit; for example
                ' Lower 1, Upper 10, Value 12 becomes 1. Values below Lower are not corrected
                ' here.
                If anObject.Value > anObject.Upper Then anObject.Value = anObject.Lower
                Utils.InitialiseNud(nudStartStage, Route, Nothing)
            End With

            With nudEndStage
                anObject = ControlContext.Resolve(Route & "." & nudEndStage.Tag)
                .Minimum = anObject.Lower
                .Maximum = anObject.Upper
                ' The end stage is pulled down to the upper limit instead; with the same limits,
                ' 12 becomes 10.
                If anObject.Value > anObject.Upper Then anObject.Value = anObject.Upper
                Utils.InitialiseNud(nudEndStage, Route, Nothing)
            End With

            ' The four packing selections must be on cTPSARPack before LoadTabPages, because the
            ' packing combos take their DataSource lists from this object.
            cTPSARPack = New TPSARPack
            anObject = ControlContext.Resolve(Route & ".PackType")
            cTPSARPack.PackType = anObject.value

            anObject = ControlContext.Resolve(Route & ".PackVndr")
            cTPSARPack.Vendor = anObject.value

            anObject = ControlContext.Resolve(Route & ".PackMtrl")
            cTPSARPack.Material = anObject.value

            anObject = ControlContext.Resolve(Route & ".PackDim")
            cTPSARPack.PackSize = anObject.value

            ' The tray object gets no model values here; its valve and downcomer lists are
            ' filtered later by the selected tray type.
            cTPSARTray = New TPSARTray

            ' cboSectionType is loaded before InitialiseFlooding, which branches on its Text.
            Utils.InitialiseCombo(cboSectionType, Route, Nothing)
            Utils.InitialiseRadio(fraVPackHeight, Route, Nothing)

            ' Frames are loaded first, then the flooding page, then tab visibility, so ShowTabs
            ' and EnableControls see populated controls.
            LoadTabPages()
            InitialiseFlooding()
            ShowTabs()

            EnableControls()

            'Added call to population function in order to see values loaded to model for first case
            LoadPackingParamsFromModel()

            ' The first tab is selected and the main page shown before the enable or disable
            ' decision below.
            tabMain.SelectedIndex = 0
            tpgMain.Show()

            ' Selectively switch off the internals for 2 stages or fixed holdups
            Me.Validate()    ' Why do this (without checking first)

            ' Disable tabs in the case of 2 stage sections or where the holdups are fixed
            If ((Not isCalculatedHoldups And Not is2Stages)) Then
                ' Four cases: fixed holdup with more than 2 stages, fixed holdup with 2 or fewer,
                ' calculated holdup with 2 or fewer, otherwise enabled. For example
                ' PressureHoldUps "Fixed" and NStage 5 take this first branch.
                nef = False ' disable if fixed holdup and NOT 2 stages 
                ' ErrorMsg is emptied before the notice is appended so earlier text does not
                ' precede it.
                ErrorMsg = ""
                AppendMsg("Fixed holdup specified, internals ignored")
            ElseIf ((Not isCalculatedHoldups And is2Stages)) Then
                nef = False ' disable if fixed holdup and 2 stages 
                ErrorMsg = ""
                AppendMsg("2 stages and fixed holdup specified, internals ignored")
            ElseIf ((isCalculatedHoldups And is2Stages)) Then
                nef = False ' disable if 2 stages 
                ErrorMsg = ""
                AppendMsg("2 stages specified, internals ignored")
            Else
                ' This is the only case that leaves the internals tabs usable.
                nef = True 'Calculated holdups, more than 2 stages
            End If

            ' Both the TabControl and each page get the same flag.
            Me.tabMain.Enabled = nef

            For Each tabP As TabPage In Me.tabMain.TabPages
                tabP.Enabled = nef
            Next
            ' Tool tips are applied after the enable state is settled.
            ApplyToolTips(Me, Route)

            ' Cleared only on the enabled path, because that is the only path that set it.
            isInitialising = False

        End If
    End Sub

    ''' <summary>
    ''' Sets up the flooding page according to the section type text: the flood calculation combo is
    ''' retagged to the tray or packing parameter before it is loaded, and any other section type
    ''' hides the page.
    ''' </summary>
    Private Sub InitialiseFlooding()
        Utils.InitialiseCheckBoxYesNo(chkFlooding, Route)
        Utils.InitialiseText(txtFloodFoamFactor, Route, Nothing)
        Select Case cboSectionType.Text
            Case "Tray"
                ' InitialiseCombo resolves by Tag, so the tag must change before the call.
                Me.cmbFloodCalcMethod.Tag = "Tray_flood_calc_meth"
                Utils.InitialiseCombo(Me.cmbFloodCalcMethod, Route, Nothing)
                Utils.InitialiseText(txtFloodHoleD, Route, Nothing)
                Utils.InitialiseUnitsCombo(Me.cmbFloodHoleDUOM, Route)
                Utils.InitialiseText(txtFloodPctEscapeArea, Route, Nothing)
                tpgFlooding.Text = "Tray Flooding"
                tpgFlooding.Show()
            Case "Packing"
                Me.cmbFloodCalcMethod.Tag = "Pack_flood_calc_meth"
                Utils.InitialiseCombo(Me.cmbFloodCalcMethod, Route, Nothing)
                Utils.InitialiseText(txtFloodPackFactor, Route, Nothing)
                tpgFlooding.Text = "Packing Flooding"
                tpgFlooding.Show()
            Case Else
                tpgFlooding.Hide()
        End Select

    End Sub

    Private Sub TPSARInitialiseCombo(ByVal theCombo As ComboBox, Optional ByVal route As String = "")
        'Overload for standalone combos, so Tag in form of this.Tag
        If theCombo.Tag = "" Then Exit Sub
        ' With an empty route the Tag is resolved as a full name; otherwise the route is prefixed,
        ' so route "Col1.Sec2" and Tag "PackType" resolve "Col1.Sec2.PackType".
        Dim aParam As Object
        If route = "" Then
            aParam = ControlContext.resolve(theCombo.Tag)
        Else
            aParam = ControlContext.resolve(route & "." & theCombo.Tag)
        End If

        ' If nothing resolves, the combo is left as it is.
        If Not aParam Is Nothing Then
            Try
                ' If assigning the stored value throws, both the combo and the parameter are
                ' forced to 0.
                theCombo.SelectedValue = aParam.Value
            Catch ex As Exception
                theCombo.SelectedValue = 0
                aParam.value = 0
                ' ReInit is flagged once; ParameterChanged is raised only outside standalone mode.
                If Not ControlContext.ReInit.value Then
                    ControlContext.ReInit.value = True
                    If Not Utilities.IsStandAlone Then ControlContext.RaiseParameterChanged("ReInit")
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Walks only the frame's direct child controls, each inside its own Try, so one failure shows
    ''' a message box and loading carries on with the next control.
    ''' </summary>
    Private Sub LoadFrameControls(ByVal theFrame As GroupBox, Optional ByVal theRoute As String = "")
        Dim anObject As Object

        For Each aControl As Control In theFrame.Controls
            If TypeOf aControl Is TextBox Then
                Try
                    Utils.InitialiseTPSARText(aControl, theRoute)
                Catch ex As Exception
                    MessageBox.Show("Error loading in value for: " & aControl.Tag, "TextBox", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf TypeOf aControl Is ComboBox Then
                Try
                    Select Case aControl.Name
                        Case "cboVPackType"
                            ' Each list combo gets DataSource, DisplayMember and ValueMember
                            ' before TPSARInitialiseCombo selects the stored value, so selection
                            ' is by OptionValue.
                            cboVPackType.DataSource = cTPSARPack.DisplayPackings
                            cboVPackType.DisplayMember = "DisplayText"
                            cboVPackType.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVPackType, theRoute)
                        Case "cboVPackVendor"
                            cboVPackVendor.DataSource = cTPSARPack.DisplayVendors
                            cboVPackVendor.DisplayMember = "DisplayText"
                            cboVPackVendor.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVPackVendor, theRoute)
                            ' The combo and its label are enabled only with more than two items;
                            ' two or fewer leaves them disabled.
                            cboVPackVendor.Enabled = (cboVPackVendor.Items.Count > 2)
                            lblVPackVendor.Enabled = cboVPackVendor.Enabled
                        Case "cboVPackMaterial"
                            cboVPackMaterial.DataSource = cTPSARPack.DisplayMaterials
                            cboVPackMaterial.DisplayMember = "DisplayText"
                            cboVPackMaterial.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVPackMaterial, theRoute)
                            cboVPackMaterial.Enabled = (cboVPackMaterial.Items.Count > 2)
                            lblVPackMaterial.Enabled = cboVPackMaterial.Enabled
                        Case "cboVPackDimen"
                            cboVPackDimen.DataSource = cTPSARPack.DisplayPackSizes
                            cboVPackDimen.DisplayMember = "DisplayText"
                            cboVPackDimen.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVPackDimen, theRoute)
                            cboVPackDimen.Enabled = cboVPackDimen.Items.Count > 2
                            lblVPackDiamen.Enabled = cboVPackDimen.Enabled
                        Case "cboVPackPressureCalc"
                            cboVPackPressureCalc.DataSource = cTPSARPack.DisplayPDropMethods
                            cboVPackPressureCalc.DisplayMember = "DisplayText"
                            cboVPackPressureCalc.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVPackPressureCalc, theRoute)
                        Case "cboVTraySpecType"
                            cboVTraySpecType.DataSource = cTPSARTray.TrayTypes
                            cboVTraySpecType.DisplayMember = "DisplayText"
                            cboVTraySpecType.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTraySpecType, theRoute)
                        Case "cboVTraySpecDeck"
                            cboVTraySpecDeck.DataSource = cTPSARTray.DeckThicknesses
                            cboVTraySpecDeck.DisplayMember = "DisplayText"
                            cboVTraySpecDeck.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTraySpecDeck, theRoute)
                        Case "cboVTrayBubbleDia"
                            cboVTrayBubbleDia.DataSource = cTPSARTray.CapDiameters
                            cboVTrayBubbleDia.DisplayMember = "DisplayText"
                            cboVTrayBubbleDia.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayBubbleDia, theRoute)
                        Case "cboVTrayBubbleSkirt"
                            cboVTrayBubbleSkirt.DataSource = cTPSARTray.SkirtHeights
                            cboVTrayBubbleSkirt.DisplayMember = "DisplayText"
                            cboVTrayBubbleSkirt.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayBubbleSkirt, theRoute)
                        Case "cboVTrayValveType"
                            ' Valve lists are filtered by cboVTraySpecType.SelectedValue, which is
                            ' loaded from fraVTraySpecType earlier in LoadTabPages than
                            ' fraVTrayValve and fraVTrayDown.
                            cboVTrayValveType.DataSource = cTPSARTray.ValveTypes(cboVTraySpecType.SelectedValue)
                            cboVTrayValveType.DisplayMember = "DisplayText"
                            cboVTrayValveType.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayValveType, theRoute)
                        Case "cboVTrayValveThickness"
                            cboVTrayValveThickness.DataSource = cTPSARTray.ValveThicknesses(cboVTraySpecType.SelectedValue)
                            cboVTrayValveThickness.DisplayMember = "DisplayText"
                            cboVTrayValveThickness.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayValveThickness, theRoute)
                        Case "cboVTrayValveMaterial"
                            cboVTrayValveMaterial.DataSource = cTPSARTray.ValveMaterials(cboVTraySpecType.SelectedValue)
                            cboVTrayValveMaterial.DisplayMember = "DisplayText"
                            cboVTrayValveMaterial.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayValveMaterial, theRoute)
                        Case "cboVTrayValveLift"
                            cboVTrayValveLift.DataSource = cTPSARTray.ValveLifts(cboVTraySpecType.SelectedValue)
                            cboVTrayValveLift.DisplayMember = "DisplayText"
                            cboVTrayValveLift.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayValveLift, theRoute)
                        Case "cboVTrayFloodCalc"
                            cboVTrayFloodCalc.DataSource = cTPSARTray.FloodCalcMethods(cboVTraySpecType.SelectedValue)
                            cboVTrayFloodCalc.DisplayMember = "DisplayText"
                            cboVTrayFloodCalc.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayFloodCalc, theRoute)
                        Case "cboVTrayDownEdge"
                            cboVTrayDownEdge.DataSource = cTPSARTray.EdgeTypes(cboVTraySpecType.SelectedValue)
                            cboVTrayDownEdge.DisplayMember = "DisplayText"
                            cboVTrayDownEdge.ValueMember = "OptionValue"
                            TPSARInitialiseCombo(cboVTrayDownEdge, theRoute)
                        Case Else ' Various other combos whose initialisation is defined elsewhere
                            ' Any other combo whose name ends in "UOM" is treated as a units
                            ' combo; the rest use the generic loader.
                            If aControl.Name.EndsWith("UOM") Then
                                Utils.InitialiseUnitsCombo(aControl, theRoute)
                            Else
                                Utils.InitialiseCombo(aControl, theRoute)
                            End If
                    End Select
                Catch ex As Exception
                    MessageBox.Show("Error loading in value for: " & aControl.Tag, "ComboBox", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf TypeOf aControl Is DataGrid Then
                Try
                    ' Only the grid named grdVTrayDown is rebuilt; other DataGrids in a frame are
                    ' left alone.
                    If aControl.Name.Equals("grdVTrayDown") Then
                        'Opportunity to redefine the structure from RxSARCalcSetups file 
                        'And using better column names
                        BuildDCArrayList()
                        BuildDCTable()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error loading in value for the downcomer grid", "DataGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf TypeOf aControl Is NumericUpDown Then
                Try
                    ' Spinners are resolved under the control's Route property rather than
                    ' theRoute.
                    Utils.InitialiseNud(aControl, Route)
                Catch ex As Exception
                    MessageBox.Show("Error loading in value for: " & aControl.Tag, "NumericUpDown", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf TypeOf aControl Is RadioButton Then
                Try
                    ' With no frame Tag each radio button is bound on its own; with a Tag the
                    ' whole frame is bound as one group, once for each radio button it contains.
                    If theFrame.Tag = "" Then
                        Utils.InitialiseRadioButton(aControl, Route)
                    Else
                        Utils.InitialiseRadio(theFrame, Route)
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error loading in value for: " & aControl.Tag, "RadioButton", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' The order of the frames matters where combos depend on one another, as the valve lists
    ''' depend on the tray type selected in fraVTraySpecType.
    ''' </summary>
    Private Sub LoadTabPages()
        Me.LoadFrameControls(fraTrays, Route)
        Me.LoadFrameControls(fraPacking, Route)
        Me.LoadFrameControls(grpLevaCoef, Route)
        Me.LoadFrameControls(fraVTraySpecType, Route)
        Me.LoadFrameControls(fraVTraySpecWeir, Route)
        Me.LoadFrameControls(fraVPackChar, Route)
        Me.LoadFrameControls(fraVPackHeight, Route)
        Me.LoadFrameControls(fraVTrayDesign, Route)
        Me.LoadFrameControls(fraVPackDesign, Route)
        Me.LoadFrameControls(fraVPackPressureCalc, Route)
        Me.LoadFrameControls(fraVTrayValve, Route)
        Me.LoadFrameControls(fraVTrayBubble, Route)
        Me.LoadFrameControls(fraVTraySieve, Route)
        Me.LoadFrameControls(fraVTrayDown, Route)
        Me.LoadFrameControls(fraVTrayDownOpt, Route)
        Me.LoadFrameControls(fraVPackParam, Route)
        Me.LoadFrameControls(fraVPackStichlParams, Route)
    End Sub

    ''' <summary>
    ''' Adds a page only if it is missing and re-applies tool tips when showing it; removal detaches
    ''' the page without discarding it, so a later call can add it back.
    ''' </summary>
    Private Sub ToggleTabPage(ByVal theTabControl As TabControl, ByVal theTabPage As TabPage, ByVal theStatus As Boolean)
        If theStatus Then
            If Not theTabControl.TabPages.Contains(theTabPage) Then theTabControl.TabPages.Add(theTabPage)
            ApplyToolTips(theTabPage, Route)
        Else
            If theTabControl.TabPages.Contains(theTabPage) Then theTabControl.TabPages.Remove(theTabPage)
        End If
    End Sub


End Class
