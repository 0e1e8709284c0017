' SetVarOptions rebuilds the list of variables that cmbVar offers for one operating-step row,
' choosing the branch from the row's "Location" value. Each branch reads the unit's current
' settings from ControlContext and adds only the variables those settings make adjustable: pot
' thermal spec, splitter spec types, condenser specs, charge or side-stream flow basis, or holdup
' basis. Many branches also preselect an item. Locations with no variable are left with an empty
' selection and passed to SetValueTag. Several branches go on only when the row's "Depends" value
' is already in cmbDepends, so cmbDepends must be filled before this runs.
Imports RenaissanceGlobals.Globals

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

    ''' <summary>
    ''' "Location" is read on every call; "Depends" and "Variable" are read only in the charge, side
    ''' stream, controller, stage and heat-transfer branches.
    ''' </summary>
    Private Sub SetVarOptions(row As DataRow)
        Dim thisState As String
        Dim basis As String
        Dim x As String
        Dim condtype1 As String
        Dim subcspec1 As String
        Dim condtype2 As String
        Dim partspec2 As String
        Dim subcspec2 As String
        Dim currentState As String = ControlContext.validphases.value

        ' Clearing first means each call replaces the list entirely, and a Location that matches
        ' no Case leaves cmbVar empty.
        cmbVar.Items.Clear()

        Select Case row("Location")
            Case "Pot"
                ' Only the shortcut pot model offers a thermal-spec variable; other models can
                ' offer at most "Vent pressure".
                If ControlContext.Pot.ModelDetail.value = "Shortcut" Then
                    thisState = ControlContext.Pot.ThermalSpec.value
                    Select Case thisState
                        Case "Duty"
                            cmbVar.Items.Add("Duty")
                            cmbVar.SelectedItem = "Duty"

                        Case "Temperature"
                            cmbVar.Items.Add("Temperature")
                            ' Temperature is always listed but is selected only for liquid-only or
                            ' solid-liquid phases; with "Vapor-Liquid" it stays listed but
                            ' unselected.
                            If currentState = "Liquid-Only" Or currentState = "Solid-Liquid" Then
                                cmbVar.SelectedItem = "Temperature"
                            End If

                        Case "Mass boilup rate"
                            cmbVar.Items.Add("Mass boilup rate")
                            cmbVar.SelectedItem = "Mass boilup rate"

                        Case "Mole boilup rate"
                            cmbVar.Items.Add("Mole boilup rate")
                            cmbVar.SelectedItem = "Mole boilup rate"
                    End Select
                End If

                ' The phase test uses Contains, so any valid-phases string that includes
                ' "Vapor-Liquid" qualifies, provided vapor venting is also on.
                If currentState.Contains("Vapor-Liquid") And ControlContext.Pot.Vent_Vapor.value Then
                    cmbVar.Items.Add("Vent pressure")
                End If

            Case "Reflux splitter"
                cmbVar.Items.Clear()

                Dim myVals As Object
                ' The splitter list copies SpecType's ValidValues as strings; if there are none,
                ' the list stays empty.
                myVals = ControlContext.Split.SpecType.ValidValues
                If myVals IsNot Nothing Then
                    For Each vv As String In myVals
                        cmbVar.Items.Add(vv)
                    Next
                End If
                thisState = ControlContext.Split.SpecType.value

                ' While the control is initialising, the current spec type is listed but not
                ' pushed into the selection.
                If Not isInitialising Then
                    cmbVar.SelectedItem = thisState
                End If

            Case "Condenser"
                thisState = ControlContext.Condenser.CondenserType.value
                condtype1 = ControlContext.Condenser.PartialSpec.value
                subcspec1 = ControlContext.Condenser.SubCSpec.value

                If Not cmbVar.Items.Contains("Pressure") Then
                    cmbVar.Items.Add("Pressure")
                End If

                ' The partial-spec variable is offered only for partial condensers; a total
                ' condenser gets Pressure plus any subcooling variable.
                If thisState = "Partial" OrElse thisState = "Partial, with 2nd condenser" Then
                    If condtype1 = "Temperature" Then
                        cmbVar.Items.Add("Temperature")
                    End If
                    If condtype1 = "Vapor fraction" Then
                        cmbVar.Items.Add("Vapor fraction")
                    End If
                    If condtype1 = "Coolant temperature" Then
                        cmbVar.Items.Add("Coolant mass flow") ' You'd think it would be its flow, but it's not really; it's just the set point to get the flow
                    End If
                End If

                If subcspec1 = "Degree of subcooling" Then
                    cmbVar.Items.Add("Subcooling")
                End If
                If subcspec1 = "Temperature" Then
                    cmbVar.Items.Add("Subcooled temperature")
                End If

                ' Pressure is always listed, so one item means no other spec applied. For example,
                ' a total condenser with no subcooling spec auto-selects Pressure, while a partial
                ' condenser specified by Temperature has two items and nothing selected.
                If cmbVar.Items.Count = 1 Then
                    cmbVar.SelectedIndex = 0
                End If

            Case "2nd condenser"
                If Not cmbVar.Items.Contains("Pressure") Then
                    cmbVar.Items.Add("Pressure")
                End If

                ' The second condenser's settings come from element 1 of Condenser2, and only the
                ' type "Partial" enables its partial-spec variable.
                condtype2 = ControlContext.Condenser2(1).CondenserType.value
                partspec2 = ControlContext.Condenser2(1).PartialSpec.value
                subcspec2 = ControlContext.Condenser2(1).SubCSpec.value

                If condtype2 = "Partial" Then
                    If partspec2 = "Temperature" Then
                        cmbVar.Items.Add("Temperature")
                    End If
                    If partspec2 = "Vapor fraction" Then
                        cmbVar.Items.Add("Vapor fraction")
                    End If
                    If partspec2 = "Coolant temperature" Then
                        cmbVar.Items.Add("Coolant mass flow") ' You'd think it would be its flow, but it's not really; it's just the set point to get the flow
                    End If
                End If

                If subcspec2 = "Degree of subcooling" Then
                    cmbVar.Items.Add("Subcooling")
                End If
                If subcspec2 = "Temperature" Then
                    cmbVar.Items.Add("Subcooled temperature")
                End If

                If cmbVar.Items.Count = 1 Then
                    cmbVar.SelectedIndex = 0
                End If

            ' Receivers and dumps have no adjustable variable. Adding "", selecting it and then
            ' removing it leaves the list empty with nothing selected before SetValueTag handles
            ' the row's value.
            Case "", "Liquid distillate receiver", "Liquid 1 distillate receiver", "Liquid 2 distillate receiver", "Vapor distillate receiver", "2nd condenser liquid receiver", "2nd condenser liquid 1 receiver", "2nd condenser liquid 2 receiver", "2nd condenser vapor receiver", "Reflux drum dump", "Reflux drum dump receiver", "Reflux drum liquid 1 dump receiver", "Reflux drum liquid 2 dump receiver"
                cmbVar.Items.Add("")
                cmbVar.SelectedItem = ""
                cmbVar.Items.Remove("")
                SetValueTag(row)

            Case "Charge stream"
                Dim sourceRow As Object
                Dim flowBasis As String

                ' For a charge stream, "Depends" names the charge, and that charge is looked up in
                ' ControlContext.Charge only if cmbDepends lists it.
                basis = row("Depends")

                If basis <> "" Then
                    If cmbDepends.Items.Contains(basis) Then
                        sourceRow = ControlContext.Charge(basis)
                        flowBasis = sourceRow.FlowBasis.value

                        ' Exactly one flow-rate item is added, matching the charge's basis; for
                        ' example, FlowBasis "Mole" gives "Mole flow rate", selected. Any other
                        ' basis leaves the list empty.
                        If flowBasis = "Mass" Then
                            cmbVar.Items.Add("Mass flow rate")
                            cmbVar.SelectedItem = "Mass flow rate"
                        End If

                        If flowBasis = "Mole" Then
                            cmbVar.Items.Add("Mole flow rate")
                            cmbVar.SelectedItem = "Mole flow rate"
                        End If

                        If flowBasis = "Volume" Then
                            cmbVar.Items.Add("Volume flow rate")
                            cmbVar.SelectedItem = "Volume flow rate"
                        End If

                        ' The saved "Variable" replaces the default only when it is in the list;
                        ' with a single item, it either equals that item or is ignored.
                        x = row("Variable")

                        If cmbVar.Items.Contains(x) Then
                            cmbVar.SelectedItem = x
                        End If
                    End If
                End If

            Case "Side stream receiver"
                Dim sourceRow As Object
                Dim flowBasis As String

                basis = row("Depends")

                If basis <> "" Then
                    If cmbDepends.Items.Contains(basis) Then
                        ' Side stream receivers are checked only for Mass and Mole bases; a Volume
                        ' basis leaves the list empty.
                        sourceRow = ControlContext.SDRecv(basis)
                        flowBasis = sourceRow.FlowBasis.value

                        If flowBasis = "Mass" Then
                            cmbVar.Items.Add("Mass flow rate")
                            cmbVar.SelectedItem = "Mass flow rate"
                        End If

                        If flowBasis = "Mole" Then
                            cmbVar.Items.Add("Mole flow rate")
                            cmbVar.SelectedItem = "Mole flow rate"
                        End If

                        x = row("Variable")
                        If cmbVar.Items.Contains(x) Then
                            cmbVar.SelectedItem = x
                        End If
                    End If
                End If

            Case "Controller"
                basis = row("Depends")

                If basis <> "" Then
                    If cmbDepends.Items.Contains(basis) Then
                        ' A controller always offers these three items, and nothing is selected
                        ' unless the row's saved "Variable" matches one of them.
                        cmbVar.Items.Add("Set point")
                        cmbVar.Items.Add("Mode")
                        cmbVar.Items.Add("Output")

                        x = row("Variable")
                        If cmbVar.Items.Contains(x) Then
                            cmbVar.SelectedItem = x
                        End If

                    End If
                End If

            Case "Stage"
                basis = row("Depends")

                If basis <> "" Then
                    If cmbDepends.Items.Contains(basis) Then
                        ' A stage offers only Duty, selected as soon as its "Depends" entry is
                        ' valid.
                        cmbVar.Items.Add("Duty")
                        cmbVar.SelectedItem = "Duty"

                    End If
                End If

            Case "Jacket", "Coils", "External exchanger"
                basis = row("Depends")

                If basis <> "" Then
                    If cmbDepends.Items.Contains(basis) Then
                        ' Here "Depends" holds a heat-transfer property rather than a unit name.
                        ' "Heat transfer mode" and "Mass flow from pot" get the empty-selection
                        ' treatment, and every other property takes its items from SetHTVarOptions
                        ' without any selection being made.
                        Select Case basis
                            Case "Heat transfer mode"
                                cmbVar.Items.Add("")
                                cmbVar.SelectedItem = ""
                                cmbVar.Items.Remove("")

                                SetValueTag(row)
                            Case "Mass flow from pot"
                                cmbVar.Items.Add("")
                                cmbVar.SelectedItem = ""
                                cmbVar.Items.Remove("")

                                SetValueTag(row)
                            Case Else
                                cmbVar.Items.AddRange(SetHTVarOptions(row).ToArray)
                        End Select
                    End If
                End If


            Case "Column"

                ' A column variable exists only when pressure holdups are "Fixed", and then only
                ' for the two pressure-drop spec types listed; otherwise the list stays empty.
                If ControlContext.PressureHoldups.value = "Fixed" Then
                    Select Case ControlContext.PDropSpec.value
                        Case "Column pressure drop"
                            cmbVar.Items.Add("Column pressure drop")
                            cmbVar.SelectedItem = "Column pressure drop"
                        Case "Stage pressure drop"
                            cmbVar.Items.Add("Stage pressure drop")
                            cmbVar.SelectedItem = "Stage pressure drop"
                    End Select

                End If

            Case "Reflux drum"
                ' The reflux drum offers the single holdup variable matching HoldupBasis and
                ' selects it; any other basis leaves the list empty.
                basis = ControlContext.HoldupBasis.value
                Select Case basis
                    Case "Mole"
                        cmbVar.Items.Add("Mole holdup")
                        cmbVar.SelectedItem = "Mole holdup"
                    Case "Mass"
                        cmbVar.Items.Add("Mass holdup")
                        cmbVar.SelectedItem = "Mass holdup"
                    Case "Volume"
                        cmbVar.Items.Add("Volume holdup")
                        cmbVar.SelectedItem = "Volume holdup"

                End Select
        End Select

    End Sub

End Class
