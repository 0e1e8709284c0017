' Checks whether the operating step being edited changes the same quantity as any existing
' operating step. It reads the edited step's location, type, phase, charge, side draw and
' heat-transfer mode from the route. It then walks every change of every listed operating step,
' applying a rule chosen by the operation type. Conflicts are joined one per line, shown on the
' operation-type label's error provider and passed to AppendMsg. The function returns True only
' when no conflict is found.
Partial Friend Class ctlController
    Inherits ATNodeControl

    Private Function ValidateVsOpSteps() As Boolean
        Dim msg As String
        Dim StepName As String
        Dim MatchPhase As String
        Dim MatchX As String
        Dim I As Integer
        Dim J As String

        Dim opstp As String, opstps As Object
        Dim OpLoc As String, OpPhase As String, OPType As String, RatioType As String, OpCharge As String, _
            OPSDraw As String

        ' Get Step Parameters
        opstps = ControlContext.OpSteps.value
        OpLoc = ControlContext.resolve(Route).OPloc.value
        OPType = ControlContext.resolve(Route).OPType.value
        OpPhase = ControlContext.resolve(Route).OPPhase.value
        OpCharge = ControlContext.resolve(Route).OPCharge.value
        OPSDraw = ControlContext.resolve(Route).OPSDraw.value
        RatioType = ControlContext.resolve(Route).OPHTMode.value
        ' For reflux and distillate types, ValidPhases decides whether phase matters: with
        ' "Vapor-Liquid", any reflux splitter change conflicts; otherwise only a change with the
        ' same phase does.
        MatchPhase = ControlContext.ValidPhases.value
        msg = ""
        MatchX = ""

        For Each opstp In opstps
            ' The step key is quoted inside the path, so a step A gives OpStep("A"), and its first
            ' change resolves as OpStep("A").Change(1).
            StepName = "OpStep(""" & opstp & """)"
            For Each I In ControlContext.resolve(StepName).Vars.value
                J = StepName & ".Change(" & I & ")"
                Dim MatchLoc As String
                Dim MatchChange As String
                MatchLoc = ControlContext.resolve(J).Loc.value
                MatchChange = ControlContext.resolve(J).Change.value
                ' Reset for each change, so a case that finds no match cannot carry over the
                ' previous change's text.
                MatchX = ""
                Select Case OPType
                    ' Reflux and distillate types conflict with any change at the reflux splitter,
                    ' whatever that change's own type is.
                    Case "Reflux ratio", "Reflux mole flow rate", "Reflux mass flow rate", "Distillate mole flow rate", "Distillate mass flow rate"
                        If MatchLoc = "Reflux splitter" Then
                            If MatchPhase = "Vapor-Liquid" Then
                                MatchX = "Operating step " & opstp & " also manipulates " & OPType
                            Else
                                If ControlContext.resolve(J).Phase.value = OpPhase Then
                                    MatchX = "Operating step " & opstp & " also manipulates " & OpPhase & " of " & OPType
                                End If
                            End If
                        Else
                            MatchX = ""
                        End If
                    ' Duty and boilup types need the same location, the same changed quantity and
                    ' the same heat-transfer mode before they count as a conflict.
                    Case "Duty", "Medium temperature", "Medium inlet temperature", "Medium mass flow rate", "Mass boilup rate", "Mole boilup rate"
                        If MatchLoc = OpLoc Then
                            If MatchChange = OPType And ControlContext.resolve(J).HTMode.value = RatioType Then
                                MatchX = "Operating step " & opstp & " also manipulates " & MatchLoc & ", " & RatioType & " and " & OPType
                            End If
                        Else
                            MatchX = ""
                        End If
                    Case "Steam pressure", "Steam temperature", "Steam mass flow rate"
                        If MatchLoc = OpLoc Then
                            If MatchChange = OPType And ControlContext.resolve(J).HTMode.value = RatioType Then
                                MatchX = "Operating step " & opstp & " also manipulates " & MatchLoc & ", " & RatioType & " and " & OPType
                            End If
                        Else
                            MatchX = ""
                        End If
                    ' Fraction vaporized is compared against the external exchanger, whatever
                    ' location the edited step uses.
                    Case "Fraction vaporized"
                        If MatchLoc = "External exchanger" Then
                            If MatchChange = OPType And ControlContext.resolve(J).HTMode.value = RatioType Then
                                MatchX = "Operating step " & opstp & " also manipulates " & MatchLoc & ", " & RatioType & " and " & OPType
                            End If
                        Else
                            MatchX = ""
                        End If
                    ' The branches are tried in order. First comes the same location with the same
                    ' charge. Next is a side draw against a side stream receiver naming the same
                    ' draw. Last is the same location for anything but a charge stream, since a
                    ' charge stream must also match its charge.
                    Case "Mass flow rate", "Mole flow rate", "Volume flow rate"
                        If MatchChange = OPType Then
                            If MatchLoc = OpLoc AndAlso ControlContext.resolve(J).Charge.value = OpCharge Then
                                MatchX = "Operating step " & opstp & " also manipulates " & OpLoc & " " & OpCharge & " and " & OPType
                            ElseIf OpLoc = "Side draw" AndAlso MatchLoc = "Side stream receiver" _
                                AndAlso ControlContext.resolve(J).Receiver.value = OPSDraw Then
                                MatchX = "Operating step " & opstp & " also manipulates side draw " & OPSDraw
                            ElseIf MatchLoc = OpLoc _
                                AndAlso Not (OpLoc = "Charge stream") Then
                                MatchX = "Operating step " & opstp & " also manipulates " & MatchLoc & " and " & OPType
                            Else
                                MatchX = ""
                            End If
                        End If
                    ' The coolant conflict is keyed on the change name "Coolant mass flow" rather
                    ' than on OPType.
                    Case "Coolant mass flow rate"
                        If MatchLoc = OpLoc Then
                            If MatchChange = "Coolant mass flow" Then
                                MatchX = "Operating step " & opstp & " also manipulates " & OPType
                            End If
                        End If
                    Case "Degree of subcooling", "Temperature"
                        If MatchLoc = OpLoc Then
                            If MatchChange = OPType Then
                                MatchX = "Operating step " & opstp & " also manipulates " & OPType
                            End If
                        End If
                    Case Else
                        MatchX = ""
                End Select
                ' The first match starts the message. Later matches are added on new lines, and
                ' empty results are skipped.
                If msg = "" Then
                    msg = MatchX
                Else
                    If Not MatchX = "" Then
                        msg = msg & vbCrLf & MatchX
                    End If
                End If
            Next
        Next
        ' Error text already on lblOPType is kept, and new conflicts go below it. With no prior
        ' error, the label is set to msg, which clears it when msg is empty.
        If ErrProvider.GetError(lblOPType) = "" Then
            ErrProvider.SetError(lblOPType, msg)
        Else
            If msg <> "" Then
                ErrProvider.SetError(lblOPType, ErrProvider.GetError(lblOPType) & vbCrLf & msg)
            End If
        End If

        ' AppendMsg receives only the conflicts found here, not any earlier label error.
        If msg = "" Then
            Return True
        Else
            AppendMsg(msg)
            Return False
        End If

    End Function

End Class
