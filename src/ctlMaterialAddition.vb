' Edits one named material addition (charge) in a batch distillation setup: it binds form controls
' to attributes reached through ControlContext, keeps them in step with the model, validates them,
' and carries the data over when the charge is renamed. InitialiseFields builds each control's
' attribute tag from Index, fills combos and the composition grid, and then calls Validate, all
' while isInitialising is set so change handlers do not write back. After that, user edits go out
' through Utils update calls, and model changes come in through ACMValueChanged. Validate drives
' the tpgMain checks, which raise PageValidChanged only when the page's valid state flips. Rename
' copies values to the new name first and only then switches Index and Route, because every copy
' step still reads the old name.
Imports System.Text

Friend Class ctlMaterialAddition
    Inherits ATNodeControl

    Private isRMBClick As Boolean = False
    Private RMBRow As Integer
    Private RMBCol As Integer

    ''' <summary>
    ''' Parameterless constructor used by the designer. Index is left unset, so attribute tags
    ''' cannot be built until a name is assigned.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        isInitialising = True

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        isInitialising = False
    End Sub

    ''' <summary>
    ''' Sets Index to the node name. InitialiseFields later uses it to build Route and the
    ''' per-charge tag suffixes, such as ChargeStage("name").
    ''' </summary>
    Public Sub New(ByVal nodeName As String)

        MyBase.New()

        isInitialising = True

        InitializeComponent()

        Index = nodeName

        isInitialising = False
    End Sub

    ''' <summary>
    ''' Does nothing when the control is disabled. Otherwise isInitialising stays True until the
    ''' end, so combo and numeric handlers fired by loading values do not push those same values
    ''' back to the model or run Validate midway.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        If Not IsEnabled Then Exit Sub

        isInitialising = True
        Dim compBasis As String = ""

        MyBase.InitialiseFields()

        HelpProviderMaterialAddition.HelpNamespace = Me.ABDHelpProvider.HelpNamespace

        ' Route addresses this charge's attribute block, e.g. ACMAttribute Charge with Index S1
        ' gives Charge("S1"). Route-relative controls below are resolved against it.
        Route = ACMAttribute & "(""" & Index & """)"

        Dim iis As String = "IsExternalStream(""" & Index & """)"
        If ControlContext.Resolve(iis).value = "Yes" Then

        End If

        InitialiseChargeStreamOrDose()

        'Valid phases are tagged with the material addition.
        If cmbValidPhases.Tag = "ChargeValidPhases" Then
            ' The suffix is added only while the tag still equals the bare name. A second
            ' InitialiseFields call therefore does not produce ChargeValidPhases("S1")("S1").
            cmbValidPhases.Tag = cmbValidPhases.Tag & "(""" & Index & """)"
        End If
        Utils.InitialiseCombo(cmbValidPhases, "")
        ' Must run after the combo is filled, because it removes entries from the loaded list.
        RemoveUnwantedPhases()

        'Charge stage is tagged with the material addition.
        If nudChargeStage.Tag = "ChargeStage" Then
            nudChargeStage.Tag = nudChargeStage.Tag & "(""" & Index & """)"
            lblChargeStage.Tag = nudChargeStage.Tag
        End If
        Utils.InitialiseText(nudChargeStage)
        ' The stage range follows the column: the maximum is NStage, and the minimum is 1 only
        ' when there is a reflux drum, otherwise 2.
        nudChargeStage.Maximum = ControlContext.NStage.value

        If ControlContext.RefluxDrum.value = "Yes" Then
            nudChargeStage.Minimum = 1
        Else
            nudChargeStage.Minimum = 2
        End If

        'Feed convention is tagged with the material addition.
        If cmbFeedConvention.Tag = "ChargeConv" Then
            cmbFeedConvention.Tag = cmbFeedConvention.Tag & "(""" & Index & """)"
            lblFeedConvention.Tag = cmbFeedConvention.Tag
        End If
        Utils.InitialiseCombo(cmbFeedConvention)

        'Charge type is tagged with the material addition.
        If cmbType.Tag = "ChargeType" Then
            cmbType.Tag = cmbType.Tag & "(""" & Index & """)"
            lblType.Tag = cmbType.Tag
        End If
        Utils.InitialiseCombo(cmbType)
        cmbType.Enabled = True

        'tag the flow basis with Route
        Utils.InitialiseCombo(cmbFlowRateBasis, Route)
        RemoveUnwantedBases()

        ' The labels share the control's tag so that ApplyToolTips on a label finds the same
        ' attribute description as its control.
        gpbConditions.Visible = True

        Utils.InitialiseText(txtTemperature, Route)
        Utils.InitialiseUnitsCombo(cmbTemperatureUOM, Route)

        Utils.InitialiseText(txtPressure, Route)
        Utils.InitialiseUnitsCombo(cmbPressureUOM, Route)

        ' The grid is built before the basis combo is filled. Setting SelectedItem below fires
        ' cmbCompositionBasis_SelectedValueChanged, which hides every composition column except
        ' the chosen one, so the columns must already exist.
        PopulateCompositionTable()
        Utils.InitialiseCombo(cmbCompositionBasis, Route)
        RemoveUnwantedOptions()

        ' If the stored basis was trimmed out by RemoveUnwantedOptions, or is unknown, the combo
        ' falls back to Mole-Frac.
        compBasis = ControlContext.resolve(Route & "." & cmbCompositionBasis.Tag).value
        If cmbCompositionBasis.Items.Contains(compBasis) Then
            cmbCompositionBasis.SelectedItem = compBasis
        Else
            cmbCompositionBasis.SelectedItem = "Mole-Frac"
        End If

        nudDistReceiver.Visible = True
        cmbSDReceiver.Visible = True

        If nudDistReceiver.Tag = "DistRecRecycle" Then nudDistReceiver.Tag = nudDistReceiver.Tag & "(""" & Index & """)"
        Utils.InitialiseNud(nudDistReceiver)

        nudDistReceiver.Maximum = ControlContext.NDistRecv.value
        If cmbSDReceiver.Tag = "SDRecRecycle" Then cmbSDReceiver.Tag = cmbSDReceiver.Tag & "(""" & Index & """)"
        ' PopulateSDCombo clears the items, so the stored receiver is looked up and reselected
        ' only after the list has been rebuilt.
        PopulateSDCombo()

        Dim temp As String = ControlContext.resolve(cmbSDReceiver.Tag).value
        If cmbSDReceiver.Items.Contains(temp) Then cmbSDReceiver.SelectedItem = temp

        ' Runs after the type combo is loaded, so that the composition group and the receiver
        ' controls match the stored charge type.
        EnsureComposition()

        ApplyToolTips(cmbFeedConvention)
        ApplyToolTips(nudChargeStage)
        ApplyToolTips(cmbType)
        ApplyToolTips(lblFeedConvention)
        ApplyToolTips(lblChargeStage)
        ApplyToolTips(lblType)

        ' Removing before adding keeps exactly one subscription when InitialiseFields runs more
        ' than once.
        RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        ' Runs validation once with everything loaded, so error marks and the page state reflect
        ' the stored data.
        Me.Validate()
        isInitialising = False
    End Sub

#Region "Generic Data table stuff"
    ''' <summary>
    ''' Creates the five-column table once, then fills the four numeric columns in turn. The first
    ''' fill adds one row per component, and later fills find that row through the Component primary
    ''' key.
    ''' </summary>
    Private Sub PopulateCompositionTable()

        grdComp.ControlContext = ControlContext
        InitialiseCompositionTableInf("Charges" & Index, grdComp)
        PopulateCompositionColumnInf("Mass-Frac", Route, grdComp)
        PopulateCompositionColumnInf("Mole-Frac", Route, grdComp)
        PopulateCompositionColumnInf("Mass-Conc", Route, grdComp)
        PopulateCompositionColumnInf("Mole-Conc", Route, grdComp)

        grdComp.IndexIsComponentList = True
        grdComp.AllowDeleteRow = False
        grdComp.AllowTotalsRow = True
        grdComp.FinishInitialisation()

        'Set min-widths of composition columns
        grdComp.Grid.DisplayLayout.Bands(0).Columns(0).MinWidth = 70
        ' Columns 0 to 4 match the five data styles created in InitialiseCompositionTableInf, in
        ' order.
        grdComp.Grid.DisplayLayout.Bands(0).Columns(1).MinWidth = 70
        grdComp.Grid.DisplayLayout.Bands(0).Columns(2).MinWidth = 70
        grdComp.Grid.DisplayLayout.Bands(0).Columns(3).MinWidth = 70
        grdComp.Grid.DisplayLayout.Bands(0).Columns(4).MinWidth = 70

    End Sub

    ''' <summary>
    ''' Replaces the grid's table with a fresh DataTable, which drops rows from any earlier load,
    ''' and defines its columns. Each numeric style carries an attribute template such as ZR("{0}"),
    ''' which is later formatted with a component name.
    ''' </summary>
    Private Sub InitialiseCompositionTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        Dim collDS As New Collection
        Dim ds As ARMDataStyle

        grd.Table = Nothing
        grd.Table = New DataTable

        grd.TableName = TableName

        'Now all the DataStyles.
        ds = New ARMDataStyle("Component", "String", "", "Component", "FixedText", "", False, False, , , True)
        collDS.Add(ds, "Component")

        ds = New ARMDataStyle("Mass-Frac", "Single", 0, "Fraction", "Number", "######0.#######", False, False, "ZmR(""{0}"")", , True)
        collDS.Add(ds, "Mass-Frac")

        ds = New ARMDataStyle("Mole-Frac", "Single", 0, "Fraction", "Number", "######0.#######", False, False, "ZR(""{0}"")", , True)
        collDS.Add(ds, "Mole-Frac")

        ds = New ARMDataStyle("Mass-Conc", "Single", 0, "Concentration", "Number", "######0.#######", False, True, "Cm(""{0}"")", , True)
        collDS.Add(ds, "Mass-Conc")

        ds = New ARMDataStyle("Mole-Conc", "Single", 0, "Concentration", "Number", "######0.#######", False, True, "C(""{0}"")", , True)
        collDS.Add(ds, "Mole-Conc")

        grd.CreateTableColumns(collDS)

        ' The Component key lets PopulateCompositionColumnInf call Rows.Contains and Rows.Find by
        ' component name, so repeated fills reuse rows instead of duplicating them.
        grd.SetPrimaryKey("Component")

    End Sub

    ''' <summary>
    ''' Fills one column (key) for every component, resolving each value from the model, and
    ''' optionally writes the units into row 0. grd.IsInitialising is held True throughout so the
    ''' grid does not treat these writes as user edits.
    ''' </summary>
    Private Sub PopulateCompositionColumnInf(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)

        Dim count As Integer = 0
        grd.IsInitialising = True
        Dim comp As String
        Dim row As DataRow
        Dim val As Double
        Dim compList = ControlContext.ComponentList.components

        Dim Col As Infragistics.Win.UltraWinGrid.UltraGridColumn = grd.Grid.DisplayLayout.Bands(0).Columns(key)
        Dim isUOMCol As Boolean
        Dim UOM As String
        Dim tbl As DataTable = grd.Table
        Dim ColInfo As ARMGridColInfo = Col.Tag


        ColInfo.Route = Route
        Dim Attr As String

        ' isUOMCol turns the loop into a one-shot. Only the first component creates row 0 if the
        ' table is empty and writes that component's current units, and every later iteration
        ' skips the block.
        If grd.HasUnitsRow Then
            isUOMCol = False
            For Each comp In compList
                If Not isUOMCol Then
                    If tbl.Rows.Count = 0 Then
                        row = tbl.NewRow
                        tbl.Rows.Add(row)
                    End If
                    row = tbl.Rows(0)

                    grd.CreateUnitsSet(Col, comp)

                    If ColInfo.HasUnits Then
                        Attr = String.Format(ColInfo.Route, comp)
                        UOM = ControlContext.resolve(Attr).units("CurrentUnits")
                        row.Item(key) = UOM
                    Else
                        row.Item(key) = DBNull.Value
                    End If
                    isUOMCol = True
                End If
            Next
        End If

        ' With an empty component list no data rows are added. The units row, if any, has already
        ' been handled.
        If compList.count > 0 Then
            For Each comp In compList
                If grd.Table.Rows.Contains(comp) Then
                    row = grd.Table.Rows.Find(comp)
                Else
                    row = grd.Table.NewRow
                    row.Item("Component") = comp
                    grd.Table.Rows.Add(row)
                End If
                row.BeginEdit()

                Attr = String.Format(ColInfo.Route, comp)
                Dim arm As Object
                arm = ControlContext.resolve(Attr)
                ' Single-typed columns pass through Utilities.FormatValue. Columns with units read
                ' the value in the attribute's current units, so it matches the unit shown in the
                ' units row.
                If ColInfo.DataType Is GetType(Single) Then
                    If ColInfo.HasUnits Then
                        val = Utilities.FormatValue(arm.value("CurrentUnits"))
                    Else
                        val = Utilities.FormatValue(arm.value)
                    End If

                    row.Item(key) = val
                Else
                    row.Item(key) = arm.value
                End If

                ' count is incremented before use, so the first component colours display row 1,
                ' the second row 2, and so on.
                count += 1
                grd.SetCellColour(grd.Grid.DisplayLayout.Rows.Item(count).Cells(key), arm)

                Dim token As String = arm.description
                ' The column tooltip is overwritten on every iteration, so it ends up holding the
                ' description of the last component's attribute.
                ColInfo.ToolTip = token
            Next
        End If
        grd.IsInitialising = False

    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the side-draw receiver list from SDRec. Clearing drops the current selection, which
    ''' is why InitialiseFields reselects the stored value afterwards.
    ''' </summary>
    Private Sub PopulateSDCombo()
        Dim sdlist = ControlContext.SDRec.value
        Dim compname As String

        'Remove extant combo items
        cmbSDReceiver.Items.Clear()

        For Each compname In sdlist
            cmbSDReceiver.Items.Add(compname)
        Next
    End Sub


#Region "control state changes"
    ''' <summary>
    ''' Charge stage and feed convention are shown only when the configuration is exactly "Batch
    ''' distillation column"; for any other value they are hidden.
    ''' </summary>
    Private Sub InitialiseChargeStreamOrDose()

        lblFlowRateBasis.Text = "Flow rate basis:"

        If ControlContext.Configuration.value = "Batch distillation column" Then
            EnableChargeStageAndFeedConvention(True)
        Else
            EnableChargeStageAndFeedConvention(False)
        End If
    End Sub


    ''' <summary>
    ''' Matches the selected charge type. Only fresh feed shows a composition, and each recycle type
    ''' shows just its own receiver selector. A type outside these three leaves visibility
    ''' unchanged.
    ''' </summary>
    Private Sub EnsureComposition()
        Dim [ctype] As String = cmbType.SelectedItem.ToString
        Select Case [ctype]
            Case "Fresh feed"
                gpbComposition.Visible = True
                EnableDistRec(False)
                EnableSDRec(False)
            Case "Distillate receiver recycle"
                gpbComposition.Visible = False
                EnableDistRec(True)
                EnableSDRec(False)
            Case "Side draw receiver recycle"
                gpbComposition.Visible = False
                EnableDistRec(False)
                EnableSDRec(True)
        End Select
    End Sub

    ''' <summary>
    ''' A True state shows the dose comment and hides the condition comment and charge stream
    ''' header; False does the reverse.
    ''' </summary>
    Private Sub HandleChargeStreamOrDoseChange(ByVal state As Boolean)
        lblDoseComment.Visible = state
        lblConditionComment.Visible = Not state
        pnlChargeStreamHeader.Visible = Not state
    End Sub

    Private Sub EnableChargeStageAndFeedConvention(ByVal state As Boolean)
        lblChargeStage.Visible = state
        nudChargeStage.Visible = state
        lblFeedConvention.Visible = state
        cmbFeedConvention.Visible = state
    End Sub

    Private Sub EnableDistRec(ByVal state As Boolean)
        lblDistReceiver.Visible = state
        nudDistReceiver.Visible = state
    End Sub

    Private Sub EnableSDRec(ByVal state As Boolean)
        lblSDReceiver.Visible = state
        cmbSDReceiver.Visible = state
    End Sub
#End Region


#Region "Control Events"


    ''' <summary>
    ''' Runs even during initialisation. Stage 1 in a batch distillation column forces Liquid-Only
    ''' and locks the combo. That assignment fires cmbValidPhases_SelectedValueChanged, which writes
    ''' the value back only when not initialising.
    ''' </summary>
    Private Sub nudChargeStage_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudChargeStage.ValueChanged
        If ControlContext Is Nothing Then Exit Sub

        Dim config As String = ControlContext.configuration.value

        Dim nud As NumericUpDown = sender
        ' Any other stage or configuration simply re-enables the combo and keeps the current phase
        ' selection.
        If nud.Value = 1 And config = "Batch distillation column" Then
            cmbValidPhases.SelectedItem = "Liquid-Only"
            cmbValidPhases.Enabled = False
        Else
            cmbValidPhases.Enabled = True
        End If

        If Not isInitialising Then
            Utils.NumberUpdate(nud)
            Me.Validate()
        End If
    End Sub

    Private Sub nudChargeStage_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudChargeStage.Validated
        Dim nud As NumericUpDown = sender

        If Not isInitialising Then
            Utils.NumberUpdate(nud)
            Me.Validate()
        End If
    End Sub

    Private Sub nudChargeStage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudChargeStage.KeyPress
        Dim nud As NumericUpDown = sender

        ' Enter (character 13) commits the value at once and runs validation. Handled stops the
        ' default key processing. This path runs whether or not isInitialising is set.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Utils.NumberUpdate(nud)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nudChargeStage_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudChargeStage.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub nudChargeStage_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudChargeStage.Leave
        BSTop.ClearHelp()
    End Sub

    Private Sub cmbFeedConvention_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFeedConvention.SelectedValueChanged
        Dim cmb As ComboBox = sender

        If Not isInitialising Then
            Utils.StringUpdate(cmb)
        End If
    End Sub

    Private Sub cmbFeedConvention_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFeedConvention.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbFeedConvention_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFeedConvention.Leave
        BSTop.ClearHelp()
    End Sub

    Private Sub cmbValidPhases_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValidPhases.SelectedValueChanged
        Dim cmb As ComboBox = sender

        If Not isInitialising Then
            Utils.StringUpdate(cmb)
            Me.Validate()
        End If
    End Sub

    Private Sub cmbValidPhases_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValidPhases.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbValidPhases_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValidPhases.Leave
        BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' EnsureComposition runs on every change, including during initialisation, so the layout
    ''' follows the loaded type. Only user changes are written back and validated.
    ''' </summary>
    Private Sub cmbType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedValueChanged
        Dim cmb As ComboBox = sender

        Call EnsureComposition()

        If Not isInitialising Then
            Utils.StringUpdate(cmb)
            Me.Validate()
        End If
    End Sub

    Private Sub cmbType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.Leave
        BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' Temperature is committed both on Leave and on the Enter key, resolved against Route.
    ''' </summary>
    Private Sub txtTemperature_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperature.Leave
        Utils.NumberUpdate(sender, Route)
    End Sub

    Private Sub txtTemperature_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTemperature.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Utils.NumberUpdate(sender, Route)
            e.Handled = True
        End If
    End Sub

    Private Sub txtTemperature_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperature.Enter
        BSTop.ShowDescription(sender, Route)
    End Sub

    ''' <summary>
    ''' A unit change goes through UnitsUpdate together with the temperature text box, so the
    ''' displayed value and its unit are handled together.
    ''' </summary>
    Private Sub cmbTemperatureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTemperatureUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, txtTemperature, Route, False)
        End If
    End Sub

    Private Sub txtPressure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPressure.Leave
        Utils.NumberUpdate(sender, Route)
    End Sub

    Private Sub txtPressure_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPressure.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Utils.NumberUpdate(sender, Route)
            e.Handled = True
        End If
    End Sub

    Private Sub txtPressure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPressure.Enter
        BSTop.ShowDescription(sender, Route)
    End Sub

    Private Sub cmbPressureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPressureUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, txtPressure, Route, False)
        End If
    End Sub

    ''' <summary>
    ''' StringUpdate must run first, because PropogateFlowBasisChangeToOpStep reads the charge's
    ''' FlowBasis back from the model.
    ''' </summary>
    Private Sub cmbFlowRateBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFlowRateBasis.SelectedValueChanged
        Dim cmb As ComboBox = sender

        If Not isInitialising Then
            cmb = sender
            Utils.StringUpdate(cmb, Route)
            'If FlowBasis for a charge stream gets changed, FlowBasis for each charge stream in
            'an operating step which corresponds to this charge stream gets changed to the same.
            PropogateFlowBasisChangeToOpStep()
        End If
    End Sub

    ''' <summary>
    ''' Walks every operating step and each of its change entries. Entries that target this charge
    ''' get their change variable set from the basis: Mass gives "Mass flow rate", Volume gives
    ''' "Volume flow rate", and any other value gives "Mole flow rate".
    ''' </summary>
    Private Sub PropogateFlowBasisChangeToOpStep()
        Dim opstep As String
        Dim opstepobj As Object
        For Each opstep In ControlContext.OpSteps.value
            opstepobj = ControlContext.OpStep(opstep)
            Dim changeIndex As Integer
            For Each changeIndex In opstepobj.vars.value
                If opstepobj.change(changeIndex).charge.value = Me.Index Then
                    If ControlContext.Charge(Me.Index).FlowBasis.value = "Mass" Then
                        opstepobj.change(changeIndex).change.value = "Mass flow rate"
                    ElseIf ControlContext.Charge(Me.Index).FlowBasis.value = "Volume" Then
                        opstepobj.change(changeIndex).change.value = "Volume flow rate"
                    Else
                        opstepobj.change(changeIndex).change.value = "Mole flow rate"
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub cmbFlowRateBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFlowRateBasis.Enter
        Dim helpsummary As String
        ' Shows fixed guidance instead of the attribute description, because the flow rate itself
        ' is not edited here.
        helpsummary = "Flow rate basis, initial flow rate is 0 - change using an Operating Step"
        Me.BSTop.ShowHelp(helpsummary)
    End Sub

    Private Sub cmbFlowRateBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFlowRateBasis.Leave
        Me.BSTop.ClearHelp()
    End Sub

    Private Sub cmbCompositionBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompositionBasis.SelectedValueChanged
        Dim cmb As ComboBox = sender

        ' The column toggling below runs even during initialisation, so the grid matches the basis
        ' chosen in InitialiseFields.
        If Not isInitialising Then
            Utils.StringUpdate(cmb, Route)
        End If

        Dim i As Integer
        Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn
        ' The loop starts at 1 so that the Component column (index 0) always stays visible. Of the
        ' rest, only the column whose key equals the selected basis is shown; e.g. Mass-Conc
        ' leaves Component and Mass-Conc visible.
        For i = 1 To Me.grdComp.Grid.DisplayLayout.Bands(0).Columns.Count - 1
            col = Me.grdComp.Grid.DisplayLayout.Bands(0).Columns(i)
            If col.Key <> cmb.SelectedItem Then
                col.Hidden = True
            Else : col.Hidden = False
            End If
        Next
        Me.grdComp.Grid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub

    Private Sub cmbCompositionBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompositionBasis.Enter
        BSTop.ShowDescription(sender, Route)
    End Sub

    Private Sub cmbCompositionBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompositionBasis.Leave
        BSTop.ClearHelp()
    End Sub

    Private Sub cmbSDReceiver_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDReceiver.SelectedValueChanged
        Dim cmb As ComboBox = sender

        If Not isInitialising Then
            Utils.StringUpdate(cmb)
            Me.Validate()
        End If
    End Sub

    Private Sub cmbSDReceiver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDReceiver.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub cmbSDReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSDReceiver.Leave
        BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' Receiver number changes are written back and revalidated only outside initialisation. The
    ''' upper limit follows NDistRecv.
    ''' </summary>
    Private Sub nudDistReceiver_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDistReceiver.ValueChanged
        Dim nud As NumericUpDown = sender

        If Not isInitialising Then
            Utils.NumberUpdate(nud)
            Me.Validate()
        End If
    End Sub

    Private Sub nudDistReceiver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDistReceiver.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub nudDistReceiver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDistReceiver.Leave
        BSTop.ClearHelp()
    End Sub
#End Region

#Region "Validation"

    ''' <summary>
    ''' Reacts to model-side changes of the attributes this page depends on. Names containing _OP(
    ''' or _TIME(, in any letter case, are ignored before anything else.
    ''' </summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)
        ' Operating step and time variables are ignored here
        If var.ToUpper().Contains("_OP(") Or var.ToUpper().Contains("_TIME(") Then Exit Sub

        Select Case var
            ' The case value is this control's current valid attribute, so a Rename that changes
            ' ACMValidAtt also changes what this branch matches.
            Case ACMValidAtt
                ValidAttHandler(var)

            Case "NStage", "RefluxDrum"
                Me.Validate()

            Case "NDistRecv"
                nudDistReceiver.Maximum = ControlContext.resolve(var).value
                Me.Validate()

            ' The receiver list is rebuilt before validation, because validation checks the stored
            ' receiver against the combo items.
            Case "SDRec"
                Call PopulateSDCombo()
                Me.Validate()

            Case "ValidPhases"
                Me.Validate()

        End Select

        'Flow basis change
        If var.EndsWith("FlowBasis") Then Utils.FlowBasisHandler(var)

    End Sub


    ''' <summary>
    ''' Runs this page's own checks, then the base validation, and returns the Valid flag. The base
    ''' class's PageValidChangedHandler, attached in InitialiseFields, receives the page-state
    ''' changes raised below.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim args As New EventArgs
        Call tabChargeStreams_Validated(tabMaterialAddition, args)

        MyBase.Validate()
        Return Valid
    End Function


    ''' <summary>
    ''' Clears ErrorMsg before the page checks run and shows whatever accumulates in the status help
    ''' afterwards.
    ''' </summary>
    Private Sub tabChargeStreams_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMaterialAddition.Validated

        ErrorMsg = ""

        Call tpgMain_Validated(tpgMain, e)

        BSTop.ShowHelp(ErrorMsg)

    End Sub


    ''' <summary>
    ''' Compares the page's previous validity, read through Utils.PageValidP, with the result of the
    ''' checks below, and raises PageValidChanged only on a change.
    ''' </summary>
    Private Sub tpgMain_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgMain.Validated
        Dim newState As Boolean = True
        Dim oldState As Boolean = Utils.PageValidP(sender)
        Dim NStageAct As Integer = ControlContext.NStageAct.value

        'Stage - check that new value is acceptable, if so then set valid
        Dim ChargeStage As String = ControlContext.resolve(nudChargeStage.Tag).value
        ' A stage above NStageAct, checked only while the stage control is visible, is not marked
        ' invalid. The user is told, and the stored stage is clamped, e.g. stage 12 with 10 active
        ' stages becomes 10.
        If (ChargeStage > NStageAct) AndAlso nudChargeStage.Visible Then
            Dim msg As String = "Specified Charge stage (" & ChargeStage & ") for " & Me.Index & " is greater total number of stages (" & NStageAct & ")." & ControlChars.NewLine & "Charge stage will be set to " & NStageAct & "."

            Utils.ABMMsgBox(msg)

            ControlContext.resolve(nudChargeStage.Tag).value = NStageAct
        Else
            ErrProvider.SetError(nudChargeStage, "")
        End If

        'Side draw receiver
        Dim [ctype] As String = cmbType.SelectedItem.ToString
        Dim SDReceiver As String

        ' A distillate receiver number above NDistRecv is clamped silently. A side-draw receiver
        ' that is not among the current SDRec items makes the page invalid. Fresh feed has no
        ' receiver checks.
        Select Case [ctype]
            Case "Distillate receiver recycle"
                If ControlContext.resolve(nudDistReceiver.Tag).value > ControlContext.NDistRecv.value Then
                    ControlContext.resolve(nudDistReceiver.Tag).value = ControlContext.NDistRecv.value
                End If
            Case "Side draw receiver recycle"
                SDReceiver = ControlContext.resolve(cmbSDReceiver.Tag).value
                If Not cmbSDReceiver.Items.Contains(SDReceiver) Then
                    ErrProvider.SetError(lblSDReceiver, "Side draw " & SDReceiver & " is invalid")
                    newState = False
                Else
                    ErrProvider.SetError(lblSDReceiver, "")
                End If
        End Select

        'validate valid phases
        Dim ValidPhases As String = ControlContext.ValidPhases.value
        Dim chargeValidPhases As String = ControlContext.resolve(Route & ".ValidPhases").value

        ' The charge's phases must be allowed by the column's phases. VLL and VLFW need an exact
        ' match, and Vapor-Only needs any column phase setting that contains Vapor. These are the
        ' same rules RemoveUnwantedPhases uses to trim the combo.
        If (chargeValidPhases = "Vapor-Liquid-Liquid") And (ValidPhases <> "Vapor-Liquid-Liquid") Then
            ErrProvider.SetError(cmbValidPhases, "Valid phases " & chargeValidPhases & " is invalid.")
            newState = False

        ElseIf (chargeValidPhases = "Vapor-Liquid-FreeWater") And (ValidPhases <> "Vapor-Liquid-FreeWater") Then
            ErrProvider.SetError(cmbValidPhases, "Valid phases " & chargeValidPhases & " is invalid.")
            newState = False

        ElseIf (chargeValidPhases = "Vapor-Only") And (Not ValidPhases.Contains("Vapor")) Then
            ErrProvider.SetError(cmbValidPhases, "Valid phases " & chargeValidPhases & " is invalid.")
            newState = False
        Else
            ErrProvider.SetError(cmbValidPhases, "")
        End If

        If oldState <> newState Then
            RaiseEvent PageValidChanged(sender, newState)
        End If
    End Sub

    ''' <summary>
    ''' Removes phase options the column does not allow. For example, column Vapor-Liquid removes
    ''' VLL and VLFW, while Liquid-Only also removes Vapor-Liquid and Vapor-Only.
    ''' </summary>
    Private Sub RemoveUnwantedPhases()
        Dim phase As String
        Dim coll As New Collection
        Dim ValidPhases As String = ControlContext.validphases.value

        If ValidPhases <> "Vapor-Liquid-Liquid" Then
            coll.Add("Vapor-Liquid-Liquid")
        End If
        If ValidPhases <> "Vapor-Liquid-FreeWater" Then
            coll.Add("Vapor-Liquid-FreeWater")
        End If
        If Not ValidPhases.Contains("Vapor") Then
            coll.Add("Vapor-Liquid")
            coll.Add("Vapor-Only")
        End If

        For Each phase In coll
            cmbValidPhases.Items.Remove(phase)
        Next
    End Sub

    Private Sub RemoveUnwantedBases()
        cmbFlowRateBasis.Items.Remove("StdVol")
    End Sub

    ''' <summary>
    ''' Collects unwanted bases first and removes them afterwards, so Items is not modified while it
    ''' is being enumerated. Only Mass-Frac, Mole-Frac, Mass-Conc and Mole-Conc remain.
    ''' </summary>
    Private Sub RemoveUnwantedOptions()
        Dim compbasis As String
        Dim coll As New Collection
        For Each compbasis In cmbCompositionBasis.Items
            If Not (compbasis = "Mass-Frac" Or compbasis = "Mole-Frac" Or compbasis = "Mass-Conc" Or compbasis = "Mole-Conc") Then
                coll.Add(compbasis)
            End If
        Next

        For Each compbasis In coll
            cmbCompositionBasis.Items.Remove(compbasis)
        Next
    End Sub
#End Region

    '---------------------------------------------------------------------------------------------------
    ' Copy/rename methods below....
    '---------------------------------------------------------------------------------------------------

#Region "Copy stuff"

    ''' <summary>
    ''' The order matters: every copy and propagation step relies on Index and Route still holding
    ''' the old name. They are switched only at the very end.
    ''' </summary>
    Public Overrides Sub Rename(ByVal newName As String)

        CopySpecialVars(newName)

        Dim oldRoute As String = Route
        Dim newRoute As String = ACMAttribute & "(""" & newName & """)"

        Utils.CopyRealValue(CStr(Me.txtTemperature.Tag), oldRoute, newRoute)
        Utils.CopyRealValue(CStr(Me.txtPressure.Tag), oldRoute, newRoute)

        Utils.CopyStringValue(CStr(Me.cmbFlowRateBasis.Tag), oldRoute, newRoute)
        Utils.CopyStringValue(CStr(Me.cmbCompositionBasis.Tag), oldRoute, newRoute)

        Call CopyTable(oldRoute, newRoute)

        RenameTags(newName)
        PropogateRenameToOpStep(newName)
        PropogateRenameToDoses(newName)

        'Carry the current valid state over to the valid attribute of the new name.
        Dim isAllChargeStreamsValid As Boolean = ControlContext.resolve(ACMValidAtt).value
        ACMValidAtt = "ChargeStreamsValid(""" & newName & """)"
        ControlContext.resolve(ACMValidAtt).Value = isAllChargeStreamsValid

        'Raise a change to the new valid attribute so that listening blocks can update themselves.
        If Not Utilities.IsStandAlone Then
            ControlContext.RaiseParameterChanged(ACMValidAtt)
            ControlContext.RaiseParameterChanged("AllChargeStreamsValid")
        End If

        Index = newName
        Route = newRoute

    End Sub

    ''' <summary>
    ''' Repoints every operating-step change entry that names this charge to the new name. It
    ''' compares against the old Index, so it must run before Index changes.
    ''' </summary>
    Private Sub PropogateRenameToOpStep(ByVal newName As String)
        Dim opstep As String
        Dim opstepobj As Object
        For Each opstep In ControlContext.OpSteps.value
            opstepobj = ControlContext.OpStep(opstep)
            Dim changeIndex As Integer
            For Each changeIndex In opstepobj.vars.value
                If opstepobj.change(changeIndex).charge.value = Me.Index Then
                    opstepobj.change(changeIndex).charge.value = newName
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Updates the material of each dose in every experiment that references this charge. Doses are
    ''' numbered 1 to NDoses, so an experiment with none is skipped.
    ''' </summary>
    Private Sub PropogateRenameToDoses(ByVal newName As String)
        Dim Exp As String
        Dim ExpObj As Object
        Dim Dose As Object
        For Each Exp In ControlContext.ExperimentsSet.value
            ExpObj = ControlContext.Experiments(Exp)
            For drs As Integer = 1 To ExpObj.NDoses.value
                Dose = ExpObj.DosesBS(drs)
                If Dose.Material.value = Me.Index Then
                    Dose.Material.value = newName
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Retags the five controls whose tags carry the name suffix. cmbValidPhases is retagged in
    ''' CopySpecialVars instead.
    ''' </summary>
    Private Sub RenameTags(ByVal newName As String)
        RenameRealTag(nudChargeStage, newName)
        RenameRealTag(cmbFeedConvention, newName)
        RenameRealTag(cmbType, newName)
        RenameRealTag(nudDistReceiver, newName)
        RenameRealTag(cmbSDReceiver, newName)

    End Sub

    ''' <summary>
    ''' Replaces the old name only from the first "(" onward, so the attribute name is untouched.
    ''' For example, ChargeStage("S1") with S1 renamed to S2 becomes ChargeStage("S2") even if the
    ''' attribute name itself contains S1.
    ''' </summary>
    Private Sub RenameRealTag(ByVal ctl As Control, ByVal newName As String)
        Dim tag As String = ctl.Tag
        Dim tmp As New StringBuilder(tag)
        Dim start As Integer = tag.IndexOf("(")
        tag = tmp.Replace(Index, newName, start, tag.Length - start).ToString
        ctl.Tag = tag
    End Sub

    ''' <summary>
    ''' Copies the four name-indexed charge variables (stage, convention, valid phases, type) from
    ''' the old name to the new one. Each is written only when the values differ.
    ''' </summary>
    Private Sub CopySpecialVars(ByVal newName As String)
        Dim oldTag As String
        Dim newTag As String
        Dim value As Integer
        Dim stringvalue As String
        Dim newvalue As Integer

        'sets special variables defined in mat addition blocks
        'ChargeStage()
        oldTag = "ChargeStage(""" & Index & """)"
        newTag = "ChargeStage(""" & newName & """)"

        value = ControlContext.resolve(oldTag).value
        newvalue = ControlContext.resolve(newTag).value

        If value <> newvalue Then
            ControlContext.resolve(newTag).value = value
        End If

        'ChargeConv()
        oldTag = "ChargeConv(""" & Index & """)"
        newTag = "ChargeConv(""" & newName & """)"
        stringvalue = ControlContext.resolve(oldTag).value
        Dim newstringvalue As String = ControlContext.resolve(newTag).value

        If stringvalue <> newstringvalue Then
            ControlContext.resolve(newTag).Value = stringvalue
        End If

        'ValidPhases()
        oldTag = "ChargeValidPhases(""" & Index & """)"
        newTag = "ChargeValidPhases(""" & newName & """)"
        stringvalue = ControlContext.resolve(oldTag).value
        newstringvalue = ControlContext.resolve(newTag).value
        If stringvalue <> newstringvalue Then
            ControlContext.resolve(newTag).Value = stringvalue
        End If
        cmbValidPhases.Tag = newTag

        'ChargeType()
        oldTag = "ChargeType(""" & Index & """)"
        newTag = "ChargeType(""" & newName & """)"
        stringvalue = ControlContext.resolve(oldTag).value
        newstringvalue = ControlContext.resolve(newTag).value
        If stringvalue <> newstringvalue Then
            ControlContext.resolve(newTag).Value = stringvalue
        End If

    End Sub

    ''' <summary>
    ''' Copies every component's C, Cm, Z, ZR and ZmR values from the old route to the new one. Z
    ''' has no grid column but is still carried over.
    ''' </summary>
    Private Sub CopyTable(ByVal oldRoute As String, ByVal newRoute As String)
        Dim compList = ControlContext.ComponentList.components
        Dim comp As String

        'Copy composition
        For Each comp In compList
            Utils.CopyRealValue("C(""" & comp & """)", oldRoute, newRoute)
            Utils.CopyRealValue("Cm(""" & comp & """)", oldRoute, newRoute)
            Utils.CopyRealValue("Z(""" & comp & """)", oldRoute, newRoute)
            Utils.CopyRealValue("ZR(""" & comp & """)", oldRoute, newRoute)
            Utils.CopyRealValue("ZmR(""" & comp & """)", oldRoute, newRoute)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Refills the combo with the two of Temperature, Pressure and Vapor fraction that differ from
    ''' notThis. Any other notThis value leaves the combo untouched.
    ''' </summary>
    Private Sub EnsurePTVfOptions(ByVal theCombo As ComboBox, ByVal notThis As String)
        Select Case notThis
            Case "Temperature"
                theCombo.Items.Clear()
                theCombo.Items.Add("Pressure")
                theCombo.Items.Add("Vapor fraction")
            Case "Pressure"
                theCombo.Items.Clear()
                theCombo.Items.Add("Temperature")
                theCombo.Items.Add("Vapor fraction")
            Case "Vapor fraction"
                theCombo.Items.Clear()
                theCombo.Items.Add("Temperature")
                theCombo.Items.Add("Pressure")
        End Select
    End Sub

    ''' <summary>
    ''' F1 on the main tab opens the HTML help using this control's help provider.
    ''' </summary>
    Private Sub HH_tpgMain(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgMain, Me.HelpProviderMaterialAddition)
    End Sub

    ''' <summary>
    ''' Raised from tpgMain_Validated only when the page's valid state changes, carrying the tab
    ''' page and its new state.
    ''' </summary>
    Public Event PageValidChanged(ByVal sender As TabPage, ByVal state As Boolean)

End Class
