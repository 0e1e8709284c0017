' Maps each operating-step grid row to a value tag string and keeps the units combo of the
' ValueUOM column in step with it. SetValueTag chooses the tag from the row's Variable text. When
' Variable is not recognised, it falls back to Location and sometimes Depends. It writes the tag
' to the row's ValueTag column and to the combo's Tag. Controller output rows instead resolve the
' controller's output type through ControlContext, and push the tag into the step's Change entry.
' PopulateUnitsCombo reads the ValueTag column that SetValueTag writes, so a row's tag must be set
' before its units combo can be filled to match.
Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

    ''' <summary>
    ''' Fills the shared ValueUOM combo with units for one row, but only when the row's tag is one
    ''' of the unit-bearing tags listed below.
    ''' </summary>
    Private Sub PopulateUnitsCombo(ByVal drow As DataRow)
        'Populate units combo
        If drow("Variable") = "Output" Then Exit Sub
        If drow("Variable") = "Set point" Then Exit Sub

        Dim valueTag As String
        Dim theCombo As ComboBox
        Dim valueID As String

        valueTag = drow("ValueTag")

        ' Tags missing from this list, such as NewRefluxRatio, NewMode, NewVaporFraction,
        ' NewFracVap or the receiver tags, fall through without touching the combo, which keeps
        ' whatever units it last held.
        Select Case valueTag

            Case "NewVolumeFlow", "NewMassFlow", _
            "NewMoleFlow", "NewPressure", "NewTemperature", "NewCoolMassFlow", _
            "NewDistMassFlow", "NewDistMoleFlow", "NewPotDuty", "NewPotTMed", _
            "NewSubcooling", "NewPotHTC", "NewRefluxMassFlow", "NewRefluxMoleFlow", _
            "NewPotTMedIn", "NewPotPSteam", "NewPotTSteam", "NewPotFmMed", _
            "NewPotFmSteam", "NewMassFraction", "NewMoleFraction", "NewLevel", _
            "NewDPCol", "NewDPStage", "NewStageDuty", "NewMassHoldup", "NewMoleHoldup", _
            "NewVolumeHoldup", "NewSubcooledT", "NewBoilupMassFlow", "NewBoilupMoleFlow", _
            "NewDoseMass", "NewDoseMole", "NewPotTemperature", "NewVentPressure", "NewTDiff"

                ' Builds the path of this step's Change entry from ACMAttribute, the control's
                ' Index and the row's own Index. For example, Index "S1" and row Index 3 give
                ' ACMAttribute followed by ("S1").Change(3).
                valueID = ACMAttribute & "(""" & Index & """).Change(" & drow("Index") & ")"
                theCombo = CType(Style.GridColumnStyles("ValueUOM"), DataGridComboBoxColumn).ColumnComboBox
                ' The combo's Tag records which tag its units were built for. SetValueTag writes
                ' the same property.
                theCombo.Tag = valueTag
                Utils.InitialiseUnitsCombo(theCombo, valueID)

        End Select

    End Sub

    ''' <summary>
    ''' Derives ValueTag from the row's Variable, then mirrors the result onto the units combo's
    ''' Tag.
    ''' </summary>
    Private Sub SetValueTag(ByVal theRow As DataRow)
        Dim theCombo As ComboBox

        theCombo = CType(Style.GridColumnStyles("ValueUOM"), DataGridComboBoxColumn).ColumnComboBox

        ' The Variable text is matched first. Location is consulted only inside the Temperature
        ' and Duty cases and in Case Else.
        Select Case theRow.Item("Variable")

            Case "Mass flow rate"
                theRow("ValueTag") = "NewMassFlow"

            Case "Volume flow rate"
                theRow("ValueTag") = "NewVolumeFlow"

            ' Both spellings of the molar variable map to the same tag.
            Case "Mole flow rate", "Molar flow rate"
                theRow("ValueTag") = "NewMoleFlow"

            Case "Pressure"
                theRow("ValueTag") = "NewPressure"

            Case "Vent pressure"
                theRow("ValueTag") = "NewVentPressure"

            Case "Temperature"

                ' The same Temperature variable gives a pot-specific tag when Location is "Pot",
                ' e.g. Location "Condenser" yields NewTemperature.
                If theRow("Location") = "Pot" Then
                    theRow("ValueTag") = "NewPotTemperature"
                Else
                    theRow("ValueTag") = "NewTemperature"
                End If

            Case "Subcooled temperature"
                theRow("ValueTag") = "NewSubcooledT"

            Case "Subcooling"
                theRow("ValueTag") = "NewSubcooling"

            Case "Vapor fraction"
                theRow("ValueTag") = "NewVaporFraction"

            Case "Coolant mass flow"
                theRow("ValueTag") = "NewCoolMassFlow"

            Case "Reflux ratio"
                theRow("ValueTag") = "NewRefluxRatio"

            Case "Distillate mass flow rate"
                theRow("ValueTag") = "NewDistMassFlow"

            Case "Distillate mole flow rate"
                theRow("ValueTag") = "NewDistMoleFlow"

            Case "Reflux mass flow rate"
                theRow("ValueTag") = "NewRefluxMassFlow"

            Case "Reflux mole flow rate"
                theRow("ValueTag") = "NewRefluxMoleFlow"

            Case "Set point"
                SetControllerSetPointValueTag(theRow)

            Case "Output"
                SetControllerOutputValueTag(theRow)

            Case "Mode"
                theRow("ValueTag") = "NewMode"

            Case "Duty"

                ' Only the "Stage" location gives a stage duty; every other location, including
                ' blank, is treated as pot duty.
                If theRow("Location") = "Stage" Then
                    theRow("ValueTag") = "NewStageDuty"
                Else
                    theRow("ValueTag") = "NewPotDuty"
                End If

            Case "Mass boilup rate"
                theRow("ValueTag") = "NewBoilupMassFlow"

            Case "Mole boilup rate"
                theRow("ValueTag") = "NewBoilupMoleFlow"

            ' Heating medium temperature and Medium temperature share one tag.
            Case "Heating medium temperature"
                theRow("ValueTag") = "NewPotTMed"

            Case "Heat transfer coefficient"
                theRow("ValueTag") = "NewPotHTC"

            Case "Medium temperature"
                theRow("ValueTag") = "NewPotTMed"

            Case "Medium inlet temperature"
                theRow("ValueTag") = "NewPotTMedIn"

            Case "Medium mass flow rate"
                theRow("ValueTag") = "NewPotFmMed"

            Case "Steam pressure"
                theRow("ValueTag") = "NewPotPSteam"

            Case "Steam temperature"
                theRow("ValueTag") = "NewPotTSteam"

            Case "Steam mass flow rate"
                theRow("ValueTag") = "NewPotFmSteam"

            Case "Fraction vaporized"
                theRow("ValueTag") = "NewFracVap"

            Case "Column pressure drop"
                theRow("ValueTag") = "NewDPCol"

            Case "Stage pressure drop"
                theRow("ValueTag") = "NewDPStage"

            Case "Mass holdup"
                theRow("ValueTag") = "NewMassHoldup"

            Case "Mole holdup"
                theRow("ValueTag") = "NewMoleHoldup"

            Case "Volume holdup"
                theRow("ValueTag") = "NewVolumeHoldup"

            ' Unrecognised variables are classified by Location, so receiver and dump rows get
            ' their tag from where they act rather than what they measure.
            Case Else

                Select Case theRow.Item("Location")

                    Case "Liquid distillate receiver", "2nd condenser liquid receiver"
                        theRow("ValueTag") = "NewLiquidRec"

                    Case "Liquid 1 distillate receiver", "2nd condenser liquid 1 receiver"
                        theRow("ValueTag") = "NewLiquid1Rec"

                    Case "Liquid 2 distillate receiver", "2nd condenser liquid 2 receiver"
                        theRow("ValueTag") = "NewLiquid2Rec"

                    Case "Vapor distillate receiver", "2nd condenser vapor receiver"
                        theRow("ValueTag") = "NewVaporRec"

                    Case "Reflux drum dump receiver"
                        theRow("ValueTag") = "NewRefDumpLRec"

                    Case "Reflux drum liquid 1 dump receiver"
                        theRow("ValueTag") = "NewRefDumpL1Rec"

                    Case "Reflux drum liquid 2 dump receiver"
                        theRow("ValueTag") = "NewRefDumpL2Rec"

                    Case "Jacket", "Coils", "External exchanger"

                        ' When Depends matches neither text, ValueTag is left with its previous
                        ' value, and that stale value is still copied to the combo below.
                        If theRow("Depends") = "Heat transfer mode" Then
                            theRow("ValueTag") = "NewHTMode"
                        End If

                        If theRow("Depends") = "Mass flow from pot" Then
                            theRow("ValueTag") = "NewMassFlow"
                        End If

                    Case "Reflux drum dump"
                        theRow("ValueTag") = "NewDumptoReceiver"

                End Select

        End Select

        ' Runs for every branch, so a row that matched no case passes its existing ValueTag on to
        ' the combo unchanged.
        theCombo.Tag = theRow("ValueTag")

    End Sub

    ''' <summary>
    ''' Picks the tag for a controller output row, stores it in the row, and writes it into the
    ''' step's Change entry as NewOutputType.
    ''' </summary>
    Private Sub SetControllerOutputValueTag(ByVal row As DataRow)

        Dim OPobj As String
        Dim OPtype As Object
        ' Starts empty, so an output type matched by no case below leaves the row's ValueTag and
        ' the Change entry set to an empty string.
        Dim NewOutputType As String = ""

        Select Case CStr(row("Depends"))

            ' Drum level controllers are treated as mass flow directly, without resolving the
            ' controller's output type.
            Case "DrumLevel1", "DrumLevel2", "DrumLevel"

                NewOutputType = "NewMassFlow"

            Case Else

                ' Depends holds the controller name, e.g. "TC1" gives the path ContParam("TC1"),
                ' whose OPType.value is the output variable's text.
                OPobj = "ContParam(""" & CStr(row("Depends")) & """)"
                OPtype = ControlContext.resolve(OPobj).OPType.value

                ' These texts follow the Variable names used in SetValueTag, with a few different
                ' wordings such as "Coolant mass flow rate" and "Degree of subcooling".
                Select Case OPtype

                    Case "Distillate mole flow rate"
                        NewOutputType = "NewDistMoleFlow"

                    Case "Distillate mass flow rate"
                        NewOutputType = "NewDistMassFlow"

                    Case "Reflux ratio"
                        NewOutputType = "NewRefluxRatio"

                    Case "Reflux mole flow rate"
                        NewOutputType = "NewRefluxMoleFlow"

                    Case "Reflux mass flow rate"
                        NewOutputType = "NewRefluxMassFlow"

                    Case "Duty"
                        NewOutputType = "NewPotDuty"

                    Case "Mass boilup rate"
                        NewOutputType = "NewBoilupMassFlow"

                    Case "Mole boilup rate"
                        NewOutputType = "NewBoilupMoleFlow"

                    Case "Medium temperature"

                        NewOutputType = "NewPotTMed"

                    Case "Medium inlet temperature"

                        NewOutputType = "NewPotTMedIn"

                    Case "Medium mass flow rate"

                        NewOutputType = "NewPotFmMed"

                    Case "Steam temperature"
                        NewOutputType = "NewPotTSteam"

                    Case "Steam pressure"
                        NewOutputType = "NewPotPSteam"

                    Case "Steam mass flow rate"
                        NewOutputType = "NewPotFmSteam"

                    Case "Fraction vaporized"
                        NewOutputType = "NewFracVap"

                    Case "Mass flow rate"

                        NewOutputType = "NewMassFlow"

                    Case "Volume flow rate"

                        NewOutputType = "NewVolumeFlow"

                    Case "Mole flow rate"

                        NewOutputType = "NewMoleFlow"

                    Case "Temperature"
                        NewOutputType = "NewTemperature"

                    Case "Coolant mass flow rate"
                        NewOutputType = "NewCoolMassFlow"

                    Case "Degree of subcooling"
                        NewOutputType = "NewSubCooling"

                    Case "Subcooled temperature"
                        NewOutputType = "NewSubCooledT"

                    Case "Pressure"

                        NewOutputType = "NewPressure"

                End Select

        End Select

        ' This path is built the same way as in PopulateUnitsCombo, so both address the same
        ' Change entry for this row.
        Dim theValueID As String = ACMAttribute & "(""" & Index & """).Change(" & row("Index") & ")"

        ' Writes only when the tag differs, so a row whose tag is already correct is not assigned
        ' to again.
        If row("ValueTag") <> NewOutputType Then
            row("ValueTag") = NewOutputType
        End If

        ' The resolved Change entry is always updated, even when the row's tag was already equal.
        ControlContext.resolve(theValueID).NewOutputType.value = NewOutputType

    End Sub

End Class
