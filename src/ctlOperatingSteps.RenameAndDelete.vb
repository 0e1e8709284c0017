' Renames, deletes and copies an operating-step node, and fills ramp-time cells in its parameter
' grid. All stored data lives in ControlContext under a route of the form ACMAttribute("Index").
' Each change sits under that route at .Change(n), and the list of change numbers is kept in Vars.
' Rename and Copy share one pattern: copy the step-level fields, then carry over the Vars list,
' then copy every field of each listed change from the old route to the new one. Delete tears down
' the grid's table, style, handlers and references, and the control cannot be used afterwards.
Partial Friend Class ctlOperatingSteps
    Inherits BatchSep.ATNodeControl

#Region " Declarations "
    ''' <summary>
    ''' Signature for the page-valid notification: the tab page whose validity changed and its new
    ''' state. Delete detaches PageValidChangedHandler from the matching event.
    ''' </summary>
    Public Delegate Sub PageValidChangedEventHandler(ByVal sender As TabPage, ByVal state As Boolean)

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Fills the Ramp and RampUOM cells of a grid row from the RampTime attribute of the change
    ''' named in the row's Index column. Receiver and dump locations get blank cells. A Controller
    ''' location gets a ramp only when its variable is Set point. Every other location, including
    ''' unrecognised text, gets the stored ramp time and its units.
    ''' </summary>
    Public Sub SetRampValue(ByVal row As DataRow)
        ' For example, with ACMAttribute OpStep, Index S1 and a row Index of 3, the path built
        ' here is OpStep("S1").Change(3).RampTime.
        Dim attVal As String = ACMAttribute & "(""" & Index & """).Change(" & row.Item("Index") & ").RampTime"
        ' CStr throws on a DBNull cell, so Location and Variable must hold values before this
        ' runs.
        Dim location As String = CStr(row.Item("Location"))
        Dim variable As String = CStr(row.Item("Variable"))

        Select Case location
            ' These receiver and dump locations have no ramp, so both cells are cleared rather
            ' than left holding a value from an earlier location.
            Case "Liquid distillate receiver", "Liquid 1 distillate receiver", "Liquid 2 distillate receiver", "Vapor distillate receiver", "2nd condenser liquid receiver", "2nd condenser liquid 1 receiver", "2nd condenser liquid 2 receiver", "2nd condenser vapor receiver", "Reflux drum dump", "Reflux drum dump receiver", "Reflux drum liquid 1 dump receiver", "Reflux drum liquid 2 dump receiver"
                row.Item("Ramp") = String.Empty
                row.Item("RampUOM") = String.Empty
            Case "Controller"
                If variable = "Set point" Then
                    ' The value is read in CurrentUnits and formatted, and the units come from the
                    ' same attribute, so the two cells always agree.
                    row.Item("Ramp") = Utilities.FormatValue(ControlContext.resolve(attVal).value("CurrentUnits"))
                    row.Item("RampUOM") = ControlContext.resolve(attVal).units
                Else
                    row.Item("Ramp") = String.Empty
                    row.Item("RampUOM") = String.Empty
                End If
            Case Else
                row.Item("Ramp") = Utilities.FormatValue(ControlContext.resolve(attVal).value("CurrentUnits"))
                row.Item("RampUOM") = ControlContext.resolve(attVal).units
        End Select

    End Sub

    ''' <summary>
    ''' Moves all stored data of this step from its current route to ACMAttribute("newName"), then
    ''' carries the validity flag across and finally takes the new name as Index.
    ''' </summary>
    Public Overrides Sub Rename(ByVal newName As String)
        ' CurrentRoute keeps the old route, because Route is overwritten two lines below and every
        ' copy needs both paths.
        Dim CurrentRoute As String = Route, Attrib As String

        Attrib = ACMAttribute & "(""" & newName & """)"
        Route = Attrib

        ' Each input control's Tag holds the attribute name it edits, so the fields copied here
        ' are exactly the ones the controls show. The Copy helper is chosen to match each field's
        ' stored type.
        Utils.CopyStringValue(cmbEndCondition.Tag, CurrentRoute, Attrib)
        Utils.CopyRealValue(txtDuration.Tag, CurrentRoute, Attrib)
        Utils.CopyRealValue(txtMaxDuration.Tag, CurrentRoute, Attrib)
        Utils.CopyStringValue(cmbLocation.Tag, CurrentRoute, Attrib)
        Utils.CopyStringValue(cmbSideDraw.Tag, CurrentRoute, Attrib)
        Utils.CopyIntegerValue(nudReceiver.Tag, CurrentRoute, Attrib)
        Utils.CopyStringValue(cmbVariable.Tag, CurrentRoute, Attrib)
        Utils.CopyStringValue(cmbComponent.Tag, CurrentRoute, Attrib)
        Utils.CopyStringValue(cmbCondition.Tag, CurrentRoute, Attrib)
        Utils.CopyRealValue(txtValue.Tag, CurrentRoute, Attrib)
        Utils.CopyStringValue(cmbValueUOM.Tag, CurrentRoute, Attrib)

        ' Index and Active have no bound control, so they are named directly.
        Utils.CopyIntegerValue("Index", CurrentRoute, Attrib)
        Utils.CopyBooleanValue("Active", CurrentRoute, Attrib)

        ' The new route receives the same Vars list object read from the old route, so both routes
        ' name the same change numbers.
        Dim list As Object = ControlContext.resolve(CurrentRoute).Vars.value
        ControlContext.resolve(Attrib).vars.value = list
        Dim stpList As Object = ControlContext.NewIntegerSet
        Dim [step] As Integer
        For Each [step] In list
            stpList.AddValues([step])
        Next

        ' curridx and newidx keep the base routes, because CurrentRoute and Attrib are rebuilt for
        ' each change. For example, old base X("A") and change 2 give X("A").Change(2).
        Dim curridx As String = CurrentRoute, newidx As String = Attrib
        For Each [step] In list
            CurrentRoute = curridx & ".Change(" & [step] & ")"
            Attrib = newidx & ".Change(" & [step] & ")"

            ' Each change field is copied with the helper matching its storage type, covering
            ' strings, reals and integers. Only changes whose numbers are in the list are visited.
            Utils.CopyStringValue("Loc", CurrentRoute, Attrib)
            Utils.CopyStringValue("Charge", CurrentRoute, Attrib)
            Utils.CopyStringValue("Receiver", CurrentRoute, Attrib)
            Utils.CopyStringValue("Controller", CurrentRoute, Attrib)
            Utils.CopyStringValue("Phase", CurrentRoute, Attrib)
            Utils.CopyStringValue("Change", CurrentRoute, Attrib)
            Utils.CopyStringValue("Stage", CurrentRoute, Attrib)
            Utils.CopyStringValue("HTMode", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVolumeFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDoseMass", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDoseMole", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPressure", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewTemperature", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewSubcooling", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewSubcooledT", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVaporFraction", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewCoolMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewRefluxRatio", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDistMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDistMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewRefluxMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewRefluxMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewSetPoint", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMassFraction", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMoleFraction", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewLevel", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewTDiff", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMassHoldup", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMoleHoldup", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVolumeHoldup", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewFracVap", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewMode", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewOutput", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotDuty", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTemperature", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVentPressure", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewBoilupMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewBoilupMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTMed", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotHTC", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewStageDuty", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDPCol", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDPStage", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewLiquidRec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewLiquid1Rec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewLiquid2Rec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewVaporRec", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewDumptoReceiver", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewRefDumpLRec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewRefDumpL1Rec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewRefDumpL2Rec", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTMedIn", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotFmMed", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotPSteam", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTSteam", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotFmSteam", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewHTMode", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewOutputType", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewSetPointType", CurrentRoute, Attrib)
            Utils.CopyRealValue("RampTime", CurrentRoute, Attrib)
        Next

        ' The validity flag is read through the old ACMValidAtt before that name is repointed to
        ' OpStepsValid("newName"), and the value is then written under the new name.
        Dim ok As Boolean
        Dim valid As Object = ControlContext.resolve(ACMValidAtt)
        ok = valid.value
        ACMValidAtt = "OpStepsValid(""" & newName & """)"
        valid = ControlContext.resolve(ACMValidAtt)
        valid.value = ok
        ' The per-step flag and the aggregate AllOpStepsValid are announced only when the control
        ' is not stand-alone.
        If Not IsStandAlone Then
            ControlContext.RaiseParameterChanged(ACMValidAtt)
            ControlContext.RaiseParameterChanged("AllOpStepsValid")
        End If

        ' Index is updated last, so the new name is used only after all copies have finished.
        ' SetRampValue and Copy build their routes from Index, so after this point they address
        ' the renamed step.
        Index = newName

    End Sub

    ''' <summary>
    ''' Releases the grid's table and style, detaches handlers and clears references, then disposes
    ''' the control. Afterwards, any member that touches DataTable, Style, DataSet or ControlContext
    ''' fails with a null reference.
    ''' </summary>
    Public Overrides Sub Delete()
        ' The table is removed from the DataSet before it is cleared and disposed, so the DataSet
        ' never holds a disposed table.
        DataSet.Tables.Remove(DataTable)
        DataTable.Rows.Clear()
        DataTable.Dispose()
        DataTable = Nothing

        grdParms.TableStyles.Remove(Style)
        Style.Dispose()
        Style = Nothing

        ' Rebinding to the Dummy member detaches the grid from the removed table before the grid
        ' itself is disposed.
        grdParms.SetDataBinding(DataSet, "Dummy")

        ' Both handlers are detached, so neither runs while the control is being torn down.
        RemoveHandler Me.PageValidChanged, AddressOf PageValidChangedHandler
        RemoveHandler Me.ValidChanged, AddressOf Utilities.ValidChangeHandler
        grdParms.Dispose()

        DataSet = Nothing
        ControlContext = Nothing
        ACMEvents = Nothing
        ' Dispose runs last, after every reference the teardown needed has been used and cleared.
        Me.Dispose(True)
    End Sub

    ''' <summary>
    ''' Copies this step's data to the target step's route, which is built from the target's own
    ''' ACMAttribute and Index. Unlike Rename, this method names the step-level attributes directly
    ''' instead of reading control tags. It does not copy Index, Active or the validity flag. The
    ''' target reloads its controls at the end.
    ''' </summary>
    Public Overloads Sub Copy(ByVal target As ctlOperatingSteps)
        Dim CurrentRoute As String = ACMAttribute & "(""" & Index & """)"
        Dim Attrib As String = target.ACMAttribute & "(""" & target.Index & """)"

        Utils.CopyStringValue("EndCondition", CurrentRoute, Attrib)
        Utils.CopyRealValue("Duration", CurrentRoute, Attrib)
        Utils.CopyRealValue("MaxDuration", CurrentRoute, Attrib)
        Utils.CopyStringValue("TriggerLoc", CurrentRoute, Attrib)
        Utils.CopyIntegerValue("TriggerStage", CurrentRoute, Attrib)
        Utils.CopyIntegerValue("TriggerDistReceiver", CurrentRoute, Attrib)
        Utils.CopyStringValue("TriggerSDReceiver", CurrentRoute, Attrib)
        Utils.CopyStringValue("Trigger", CurrentRoute, Attrib)
        Utils.CopyStringValue("TriggerComp", CurrentRoute, Attrib)
        Utils.CopyStringValue("TriggerCond", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerTemp", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerPressure", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerMassFrac", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerMoleFrac", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerMassHold", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerMoleHold", CurrentRoute, Attrib)
        Utils.CopyRealValue("TriggerVolume", CurrentRoute, Attrib)

        ' The target gets a new integer set filled with the same change numbers, not the source's
        ' list object, so the two steps hold separate sets.
        Dim srcvar As Object = ControlContext.resolve(CurrentRoute).Vars.value, dstvar As Object = ControlContext.NewIntegerSet
        Dim [step] As Integer
        For Each [step] In srcvar
            dstvar.AddValues([step])
        Next

        ' The target's grid is bound to the Dummy member of this control's DataSet before the
        ' target's change set is replaced. InitialiseFields later refreshes the target's display.
        target.grdParms.SetDataBinding(DataSet, "Dummy")
        ControlContext.resolve(Attrib).Vars.value = dstvar

        Dim curridx As String = CurrentRoute, newidx As String = Attrib
        ' Only the indices present in the stored list are copied, as in Rename, so gaps in the
        ' numbering carry over unchanged.
        For Each [step] In srcvar
            ' For example, a source base S("A"), a target base T("B") and change 4 give the paths
            ' S("A").Change(4) and T("B").Change(4).
            CurrentRoute = curridx & ".Change(" & [step] & ")"
            Attrib = newidx & ".Change(" & [step] & ")"

            ' The same change fields as in Rename are copied here, each with the helper for its
            ' type, only the order differs.
            Utils.CopyStringValue("Loc", CurrentRoute, Attrib)
            Utils.CopyStringValue("Charge", CurrentRoute, Attrib)
            Utils.CopyStringValue("Controller", CurrentRoute, Attrib)
            Utils.CopyStringValue("Receiver", CurrentRoute, Attrib)
            Utils.CopyStringValue("Phase", CurrentRoute, Attrib)
            Utils.CopyStringValue("Change", CurrentRoute, Attrib)
            Utils.CopyStringValue("Stage", CurrentRoute, Attrib)
            Utils.CopyStringValue("HTMode", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewCoolMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDistMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDistMoleFlow", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewLiquid1Rec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewLiquid2Rec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewLiquidRec", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewDumptoReceiver", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewRefDumpLRec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewRefDumpL1Rec", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewRefDumpL2Rec", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVolumeFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMassFlow", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewMode", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewOutput", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotDuty", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTemperature", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVentPressure", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewBoilupMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewBoilupMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTMed", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotHTC", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPressure", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewRefluxMassFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewRefluxMoleFlow", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewRefluxRatio", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewSetPoint", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewSubcooling", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewSubcooledT", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewTemperature", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVaporFraction", CurrentRoute, Attrib)
            Utils.CopyIntegerValue("NewVaporRec", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTMedIn", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotFmMed", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotPSteam", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotTSteam", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewPotFmSteam", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewHTMode", CurrentRoute, Attrib)
            Utils.CopyRealValue("RampTime", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewOutputType", CurrentRoute, Attrib)
            Utils.CopyStringValue("NewSetPointType", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMassFraction", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMoleFraction", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewLevel", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDPCol", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDPStage", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewStageDuty", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDoseMass", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewDoseMole", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewTDiff", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMassHoldup", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewMoleHoldup", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewVolumeHoldup", CurrentRoute, Attrib)
            Utils.CopyRealValue("NewFracVap", CurrentRoute, Attrib)
        Next

        ' The target reloads its fields from the values just copied, so this call must come after
        ' every copy above.
        target.InitialiseFields()

    End Sub

#End Region

#Region " Control Event Handlers "

    ''' <summary>
    ''' Each help handler opens the same HelpProviderOperatingSteps topic set, passing the page or
    ''' tab that raised the request as context.
    ''' </summary>
    Private Sub HH_tabOpSteps(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tabOpSteps.HelpRequested
        callHTMLHelp(ControlContext, tabOpSteps, HelpProviderOperatingSteps)
    End Sub


#Region "Changed Parameters"

    ''' <summary>
    ''' Help for the changed-parameters page, routed through the shared help provider.
    ''' </summary>
    Private Sub HH_tpgChangedParameters(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tpgChangedParameters.HelpRequested
        callHTMLHelp(ControlContext, tpgChangedParameters, HelpProviderOperatingSteps)
    End Sub
#End Region

#Region "End Condition"

    ''' <summary>
    ''' Help for the end-condition page, routed through the shared help provider.
    ''' </summary>
    Private Sub HH_tpgEndCondition(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tpgEndCondition.HelpRequested
        callHTMLHelp(ControlContext, tpgEndCondition, HelpProviderOperatingSteps)
    End Sub

#End Region

#End Region

End Class
