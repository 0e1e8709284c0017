' Loads a controller page's controls from the model reached through ControlContext and Route, then
' attaches focus handlers to them. InitialiseFields runs a fixed sequence: base initialisation,
' then the process-variable combos and stage range, then the output location, phase and type, then
' the text, units, radio and checkbox fields under a Cont("index") route, then tooltips, handlers
' and a final Validate. isInitialising is held True for that whole sequence. Helper subs fill the
' set-point and output units, load the charge-stream and side-draw lists, clear stored selections
' that are no longer offered, and enable or disable output controls according to the chosen output
' location.
Imports SourceLibrary
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlController
    Inherits ATNodeControl

    Public Overrides Sub InitialiseFields()
        ' A disabled control returns here without ever setting isInitialising.
        If Not IsEnabled Then Exit Sub
        isInitialising = True

        MyBase.InitialiseFields()
        HelpProviderController.HelpNamespace = MyBase.ABDHelpProvider.HelpNamespace

        'PV type
        Utils.InitialiseCombo(cmbPVType, Route)
        EnsurePVTypeCorrect()
        'PV phase
        Utils.InitialiseCombo(cmbPVPhase, Route)
        'PV stage
        Utils.InitialiseNud(nudPVStage, Route)
        ' The allowed stage range is 2 to NStageAct − 1; for example, NStageAct 10 allows stages 2
        ' through 9.
        nudPVStage.Minimum = 2
        nudPVStage.Maximum = ControlContext.NStageAct.value - 1
        'PV component
        Utils.InitialiseCombo(cmbPVComponent, Route)
        ' Phase options are set after the component combo is loaded, and only then is the selected
        ' PV phase checked against them.
        SetPhaseOptions()
        EnsurePVPhase()

        'OP location
        Utils.InitialiseCombo(cmbOPLoc, Route)
        EnsureOPLocCorrect()
        'OP phase
        Utils.InitialiseCombo(cmbOPPhase, Route)
        ' InitialiseOPArea reads cmbOPLoc.SelectedItem, so it must come after the location combo
        ' is loaded and corrected.
        InitialiseOPArea()
        'OP type
        Utils.InitialiseCombo(cmbOPType, Route)
        EnsureOPTypeCorrect(True)

        ' With Index 3, contRoute is Cont("3") and pathSP is ContParam("3"); the Utils calls and
        ' the units helpers append field names to these prefixes.
        Dim contRoute As String = "Cont(""" & Index & """)"
        Dim pathSP As String = "ContParam(""" & Index & """)"

        Dim compSPpath As String = contRoute & txtPVSetPoint.Tag
        With ControlContext
            ' UpdateVariables is called for every application except one whose appname is "Aspen
            ' Plus".
            If .application.appname <> "Aspen Plus" Then
                .UpdateVariables(compSPpath)
            End If
        End With
        Utils.InitialiseText(txtPVSetPoint, contRoute)
        ' A stand-alone controller takes its units from the set-point variable itself; otherwise
        ' they come from the PVVarUnit entry under ContParam.
        If IsStandAlone Then InitialiseSPUOM(txtPVSetPointUOM, contRoute) Else InitialiseSPUOM(txtPVSetPointUOM, pathSP)
        Utils.InitialiseText(txtPVMin, contRoute)
        Utils.InitialiseText(txtPVMax, contRoute)
        Utils.InitialiseText(txtOPMin, contRoute)
        Utils.InitialiseText(txtOPMax, contRoute)
        UpdateOPUOMs()
        Utils.InitialiseRadio(gpbAction, contRoute)
        Utils.InitialiseText(txtGain, contRoute)
        Utils.InitialiseText(txtITime, contRoute)
        Utils.InitialiseUnitsCombo(cmbITimeUOM, contRoute)
        Utils.InitialiseText(txtDTime, contRoute)
        Utils.InitialiseUnitsCombo(cmbDTimeUOM, contRoute)
        Utils.InitialiseText(txtLag, contRoute)
        Utils.InitialiseUnitsCombo(cmbLagUOM, contRoute)
        Utils.InitialiseCheckBoxYesNo(chkPVTrack, contRoute)

        ApplyToolTips(txtPVSetPoint, contRoute)
        ApplyToolTips(txtPVSetPointUOM, contRoute)
        ApplyToolTips(lblPVSetPoint, contRoute)
        ApplyToolTips(tpgParameters, contRoute)

        ' Removing the handler before adding it keeps a single subscription when InitialiseFields
        ' runs more than once.
        RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        AddGenericHandlers()
        ' Validate runs while isInitialising is still True.
        Me.Validate()

        isInitialising = False
    End Sub
    ''' <summary>
    ''' For a stand-alone controller, the route becomes prefix.Tag (for example Cont("3").Tag) and
    ''' the variable's CurrentUnits are shown. Otherwise the PVVarUnit value is shown.
    ''' </summary>
    Private Sub InitialiseSPUOM(ByVal theText As TextBox, ByVal route As String)
        Dim Uom As String
        If IsStandAlone Then
            route &= "." & theText.Tag
            Uom = ControlContext.resolve(route).units("CurrentUnits")
        Else
            route = route & ".PVVarUnit"
            Uom = ControlContext.resolve(route).value
        End If
        theText.Text = Uom
    End Sub
    ''' <summary>
    ''' Mirrors InitialiseSPUOM but reads OPVarUnit in the non-stand-alone case.
    ''' </summary>
    Private Sub InitialiseOPUOM(ByVal theText As TextBox, ByVal route As String)
        Dim Uom As String
        If IsStandAlone Then
            route &= "." & theText.Tag
            Uom = ControlContext.resolve(route).units("CurrentUnits")
        Else
            route = route & ".OPVarUnit"
            Uom = ControlContext.resolve(route).value
        End If
        theText.Text = Uom
    End Sub
    Private Sub PopulateChargeStreams()
        Dim node As String
        Dim oCS As Object

        ' A stand-alone controller lists ChargeStreams; otherwise AllChargeStreams is used.
        ' Charges whose IsDose is true are left out either way.
        If IsStandAlone Then oCS = ControlContext.ChargeStreams.value Else oCS = ControlContext.AllChargeStreams.value
        cmbOPCharge.Items.Clear()
        For Each node In oCS
            If Not ControlContext.Charge(node).IsDose.value Then cmbOPCharge.Items.Add(node)
        Next
        cmbOPCharge.DropDownStyle = ComboBoxStyle.DropDownList
        node = ControlContext.resolve(Route).OPCharge.value
        ' Both colon-separated statements belong to the Else branch: a stored charge that is
        ' absent from the list is blanked in the model as well as in the combo.
        If cmbOPCharge.Items.Contains(node) Then cmbOPCharge.SelectedItem = node Else ControlContext.resolve(Route).OPCharge.value = "" : cmbOPCharge.Text = ""
    End Sub
    Private Sub PopulateSideDraws()
        Dim node As String
        Dim oSD As Object

        ' Side draws come from SDRec unfiltered; a stored OPSDraw that is not in the list is
        ' cleared the same way as the charge stream.
        oSD = ControlContext.SDRec.value
        cmbOPSideDraw.Items.Clear()
        For Each node In oSD
            cmbOPSideDraw.Items.Add(node)
        Next
        cmbOPSideDraw.DropDownStyle = ComboBoxStyle.DropDownList

        node = ControlContext.resolve(Route).OPSDraw.value

        If cmbOPSideDraw.Items.Contains(node) Then cmbOPSideDraw.SelectedItem = node Else ControlContext.resolve(Route).OPSDraw.value = "" : cmbOPSideDraw.Text = ""
    End Sub
    Private Sub InitialiseOPArea()
        ' With no location selected, all five output sub-areas are disabled and nothing else runs.
        If cmbOPLoc.SelectedItem = "" Then
            EnableOPHTMode(False)
            EnableOPCharge(False)
            EnableOPSideDraw(False)
            EnableOPPhase(False)
            EnableOPType(False)
            Exit Sub
        End If
        EnsureOPPosition()

        Dim location As String = cmbOPLoc.SelectedItem.ToString
        Select Case location
            Case "Condenser", "2nd condenser"
                EnsureOPTypeCorrect(False)
            Case "Reflux splitter"
                ' Only the four vapor-liquid-liquid and free-water phase settings enable the
                ' output phase; any other setting forces the phase to " " and disables it.
                Dim phaseVal As String = ControlContext.ValidPhases.value
                If phaseVal = "Vapor-Liquid-Liquid" _
                        Or phaseVal = "Vapor-Liquid-LiquidCondenser" _
                        Or phaseVal = "Vapor-Liquid-FreeWater" _
                        Or phaseVal = "Vapor-Liquid-FreeWaterCondenser" _
                Then
                    EnableOPPhase(True)
                Else
                    cmbOPPhase.SelectedItem = " "
                    EnableOPPhase(False)
                End If
                EnsureOPTypeCorrect(False)
            Case "Charge stream", "Pot"
                PopulateChargeStreams()
                EnsureOPTypeCorrect(False)
            ' The side-draw and heat-transfer cases do not call EnsureOPTypeCorrect, unlike the
            ' condenser, reflux and charge cases.
            Case "Side draw"
                PopulateSideDraws()
            Case "Jacket", "Coils", "External exchanger"
                EnsureOPHTModeOptions()
        End Select
    End Sub
    ''' <summary>
    ''' Combo boxes and numeric fields in the process-variable and output groups get the Field_
    ''' handlers. The set point, the range and tuning text boxes, and PV tracking get the FieldCont_
    ''' handlers.
    ''' </summary>
    Private Sub AddGenericHandlers()
        Dim ctl As Control
        For Each ctl In grpProcessVar.Controls
            If TypeOf ctl Is ComboBox Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            ElseIf TypeOf ctl Is NumericUpDown Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            End If
        Next
        AddHandler txtPVSetPoint.Enter, AddressOf FieldCont_Enter
        AddHandler txtPVSetPoint.Leave, AddressOf FieldCont_Leave


        For Each ctl In grpOutput.Controls
            If TypeOf ctl Is ComboBox Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            ElseIf TypeOf ctl Is NumericUpDown Then
                AddHandler ctl.Enter, AddressOf Field_Enter
                AddHandler ctl.Leave, AddressOf Field_Leave
            End If
        Next

        For Each ctl In gpbRanges.Controls
            ' Text boxes whose names end in UOM are skipped, so only the range value boxes get
            ' handlers.
            If TypeOf ctl Is TextBox AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(ctl.Name, "(UOM)$") Then
                AddHandler ctl.Enter, AddressOf FieldCont_Enter
                AddHandler ctl.Leave, AddressOf FieldCont_Leave
            End If
        Next
        For Each ctl In gpbTuning.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.Enter, AddressOf FieldCont_Enter
                AddHandler ctl.Leave, AddressOf FieldCont_Leave
            End If
        Next
        AddHandler chkPVTrack.Enter, AddressOf FieldCont_Enter
        AddHandler chkPVTrack.Leave, AddressOf FieldCont_Leave
    End Sub
    ''' <summary>
    ''' Enabling the set point also refreshes its units through UpdatePVUOMs; disabling leaves the
    ''' displayed units unchanged.
    ''' </summary>
    Private Sub EnablePVSetPoint(ByVal state As Boolean)
        lblPVSetPoint.Enabled = state
        txtPVSetPoint.Enabled = state
        If state Then UpdatePVUOMs()
    End Sub
    ''' <summary>
    ''' The label and its input are always enabled or disabled together, as in the two subs below.
    ''' </summary>
    Private Sub EnablePVStage(ByVal state As Boolean)
        lblPVStage.Enabled = state
        nudPVStage.Enabled = state

    End Sub
    Private Sub EnablePVPhase(ByVal state As Boolean)
        lblPVPhase.Enabled = state
        cmbPVPhase.Enabled = state
    End Sub
    Private Sub EnablePVComponent(ByVal state As Boolean)
        lblPVComponent.Enabled = state
        cmbPVComponent.Enabled = state
    End Sub
End Class
