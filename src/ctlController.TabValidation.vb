' Re-checks two tab pages of a controller editor each time one is left, reading stored values back
' through ControlContext and comparing them with the page's controls. Each failed rule appends a
' message through AppendMsg and marks the matching label through ErrProvider. Each rule that
' passes clears its label with an empty string, so old markers go away. Each handler takes the
' page's earlier validity from Utils.PageValidP and works out the new one. It raises
' PageValidChanged only when the two differ, so listeners hear about changes rather than about
' every validation.
Imports System.Text.RegularExpressions
Imports System.Math
Imports SourceLibrary
Imports BatchSepAlgs
Imports ACM_Options_Classes
Imports RxnXML
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlController
    Inherits ATNodeControl

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

#End Region

#Region "Tab Validation"

#Region "Connections Tab"

    Private Sub tpgConnections_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgConnections.Validated
        Dim valid As Boolean = True
        Dim vsOPChanged As Boolean = True
        ' Builds the quoted-index path that identifies this controller, for example with Index 3
        ' the text ACMAttribute followed by ("3"); adding a dot and a control's Tag addresses that
        ' control's stored field.
        Dim CmpVarInErr As String = ACMAttribute & "(""" & Index & """)"
        Dim ensemble As Object
        Dim msg As String = ""
        Dim MaxOPStepNum As Integer
        Dim PrevSt As String
        Dim validPhases As String
        Dim PVType As String

        MaxOPStepNum = ControlContext.NStageAct.value
        ' PrevSt is the stored output location, not the combo's displayed text, so every location
        ' rule below tests what resolve returns.
        PrevSt = ControlContext.resolve(CmpVarInErr & "." & cmbOPLoc.Tag).value
        validPhases = ControlContext.ValidPhases.value
        PVType = ControlContext.resolve(CmpVarInErr & "." & cmbPVType.Tag).value
        ' Despite its name this holds the page's earlier validity, which is compared with the new
        ' result at the end.
        vsOPChanged = Utils.PageValidP(sender)

        ' Helper results only clear the flag, and checking goes on, so one pass reports every
        ' problem on the page.
        If Not ValidatePVType() Then valid = False
        If Not ValidateSetPoint() Then valid = False

        'Check stage # does not exceed the total # of stages
        Dim iVal As Integer = ControlContext.resolve(CmpVarInErr & "." & nudPVStage.Tag).value
        ' Tested only while the stage control is enabled, and equality also fails: with
        ' MaxOPStepNum 10, stage 10 is rejected and stage 9 passes.
        If nudPVStage.Enabled = True AndAlso iVal >= MaxOPStepNum Then
            valid = False
            msg = "Stage " & iVal & " > total number of stages " & MaxOPStepNum & vbNewLine & "Edit value to fix this problem"
            AppendMsg(msg)
            ErrProvider.SetError(lblPVStage, msg)
        Else
            ErrProvider.SetError(lblPVStage, "")
        End If

        If Not ValidatePVPhase() Then
            valid = False
            msg = "No valid process variable phase selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblPVPhase, msg)
        Else
            ErrProvider.SetError(lblPVPhase, "")
        End If

        'Check pv component is in the component list
        If cmbPVComponent.Enabled = True Then
            ' The component collection is late-bound, so it is copied into an ArrayList to get a
            ' Contains lookup for the selected item.
            ensemble = ControlContext.ComponentList.components
            Dim ens As New ArrayList
            For Each component As String In ensemble
                ens.Add(component)
            Next
            ' An empty selection gets its own message before the membership test, so the two
            ' failures can be told apart.
            If cmbPVComponent.SelectedItem = "" Then
                valid = False
                msg = "No component selected"
                AppendMsg(msg)
                ErrProvider.SetError(lblPVComponent, msg)
            ElseIf Not (ens.Contains(cmbPVComponent.SelectedItem)) Then
                valid = False
                msg = "Selected component not in component set"
                AppendMsg(msg)
                ErrProvider.SetError(lblPVComponent, msg)
            Else
                ErrProvider.SetError(lblPVComponent, "")
            End If
        Else
            ErrProvider.SetError(lblPVComponent, "")
        End If

        'Check op variable location
        If cmbOPLoc.SelectedItem = "" Then
            msg = "Invalid output variable location selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPLoc, msg)
            valid = False
        ElseIf Not cmbOPLoc.Items.Contains(PrevSt) Then
            msg = "Invalid output variable location selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPLoc, msg)
            valid = False
        ElseIf (PVType = "Jacket heating duty" Or PVType = "Jacket cooling duty") And PrevSt <> "Jacket" Then
            msg = "Invalid output variable location selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPLoc, msg)
            valid = False
        ElseIf (PVType = "Coils heating duty" Or PVType = "Coils cooling duty") And PrevSt <> "Coils" Then
            msg = "Invalid output variable location selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPLoc, msg)
            valid = False
        ElseIf (PVType = "External exchanger heating duty" Or PVType = "External exchanger cooling duty") And PrevSt <> "External exchanger" Then
            msg = "Invalid output variable location selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPLoc, msg)
            valid = False
        Else
            ErrProvider.SetError(lblOPLoc, "")
        End If

        'Check op charge stream
        If PrevSt = "Charge stream" Then
            ' A charge stream is required only when the location is Charge stream; for any other
            ' location the label is cleared instead.
            If cmbOPCharge.SelectedItem = "" Then
                valid = False
                msg = "Output charge stream not specified"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPChargeStream, msg)
            Else
                ErrProvider.SetError(lblOPChargeStream, "")
            End If
        Else
            ErrProvider.SetError(lblOPChargeStream, "")
        End If

        'Check op side draw stream
        If PrevSt = "Side draw" Then
            If cmbOPSideDraw.SelectedItem = "" Then
                valid = False
                msg = "Output side draw not specified"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPSideDraw, msg)
            Else
                ErrProvider.SetError(lblOPSideDraw, "")
            End If
        Else
            ErrProvider.SetError(lblOPSideDraw, "")
        End If

        ' IsMatch with these literal patterns works as a substring test, so the phase is needed
        ' only for the reflux splitter when the valid phases include one of the two-liquid
        ' options.
        If PrevSt = "Reflux splitter" AndAlso (System.Text.RegularExpressions.Regex.IsMatch(validPhases, "Liquid-Liquid") Or _
      System.Text.RegularExpressions.Regex.IsMatch(validPhases, "Liquid-FreeWater")) Then
            ' Items beginning with a space count as no real phase chosen.
            If System.Text.RegularExpressions.Regex.IsMatch(cmbOPPhase.SelectedItem, "^ ") Then
                valid = False
                msg = "Output phase not specified"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPPhase, msg)
            Else
                ErrProvider.SetError(lblOPPhase, "")
            End If
        Else
            ErrProvider.SetError(lblOPPhase, "")
        End If

        ' Cleared first because the three blocks below run only for their own location; for any
        ' other location the label stays clear.
        ErrProvider.SetError(lblOPHTMode, "")
        If PrevSt = "Jacket" Then
            ' A heating type clashes with mode Cooling and a cooling type with mode Heating; for
            ' example "Jacket heating T diff" with "Cooling" fails.
            If (PVType = "Jacket heating T diff" Or PVType = "Jacket heating duty") AndAlso cmbOPHTMode.SelectedItem = "Cooling" Then
                valid = False
                msg = "Heating and cooling cannot be active at the same time"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPHTMode, msg)
            ElseIf (PVType = "Jacket cooling T diff" Or PVType = "Jacket cooling duty") AndAlso cmbOPHTMode.SelectedItem = "Heating" Then
                valid = False
                msg = "Heating and cooling cannot be active at the same time"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPHTMode, msg)
            Else
                ErrProvider.SetError(lblOPHTMode, "")
            End If
        End If

        ' Same heating and cooling clash rule as for the jacket, applied to the Coils types.
        If PrevSt = "Coils" Then
            If (PVType = "Coils heating T diff" Or PVType = "Coils heating duty") AndAlso cmbOPHTMode.SelectedItem = "Cooling" Then
                valid = False
                msg = "Heating and cooling cannot be active at the same time"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPHTMode, msg)
            ElseIf (PVType = "Coils cooling T diff" Or PVType = "Coils cooling duty") AndAlso cmbOPHTMode.SelectedItem = "Heating" Then
                valid = False
                msg = "Heating and cooling cannot be active at the same time"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPHTMode, msg)
            Else
                ErrProvider.SetError(lblOPHTMode, "")
            End If
        End If
        ' Same clash rule again for the External exchanger types.
        If PrevSt = "External exchanger" Then
            If (PVType = "External exchanger heating T diff" Or PVType = "External exchanger heating duty") AndAlso cmbOPHTMode.SelectedItem = "Cooling" Then
                valid = False
                msg = "Heating and cooling cannot be active at the same time"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPHTMode, msg)
            ElseIf (PVType = "External exchanger cooling T diff" Or PVType = "External exchanger cooling duty") AndAlso cmbOPHTMode.SelectedItem = "Heating" Then
                valid = False
                msg = "Heating and cooling cannot be active at the same time"
                AppendMsg(msg)
                ErrProvider.SetError(lblOPHTMode, msg)
            Else
                ErrProvider.SetError(lblOPHTMode, "")
            End If
        End If

        ' The stored output type must be one of the combo's items before ValidateOPType is asked
        ' to check it in detail.
        If cmbOPType.Items.Contains(ControlContext.resolve(CmpVarInErr).OPType.value) Then
            If Not ValidateOPType() Then valid = False
        Else
            valid = False
            msg = "Invalid output variable type selected"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPType, msg)
        End If

        ' These last checks also run after earlier failures, and their false results count like
        ' the others.
        If Not ValidateVsControllers() Then valid = False
        If Not ValidateVsOpSteps() Then valid = False

        ' Fires only on a change: earlier true and now false raises the event with false, while
        ' false followed by false raises nothing.
        If vsOPChanged <> valid Then
            RaiseEvent PageValidChanged(sender, valid)
        End If
    End Sub

#End Region

#Region "Parameters Tab"

    ''' <summary>
    ''' Checks that the process variable and output variable ranges are well ordered.
    ''' </summary>
    Private Sub tpgParameters_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgParameters.Validated
        ' valid is the earlier page state and valid2 the new result; they are compared at the end.
        Dim valid As Boolean = Utils.PageValidP(sender)
        Dim valid2 As Boolean = True
        ' The Parameters tab addresses this controller through the Cont prefix with the quoted
        ' index.
        Dim varInErr As String = "Cont(""" & Index & """)"
        Dim msg As String
        'Need to check that min is less than max for output
        'uoVar & PV range
        If ControlContext.resolve(varInErr).PVmin.value >= ControlContext.resolve(varInErr).PVmax.value Then
            ' Equal limits also fail, for example PVmin 5 and PVmax 5, and both range labels show
            ' the message.
            valid2 = False
            msg = "Process variable range minimum >= maximum"
            AppendMsg(msg)
            ErrProvider.SetError(lblPVRangeMin, msg)
            ErrProvider.SetError(lblPVRangeMax, msg)
        Else
            ErrProvider.SetError(lblPVRangeMin, "")
            ErrProvider.SetError(lblPVRangeMax, "")
        End If

        ' Same rule for the output range: OPmin 0 with OPmax 100 passes, while OPmin 100 with
        ' OPmax 0 fails.
        If ControlContext.resolve(varInErr).OPmin.value >= ControlContext.resolve(varInErr).OPmax.value Then
            valid2 = False
            msg = "Output variable range minimum >= maximum"
            AppendMsg(msg)
            ErrProvider.SetError(lblOPRangeMin, msg)
            ErrProvider.SetError(lblOPRangeMax, msg)
        Else
            ErrProvider.SetError(lblOPRangeMin, "")
            ErrProvider.SetError(lblOPRangeMax, "")
        End If

        ' The event is raised only when the new result differs from the earlier state.
        If valid <> valid2 Then
            RaiseEvent PageValidChanged(sender, valid2)
        End If
    End Sub

#End Region

#End Region

End Class
