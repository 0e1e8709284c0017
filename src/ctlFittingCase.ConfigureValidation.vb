' Checks the fitting-case configuration tab and turns the result into a status that drives the
' status text, the Fit and Interrupt buttons and the results panels. When the tab control is
' validated, its handler runs the configure-page checks and then passes the collected messages to
' BSTop.ShowHelp. The page checks run only in Fitting run mode. They build one summary message,
' set an error mark on each checked group, pick a status through SetStatus and raise
' PageValidChanged when page validity flips. ACMValueChanged reacts to changes in run mode,
' fitting progress and reactions by toggling Fit and re-running validation. Late binding on
' resolved context objects depends on Option Strict Off.
Option Strict Off
Option Explicit On

Partial Friend Class ctlFittingCase
    Inherits ATNodeControl

    Public Delegate Sub PageValidChangedEventHandler(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)

    Public Delegate Sub ValidChangedEventHandler(ByVal sender As ctlABSForm)

    Private Sub tabFittingCase_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabFittingCase.Validated
        ErrorMsg = ""

        ' The page handler is called directly with tpgConfigure as sender, so the validity lookup
        ' and the PageValidChanged event refer to the configure page rather than the tab control.
        TpgConfigure_Validated(tpgConfigure, e)

        BSTop.ShowHelp(ErrorMsg)
    End Sub

    Private Sub TpgConfigure_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgConfigure.Validated

        Dim CtlMsg As String
        Dim ErrorMsgLocal As String = String.Empty
        Dim ValidPage As Boolean = True
        Dim NumRows As Integer
        Dim State As String = Status

        CtlMsg = ""

        ' Validity is read before any checks so that the comparison at the end can tell whether
        ' this pass changed it.
        Dim OldPageValid As Boolean = Utils.PageValidP(sender)

        ' In any other run mode no check runs. ValidPage stays True and ErrorMsg ends empty, so
        ' the page counts as valid and the status is left unchanged.
        If (ControlContext.ABSRunMode.value = "Fitting") Then

            '1. Check to make sure that there are reactions

            If (cmbReactionModel.SelectedItem = "") Then
                CtlMsg = "Reaction model must be specified"
                ErrorMsgLocal &= CtlMsg & vbNewLine
                ValidPage = False
            End If

            ' CtlMsg is reset here, so the combo's error mark reflects only the reaction-content
            ' checks below. With no model selected, the combo gets no mark, but the "must be
            ' specified" text stays in the summary.
            CtlMsg = ""
            'Check for equilibrium reactions in the model
            If (cmbReactionModel.SelectedItem <> "") Then
                ' Untyped, so its members are late bound through Option Strict Off.
                Dim ReactionSet
                ReactionSet = ControlContext.Application.Simulation.Flowsheet.Reactions.Resolve(cmbReactionModel.SelectedItem)
                ' The message is appended once for each equilibrium reaction. A model with two
                ' such reactions adds the same line twice to the summary.
                For Each Rxn As String In ReactionSet.RxnSet.value
                    If ReactionSet.RxnParam(Rxn).RxnClass.value = "Equil" Then
                        CtlMsg = "Reaction model " & cmbReactionModel.SelectedItem & " contains equilibrium reactions."
                        ErrorMsgLocal &= CtlMsg & vbNewLine
                        ValidPage = False
                    End If
                Next
                ' This overwrites CtlMsg. When a model is both incomplete and has equilibrium
                ' reactions, the combo mark shows only the incomplete message, while the summary
                ' lists both.
                If Not (ReactionSet.ReactionsValid.value) Then
                    CtlMsg = "Reaction model " & cmbReactionModel.SelectedItem & " is incomplete"
                    ErrorMsgLocal &= CtlMsg & vbNewLine
                    ValidPage = False
                End If

            End If

            ' An empty CtlMsg clears any error mark left on the combo from an earlier pass.
            ErrProvider.SetError(cmbReactionModel, CtlMsg)

            If lstSelectedParams.Items.Count = 0 Then
                CtlMsg = "At least one parameter must be selected for the fitting case"
                ErrorMsgLocal &= CtlMsg & vbNewLine
                ValidPage = False
            Else
                CtlMsg = ""
            End If

            ErrProvider.SetError(grpSelectParams, CtlMsg)

            '4. Make sure at least one experimental routine is used in the fitting case

            Dim Index As Integer
            Dim NumActiveEx As Integer = 0
            With grdExperiments.Table
                NumRows = .Rows.Count
                For Index = 0 To NumRows - 1
                    ' Counts rows whose Active cell equals True. For example, three experiment
                    ' rows with one ticked give NumActiveEx = 1, which passes.
                    If (.Rows(Index).Item("Active") = True) Then NumActiveEx += 1
                Next Index
            End With
            If NumActiveEx = 0 Then
                CtlMsg = "At least one active experiments must be specified for the fitting case"
                ErrorMsgLocal &= CtlMsg & vbNewLine
                ValidPage = False
            Else
                CtlMsg = ""
            End If

            ErrProvider.SetError(grpExperiments, CtlMsg)


            '5. Make sure at least one parameter is chosen to be estimated in the fitting case

            Dim NumEstParams As Integer = 0

            With grdParameterEstimates.Table
                NumRows = .Rows.Count
                For Index = 0 To NumRows - 1
                    ' Only rows whose Spec is exactly "Estimate" count. Other spec values do not
                    ' satisfy this check.
                    If (.Rows(Index).Item("Spec") = "Estimate") Then NumEstParams += 1
                Next Index
            End With
            If NumEstParams = 0 Then
                CtlMsg = "At least one estimated parameter should be selected for the fitting case"
                ErrorMsgLocal &= CtlMsg & vbNewLine
                ValidPage = False
            Else
                CtlMsg = ""
            End If

            ErrProvider.SetError(grpParameterEstimates, CtlMsg)

            ' Status choice on a valid page: if modified and results exist, it becomes
            ' InputChanged with results enabled. If modified and no results exist, it becomes
            ' Ready with the flag forced False and results disabled. If unmodified with results,
            ' it becomes Converged. If unmodified without results, the status is left untouched.
            If Not ValidPage Then
                SetStatus("Incomplete")
            Else
                Dim FittingResultsPresent As Boolean = ControlContext.Resolve(Me.Route & ".FittingResultsPresent").value
                If ModifiedSinceLastFit.value Then

                    If FittingResultsPresent Then
                        SetStatus("InputChanged")
                        EnableResults(True)
                    Else
                        SetStatus("Ready")
                        ControlContext.Resolve(Route & ".FittingResultsPresent").value = False
                        EnableResults(False)
                    End If
                Else
                    If FittingResultsPresent Then
                        SetStatus("Converged")
                    End If
                End If

            End If

        End If

        ' Overwrites ErrorMsg with this pass's messages only, so messages from earlier passes are
        ' not carried over.
        ErrorMsg = ErrorMsgLocal

        ' The event fires only on a transition, such as valid to invalid, and not on every
        ' validation.
        If (OldPageValid <> ValidPage) Then
            RaiseEvent PageValidChanged(sender, ValidPage)

        End If


    End Sub


    ''' <summary>
    ''' Maps a status key to status text, colour and button states. Me.Status stores the display
    ''' text (for example "Ready to fit"), not the key, and ACMValueChanged compares against that
    ''' text. The parameter shadows the Status property, hence Me.Status. A key not listed here
    ''' changes nothing.
    ''' </summary>
    Private Sub SetStatus(ByVal Status As String)

        'This method is responsible for updating the mode of the UI controls
        Dim AdvancedMode As Boolean

        ' Fit is enabled by the Ready, Failed, Interrupted and InputChanged states only while the
        ' run mode is Fitting.
        If (CStr(BSTop.ControlContext.ABSRunMode.value) = "Fitting") Then
            AdvancedMode = True
        Else
            AdvancedMode = False
        End If

        Select Case Status

            Case "Incomplete"
                rtbStatus.Text = "Fitting case incomplete"
                rtbStatus.ForeColor = System.Drawing.Color.Red
                btnFit.Enabled = False
                btnInterrupt.Enabled = False
                Me.Status = "Incomplete"

            Case "Ready"
                rtbStatus.Text = "Ready to fit"
                rtbStatus.ForeColor = System.Drawing.Color.Green
                ' BringToFront raises Fit above Interrupt in z-order. The Progress state raises
                ' Interrupt instead.
                btnFit.BringToFront()
                btnFit.Enabled = AdvancedMode
                btnInterrupt.Enabled = False
                Me.Status = "Ready to fit"

            Case "Converged"
                rtbStatus.Text = "Fitting results available"
                rtbStatus.ForeColor = System.Drawing.Color.Blue
                btnFit.Enabled = False
                btnInterrupt.Enabled = False
                Me.Status = "Fitting results available"
                ' Converged also fills the weighted-squares error box from the context value at
                ' this case's route.
                txtWSSError.Text = Utilities.FormatValue(CDbl(ControlContext.Resolve(Route & ".SumofWeightedSquaresError").value))

            Case "Progress"
                rtbStatus.Text = "Fitting in progress"
                rtbStatus.ForeColor = System.Drawing.Color.DarkOrange
                btnFit.Enabled = False
                btnInterrupt.BringToFront()
                btnInterrupt.Enabled = True
                Me.Status = "Fitting in progress"

            Case "Failed"
                rtbStatus.Text = "Fitting failed"
                rtbStatus.ForeColor = System.Drawing.Color.Red
                btnFit.BringToFront()
                btnFit.Enabled = AdvancedMode
                btnInterrupt.Enabled = False
                Me.Status = "Fitting failed"

            Case "Interrupted"
                rtbStatus.Text = "Fitting interrupted"
                rtbStatus.ForeColor = System.Drawing.Color.Red
                btnFit.BringToFront()
                btnFit.Enabled = AdvancedMode
                btnInterrupt.Enabled = False
                Me.Status = "Fitting interrupted"

            Case "InputChanged"

                rtbStatus.Text = "Input changed"
                rtbStatus.ForeColor = System.Drawing.Color.BlueViolet 'Purple-ish
                btnFit.BringToFront()
                btnFit.Enabled = AdvancedMode
                btnInterrupt.Enabled = False
                Me.Status = "Input changed"
        End Select


    End Sub

    ''' <summary>
    ''' Enables or disables the three results areas together, so they never disagree.
    ''' </summary>
    Private Sub EnableResults(ByVal State As Boolean)

        grdEstimatedParam.Enabled = State
        grpComparison.Enabled = State
        grpCorrelation.Enabled = State

    End Sub

    ''' <summary>
    ''' Shows or hides the weighted-squares error label and its text box together.
    ''' </summary>
    Private Sub VisibleWSSError(ByVal State As Boolean)

        lblWSSError.Visible = State
        txtWSSError.Visible = State

    End Sub

    Public Overrides Sub ACMValueChanged(ByVal var As String)

        ' Variable names containing "_OP(" or "_TIME(" in any letter case are ignored before any
        ' other handling.
        If (var.ToUpper().Contains("_OP(")) Or var.ToUpper().Contains("_TIME(") Then Return
        Select Case var
            Case "ABSRunMode"
                ' In Fitting mode, Fit is enabled only when the stored status is "Input changed"
                ' or "Fitting interrupted", or the status box reads "Ready to fit". "Fitting
                ' failed" and "Fitting results available" leave it disabled here.
                If CStr(BSTop.ControlContext.ABSRunMode.value) = "Fitting" Then
                    If Status = "Input changed" Or Status = "Fitting interrupted" Or rtbStatus.Text = "Ready to fit" Then
                        btnFit.Enabled = True
                    Else
                        btnFit.Enabled = False
                    End If

                Else
                    btnFit.Enabled = False
                End If
                ' Validate raises the validation chain above, which recomputes the status for the
                ' new run mode.
                Me.Validate()
            Case "FittingInProgress"
                ' While another case is fitting (CurrentFittingCase differs from this Index), Fit
                ' stays disabled. Otherwise the same status rule as for the run-mode change
                ' applies.
                If CBool(BSTop.ControlContext.FittinginProgress.value) And BSTop.ControlContext.CurrentFittingCase.value <> Index Then
                    btnFit.Enabled = False
                Else
                    If Status = "Input changed" Or Status = "Fitting interrupted" Or rtbStatus.Text = "Ready to fit" Then
                        btnFit.Enabled = True
                    Else
                        btnFit.Enabled = False
                    End If
                End If
        End Select

        ' These substring tests are case-sensitive. Any change to reaction classes, sets or model
        ' validity re-runs validation, so the reaction-model checks stay current.
        If (var.Contains("RxnClass") Or var.Contains("RxnSet") Or var.Contains("ReactionModelsValid")) Then Me.Validate()

    End Sub
    ''' <summary>
    ''' Keeps Reactor.KLA available only when Vapor is a valid phase and PhaseEquilibrium is "No",
    ''' and does the same for Reactor.KLA_Solid with Solid. Each set is read as a value, changed,
    ''' then assigned back to its context member so the change is stored. Example: with Vapor valid,
    ''' "No" and KLA absent, KLA is added to both the available and custom sets. With "Yes", it is
    ''' removed from the available, custom and selected sets.
    ''' </summary>
    Private Sub HandlePhaseEquilibriumChange()


        Dim validPhases As String = BSTop.ControlContext.validphases.value
        Dim Keq As String = BSTop.ControlContext.Pot.PhaseEquilibrium.value

        Dim ReactorSubSeqSet = ControlContext.Resolve(Route)

        Dim AvailableVarsSet = ReactorSubSeqSet.AvailableVarsSet.value
        Dim CustomSet = ReactorSubSeqSet.CustomSet.value
        Dim SelectedVarsSet = ReactorSubSeqSet.SelectedVarsSet.value

        Dim KLAPresent As Boolean = False
        ' The presence scan prevents adding the same name twice and decides whether removal is
        ' needed.
        For Each VarName As String In AvailableVarsSet
            If VarName = "Reactor.KLA" Then
                KLAPresent = True
                Exit For
            End If
        Next

        If validPhases.Contains("Vapor") And Keq = "No" Then
            If Not (KLAPresent) Then
                AvailableVarsSet.AddValues("Reactor.KLA")
                CustomSet.AddValues("Reactor.KLA")
                ReactorSubSeqSet.AvailableVarsSet.value = AvailableVarsSet
                ReactorSubSeqSet.CustomSet.value = CustomSet
            End If
        ElseIf KLAPresent Then
            AvailableVarsSet.RemoveValues("Reactor.KLA")
            CustomSet.RemoveValues("Reactor.KLA")
            ReactorSubSeqSet.AvailableVarsSet.value = AvailableVarsSet
            ReactorSubSeqSet.CustomSet.value = CustomSet
        End If

        If (Keq = "Yes") Then
            For Each VarName As String In SelectedVarsSet
                If VarName = "Reactor.KLA" Then
                    ' The loop exits right after removal, so enumeration does not continue over a
                    ' set that has just been changed.
                    SelectedVarsSet.RemoveValues("Reactor.KLA")
                    ReactorSubSeqSet.SelectedVarsSet.value = SelectedVarsSet
                    Exit For
                End If
            Next
        End If

        Dim KLASolidPresent As Boolean = False
        ' This scans AvailableVarsSet as it stands after the KLA changes above.
        For Each VarName As String In AvailableVarsSet
            If VarName = "Reactor.KLA_Solid" Then
                KLASolidPresent = True
                Exit For
            End If
        Next

        If validPhases.Contains("Solid") And Keq = "No" Then
            If Not (KLASolidPresent) Then
                AvailableVarsSet.AddValues("Reactor.KLA_Solid")
                CustomSet.AddValues("Reactor.KLA_Solid")
                ReactorSubSeqSet.AvailableVarsSet.value = AvailableVarsSet
                ReactorSubSeqSet.CustomSet.value = CustomSet
            End If
        ElseIf KLASolidPresent Then
            AvailableVarsSet.RemoveValues("Reactor.KLA_Solid")
            CustomSet.RemoveValues("Reactor.KLA_Solid")
            ReactorSubSeqSet.AvailableVarsSet.value = AvailableVarsSet
            ReactorSubSeqSet.CustomSet.value = CustomSet
        End If

        If (Keq = "Yes") Then
            For Each VarName As String In SelectedVarsSet
                If VarName = "Reactor.KLA_Solid" Then
                    SelectedVarsSet.RemoveValues("Reactor.KLA_Solid")
                    ReactorSubSeqSet.SelectedVarsSet.value = SelectedVarsSet
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' A click on any of the four grids calls that grid's PasteCellOnly. The same pattern is
    ''' repeated for each grid below.
    ''' </summary>
    Private Sub grdExperiments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdExperiments.GridClick

        grdExperiments.PasteCellOnly()

    End Sub

    Private Sub grdParameterEstimates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdParameterEstimates.GridClick

        grdParameterEstimates.PasteCellOnly()

    End Sub


    Private Sub grdEstimatedParam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEstimatedParam.GridClick

        grdEstimatedParam.PasteCellOnly()

    End Sub

    Private Sub grdComparison_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdComparison.GridClick

        grdComparison.PasteCellOnly()

    End Sub


End Class 'ctlFittingCase
