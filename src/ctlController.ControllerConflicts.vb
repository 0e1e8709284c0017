Partial Friend Class ctlController
    Inherits ATNodeControl

#Region "WBS 1.2.2.6.3.2	Validate Controllers"
    ' WBS 1.2.2.6.3.2	Validate Controllers
    ' WBS 1.2.2.6.3.2.1	Loop through all controllers to use their Route and compare with this Unit's Route to detect conflicts
    ' WBS 1.2.2.6.3.2.2	Assume that both contoller's are in the same phase
    ' WBS 1.2.2.6.3.2.4	Add error text related to phase/type 

    Private Function ValidateVsControllers() As Boolean

        ' WBS 1.2.2.6.3.2.1	Loop through all controllers to use their Route and compare with this Unit's Route to detect conflicts

        ' 1.2.2.6.2.5.2	Validate Vs. Controllers
        ' 1.2.2.6.2.5.2.1	Loop through all Controllers
        ' 1.2.2.6.2.5.2.1.1	Confirm that Controller is to a Route
        ' 1.2.2.6.2.5.2.1.1.1	Identify unit for controller
        ' 1.2.2.6.2.5.2.1.1.2	Confirm that unit is different from this unit
        ' 1.2.2.6.2.5.2.1.1.3	Confirm that Controller Phase matches this Phase
        ' 1.2.2.6.2.5.2.1.1.4	Provide conflict message
        ' 1.2.2.6.2.5.2.2	Detect conflicts

        Dim UserControllers As Object = Me.ControlContext.UserControllers.value
        Dim ControllerID As String = String.Empty
        Dim UserController As String = String.Empty
        Dim TotalMsg As String = String.Empty
        Dim ControlMsg As String = String.Empty

        ' This controller's operating point is read once, before the loop, and each other
        ' controller is compared against it.
        Dim CBOPLoc As String = Me.ControlContext.resolve(Route).OPLoc.value
        Dim CBOPType As String = Me.ControlContext.resolve(Route).OPType.value
        Dim CBOPPhase As String = Me.ControlContext.resolve(Route).OPPhase.value
        Dim CBOPCharge As String = Me.ControlContext.resolve(Route).OPCharge.value
        Dim CBOPSDraw As String = Me.ControlContext.resolve(Route).OPSDraw.value
        Dim CBOPHTMode As String = Me.ControlContext.resolve(Route).OPHTMode.value

        Dim CUOPLoc As String = String.Empty
        Dim CUOPType As String = String.Empty
        Dim CUOPPhase As String = String.Empty
        Dim CUOPCharge As String = String.Empty
        Dim CUOPSDraw As String = String.Empty
        Dim CUOPHTMode As String = String.Empty


        ' 1.2.2.6.2.5.2.1	Loop through all Controllers

        For Each UserController In UserControllers
            ' The key is wrapped in the ContParam("...") form so it can be compared with Me.Route.
            ' A match means the entry is this controller itself, and it is skipped.
            ControllerID = "ContParam(""" & UserController & """)"
            ' Reset for each controller so one controller's conflict message is not repeated for
            ' the next.
            ControlMsg = String.Empty

            If ControllerID = Me.Route Then
                ' Same route as this controller

            Else

                ' 1.2.2.6.2.5.2.1.1.1	Identify unit for controller
                CUOPLoc = Me.ControlContext.resolve(ControllerID).OPLoc.value
                CUOPType = Me.ControlContext.resolve(ControllerID).OPType.value

                ' 1.2.2.6.2.5.2.1.1.2	Confirm that unit is different from this unit
                If CBOPLoc = CUOPLoc Then  ' Controllers have same OPLoc 

                    ' Only controllers at the same location reach here. Each case names the extra
                    ' fields that must also match before a conflict is reported.
                    Select Case CUOPLoc

                        Case "Reflux splitter"

                            ' 1.2.2.6.2.5.2.1.1.3	Confirm that Controller Phase matches this Phase

                            ' Phase confirmation depends on OP type and Controller OP type being manipulated
                            ' Assumes control carried out in same phase and manipulates same type
                            If Me.ControlContext.VAlidPhases.value = "Vapor-Liquid" Then
                                ' With Vapor-Liquid phases the phase is not compared, so a
                                ' matching type alone counts as a conflict.
                                If CBOPType = CUOPType Then ControlMsg = "Controller " & UserController & " also manipulates " & CBOPLoc & " and " & CBOPType
                            Else
                                CUOPPhase = Me.ControlContext.resolve(ControllerID).OPPhase.value
                                If CBOPPhase = CUOPPhase And CBOPType = CUOPType Then ControlMsg = "Controller " & UserController & " also manipulates " & CBOPLoc & " and " & CBOPType & " in phase " & CBOPPhase
                            End If

                        Case "Condenser", "2nd condenser"
                            ' Phase confirmation depends on OP type and Controller OP type being manipulated
                            If CBOPType = CUOPType Then ControlMsg = "Controller " & UserController & " also manipulates " & CBOPLoc & " and " & CBOPType


                        Case "Charge stream"
                            CUOPCharge = Me.ControlContext.resolve(ControllerID).OPCharge.value
                            If CBOPCharge = CUOPCharge AndAlso CBOPType = CUOPType Then ControlMsg = "Controller " & UserController & " also manipulates " & CBOPType & " for charge stream " & CBOPCharge

                        Case "Side draw"
                            CUOPSDraw = Me.ControlContext.resolve(ControllerID).OPSDraw.value
                            If CBOPSDraw = CUOPSDraw AndAlso CBOPType = CUOPType Then ControlMsg = "Controller " & UserController & " also manipulates " & CBOPType & " for side draw " & CBOPSDraw

                        Case "Coils", "Jacket", "External exchanger"
                            CUOPHTMode = Me.ControlContext.resolve(ControllerID).OPHTMode.value
                            If CBOPHTMode = CUOPHTMode AndAlso CBOPType = CUOPType Then ControlMsg = "Controller " & UserController & " also manipulates " & CBOPType & " for " & CBOPLoc & " " & CBOPHTMode

                        ' Two controllers on the pot never produce a message here.
                        Case "Pot"
                            ' 1.2.2.6.2.5.2.1.1.3.1   Conflict with Pot to provide power is also conflict with contents control
                            ' No message because Route presumes power input only

                    End Select

                    ' An empty ControlMsg may be copied here, but that leaves TotalMsg empty.
                    ' Later messages are added only when non-empty, so no blank lines appear.
                    If TotalMsg = "" Then   'No msg yet
                        TotalMsg = ControlMsg
                    ElseIf ControlMsg <> "" Then  ' Add to msg
                        TotalMsg = TotalMsg & vbNewLine & ControlMsg
                    End If

                End If

            End If

        Next

        ' 1.2.2.6.2.5.2.2	Detect conflicts

        If ErrProvider.GetError(Me.lblOPLoc) = "" Then
            ' No earlier error is shown, so this sets the conflict text, or an empty string when
            ' there are none.
            ErrProvider.SetError(Me.lblOPLoc, TotalMsg)
        ElseIf TotalMsg <> "" Then
            ' Errors already on the label from other checks are kept, and the conflicts are added
            ' below them.
            ErrProvider.SetError(Me.lblOPLoc, ErrProvider.GetError(Me.lblOPLoc) & vbNewLine & TotalMsg)
        End If

        ' True means no conflicts. Otherwise the text also goes to the message list and False is
        ' returned.
        If TotalMsg = "" Then Return True

        Call AppendMsg(TotalMsg)
        Return False

    End Function

#End Region

End Class
