' Rebuilds the choices in the operating-parameter-type dropdown (cmbOPType) from the chosen
' location and the current model settings held in ControlContext. EnsureOPTypeCorrect clears the
' list and then fills it by location, reading condenser, charge, side-draw, splitter and pot
' settings. For jacket, coils and external exchanger locations it hands off to
' EnsureOPTypeHTOptions, which adds to the same list using the heat-transfer mode picked in
' cmbOPHTMode. A configuration value of "Pot" allows fewer locations and options, and a flag lets
' the caller keep the earlier choice after the rebuild.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlController
    Inherits ATNodeControl

    ''' <summary>
    ''' Reads cmbOPLoc, cmbOPCharge, cmbOPSideDraw and cmbOPHTMode directly, so those combos must
    ''' already hold their current selections before this runs.
    ''' </summary>
    Private Sub EnsureOPTypeCorrect(Optional ByVal bPersistSelection As Boolean = False)
        Dim sLoc As String
        Dim sCharge, sChargeRMB As String
        Dim sSideDraw As String
        Dim sPotVoidBasis As String
        Dim sCondCSpec As String
        Dim sCondC2Spec As String
        Dim sSubCSpec As String
        Dim sPotThermal As String
        Dim sCurrentOPTypeSelection As String = String.Empty
        Dim sCondC2Type As String
        Dim sCondCType As String

        sLoc = cmbOPLoc.SelectedItem
        sCharge = String.Empty
        sChargeRMB = String.Empty
        sSubCSpec = String.Empty
        sPotVoidBasis = ControlContext.configuration.value
        sPotThermal = ControlContext.Pot.ModelDetail.value
        sPotThermal = ControlContext.Pot.ThermalSpec.value

        ' The old choice has to be saved before the Clear below wipes the list; it is applied
        ' again at the end.
        If bPersistSelection Then
            sCurrentOPTypeSelection = cmbOPType.SelectedItem
        End If


        ' Every branch below starts from an empty list, so a location that matches no case leaves
        ' the dropdown empty.
        cmbOPType.Items.Clear()

        ' Any configuration value other than "Pot" takes this wider set of locations, including
        ' both condensers and the reflux splitter.
        If Not sPotVoidBasis = "Pot" Then
            Select Case sLoc
                Case "Condenser"
                    sCondCType = ControlContext.Condenser.CondenserType.value.ToString
                    ' Both partial condenser types read PartialSpec. Any other condenser type
                    ' skips straight to the subcooling check.
                    If sCondCType = "Partial" OrElse sCondCType = "Partial, with 2nd condenser" Then
                        sCondCSpec = ControlContext.Condenser.PartialSpec.value.ToString
                        Select Case sCondCSpec
                            Case "Coolant temperature"
                                cmbOPType.Items.Add("Coolant mass flow rate")
                            Case "Temperature"
                                cmbOPType.Items.Add("Temperature")
                        End Select
                    End If
                    sSubCSpec = ControlContext.Condenser.SubCSpec.value
                    ' A SubCSpec other than "None" or "Temperature" is added under its own text.
                    ' "Temperature" is renamed so it stays distinct from the partial-spec
                    ' "Temperature" entry.
                    If Not sSubCSpec = "None" Then
                        If sSubCSpec = "Temperature" Then
                            cmbOPType.Items.Add("Subcooled temperature")
                        Else
                            cmbOPType.Items.Add(sSubCSpec)
                        End If
                    End If
                    ' Pressure is always offered for the first condenser but never for the second.
                    cmbOPType.Items.Add("Pressure")
                Case "2nd condenser"
                    ' Only the element at index 1 of Condenser2 is consulted, and only the plain
                    ' "Partial" type reads its PartialSpec.
                    sCondC2Type = ControlContext.Condenser2(1).CondenserType.value.ToString
                    If sCondC2Type = "Partial" Then
                        sCondC2Spec = ControlContext.Condenser2(1).PartialSpec.value.ToString
                        Select Case sCondC2Spec
                            Case "Coolant temperature"
                                cmbOPType.Items.Add("Coolant mass flow rate")
                            Case "Temperature"
                                cmbOPType.Items.Add("Temperature")
                        End Select
                    End If
                    sSubCSpec = ControlContext.Condenser2(1).SubCSpec.value
                    If Not sSubCSpec = "None" Then
                        If sSubCSpec = "Temperature" Then
                            cmbOPType.Items.Add("Subcooled temperature")
                        Else
                            cmbOPType.Items.Add(sSubCSpec)
                        End If
                    End If
                Case "Charge stream"
                    sChargeRMB = cmbOPCharge.SelectedItem
                    If Not sChargeRMB = "" Then
                        ' Builds a resolve path from the selected name, for example
                        ' Charge("Feed1"). An empty selection adds no option.
                        sCharge = "Charge(""" & sChargeRMB & """)"
                        If ControlContext.resolve(sCharge).FlowBasis.value = "Mass" Then
                            cmbOPType.Items.Add("Mass flow rate")
                        ElseIf ControlContext.resolve(sCharge).FlowBasis.value = "Volume" Then
                            cmbOPType.Items.Add("Volume flow rate")
                        Else
                            cmbOPType.Items.Add("Mole flow rate")
                        End If
                    End If
                Case "Side draw"
                    sChargeRMB = cmbOPSideDraw.SelectedItem
                    If Not sChargeRMB = "" Then
                        ' Side draws have no volume option, so any basis other than Mass gives the
                        ' mole rate.
                        sCharge = "SDRecv(""" & sChargeRMB & """)"
                        If ControlContext.resolve(sCharge).FlowBasis.value = "Mass" Then
                            cmbOPType.Items.Add("Mass flow rate")
                        Else
                            cmbOPType.Items.Add("Mole flow rate")
                        End If
                    End If
                Case "Reflux splitter"
                    'Only one op allowed for a reflux splitter
                    cmbOPType.Items.Add(ControlContext.Split.SpecType.value)

                Case "Jacket", "Coils", "External exchanger"
                    EnsureOPTypeHTOptions(sLoc)

                Case "Pot"
                    ' Here a pot spec of "Temperature" adds nothing. Under the "Pot" configuration
                    ' below it does add "Temperature", while boilup rates are not offered there.
                    If sPotThermal = "Duty" Then
                        cmbOPType.Items.Add("Duty")
                    ElseIf sPotThermal = "Mass boilup rate" Then
                        cmbOPType.Items.Add("Mass boilup rate")
                    ElseIf sPotThermal = "Mole boilup rate" Then
                        cmbOPType.Items.Add("Mole boilup rate")
                    End If
            End Select

            ' The single choice is chosen automatically only in stand-alone mode. For example, the
            ' reflux splitter always produces exactly one item.
            If cmbOPType.Items.Count = 1 And Utilities.IsStandAlone Then
                cmbOPType.SelectedItem = cmbOPType.Items(0)
            End If
        Else
            If sLoc = "Charge stream" Then
                sChargeRMB = cmbOPCharge.SelectedItem
                If Not sChargeRMB = "" Then
                    sCharge = "Charge(""" & sChargeRMB & """)"
                    If ControlContext.resolve(sCharge).FlowBasis.value = "Mass" Then
                        cmbOPType.Items.Add("Mass flow rate")
                    ElseIf ControlContext.resolve(sCharge).FlowBasis.value = "Volume" Then
                        cmbOPType.Items.Add("Volume flow rate")
                    Else
                        cmbOPType.Items.Add("Mole flow rate")
                    End If
                End If
            ElseIf sLoc = "Side draw" Then
                sChargeRMB = cmbOPSideDraw.SelectedItem
                If Not sChargeRMB = "" Then
                    sCharge = "SDRecv(""" & sChargeRMB & """)"
                    If ControlContext.resolve(sCharge).FlowBasis.value = "Mass" Then
                        cmbOPType.Items.Add("Mass flow rate")
                    Else
                        cmbOPType.Items.Add("Mole flow rate")
                    End If
                End If
            ElseIf sLoc = "Pot" Then
                'Only one op allowed for a Pot
                If sPotThermal = "Temperature" Then
                    cmbOPType.Items.Add("Temperature")
                ElseIf sPotThermal = "Duty" Then
                    cmbOPType.Items.Add("Duty")
                End If
            ElseIf sLoc = "Jacket" OrElse sLoc = "Coils" OrElse sLoc = "External exchanger" Then
                EnsureOPTypeHTOptions(sLoc)
            End If
        End If

        ' This restores the text saved at the top, provided a non-empty choice had been captured.
        If sCurrentOPTypeSelection <> "" And bPersistSelection Then
            cmbOPType.SelectedItem = sCurrentOPTypeSelection
        End If
    End Sub

    ''' <summary>
    ''' Adds to cmbOPType without clearing it, relying on EnsureOPTypeCorrect to have cleared it
    ''' first.
    ''' </summary>
    Private Sub EnsureOPTypeHTOptions(ByVal loc As String)
        Dim sHTMode As String
        Dim sHTOptGenerate As String
        Dim sSteamSpec As String
        Dim sSteamLimit As String

        sHTMode = cmbOPHTMode.SelectedItem
        ' The location and the selected heat-transfer mode are used as keys for three separate
        ' lookups, and their results drive the cases below.
        sHTOptGenerate = GetHTOpt(loc, sHTMode)
        sSteamSpec = GetSteamSpec(loc, sHTMode)
        sSteamLimit = GetSteamLimit(loc, sHTMode)

        Select Case sHTOptGenerate
            Case "Specified duty"
                cmbOPType.Items.Add("Duty")
            Case "Specified medium temperature"
                cmbOPType.Items.Add("Medium temperature")
            Case "LMTD"
                cmbOPType.Items.Add("Medium inlet temperature")
                cmbOPType.Items.Add("Medium mass flow rate")
            ' Steam heating can add up to two entries: pressure or temperature, depending on the
            ' spec, plus mass flow when the limit is "Latent heat".
            Case "Steam heating"
                If sSteamSpec = "Pressure" Then cmbOPType.Items.Add("Steam pressure")
                If sSteamSpec = "Temperature" Then cmbOPType.Items.Add("Steam temperature")
                If sSteamLimit = "Latent heat" Then cmbOPType.Items.Add("Steam mass flow rate")
            Case "Fraction vaporized"
                cmbOPType.Items.Add("Fraction vaporized")
            Case "Mass boilup rate"
                cmbOPType.Items.Add("Mass boilup rate")
            Case "Mole boilup rate"
                cmbOPType.Items.Add("Mole boilup rate")
        End Select
        ' An external exchanger always gets "Mass flow rate" added, even when no heat-transfer
        ' option matched above.
        If loc = "External exchanger" Then
            cmbOPType.Items.Add("Mass flow rate")
        End If
    End Sub
End Class
