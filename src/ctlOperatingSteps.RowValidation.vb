' Validates one row of the changed-parameters table against the current model settings in
' ControlContext and records the result as the row's error text. The first phase branches on the
' row's Location and applies checks for that location. Within that phase a later assignment to
' Message replaces an earlier one, and GoTo Next_Location skips the remaining checks for the
' location. The second phase compares the row with every other row in DataTable for duplicate or
' conflicting entries and appends each conflict on its own line. The combined text goes to
' row.RowError and to AppendMsg, with ValidateController, GetHTDependsOptions and SetHTVarOptions
' supplying rules for controllers and heat-transfer options.
Imports System.Windows.Forms
Imports RxnXML.ModelObjectsLogic
Imports SourceGrid2
Imports System.Collections.Specialized

Partial Class ctlOperatingSteps
    Inherits ATNodeControl


    ''' <summary>
    ''' Reads the Location, Depends, Variable and Value columns as strings, so each is expected to
    ''' hold text; a DBNull value would fail the conversion before any check runs.
    ''' </summary>
    Private Sub ValidateRow(ByVal row As DataRow)
        ' Message collects the final error text for the row; an empty string at the end means the
        ' row passed every check.
        Dim Message As String = ""
        ' TempMsg holds the conflict found against a single other row and is reset for each row in
        ' the second phase.
        Dim TempMsg As String = ""
        Dim loc As String = row("Location")
        Dim interactsWith As String = row("Depends")
        Dim targetList As String = row("Variable")
        Dim targetValue As String = row("Value")

        ' This holds the main condenser's type. The condenser branch replaces it with the type of
        ' the condenser being edited, and the vapor receiver check relies on the main condenser
        ' value.
        Dim bigFormat As String = ControlContext.Condenser.CondenserType.value

        Dim bigVentConfig As String = ControlContext.Pot.ThermalSpec.value
        Dim bigModelDetail As String = ControlContext.Pot.ModelDetail.value
        Dim bigConfiguration As String = ControlContext.Configuration.value

        Dim bigValidPhases As String = ControlContext.ValidPhases.value


        ' There is no Case Else, so an unrecognised location produces no location message and only
        ' the duplicate checks in the second phase apply to it.
        Select Case loc
            Case "Charge stream"
                Dim AllStreams As Object = ControlContext.AllChargeStreams.value

                ' These three checks run in order of increasing severity, each overwriting the
                ' last. For example, an empty Depends first gives "does not exist", then "No
                ' charge streams or doses specified", and with no streams at all, "No charge
                ' streams or doses defined".
                If Not Utilities.StringSetContains(interactsWith, AllStreams) Then
                    Message = "Charge stream or dose " & interactsWith & " does not exist"
                End If
                If interactsWith = "" Then
                    Message = "No charge streams or doses specified"
                End If
                If AllStreams.count = 0 Then
                    Message = "No charge streams or doses defined"
                End If
                ' Each user controller is looked up by the key ContParam("name"). A controller
                ' that acts on the same location, stream and variable conflicts with this row, and
                ' when several do, the last match in the list supplies the message.
                For Each contParam As String In ControlContext.UserControllers.value
                    Dim contStreamName As String = "ContParam(""" & contParam & """)"
                    If ControlContext.resolve(contStreamName).OPLoc.value = loc Then
                        If ControlContext.resolve(contStreamName).OPCharge.value = interactsWith Then
                            If ControlContext.resolve(contStreamName).OPType.value = targetList Then
                                Message = "Controller " & contParam & " also controls " & loc & ", " & interactsWith & " and " & targetList
                            End If
                        End If
                    End If
                Next

            Case "Condenser", "2nd condenser"
                ' With Configuration=Pot there is no condenser to edit, so the remaining condenser
                ' checks are skipped.
                If bigConfiguration = "Pot" Then
                    Message = "Condenser parameters cannot be modified when Configuration=Pot"
                    GoTo Next_Location
                End If
                If targetList = "" Then
                    Message = "No variable specified"
                End If
                ' Controller type names differ from the row's variable names for some entries.
                ' "Coolant mass flow rate" matches "Coolant mass flow" and "Degree of subcooling"
                ' matches "Subcooling", so each pair is compared explicitly.
                For Each contParam As String In ControlContext.UserControllers.value
                    Dim contConType As Object
                    Dim contConName As String = "ContParam(""" & contParam & """)"
                    If ControlContext.resolve(contConName).OpLoc.value = loc Then
                        contConType = ControlContext.resolve(contConName).OPType.value
                        If contConType = "Temperature" Then

                            If targetList = "Temperature" Then
                                Message = "Controller " & contParam & " also controls " & loc & " and " & targetList
                            End If

                        ElseIf contConType = "Coolant mass flow rate" Then

                            If targetList = "Coolant mass flow" Then
                                Message = "Controller " & contParam & " also controls " & loc & " and " & targetList
                            End If

                        ElseIf contConType = "Degree of subcooling" Then

                            If targetList = "Subcooling" Then
                                Message = "Controller " & contParam & " also controls " & loc & " and " & targetList
                            End If

                        ElseIf contConType = "Subcooled temperature" Then

                            If targetList = "Subcooled temperature" Then
                                Message = "Controller " & contParam & " also controls " & loc & " and " & targetList
                            End If

                        ElseIf contConType = "Pressure" Then

                            If targetList = "Pressure" Then
                                Message = "Controller " & contParam & " also controls " & loc & " and " & targetList
                            End If

                        End If
                    End If
                Next

                ' "Condenser" reads the main condenser and "2nd condenser" reads Condenser2(1).
                ' Both the type and the subcooled spec for the later checks come from whichever
                ' condenser the row names.
                Dim bigSubCSpec As String
                If loc = "Condenser" Then
                    bigFormat = ControlContext.condenser.condensertype.value
                    bigSubCSpec = ControlContext.condenser.SubCSpec.value
                Else
                    bigFormat = ControlContext.condenser2(1).condensertype.value
                    bigSubCSpec = ControlContext.condenser2(1).SubCSpec.value
                End If

                ' A subcooling variable may only change when the condenser's subcooled spec is the
                ' matching kind. For example, Variable=Subcooling with spec "Temperature" is
                ' rejected.
                If targetList = "Subcooling" And bigSubCSpec <> "Degree of subcooling" Then
                    Message = "Degree of subcooling cannot be changed when subcooled spec is " & bigSubCSpec
                End If

                If targetList = "Subcooled temperature" And bigSubCSpec <> "Temperature" Then
                    Message = "Subcooled temperature cannot be changed when subcooled spec is " & bigSubCSpec
                End If

                ' Because bigFormat was just reset, this test uses the type of the condenser in
                ' this row, not always the main one.
                If targetList = "Temperature" And bigFormat = "Total" Then
                    Message = "Subcooled temperature cannot be for a total condenser"
                End If
            Case "Controller"

                ' When no controllers exist, nothing else about the row can be checked
                ' meaningfully, so the branch ends here.
                Dim ListOfControllers As Object = ControlContext.Controllers.value
                If ListOfControllers.count = 0 Then
                    Message = "No controllers defined"
                    GoTo Next_Location
                End If

                ' Builds the lookup key for the validity flag of the controller named in Depends,
                ' for example ControllersValid("TC1") for controller TC1.
                Dim cntrValid As String = "ControllersValid(""" & interactsWith & """)"

                ' The user controller names are copied into an ArrayList so Contains can be used.
                ' Only controllers in this list have their validity flag checked.
                Dim ValidCntrList As New ArrayList
                For Each str As String In ControlContext.UserControllers.value
                    ValidCntrList.Add(str)
                Next
                If Not Utilities.StringSetContains(interactsWith, ListOfControllers) Then
                    Message = "Controller " & interactsWith & " does not exist"
                    GoTo Next_Location
                End If
                If ValidCntrList.Contains(interactsWith) AndAlso Not ControlContext.resolve(cntrValid).value Then
                    Message = "Controller " & interactsWith & " is invalid"
                    GoTo Next_Location
                End If

                ' ValidateController runs only when both Variable and Value are filled. Its result
                ' can still be replaced by the missing-controller or missing-variable messages
                ' that follow.
                If targetList <> "" And targetValue <> "" Then
                    Message = ValidateController(row)
                End If
                If interactsWith = "" Then
                    Message = "No controller specified"
                    GoTo Next_Location
                End If

                If targetList = "" Then
                    Message = "No variable specified"
                    GoTo Next_Location
                End If

            ' All distillate, vapor and dump receiver locations share this branch. The receiver
            ' number is taken from the Value column, not from Depends.
            Case "Liquid distillate receiver", "2nd condenser liquid receiver", "Liquid 1 distillate receiver", "Liquid 2 distillate receiver", "2nd condenser liquid 1 receiver", "2nd condenser liquid 2 receiver", "Vapor distillate receiver", "2nd condenser vapor receiver", "Reflux drum dump receiver", "Reflux drum liquid 1 dump receiver", "Reflux drum liquid 2 dump receiver"
                If bigConfiguration = "Pot" Then
                    Message = "Receiver cannot be modified when Configuration=Pot"
                    GoTo Next_Location
                End If

                ' An empty Value is reported first; otherwise the number may not exceed NDistRecv,
                ' so Value 3 with NDistRecv 2 is out of range.
                If targetValue = "" Then
                    Message = "No receiver specified"
                ElseIf targetValue > ControlContext.NDistRecv.value Then
                    Message = "Receiver out of range"
                End If


                ' Single-liquid receivers are valid only when the phases are Vapor-Liquid, and
                ' liquid 1 or 2 receivers only when they are not. A failure here overwrites any
                ' range message set above.
                If loc = "Liquid distillate receiver" Or loc = "2nd condenser liquid receiver" Then
                    If ControlContext.ValidPhases.value <> "Vapor-Liquid" Then
                        Message = "Invalid location for receiver"
                    End If

                ElseIf loc = "Liquid 1 distillate receiver" Or loc = "2nd condenser liquid 1 receiver" Or loc = "Liquid 2 distillate receiver" Or loc = "2nd condenser liquid 2 receiver" Then
                    If ControlContext.ValidPhases.value = "Vapor-Liquid" Then
                        Message = "Invalid location for receiver"
                    End If

                ElseIf loc = "Vapor distillate receiver" Then
                    ' A vapor distillate receiver requires the main condenser to be Partial. A
                    ' Total condenser makes this location invalid.
                    If bigFormat <> "Partial" Then
                        Message = "Invalid location for receiver"
                    End If

                ElseIf loc = "2nd condenser vapor receiver" Then
                    ' The 2nd condenser vapor receiver checks the type of Condenser2(1), not the
                    ' main condenser.
                    If ControlContext.Condenser2(1).CondenserType.value <> "Partial" Then
                        Message = "Invalid location for receiver"
                    End If

                ElseIf loc = "Reflux drum dump receiver" Then
                    If ControlContext.ValidPhases.value <> "Vapor-Liquid" Then
                        Message = "Invalid location for receiver"
                    End If

                ElseIf loc = "Reflux drum liquid 1 dump receiver" Or loc = "Reflux drum liquid 2 dump receiver" Then
                    If ControlContext.ValidPhases.value = "Vapor-Liquid" Then
                        Message = "Invalid location for receiver"
                    End If
                End If
            ' Reflux splitter rows need a column configuration and, when more than one liquid
            ' phase is possible, a phase in Depends.
            Case "Reflux splitter"
                If bigConfiguration = "Pot" Then
                    Message = "Reflux splitter specifications cannot be modified when Configuration=Pot"
                    GoTo Next_Location
                End If
                If ControlContext.ValidPhases.value <> "Vapor-Liquid" Then
                    If interactsWith = "" Then
                        Message = "Phase must be specified"
                    End If
                End If

                ' Any controller whose type is a reflux or distillate rate or ratio conflicts with
                ' the splitter; the controller's location is not compared. With Vapor-Liquid
                ' phases every such controller conflicts, otherwise only one on the same phase as
                ' Depends.
                For Each contParam As String In ControlContext.UserControllers.value
                    Dim contParType As Object
                    Dim contParName As String = "ContParam(""" & contParam & """)"
                    contParType = ControlContext.resolve(contParName).OPType.value
                    If contParType = "Reflux ratio" OrElse contParType = "Reflux mole flow rate" OrElse
                        contParType = "Reflux mass flow rate" OrElse contParType = "Distillate mole flow rate" OrElse contParType = "Distillate mass flow rate" Then
                        If ControlContext.ValidPhases.value = "Vapor-Liquid" Then
                            Message = "Controller " & contParam & " also controls " & targetList
                        ElseIf ControlContext.resolve(contParName).OPPhase.value = interactsWith Then
                            Message = "Controller " & contParam & " also controls " & interactsWith & " of " & targetList
                        End If
                    End If
                Next
            ' This follows the same pattern as the charge stream branch. Later checks overwrite
            ' earlier ones, so the broadest problem is reported.
            Case "Side stream receiver"
                If bigConfiguration = "Pot" Then
                    Message = "Receiver cannot be modified when Configuration=Pot"
                    GoTo Next_Location
                End If
                Dim TheSDrecv As Object = ControlContext.SDRec.value
                If Not Utilities.StringSetContains(interactsWith, TheSDrecv) Then
                    Message = "Side stream receiver " & interactsWith & " does not exist"
                End If
                If interactsWith = "" Then
                    Message = "No side stream receiver specified"
                End If
                If TheSDrecv.count = 0 Then
                    Message = "No side stream receivers defined"
                End If

                For Each contParam As String In ControlContext.UserControllers.value
                    Dim contSDRecv As String = "ContParam(""" & contParam & """)"
                    If ControlContext.resolve(contSDRecv).OPLoc.value = loc Then
                        If ControlContext.resolve(contSDRecv).OPSDraw.value = interactsWith Then
                            If ControlContext.resolve(contSDRecv).OPType.value = targetList Then
                                Message = "Controller " & contParam & " also controls " & loc & ", " & interactsWith & " and " & targetList
                            End If
                        End If
                    End If
                Next
            ' For the pot, the Variable column decides which combination of Configuration, Model
            ' Detail and Thermal Specification allows the change.
            Case "Pot"
                Select Case targetList
                    Case "Duty"
                        If bigModelDetail = "Shortcut" And bigVentConfig = "Duty" Then
                            ' The allowed case clears Message explicitly, so only the controller
                            ' conflicts found below can produce an error.
                            Message = ""
                        Else
                            Message = "Pot duty cannot be changed unless Model Detail=Shortcut and Thermal Specification=Duty"
                        End If

                        ' Unlike the other branches, each controller already driving pot duty is
                        ' appended on a new line. Two such controllers therefore give two lines
                        ' instead of one.
                        For Each contParam As String In ControlContext.UserControllers.value
                            Dim contPotName As String = "ContParam(""" & contParam & """)"
                            If ControlContext.resolve(contPotName).OPLoc.value = "Pot" And ControlContext.resolve(contPotName).OPType.value = "Duty" Then
                                If Message = "" Then
                                    Message = "Controller " & contParam & " also controls Pot Duty"
                                Else
                                    Message = Message & vbCrLf & "Controller " & contParam & " also controls Pot Duty"
                                End If
                            End If
                        Next
                    Case "Temperature"
                        ' Temperature needs Configuration=Pot, Shortcut detail and a Temperature
                        ' thermal spec all at once; any other combination is rejected.
                        If bigConfiguration = "Pot" And bigModelDetail = "Shortcut" And bigVentConfig = "Temperature" Then
                            Message = ""
                        Else
                            Message = "Pot duty cannot be changed unless Configuration=Pot, Model Detail=Shortcut and Thermal Specification=Temperature"
                        End If

                        For Each contParam As String In ControlContext.UserControllers.value
                            Dim contPotName As String = "ContParam(""" & contParam & """)"
                            If ControlContext.resolve(contPotName).OPLoc.value = "Pot" And ControlContext.resolve(contPotName).OPType.value = "Temperature" Then
                                If Message = "" Then
                                    Message = "Controller " & contParam & " also controls Pot Temperature"
                                Else
                                    Message = Message & vbCrLf & "Controller " & contParam & " also controls Pot Temperature"
                                End If
                            End If
                        Next
                    Case "Mass boilup rate"
                        ' As coded, the boilup rate variables pass only when Configuration is
                        ' something other than Pot, with Shortcut detail and the matching thermal
                        ' spec.
                        If bigConfiguration <> "Pot" And bigModelDetail = "Shortcut" And bigVentConfig = "Mass boilup rate" Then
                            Message = ""
                        Else
                            Message = "Pot duty cannot be changed unless Configuration=Pot, Model Detail=Shortcut and Thermal Specification=Mass boilup rate"
                        End If
                    Case "Mole boilup rate"
                        If bigConfiguration <> "Pot" And bigModelDetail = "Shortcut" And bigVentConfig = "Mole boilup rate" Then
                            Message = ""
                        Else
                            Message = "Pot duty cannot be changed unless Configuration=Pot, Model Detail=Shortcut and Thermal Specification=Mole boilup rate"
                        End If
                    Case "Vent pressure"
                        ' Contains is a substring test, so Valid Phases "Vapor-Liquid-Liquid" also
                        ' passes. Vent vapor must also be checked and the configuration must be
                        ' Pot.
                        If bigConfiguration = "Pot" And ControlContext.Pot.Vent_vapor.value And bigValidPhases.Contains("Vapor-Liquid") Then
                            Message = ""
                        Else
                            Message = "Vent pressure cannot be changed unless Configuration=Pot, Valid Phases=Vapor-Liquid or Vapor-Liquid-Liquid and Vent Vapor is checked."
                        End If
                    ' The heat transfer coefficient has no preconditions and is always accepted
                    ' here.
                    Case "Heat transfer coefficient"
                        Message = ""
                    ' Any other variable, including an empty one, is reported as not selected.
                    Case Else
                        Message = "No variable selected"
                End Select
            Case "Jacket", "Coils", "External exchanger"
                ' The block applies only when both conditions hold; a Pot configuration with
                ' rigorous detail may still edit these locations.
                If bigConfiguration = "Pot" And bigModelDetail = "Shortcut" Then
                    Message = "Jacket/Coils/External exchanger specifications cannot be modified when Model Detail=Shortcut"
                    GoTo Next_Location
                End If
                Dim avail_heat As Boolean
                Dim avail_cool As Boolean

                ' Reads whether heating and cooling are defined for the chosen exchanger location.
                ' The two flags drive the availability and mode checks below.
                Select Case loc
                    Case "Jacket"
                        avail_heat = ControlContext.Pot.HeatTransfer.JacketHeating.value
                        avail_cool = ControlContext.Pot.HeatTransfer.JacketCooling.value
                    Case "Coils"
                        avail_heat = ControlContext.Pot.HeatTransfer.CoilsHeating.value
                        avail_cool = ControlContext.Pot.HeatTransfer.CoilsCooling.value
                    Case "External exchanger"
                        avail_heat = ControlContext.Pot.HeatTransfer.ExtHXHeating.value
                        avail_cool = ControlContext.Pot.HeatTransfer.ExtHXCooling.value
                End Select

                ' Only the first failing test in this chain is reported. The order is
                ' availability, horizontal jacket, missing mode, mode not offered by
                ' GetHTDependsOptions, mode change without both services, then the variable check
                ' from SetHTVarOptions.
                If avail_heat = False And avail_cool = False Then
                    Message = "No " & loc & " available"
                ElseIf loc = "Jacket" AndAlso ControlContext.Pot.Orientation.value = "Horizontal" Then
                    Message = loc & " is not a valid heat transfer location when the pot is horizontal"
                ElseIf interactsWith = "" Then
                    Message = "Heating, Cooling or Mode not specified"
                ElseIf Not GetHTDependsOptions(loc).Contains(interactsWith) Then
                    Message = "Invalid mode option " & interactsWith & " for location " & loc
                ElseIf (Not avail_heat Or Not avail_cool) And interactsWith = "Heat transfer mode" Then
                    Message = "Must have both " & loc & " heating and cooling defined to change Heat transfer mode"
                ElseIf interactsWith <> "Heat transfer mode" And interactsWith <> "Mass flow from pot" Then
                    If Not SetHTVarOptions(row).Contains(targetList) Then
                        Message = "Variable " & targetList & " is not valid for " & loc & ", " & interactsWith
                    End If
                Else
                    Message = ""
                End If

                ' A controller on the same exchanger, mode and variable overwrites any message set
                ' by the chain above.
                For Each contParam As String In ControlContext.UserControllers.value
                    Dim contHTName As String = "ContParam(""" & contParam & """)"
                    If ControlContext.resolve(contHTName).OPLoc.value = loc Then
                        If ControlContext.resolve(contHTName).OPHTMode.value = interactsWith Then
                            If ControlContext.resolve(contHTName).OPType.value = targetList Then
                                Message = "Controller " & contParam & " also controls " & targetList & " for " & interactsWith & " on " & loc
                            End If
                        End If
                    End If
                Next

                ''''*************************************Reflux Drum Holdups*********************************************************
            Case "Reflux drum"
                ' Drum holdups exist only for a column with a reflux drum whose pressures and
                ' holdups are specified rather than calculated.
                If bigConfiguration = "Pot" Then
                    Message = "Drum holdup cannot be modified when Configuration=Pot"
                    GoTo Next_Location
                End If
                If (ControlContext.RefluxDrum.value = "No") Or
                   (ControlContext.PressureHoldups.value = "Calculated") Then
                    Message = "Drum holdup cannot be modified unless Reflux Drum is present and Pressures and Holdups are specified"
                    GoTo Next_Location
                End If
                ' The holdup variable must match the holdup basis, so Mass holdup is rejected when
                ' the basis is Volume. Variables outside the three listed cases pass without a
                ' check.
                Dim holdupBasis As String = ControlContext.HoldupBasis.value

                Select Case targetList
                    Case "Volume holdup"
                        If holdupBasis = "Volume" Then
                            'no message label
                        Else
                            Message = "Drum volume holdup cannot be modified unless holdup basis is Volume. Please modify the holdup basis or delete row from the Changed Parameters table."
                        End If
                    Case "Mass holdup"
                        If holdupBasis = "Mass" Then
                            'no message label
                        Else
                            Message = "Drum mass holdup cannot be modified unless holdup basis is Mass. Please modify the holdup basis or delete row from the Changed Parameters table."
                        End If
                    Case "Mole holdup"
                        If holdupBasis = "Mole" Then
                            'no message label
                        Else
                            Message = "Drum mole holdup cannot be modified unless holdup basis is Mole. Please modify the holdup basis or delete row from the Changed Parameters table."
                        End If
                End Select

            Case "Stage"
                ' Stage duty rows require a batch distillation column, and the stage number is
                ' read from Depends.
                If bigConfiguration <> "Batch distillation column" Then
                    Message = "Stage duty cannot be modified unless Configuration=Batch distillation column"
                    GoTo Next_Location
                End If
                If interactsWith = "" Then
                    Message = "Stage number not specified"
                End If
            ' Unlike most branches, this one falls through without a GoTo, but it has no further
            ' checks anyway.
            Case "Column"
                If bigConfiguration <> "Batch distillation column" Then
                    Message = "Column specifications cannot be modified unless Configuration=Batch distillation column"
                End If
            ' An empty location is reported here, and the row still goes through the duplicate
            ' checks.
            Case ""
                Message = "No location specified"
        End Select

' Every location branch, whether it finishes or jumps, continues here for the comparison against
' the other rows.
Next_Location:

        ' These three locations use mode-aware duplicate rules rather than the generic match on
        ' location, Depends and ValueTag.
        Dim HTLoc As New StringCollection
        HTLoc.Add("Jacket")
        HTLoc.Add("Coils")
        HTLoc.Add("External exchanger")

        Dim r As DataRow
        ' Each other row is compared by reference; the row under validation is skipped so it is
        ' not reported as its own duplicate.
        For Each r In DataTable.Rows
            If Not r Is row Then
                TempMsg = ""
                ' On a heat-transfer location, Heating and Cooling rows conflict when they change
                ' the same variable. For example, Jacket/Heating/Temperature and
                ' Jacket/Cooling/Temperature clash, while different variables do not.
                If r("Location") = loc AndAlso HTLoc.Contains(loc) Then
                    If interactsWith = "Heating" OrElse interactsWith = "Cooling" Then
                        ' The negated condition leaves the Then branch empty. Only a Heating or
                        ' Cooling row with the same variable reaches the Else branch and sets a
                        ' message.
                        If Not (((r("Depends") = "Heating") Or (r("Depends") = "Cooling")) AndAlso (r("Variable") = targetList)) Then
                            'Do nothing these conditions cause error message
                        Else
                            TempMsg = "Changing same variable, " & targetList & ", for different modes of " & loc
                            ' Jumps straight to the accumulation step and skips the remaining
                            ' branches for this row.
                            GoTo Next_Row
                        End If

                    ElseIf interactsWith = "Heat transfer mode" OrElse interactsWith = "Mass flow from pot" Then
                        ' "Heat transfer mode" and "Mass flow from pot" may appear only once per
                        ' location, whatever the variable.
                        If r("Depends") = interactsWith Then
                            'dont allow dups here - dups means attempt to input an existing locdepends
                            TempMsg = "Duplicate entry for " & loc & ", " & interactsWith
                            GoTo Next_Row
                        End If


                    Else
                        TempMsg = ""
                    End If

                ElseIf r("Location") = loc AndAlso loc = "Controller" AndAlso r("Depends") = interactsWith Then
                    ' Controller rows are duplicates only when controller and variable both match.
                    ' The same controller with different variables is allowed.
                    If r("Variable") = targetList Then
                        'dont allow dups here
                        TempMsg = "Duplicate entry for " & loc & ", " & interactsWith & ", " & targetList
                    Else
                        TempMsg = ""
                    End If
                ElseIf r("Location") = loc AndAlso loc = "Reflux splitter" Then
                    ' The splitter accepts one row per phase, and all of its rows must set the
                    ' same variable. Liquid 1 with Reflux ratio and Liquid 2 with Distillate mass
                    ' flow rate conflict.
                    If r("Depends") = interactsWith Then
                        TempMsg = "Multiple specifications are not allowed for the " & loc
                    ElseIf r("Variable") <> targetList Then
                        TempMsg = "Reflux specification must be the same for all phases"
                    Else
                        TempMsg = ""
                    End If

                ElseIf Not r Is row AndAlso r("Location") = loc AndAlso r("Depends") = interactsWith AndAlso r("ValueTag") = row("ValueTag") Then
                    ' This is the generic rule for every other location: same location, same
                    ' Depends and same ValueTag. When Depends is empty, the message leaves it out.
                    If interactsWith = "" Then
                        TempMsg = "Duplicate entry for " & loc & ", " & targetList
                    Else
                        TempMsg = "Duplicate entry for " & loc & ", " & interactsWith & ", " & targetList
                    End If
                Else
                    TempMsg = ""
                End If
Next_Row:
                ' The first conflict fills an empty Message and later ones are added on new lines.
                ' The location message from the first phase, if any, therefore stays on the first
                ' line.
                If TempMsg <> "" And Message = "" Then
                    Message = TempMsg
                ElseIf TempMsg <> "" Then
                    Message = Message & vbCrLf & TempMsg
                End If
            End If
        Next

        ' Assigning an empty string clears any error left by an earlier validation, so a corrected
        ' row loses its error marker.
        row.RowError = Message
        AppendMsg(Message)
    End Sub

End Class
