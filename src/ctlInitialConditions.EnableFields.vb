' Drives which initial-condition inputs on the form are enabled, and which context paths the
' charge text boxes and unit combos are bound to. It decides this from settings read out of
' ControlContext, such as configuration, initial condition, valid phases and the standalone flag.
' EnableMain, EnsureLevel and EnableInitCharge set whole groups through small Enable helpers.
' EnableInitCharge passes the radio state to EnableRadio, which in turn calls the total, fresh and
' charge-time helpers. Two control sets exist: the plain ones used when Utilities.IsStandAlone is
' true, and the ones suffixed 1 used otherwise. The receiver composition grid is rebuilt from the
' receiver combo's selection, with its table columns created before they are filled.
Imports System.ComponentModel

Imports SharedCode
Imports SourceGrid2
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win

Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

#Region " Populate composition tables"

    ''' <summary>
    ''' Rebuilds the receiver composition grid for the receiver selected in cmbSDReceiver; with no
    ''' selection or an empty name nothing is touched, so the grid keeps its previous table.
    ''' </summary>
    Private Sub PopulateSDCompositionTable()
        ' Need to do this to rebuild components combos with new list of components
        If cmbSDReceiver.SelectedItem IsNot Nothing AndAlso _
        cmbSDReceiver.SelectedItem <> "" Then
            grdSDComp.ControlContext = Me.ControlContext
            ' The table and its columns must exist before any column is populated; each populate
            ' call then fills one column for the receiver path built from the name, e.g. a
            ' receiver named R1 gives SDReceivers("R1").
            Me.InitialiseSDCompositionTableInf("SRCompositions", grdSDComp)
            Dim SRName As String = cmbSDReceiver.SelectedItem
            Me.PopulateCompositionColumnInf("Mass-Frac", String.Format("SDReceivers(""{0}"")", SRName.ToString), grdSDComp)
            Me.PopulateCompositionColumnInf("Mole-Frac", String.Format("SDReceivers(""{0}"")", SRName.ToString), grdSDComp)
            Me.PopulateCompositionColumnInf("Mass-Holdup", String.Format("SDReceivers(""{0}"")", SRName.ToString), grdSDComp)
            Me.PopulateCompositionColumnInf("Mole-Holdup", String.Format("SDReceivers(""{0}"")", SRName.ToString), grdSDComp)
            grdSDComp.IndexIsComponentList = True
            grdSDComp.AllowDeleteRow = False 'ctlInitialConditions is handling the delete row, not the grid
            grdSDComp.AllowTotalsRow = True
            grdSDComp.FinishInitialisation()
            ' Band column positions 0 to 4 follow the order the styles are added in
            ' InitialiseSDCompositionTableInf (Component, mass fraction, mole fraction, mass
            ' holdup, mole holdup), so reordering the styles changes which column gets the
            ' narrower width.
            grdSDComp.Grid.DisplayLayout.Bands(0).Columns(0).MinWidth = 70
            grdSDComp.Grid.DisplayLayout.Bands(0).Columns(1).MinWidth = 100
            grdSDComp.Grid.DisplayLayout.Bands(0).Columns(2).MinWidth = 100
            grdSDComp.Grid.DisplayLayout.Bands(0).Columns(3).MinWidth = 100
            grdSDComp.Grid.DisplayLayout.Bands(0).Columns(4).MinWidth = 100
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid's table with a fresh empty DataTable and defines its columns from
    ''' ARMDataStyle entries; each numeric column carries a path template with a {0} slot.
    ''' </summary>
    Private Sub InitialiseSDCompositionTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        Dim Styles As New Collection
        grd.Table = Nothing
        grd.Table = New DataTable
        grd.TableName = TableName
        Dim DS As ARMDataStyle
        ' Component
        DS = New ARMDataStyle("Component", "String", "", "Component", "FixedText", "", False, False, "", "", True)
        ' Styles is a keyed VB Collection, so each key can be added once; adding the same key
        ' twice throws an ArgumentException.
        Styles.Add(DS, "Component")
        ' Mass-frac
        DS = New ARMDataStyle("Mass-Frac", "Single", CStr(0.0), "Mass fraction", "Number", "######0.#######", False, False, "ZmInitial(""{0}"")", "", True)
        Styles.Add(DS, "Mass-Frac")
        ' Mole-frac
        DS = New ARMDataStyle("Mole-Frac", "Single", CStr(0.0), "Mole fraction", "Number", "######0.#######", False, False, "ZInitial(""{0}"")", "", True)
        Styles.Add(DS, "Mole-Frac")
        ' Mass-holdup
        DS = New ARMDataStyle("Mass-Holdup", "Single", CStr(0.0), "Mass holdup", "Number", "######0.#######", False, True, "MmcInitial(""{0}"")", "", True)
        Styles.Add(DS, "Mass-Holdup")
        ' Mole-holdup
        DS = New ARMDataStyle("Mole-Holdup", "Single", CStr(0.0), "Mole holdup", "Number", "######0.#######", False, True, "McInitial(""{0}"")", "", True)
        Styles.Add(DS, "Mole-Holdup")
        grd.CreateTableColumns(Styles)
        ' Making Component the primary key means each component can occupy only one row of the
        ' table.
        grd.SetPrimaryKey("Component")    ' Must be called after CreateTableColumns or have Table pre-populated
    End Sub

    ''' <summary>
    ''' Refills the receiver combo from the receiver names in the context; clearing first keeps
    ''' repeated calls from duplicating entries, and DropDownList blocks typed names, so any
    ''' selection PopulateSDCompositionTable sees is one of these names.
    ''' </summary>
    Private Sub InitSDComboOptions()
        Dim items As Object = ControlContext.SDRec.value
        Dim item As String
        cmbSDReceiver.Items.Clear()
        For Each item In items
            cmbSDReceiver.Items.Add(item)
        Next
        cmbSDReceiver.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

#End Region

#Region "Initialisation"

    ''' <summary>
    ''' Selects the radio button matching the stored charge-time choice, read from the context path
    ''' held in rbInitialChargeTime's Tag; any other value, or Nothing (CStr gives an empty string),
    ''' leaves both buttons as they were.
    ''' </summary>
    Private Sub InitialiseChargeTimeRadioButtons()
        Select Case CStr(ControlContext.resolve(rbInitialChargeTime.Tag).value)
            Case "Total charge"
                rbInitialCharge.Select()
            Case "Charge time"
                rbInitialChargeTime.Select()
        End Select
    End Sub

    ''' <summary>
    ''' The standalone buttons and their suffix-1 counterparts are selected from the same stored
    ''' value, so either control set matches it; unmatched values change nothing.
    ''' </summary>
    Private Sub InitialiseRadioButtons()
        Select Case CStr(ControlContext.resolve(rbTotalCharge.Tag).value)
            Case "Total initial charge"
                rbTotalCharge.Select()
                rbTotalCharge1.Select()
            Case "Total fresh charge"
                rbFreshCharge.Select()
                rbFreshCharge1.Select()
        End Select
    End Sub

    ''' <summary>
    ''' Registers hint text keyed by label name; the keys are the names of the same four labels
    ''' whose EnabledChanged events InitialiseHandlers routes to EnableLabelInfo.
    ''' </summary>
    Public Overrides Sub InitialiseInfo()
        Info.Add("lblLevel", New InfoItem("Reflux drum liquid level only allowed when" & vbCrLf & "Reflux drum required checked on Setup form", ErrorIconAlignment.TopRight))
        Info.Add("lblTemperature", New InfoItem("Initial temperature only allowed when" & vbCrLf & "Initial condition = Empty", ErrorIconAlignment.TopRight))
        Info.Add("lblPressure", New InfoItem("Initial pressure only allowed when" & vbCrLf & "Initial condition = Empty", ErrorIconAlignment.TopRight))
        Info.Add("lblCompositionBasis", New InfoItem("Composition specification only allowed when" & vbCrLf & "Initial condition = Total reflux", ErrorIconAlignment.TopRight))

    End Sub

    ''' <summary>
    ''' Hooks each hinted label so that a change to its Enabled state, such as those made by
    ''' EnableLevel or EnableTemperature, reaches EnableLabelInfo.
    ''' </summary>
    Private Sub InitialiseHandlers()
        AddHandler lblLevel.EnabledChanged, AddressOf EnableLabelInfo
        AddHandler lblTemperature.EnabledChanged, AddressOf EnableLabelInfo
        AddHandler lblPressure.EnabledChanged, AddressOf EnableLabelInfo
        AddHandler lblCompositionBasis.EnabledChanged, AddressOf EnableLabelInfo
    End Sub

#End Region

    ''' <summary>
    ''' Level entry is enabled only when all three settings match, i.e. "Yes", "Calculated" and
    ''' "Total reflux"; changing any one of them, such as the initial condition to "Empty", disables
    ''' both label and text box.
    ''' </summary>
    Private Sub EnsureLevel()
        If ControlContext.RefluxDrum.value = "Yes" AndAlso _
            ControlContext.PressureHoldups.value = "Calculated" AndAlso _
            ControlContext.InitialCond.value = "Total reflux" Then
            EnableLevel(True)
        Else
            EnableLevel(False)
        End If
    End Sub

    ''' <summary>
    ''' Label and input are switched together, so the label's EnabledChanged event tracks the
    ''' input's state.
    ''' </summary>
    Private Sub EnableLevel(ByVal state As Boolean)
        lblLevel.Enabled = state
        txtLevel.Enabled = state
    End Sub

    Private Sub EnableInert(ByVal state As Boolean)
        lblInert.Enabled = state
        cmbInert.Enabled = state
    End Sub

    Private Sub EnableTemperature(ByVal state As Boolean)
        lblTemperature.Enabled = state
        txtTemperature.Enabled = state
        cmbTemperatureUOM.Enabled = state
    End Sub

    Private Sub EnableInitialPressure(ByVal state As Boolean)
        lblPressure.Enabled = state
        txtPressure.Enabled = state
        cmbPressureUOM.Enabled = state
    End Sub

    ''' <summary>
    ''' Reads the context settings once into locals and then applies independent rule blocks; the
    ''' And operator used in the conditions evaluates every operand.
    ''' </summary>
    Private Sub EnableMain()
        Dim Config As String = ControlContext.Configuration.value
        Dim ProcType As String = ControlContext.Pot.ModelDetail.value
        Dim ValidPhases As String = ControlContext.ValidPhases.value
        Dim InConType As String = ControlContext.InitialCond.value
        Dim PadGas As Boolean = ControlContext.UsePadGas.value
        Dim ThermalSpec As String = ControlContext.Pot.ThermalSpec.value
        Dim SimOption As String = ControlContext.SimOption.value
        ' Inert component combo / label
        If Config = "Pot" And ValidPhases.Contains("Vapor") And InConType = "Initial charge" Then
            grpInitialPressure.Enabled = True
            EnableInert(True)
        Else
            grpInitialPressure.Enabled = False
            EnableInert(False)
        End If

        ' Initial pressure text / label / UOM combo
        If Config = "Pot" Then
            If ValidPhases.Contains("Vapor") And PadGas = False And InConType = "Initial charge" Then
                EnableInitialPressure(False)
            Else
                EnableInitialPressure(True)
            End If
        Else
            Select Case InConType
                Case "Total reflux"
                    EnableInitialPressure(False)
                Case Else
                    EnableInitialPressure(True)
            End Select
        End If

        ' Initial inert component filled text / label / UOM combo
        If Config = "Pot" Then
            ' Pot without vapor disables inert; Pot with vapor disables it only for no pad gas
            ' with "Initial charge". Contains is a substring test, so any phase text containing
            ' "Vapor" counts.
            If Not ValidPhases.Contains("Vapor") Then
                EnableInert(False)
            Else
                If PadGas = False And InConType = "Initial charge" Then
                    EnableInert(False)
                Else
                    EnableInert(True)
                End If
            End If
        ElseIf InConType = "Total reflux" Then
            EnableInert(False)
        Else
            EnableInert(True)
        End If

        ' Mass tab - temperature  - Fixed temperature shortcut option
        If Config = "Pot" Then
            ' For Pot, temperature is disabled only for the Shortcut model with a Temperature
            ' thermal spec; every other Pot case enables it.
            If ProcType = "Shortcut" And ThermalSpec = "Temperature" Then
                EnableTemperature(False)
            Else
                EnableTemperature(True)
            End If
        Else
            ' From comments in 31/7/96 minutes of meeting on Batchsep file editor, the label "Initial temperature" should
            ' always be enabled.  This is the case when the initial condition = "Total reflux", mentioned in the minutes, 
            ' because it makes no sense to specify an initial temperature that will vary with time if there is no holdup 
            ' initially. Read "total reflux" as "no holdup".

            If InConType = "Total reflux" Then
                EnableTemperature(False)
            Else
                EnableTemperature(True)
            End If
        End If

    End Sub
    '------------------------------------------------------------------------


    Private Sub UpdateTxtFreshCharge1Tag()
        ' Points the fresh-charge text box and unit combo at the mass or mole context path
        ' according to the charge basis, then reinitialises both so they pick up the path; an
        ' unmatched basis keeps the old Tags but still reinitialises.
        Select Case CStr(ControlContext.resolve(cmbInitialChargeBasis.Tag).value)
            Case "Mass"
                txtFreshCharge1.Tag = "Pot.MmFresh"
                cmbFreshCharge1UOM.Tag = "Pot.MmFresh"
            Case "Mole"
                txtFreshCharge1.Tag = "Pot.MFresh"
                cmbFreshCharge1UOM.Tag = "Pot.MFresh"
        End Select
        Utils.InitialiseText(txtFreshCharge1, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbFreshCharge1UOM, "")
    End Sub

    ''' <summary>
    ''' Same pattern as the fresh-charge update, but for the total-charge controls and the MmInitial
    ''' or MInitial paths.
    ''' </summary>
    Private Sub UpdateTxtTotalCharge1Tag()
        Select Case CStr(ControlContext.resolve(cmbInitialChargeBasis.Tag).value)
            Case "Mass"
                txtTotalCharge1.Tag = "Pot.MmInitial"
                cmbTotalCharge1UOM.Tag = "Pot.MmInitial"
            Case "Mole"
                txtTotalCharge1.Tag = "Pot.MInitial"
                cmbTotalCharge1UOM.Tag = "Pot.MInitial"
        End Select
        Utils.InitialiseText(txtTotalCharge1, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbTotalCharge1UOM, "")
    End Sub

    ''' <summary>
    ''' In standalone mode the state drives the basis combo, grid visibility and radios; when state
    ''' is True, the charge Tags and radio state then follow the composition basis. A basis must be
    ''' selected when state is True, since ToString is called on it.
    ''' </summary>
    Private Sub EnableInitCharge(ByVal state As Boolean)
        If Utilities.IsStandAlone Then
            ' Initial compodition basis combo / label
            lblCompositionBasis.Enabled = state
            cmbCompositionBasis.Enabled = state
            grdInitComp.Visible = state

            ' Radio buttons
            EnableRadio(state)

            ' When state is False, the EnableRadio call above is the only one, leaving both charge
            ' inputs disabled; when True, EnableRadio is called again below with a result that
            ' depends on the basis.
            If state = True Then
                Select Case cmbCompositionBasis.SelectedItem.ToString
                    Case "Mass-frac"
                        txtTotalCharge.Tag = "Pot.MmInitial"
                        cmbTotalChargeUOM.Tag = "Pot.MmInitial"
                        txtFreshCharge.Tag = "Pot.MmFresh"
                        cmbFreshChargeUOM.Tag = "Pot.MmFresh"
                        If cmbCondition.SelectedItem <> "Empty" Then
                            EnableRadio(True)
                        Else
                            EnableRadio(False)
                        End If
                    Case "Mole-frac"
                        txtTotalCharge.Tag = "Pot.MInitial"
                        cmbTotalChargeUOM.Tag = "Pot.MInitial"
                        txtFreshCharge.Tag = "Pot.MFresh"
                        cmbFreshChargeUOM.Tag = "Pot.MFresh"
                        If cmbCondition.SelectedItem <> "Empty" Then
                            EnableRadio(True)
                        Else
                            EnableRadio(False)
                        End If
                    ' Holdup bases force the fresh-charge option and lock both radios, which also
                    ' disables both charge inputs through EnableRadio; the charge Tags keep
                    ' whatever values they had before.
                    Case "Mass-holdup"
                        rbFreshCharge.Checked = True
                        EnableRadio(False)
                    Case "Mole-holdup"
                        rbFreshCharge.Checked = True
                        EnableRadio(False)
                    Case ""
                        ' An empty basis disables the radios; any other unlisted text matches no
                        ' case and leaves the radios as the first EnableRadio call set them.
                        EnableRadio(False)
                End Select
            End If
            ' Composition grid
            ' - Hide / show grid columns based on composition basis selected
            ShowGridColumn(grdInitComp, cmbCompositionBasis.SelectedItem)
            '======================================================================
            Utils.InitialiseText(txtTotalCharge, "", Nothing)
            ' The reinitialisation here and below comes after any Tag change above, so text boxes
            ' and unit combos follow the current mass or mole path.
            Utils.InitialiseUnitsCombo(cmbTotalChargeUOM, "")

            Utils.InitialiseText(txtFreshCharge, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbFreshChargeUOM, "")

        Else ' not standalone
            'Extremely unlikely that these radio buttons will be enabled if cond = Empty, i.e. done
            If cmbCondition.SelectedItem <> "Empty" Then
                pnlChargeTime.Enabled = True
            Else
                pnlChargeTime.Enabled = False
            End If

            ' A basis must be selected here too, since ToString is called on it; "Mass" or "Mole"
            ' switches both suffix-1 pairs at once, doing the work of UpdateTxtFreshCharge1Tag and
            ' UpdateTxtTotalCharge1Tag together.
            Select Case cmbInitialChargeBasis.SelectedItem.ToString
                Case "Mass" ' BSEP Optimization Initial Conditions
                    txtFreshCharge1.Tag = "Pot.MmFresh"
                    cmbFreshCharge1UOM.Tag = "Pot.MmFresh"
                    txtTotalCharge1.Tag = "Pot.MmInitial"
                    cmbTotalCharge1UOM.Tag = "Pot.MmInitial"
                Case "Mole" ' BSEP Optimization Initial Conditions
                    txtFreshCharge1.Tag = "Pot.MFresh"
                    cmbFreshCharge1UOM.Tag = "Pot.MFresh"
                    txtTotalCharge1.Tag = "Pot.MInitial"
                    cmbTotalCharge1UOM.Tag = "Pot.MInitial"
            End Select
            Utils.InitialiseText(txtFreshCharge1, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbFreshCharge1UOM, "")
            Utils.InitialiseText(txtTotalCharge1, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbTotalCharge1UOM, "")

            ' 5347 initialise the panel state of the same panel which
            ' contains the radio buttons
            pnlTotalCharge.Enabled = rbInitialCharge.Checked

            ' Radio buttons
            If cmbCondition.SelectedItem <> "Empty" Then
                EnableRadio(True)
            Else
                EnableRadio(False)
            End If
        End If
        ' Tooltips are reapplied to the initial-charge tab in both modes, after all the enable and
        ' Tag changes above.
        ApplyToolTips(tpgInitialCharge, "")
    End Sub

    ''' <summary>
    ''' Sets the charge radios and the inputs they control. In standalone mode with state True, the
    ''' checked option picks which input is enabled, and anything other than rbTotalCharge being
    ''' checked enables fresh charge.
    ''' </summary>
    Private Sub EnableRadio(ByVal state As Boolean)

        If Utilities.IsStandAlone Then
            'rbTotalCharge and Frsh
            rbTotalCharge.Enabled = state
            rbFreshCharge.Enabled = state
            If state = True Then
                If rbTotalCharge.Checked Then
                    EnableTotalCharge(True)
                    EnableFreshCharge(False)
                Else ' Assume rbFreshCharge.Checked = True
                    EnableTotalCharge(False)
                    EnableFreshCharge(True)
                End If
            Else
                EnableTotalCharge(False)
                EnableFreshCharge(False)
            End If
        Else
            ' BSEP Optimization changes Initial Conditions
            rbTotalCharge1.Enabled = state
            rbFreshCharge1.Enabled = state
            ' This call is overridden on the True path below, so the charge-time input ends
            ' enabled only when state is True and rbInitialChargeTime is checked; e.g. True with
            ' rbInitialChargeTime unchecked leaves it disabled.
            EnableInitialChargeTime(state)
            If state = True Then
                ' Total and fresh inputs are opposite here: exactly one of them is enabled, chosen
                ' by rbTotalCharge1.
                EnableTotalCharge(rbTotalCharge1.Checked)
                EnableFreshCharge(Not rbTotalCharge1.Checked)
                EnableInitialChargeTime(rbInitialChargeTime.Checked)
            Else
                EnableTotalCharge(False)
                EnableFreshCharge(False)
                EnableInitialChargeTime(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the standalone or suffix-1 controls from Utilities.IsStandAlone, so callers need not
    ''' check the mode themselves.
    ''' </summary>
    Private Sub EnableTotalCharge(ByVal state As Boolean)
        If Utilities.IsStandAlone Then
            txtTotalCharge.Enabled = state
            cmbTotalChargeUOM.Enabled = state
        Else
            ' BSEP Optimization changes Initial Conditions
            txtTotalCharge1.Enabled = state
            cmbTotalCharge1UOM.Enabled = state
        End If
    End Sub

    Private Sub EnableFreshCharge(ByVal state As Boolean)
        If Utilities.IsStandAlone Then
            txtFreshCharge.Enabled = state
            cmbFreshChargeUOM.Enabled = state
        Else
            ' BSEP Optimization changes Initial Conditions
            txtFreshCharge1.Enabled = state
            cmbFreshCharge1UOM.Enabled = state
        End If
    End Sub

    ''' <summary>
    ''' Unlike the total and fresh helpers, this one does not check the mode; in the code here it is
    ''' called only from the non-standalone branch of EnableRadio.
    ''' </summary>
    Private Sub EnableInitialChargeTime(ByVal state As Boolean)
        ' BSEP Optimization changes Initial Conditions
        txtInitialChargeTime.Enabled = state
        cmbInitialChargeTimeUOM.Enabled = state
    End Sub


    ' When the column value changes in the grid, call the validate method to mark the
    ' control dirty so the validation processing is performed. So if there are no values
    ' in the grid, the value validator would give an error.
    '
    Private Sub grdInitComp_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdInitComp.TableColumnChanged
        ' Skipped while isInitialising is set, so filling the grid programmatically does not
        ' trigger validation; only changes made afterwards do.
        If Not Me.isInitialising Then
            Me.Validate()
        End If
    End Sub
End Class
