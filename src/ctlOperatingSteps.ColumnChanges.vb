Imports System.Text.RegularExpressions

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

#Region " Designer Generated Code "

#End Region

    Private Sub mDataTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mDataTable.ColumnChanged
        If isInitialising Then Exit Sub
        Dim attribute As String
        Dim dr As DataRow
        dr = e.Row
        If dr("Index") = 0 Then Exit Sub 'index is zero if the combo's tag has not been set yet
        ' The row's model path is this step's Change entry, e.g. Index "3" and row Index 2 give
        ' the suffix ("3").Change(2); the Value and Ramp branches extend it.
        attribute = ACMAttribute & ("(""" & Index & """).Change(") & dr("Index") & ")"
        Dim ColumnBaseName, tempstr As String
        ColumnBaseName = e.Column.ColumnName
        Select Case ColumnBaseName
            Case "Location"
                'This value has changed, which could mean that other parameters might be changed because of it. (e.g. stage type, #of trays)
                Utils.StringUpdate(cmbLoc, attribute, True, False) 'use combo currently in edit
                ' The model takes the new location first; the dependent and variable options,
                ' combo positions and enabled state are then rebuilt from the reset row, so this
                ' order is kept.
                ResetRow(dr)
                SetDependsOptions(dr) 'changing location can affect what the depend combo options look like
                SetVarOptions(dr)
                PositionCombos(dr)
                EnableCombos(dr)
                Dim sourceMatch As Boolean = False
                ' These patterns are unanchored and case-sensitive, so they match the text
                ' anywhere in the proposed location.
                If Regex.IsMatch(e.ProposedValue, "distillate receiver") Then
                    sourceMatch = True
                ElseIf Regex.IsMatch(e.ProposedValue, "dump receiver") Then
                    sourceMatch = True 'MUST COME AFTER "distillate receiver" miss to avoid errors
                ElseIf Regex.IsMatch(e.ProposedValue, "^(2nd)\w+(receiver)$") Then
                    sourceMatch = True
                Else
                    sourceMatch = False
                End If
                If sourceMatch Then
                    SetRowValue(dr)
                    SetRampValue(dr)
                End If
                ' This test is separate from sourceMatch, so a location matching both sets the
                ' value and ramp twice.
                If Regex.IsMatch(e.ProposedValue, "drum dump") Then
                    SetRowValue(dr)
                    SetRampValue(dr)
                End If
            Case "Depends"

                If cmbDepends.Tag Is Nothing Then Exit Select 'otherwise app hangs when changing op step type
                Utils.StringUpdate(cmbDepends, attribute, True, False)


                If e.ProposedValue = "" Then
                    Call ClearCombo(cmbDepends)
                    Exit Select
                Else
                    isNavigating = True 'needed, otherwise index changed fires twice, undoing part of the change
                    If cmbDepends.SelectedItem <> e.ProposedValue Then
                        cmbDepends.SelectedItem = e.ProposedValue
                    End If
                    isNavigating = False
                End If

                'This value has changed, which could mean that other values might be changed because of it. (e.g. transfer rate)
                Dim ParentLocation As Object = dr.Item("Location")
                Select Case ParentLocation
                    Case "Side stream receiver", "Charge stream", "Controller", "Stage"
                        Call SetVarOptions(dr)
                        Call SetValueTag(dr)
                        Call PopulateUnitsCombo(dr)
                        SetRowValue(dr)
                        SetRampValue(dr)
                    Case "Jacket", "Coils", "External exchanger"
                        Call SetVarOptions(dr) 'heat transfer mode & mass flow from pot depend on part of a combo option
                        If dr.Item("Depends") = "Heat transfer mode" Or dr.Item("Depends") = "Mass flow from pot" Then
                            ' The flag is held around these updates, as with the Depends selection
                            ' above.
                            isNavigating = True
                            PopulateUnitsCombo(dr)
                            SetRowValue(dr)
                            SetRampValue(dr)
                            isNavigating = False
                        End If
                End Select

            Case "Variable"
                Utils.StringUpdate(cmbVar, attribute, True, False)

                If e.ProposedValue = "" Then
                    Call ClearCombo(cmbVar)
                    ' The reset uses the variable name still held in cmbVar.Tag.
                    ControlContext.resolve(attribute & "." & cmbVar.Tag).reset("Value") 'reset old variable 
                    Exit Select
                End If
                isNavigating = True
                If cmbVar.SelectedItem <> e.ProposedValue Then
                    cmbVar.SelectedItem = e.ProposedValue
                End If

                Call SetValueTag(dr)
                Call PopulateUnitsCombo(dr)

                SetRowValue(dr)                'set value of parameter added to grid
                SetRampValue(dr) 'so that it is equal to the value of the chosen depends/var

                isNavigating = False

            ' CompositeLocation and ValueTag changes do nothing here, but the row is still
            ' validated and the steps flagged dirty.
            Case "CompositeLocation"
            Case "Value" 'hard value
                'If value is a stream or stage, not a device rate, vessel volume, or control setting
                If dr.Item("ValueTag") = "" Then Exit Select
                attribute = attribute & "." & dr.Item("ValueTag")
                ' An empty entry writes back the model's current value. Writing the cell here
                ' raises this handler again for the same column.
                If e.ProposedValue.ToString = "" Then
                    tempstr = ControlContext.resolve(attribute).value("CurrentUnits")
                    dr.Item("Value") = tempstr
                Else
                    UpdateValue(e, attribute)
                End If


            Case "ValueUOM" 'hard value  units, for streams and stages so far.
                If dr.Item("ValueTag") = "" OrElse e.ProposedValue = "" Then Exit Select 'text entered when pressing Enter with no value. Ignore it
                attribute = attribute & "." & dr.Item("ValueTag")
                ' The units are set before the value is written again, so the stored number is
                ' sent with the new units.
                ControlContext.resolve(attribute).Units = e.ProposedValue
                UpdateValue(dr.Item("Value"), attribute, False)
                Utils.ResizeGrid(grdParms)

            Case "ValueTag"
            Case "Ramp"
                Dim oattr As Object
                oattr = ControlContext.resolve(attribute)
                tempstr = oattr.RampTime.value("CurrentUnits")
                If e.ProposedValue.ToString = "" Then
                    ' An empty ramp is put back to the model's current ramp time, not sent to the
                    ' model.
                    dr.Item("Ramp") = tempstr 'reset to old value
                    Exit Select
                End If
                ' The ramp time is written only when it differs from the model's value.
                If tempstr <> e.ProposedValue Then
                    oattr = ControlContext.resolve(attribute)
                    oattr.RampTime.value("CurrentUnits") = e.ProposedValue
                End If
                ControlContext.resolve(attribute & ".RampTime")

            Case "RampUOM"
                If e.ProposedValue = "" Then Exit Select
                Dim oattr As Object
                oattr = ControlContext.resolve(attribute)
                If oattr.RampTime.Units <> e.ProposedValue Then
                    oattr = ControlContext.resolve(attribute)
                    oattr.RampTime.Units = e.ProposedValue
                    ' After a units change, the grid's ramp number is sent again.
                    UpdateValue(dr.Item("Ramp"), attribute & ".RampTime", False)
                End If

        End Select
        ' Every column change, including those that leave the Select early, ends here. Validity is
        ' taken from the whole table's errors, not just this row's.
        ValidateRow(dr)
        If DataTable.HasErrors Then
            RaiseEvent PageValidChanged(tpgChangedParameters, False)
        Else
            RaiseEvent PageValidChanged(tpgChangedParameters, True)
        End If
        Utils.FlagOpStepsDirty()
    End Sub

    ''' <summary>
    ''' The text is converted by ValueTag: Double with a third argument of True or False, Integer,
    ''' or String. A ValueTag not listed writes nothing. Text that cannot be converted makes the
    ''' conversion throw.
    ''' </summary>
    Private Sub UpdateValue(ByVal e As DataColumnChangeEventArgs, ByVal route As String)
        Dim attribute As String = e.Row.Item("ValueTag")
        Select Case e.Row.Item("ValueTag")
            Case "NewVolumeFlow", "NewMassFlow", "NewMoleFlow", "NewPressure", "NewTemperature", "NewCoolMassFlow", "NewDistMassFlow", "NewDistMoleFlow", "NewRefluxMassFlow", "NewRefluxMoleFlow", "NewPotDuty", "NewPotTMed", "NewPotHTC", "NewPotTMed", "NewPotTMedIn", "NewPotFmMed", "NewPotPSteam", "NewPotTSteam", "NewPotFmSteam", "NewSubcooling", "NewDPCol", "NewDPStage", "NewStageDuty", "NewLevel", "NewMassHoldup", "NewMoleHoldup", "NewVolumeHoldup", "NewSubcooledT", "NewBoilupMassFlow", "NewBoilupMoleFlow", "NewDoseMass", "NewDoseMole", "NewPotTemperature", "NewVentPressure", "NewTDiff"
                Call UpdateValue(CDbl(e.ProposedValue), route, True)
            Case "NewVaporFraction", "NewFracVap", "NewRefluxRatio", "NewMoleFraction", "NewMassFraction"
                Call UpdateValue(CDbl(e.ProposedValue), route, False)
            Case "NewLiquidRec", "NewLiquid1Rec", "NewLiquid2Rec", "NewVaporRec", "NewRefDumpLRec", "NewRefDumpL1Rec", "NewRefDumpL2Rec"
                Call UpdateValue(CInt(e.ProposedValue), route)
            Case "NewMode", "NewHTMode", "NewDumptoReceiver"
                Call UpdateValue(CStr(e.ProposedValue), route)
        End Select
    End Sub

End Class
