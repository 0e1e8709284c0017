' Fills the step grid's DataTable with one row per variable change recorded under the current
' step, reading each change's location, dependent object, variable, value and ramp time from
' ControlContext. PopulateParameters builds the step path from ACMAttribute and Index, then walks
' each change index, updating the row keyed by that index or adding a new one. SetValueTag picks
' the tag whose value is read, and the tag's group decides how Value, units and ramp are filled.
' Finally it adds ramp-time unit choices to the RampUOM combo column and accepts the table's
' changes.
Option Strict Off
Option Explicit On

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

#Region "Value and ValueUOM Dialog Stuff"

    Private Sub PopulateParameters()
        Dim base As String
        Dim parts As Object
        Dim var As String
        Dim loc As String

        ' With Index 2, base ends in ("2"), and each change path is base followed by .Change(i).
        base = ACMAttribute & "(""" & Index & """)"

        Dim vars As Object = ControlContext.resolve(base).Vars.value

        ' The Vars list is read again after CreateEmptyVar so that the loop sees whatever that
        ' call added.
        If vars.count = 0 Then
            CreateEmptyVar(base)
            vars = ControlContext.resolve(base).Vars.value
        End If

        For Each i As Integer In vars
            var = base & ".Change(" & i & ")"
            parts = ControlContext.resolve(var)
            Dim variable As String
            Dim controller As String

            loc = parts.Loc.value
            variable = parts.Change.value

            ' Depends is taken from a different field for each location. A reflux splitter uses
            ' Phase only when the valid phases include a second liquid or free water; otherwise
            ' Depends is blank.
            Select Case loc
                Case "Charge stream"
                    controller = parts.Charge.value
                Case "Side stream receiver"
                    controller = parts.Receiver.value
                Case "Controller"
                    controller = parts.Controller.value
                Case "Stage"
                    controller = parts.Stage.value
                Case "Reflux splitter"
                    If (mValidPhases = "Vapor-Liquid-Liquid" Or _
                            mValidPhases = "Vapor-Liquid-LiquidCondenser" Or _
                            mValidPhases = "Vapor-Liquid-FreeWater" Or _
                            mValidPhases = "Vapor-Liquid-FreeWaterCondenser") Then
                        controller = parts.Phase.value
                    Else
                        controller = ""
                    End If
                Case "Jacket", "Coils", "External exchanger"
                    controller = parts.HTMode.value
                Case Else
                    controller = ""
            End Select

            'add a new row
            Dim dr As DataRow

            ' Rows are keyed by change index, so reloading updates an existing row in place.
            ' Rows.Contains and Rows.Find rely on the table having a primary key.
            If Not DataTable.Rows.Contains(i) Then
                dr = DataTable.NewRow()
            Else
                dr = DataTable.Rows.Find(i)
            End If

            dr("Index") = i
            dr("Location") = loc
            dr("Depends") = controller

            ' For a charge stream, Variable comes from the stream's flow basis, so basis "Mole"
            ' gives "Mole flow rate". With no stream chosen, or another basis, Variable keeps its
            ' earlier content.
            If loc = "Charge stream" Then
                If controller <> "" Then
                    Dim basis As String = ControlContext.Charge(controller).FlowBasis.value
                    Select Case basis
                        Case "Mass"
                            dr("Variable") = "Mass flow rate"
                        Case "Mole"
                            dr("Variable") = "Mole flow rate"
                        Case "Volume"
                            dr("Variable") = "Volume flow rate"
                    End Select
                End If
            Else
                dr("Variable") = variable
            End If

            ' The row is added only after its columns are set. Contains is checked again because a
            ' new row is not yet in the table.
            If Not DataTable.Rows.Contains(i) Then DataTable.Rows.Add(dr)

            ' SetValueTag fills ValueTag from the row's columns, and that tag is appended to the
            ' change path to reach the value.
            SetValueTag(dr)
            Dim tag As String = dr("ValueTag")
            Dim fulltag As String = var & "." & tag

            ' Unit-bearing quantities are read in current units. Ratios get blank units. Discrete
            ' choices get no ramp. Any other tag leaves these columns as they were.
            Select Case tag
                Case "NewVolumeFlow", "NewMassFlow", "NewMoleFlow", "NewPressure", _
                    "NewTemperature", "NewCoolMassFlow", "NewDistMassFlow", _
                    "NewDistMoleFlow", "NewPotTMed", "NewPotDuty", "NewSubcooling", _
                    "NewPotHTC", "NewRefluxMassFlow", "NewRefluxMoleFlow", _
                    "NewMassFraction", "NewMoleFraction", "NewLevel", "NewDPCol", _
                    "NewDPStage", "NewStageDuty", "NewPotFmSteam", "NewPotPSteam", _
                    "NewPotTSteam", "NewPotTMedIn", "NewPotFmMed", "NewMassHoldup", "NewMoleHoldup", "NewVolumeHoldup", _
                    "NewBoilupMassFlow", "NewBoilupMoleFlow", "NewSubcooledT", _
                    "NewDoseMass", "NewDoseMole", "NewPotTemperature", _
                    "NewVentPressure", "NewTDiff"

                    dr("Value") = Utilities.FormatValue(ControlContext.resolve(fulltag).value("CurrentUnits"))
                    dr("ValueUOM") = ControlContext.resolve(fulltag).units("CurrentUnits")

                    ' A controller set point shows a ramp only when that controller's Cascade
                    ' value is 0.5 or more. Other controller variables get a blank ramp.
                    If loc = "Controller" Then
                        If variable = "Set point" AndAlso controller <> "" Then
                            fulltag = "Cont(" & """" & controller & """" & ").Cascade"
                            If ControlContext.resolve(fulltag).value < 0.5 Then
                                dr("Ramp") = ""
                                dr("RampUOM") = ""
                            Else
                                dr("Ramp") = Utilities.FormatValue(ControlContext.resolve(var).RampTime.value("CurrentUnits"))
                                dr("RampUOM") = ControlContext.resolve(var).RampTime.Units("CurrentUnits")
                            End If
                        Else
                            dr("Ramp") = ""
                            dr("RampUOM") = ""
                        End If
                    Else
                        dr("Ramp") = Utilities.FormatValue(ControlContext.resolve(var).RampTime.value("CurrentUnits"))
                        dr("RampUOM") = ControlContext.resolve(var).RampTime.Units("CurrentUnits")
                    End If

                Case "NewRefluxRatio", "NewVaporFraction"
                    dr("Value") = Utilities.FormatValue(ControlContext.resolve(fulltag).value)
                    dr("ValueUOM") = ""
                    dr("Ramp") = Utilities.FormatValue(ControlContext.resolve(var).RampTime.value("CurrentUnits"))
                    dr("RampUOM") = ControlContext.resolve(var).RampTime.Units("CurrentUnits")

                Case "NewMode", "NewLiquidRec", "NewLiquid1Rec", "NewLiquid2Rec", "NewVaporRec", "NewRefDumpLRec", "NewRefDumpL1Rec", "NewRefDumpL2Rec", "NewDumptoReceiver", "NewHTMode"

                    dr("Value") = ControlContext.resolve(fulltag).value
                    dr("ValueUOM") = ""
                    dr("Ramp") = ""
                    dr("RampUOM") = ""
                Case Else
            End Select
            ' After the loop, NextIndex is one past the last index visited, which is not always
            ' one past the largest.
            NextIndex = i + 1
        Next
        ' Ramp units are read from var, the last change visited. Items already in the combo are
        ' not added twice.
        If vars.count <> 0 Then
            Dim times As Object = ControlContext.resolve(var).RampTime.ValidValues("Units")
            Dim combo As ComboBox
            combo = DirectCast(Style.GridColumnStyles("RampUOM"), DataGridComboBoxColumn).ColumnComboBox
            For Each loc In times
                If combo.Items.Contains(loc) = False Then
                    combo.Items.Add(loc)
                End If
            Next
        End If
        ' AcceptChanges marks the loaded rows as unchanged, so later edits can be told apart from
        ' this load.
        mDataTable.AcceptChanges()
    End Sub


#End Region

End Class
