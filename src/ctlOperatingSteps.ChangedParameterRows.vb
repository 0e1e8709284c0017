Imports System.Text.RegularExpressions

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

    ''' <summary>
    ''' A double quote, for building keyed paths such as OpStep("S1").
    ''' </summary>
    Private Const DQ As String = """"

#Region " Changed parameters rows "

    ''' <summary>
    ''' Gives a step with no changes its first, empty change: Vars becomes the set {1}.
    ''' </summary>
    Private Sub CreateEmptyVar(ByVal base As String)
        Dim newVals As Object = ControlContext.NewIntegerSet
        newVals.addvalues(1)
        ControlContext.resolve(base).Vars.value = newVals
    End Sub

    ''' <summary>
    ''' After a new location, the row's other cells no longer apply: Depends, Variable and the
    ''' value go back to their column defaults. Only the row changes; the page counts as
    ''' initialising meanwhile, so no cell write reaches the model.
    ''' </summary>
    Private Sub ResetRow(ByVal row As DataRow)
        Dim wasInitialising As Boolean = isInitialising
        isInitialising = True
        For Each col As String In New String() {"Depends", "Variable", "Value", "ValueUOM", "ValueTag"}
            row(col) = DataTable.Columns(col).DefaultValue
        Next
        isInitialising = wasInitialising
    End Sub

    ''' <summary>
    ''' Fills cmbDepends for the row's location and points its Tag at the member of Change(n)
    ''' that holds the choice (the same members PopulateParameters reads back). Locations
    ''' without a dependency get an empty combo and no Tag.
    ''' </summary>
    Private Sub SetDependsOptions(ByVal row As DataRow)
        Dim loc As String = CStr(row("Location"))
        Select Case loc
            Case "Charge stream"
                PopulateChargeOptions()
                cmbDepends.Tag = "Charge"
            Case "Side stream receiver"
                PopulateReceiverOptions()
                cmbDepends.Tag = "Receiver"
            Case "Controller"
                PopulateControllerOptions()
                cmbDepends.Tag = "Controller"
            Case "Stage"
                PopulateStageOptions()
                cmbDepends.Tag = "Stage"
            Case "Reflux splitter"
                PopulatePhaseOptions()
                cmbDepends.Tag = "Phase"
            Case "Jacket", "Coils", "External exchanger"
                cmbDepends.Items.Clear()
                cmbDepends.Items.AddRange(GetHTDependsOptions(loc).ToArray)
                cmbDepends.Tag = "HTMode"
            Case Else
                ClearCombo(cmbDepends)
                cmbDepends.Tag = Nothing
                Exit Sub
        End Select
        ' Showing the stored choice must not write it back.
        Dim wasNavigating As Boolean = isNavigating
        isNavigating = True
        If cmbDepends.Items.Contains(row("Depends")) Then
            cmbDepends.SelectedItem = row("Depends")
        Else
            cmbDepends.SelectedIndex = -1
        End If
        isNavigating = wasNavigating
    End Sub

    ''' <summary>
    ''' Modes a heat transfer location can change: heating and cooling where the device has them,
    ''' the heat transfer mode, and for the external exchanger the mass flow from the pot.
    ''' </summary>
    Private Function GetHTDependsOptions(ByVal loc As String) As ArrayList
        Dim options As New ArrayList
        Dim device As String
        Select Case loc
            Case "Jacket" : device = "Jacket"
            Case "Coils" : device = "Coils"
            Case "External exchanger" : device = "ExtHX"
            Case Else : Return options
        End Select
        If ControlContext.resolve("Pot.HeatTransfer." & device & "Heating").value Then options.Add("Heating")
        If ControlContext.resolve("Pot.HeatTransfer." & device & "Cooling").value Then options.Add("Cooling")
        options.Add("Heat transfer mode")
        If loc = "External exchanger" Then options.Add("Mass flow from pot")
        Return options
    End Function

    ''' <summary>
    ''' Enables the header combos for the row: a receiver location takes neither a dependency nor
    ''' a variable, the single-part locations take only a variable, and the rest take a
    ''' dependency, then a variable once one is chosen (none for the heat transfer mode or the
    ''' mass flow from the pot).
    ''' </summary>
    Private Sub EnableCombos(ByVal row As DataRow)
        Dim loc As String = CStr(row("Location"))
        Dim deps As String = CStr(row("Depends"))
        cmbLoc.Enabled = True
        Select Case loc
            Case "Condenser", "Pot", "2nd condenser", "Reflux drum", "Column"
                cmbDepends.Enabled = False
                cmbVar.Enabled = True
            Case "Reflux splitter", "Side stream receiver", "Charge stream", "Controller", "Stage", _
                 "Jacket", "Coils", "External exchanger"
                cmbDepends.Enabled = True
                cmbVar.Enabled = deps <> "" AndAlso deps <> "Heat transfer mode" AndAlso deps <> "Mass flow from pot"
                ' A splitter with one liquid phase needs no phase.
                If loc = "Reflux splitter" AndAlso cmbDepends.Items.Count = 0 Then
                    cmbDepends.Enabled = False
                    cmbVar.Enabled = True
                End If
            Case Else
                cmbDepends.Enabled = False
                cmbVar.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Lays out the header combos under the location: with 2, the variable combo takes the whole
    ''' second line; with 3, the dependency and the variable share it.
    ''' </summary>
    Private Sub SetComboPositions(ByVal n As Integer)
        Dim half As Integer = cmbLoc.Width \ 2
        If n = 3 Then
            cmbDepends.Visible = True
            cmbDepends.Location = New Point(cmbLoc.Left, cmbLoc.Bottom + 3)
            cmbDepends.Width = half
            cmbVar.Location = New Point(cmbLoc.Left + half, cmbLoc.Bottom + 3)
            cmbVar.Width = cmbLoc.Width - half
        Else
            cmbDepends.Visible = False
            cmbVar.Location = New Point(cmbLoc.Left, cmbLoc.Bottom + 3)
            cmbVar.Width = cmbLoc.Width
        End If
    End Sub

    ''' <summary>
    ''' Removes from cmbLoc the locations that ValidateRow would reject for the current model
    ''' layout. The row's own location is kept so that its error stays visible.
    ''' </summary>
    Private Sub RemoveLocOptions()
        Dim config As String = ControlContext.Configuration.value
        Dim condType As String = ControlContext.Condenser.CondenserType.value
        Dim has2nd As Boolean = condType.Contains("2nd condenser")
        Dim vl As Boolean = (ControlContext.ValidPhases.value = "Vapor-Liquid")
        Dim isPot As Boolean = (config = "Pot")
        Dim shortcutPot As Boolean = isPot AndAlso ControlContext.Pot.ModelDetail.value = "Shortcut"
        Dim ht As Object = ControlContext.Pot.HeatTransfer
        Dim current As Object = cmbLoc.SelectedItem

        For i As Integer = cmbLoc.Items.Count - 1 To 0 Step -1
            Dim loc As String = cmbLoc.Items(i).ToString
            Dim keep As Boolean = True
            Select Case loc
                Case "Condenser", "Reflux splitter", "Side stream receiver"
                    keep = Not isPot
                Case "2nd condenser"
                    keep = Not isPot AndAlso has2nd
                Case "Reflux drum"
                    keep = Not isPot AndAlso ControlContext.RefluxDrum.value <> "No" AndAlso ControlContext.PressureHoldups.value <> "Calculated"
                Case "Stage", "Column"
                    keep = (config = "Batch distillation column")
                Case "Liquid distillate receiver", "Reflux drum dump receiver"
                    keep = Not isPot AndAlso vl
                Case "Liquid 1 distillate receiver", "Liquid 2 distillate receiver", _
                     "Reflux drum liquid 1 dump receiver", "Reflux drum liquid 2 dump receiver"
                    keep = Not isPot AndAlso Not vl
                Case "2nd condenser liquid receiver"
                    keep = Not isPot AndAlso has2nd AndAlso vl
                Case "2nd condenser liquid 1 receiver", "2nd condenser liquid 2 receiver"
                    keep = Not isPot AndAlso has2nd AndAlso Not vl
                Case "Vapor distillate receiver"
                    keep = Not isPot AndAlso condType = "Partial"
                Case "2nd condenser vapor receiver"
                    keep = Not isPot AndAlso has2nd AndAlso CStr(ControlContext.Condenser2(1).CondenserType.value) = "Partial"
                Case "Jacket"
                    keep = Not shortcutPot AndAlso (ht.JacketHeating.value OrElse ht.JacketCooling.value) _
                        AndAlso ControlContext.Pot.Orientation.value <> "Horizontal"
                Case "Coils"
                    keep = Not shortcutPot AndAlso (ht.CoilsHeating.value OrElse ht.CoilsCooling.value)
                Case "External exchanger"
                    keep = Not shortcutPot AndAlso (ht.ExtHXHeating.value OrElse ht.ExtHXCooling.value)
            End Select
            If Not keep AndAlso Not loc.Equals(current) Then cmbLoc.Items.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' Loads the header combos for the grid's current row (mRow): the location choices of its
    ''' Change(n), then the dependency and variable choices, layout and enabled state. With no
    ''' rows the header is locked.
    ''' </summary>
    Private Sub InitialiseCombos()
        If DataTable.Rows.Count = 0 OrElse mRow < 0 OrElse mRow > DataTable.Rows.Count - 1 Then
            cmbLoc.Enabled = False
            cmbDepends.Enabled = False
            cmbVar.Enabled = False
            Exit Sub
        End If
        Dim row As DataRow = DataTable.Rows(mRow)
        Dim wasNavigating As Boolean = isNavigating
        isNavigating = True
        Utils.InitialiseCombo(cmbLoc, ACMAttribute & "(" & DQ & Index & DQ & ").Change(" & row("Index") & ")", Nothing)
        RemoveLocOptions()
        SetDependsOptions(row)
        SetVarOptions(row)
        PositionCombos(row)
        EnableCombos(row)
        isNavigating = wasNavigating
    End Sub

    ''' <summary>
    ''' Checks a controller change against the controller's ranges: a new set point must lie in
    ''' its process variable range and a new output in its output range; a mode must be Auto or
    ''' Manual. Returns the error text, or "" when the change is acceptable.
    ''' </summary>
    Private Function ValidateController(ByVal row As DataRow) As String
        Dim cont As String = "Cont(" & DQ & CStr(row("Depends")) & DQ & ")"
        Dim change As String = ACMAttribute & "(" & DQ & Index & DQ & ").Change(" & row("Index") & ")"
        Dim minVal, maxVal, newVal As Double

        Select Case CStr(row("Variable"))
            Case "Mode"
                If CStr(row("Value")) <> "Auto" AndAlso CStr(row("Value")) <> "Manual" Then Return "Mode must be Auto or Manual"
                Return ""
            Case "Set point"
                minVal = ControlContext.resolve(cont).PVMin.value
                maxVal = ControlContext.resolve(cont).PVMax.value
            Case "Output"
                minVal = ControlContext.resolve(cont).OPMin.value
                maxVal = ControlContext.resolve(cont).OPMax.value
            Case Else
                Return ""
        End Select
        If CStr(row("ValueTag")) = "" Then Return ""
        ' The model value is in the same units as the controller's range.
        newVal = ControlContext.resolve(change & "." & row("ValueTag")).value
        If newVal < minVal OrElse newVal > maxVal Then
            Return row("Variable") & " of controller " & row("Depends") & " must be in range " & minVal.ToString & " to " & maxVal.ToString
        End If
        Return ""
    End Function

#End Region

#Region " End condition "

    ''' <summary>
    ''' An "Elapsed time" end condition uses the duration; any other uses the trigger group.
    ''' Removes from cmbLocation the trigger locations that tpgEndCondition_Validated rejects for
    ''' the model layout (the stored one stays so its error shows), and shows the stage, receiver
    ''' or side draw field that the chosen location needs.
    ''' </summary>
    Private Sub SetLocationOptions()
        Dim byTime As Boolean = (CStr(cmbEndCondition.SelectedItem) = "Elapsed time")
        lblDuration.Enabled = byTime
        txtDuration.Enabled = byTime
        cmbDurationUOM.Enabled = byTime
        gpbTrigger.Enabled = Not byTime
        cmbLocation.Enabled = Not byTime
        cmbVariable.Enabled = Not byTime

        Dim config As String = ControlContext.Configuration.value
        Dim current As Object = cmbLocation.SelectedItem
        For i As Integer = cmbLocation.Items.Count - 1 To 0 Step -1
            Dim loc As String = cmbLocation.Items(i).ToString
            Dim keep As Boolean = True
            Select Case loc
                Case "Reflux drum"
                    keep = ControlContext.RefluxDrum.value <> "No" AndAlso config <> "Pot"
                Case "Condenser", "Distillate receiver"
                    keep = config <> "Pot"
                Case "2nd condenser"
                    keep = config <> "Pot" AndAlso Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser")
                Case "Stage"
                    keep = (config = "Batch distillation column")
            End Select
            If Not keep AndAlso Not loc.Equals(current) Then cmbLocation.Items.RemoveAt(i)
        Next

        Dim location As String = CStr(cmbLocation.SelectedItem)
        lblStage.Visible = (location = "Stage")
        nudStage.Visible = (location = "Stage")
        lblReceiver.Visible = (location = "Distillate receiver")
        nudReceiver.Visible = (location = "Distillate receiver")
        lblSideDraw.Visible = (location = "Side draw receiver")
        cmbSideDraw.Visible = (location = "Side draw receiver")
    End Sub

    ''' <summary>
    ''' Points the trigger value and its units at the threshold variable of the chosen trigger
    ''' (the same names the results page reads) and loads them; the component applies only to
    ''' fractions.
    ''' </summary>
    Private Sub SetTriggerOptions()
        Dim slRoot As String = ACMAttribute & "(" & DQ & Index & DQ & ")"
        Dim valueTag As String = ""
        Select Case CStr(cmbVariable.SelectedItem)
            Case "Temperature", "Inlet temperature"
                valueTag = "TriggerTemp"
            Case "Pressure"
                valueTag = "TriggerPressure"
            Case "Total mass holdup", "Liquid mass holdup"
                valueTag = "TriggerMassHold"
            Case "Total molar holdup", "Liquid molar holdup"
                valueTag = "TriggerMoleHold"
            Case "Liquid mass fraction", "Overall mass fraction", "Inlet mass fraction"
                valueTag = "TriggerMassFrac"
            Case "Liquid mole fraction", "Overall mole fraction", "Inlet mole fraction"
                valueTag = "TriggerMoleFrac"
            Case "Liquid volume"
                valueTag = "TriggerVolume"
        End Select
        Dim byTrigger As Boolean = gpbTrigger.Enabled
        Dim isFraction As Boolean = (valueTag = "TriggerMassFrac" OrElse valueTag = "TriggerMoleFrac")
        lblComponent.Enabled = byTrigger AndAlso isFraction
        cmbComponent.Enabled = byTrigger AndAlso isFraction

        txtValue.Tag = valueTag
        lblValue.Tag = valueTag
        cmbValueUOM.Tag = valueTag
        txtValue.Enabled = byTrigger AndAlso valueTag <> ""
        If valueTag = "" Then
            txtValue.Text = ""
            cmbValueUOM.Items.Clear()
            cmbValueUOM.Enabled = False
        Else
            Dim wasInitialising As Boolean = isInitialising
            isInitialising = True
            Utils.InitialiseText(txtValue, slRoot, Nothing)
            Utils.InitialiseUnitsCombo(cmbValueUOM, slRoot)
            isInitialising = wasInitialising
            cmbValueUOM.Enabled = byTrigger AndAlso Not isFraction
        End If
    End Sub

#End Region

End Class
