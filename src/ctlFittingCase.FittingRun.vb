' Runs a reaction-kinetics fit for one fitting case and loads its results into grids. The user
' picks a reaction model and a fitting option, then presses Fit. btnFit_Click marks this case as
' current and clears the run flags. StartACMRun invokes the RunABSFit library script and queues
' EndACMRunHandlerDelegate through BeginInvoke onto the control's thread. That handler reads
' Converged and Interrupt to set the status, and on success builds one DataSet per experiment and
' one DataTable per measurement through InitialiseFittingResults. The isInitialising flag keeps
' handlers from writing back or re-entering, and CurrentFittingCase decides which case reacts to a
' run.
Imports Infragistics.Win.UltraWinGrid
Imports RxnSettingsNS
Imports System.Windows.Forms
Imports System.Threading

Partial Friend Class ctlFittingCase : Inherits ATNodeControl

    Private Sub cmbReactionModel_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReactionModel.SelectedValueChanged
        ' Skipped while the control is being populated, so loading values does not write them back
        ' to Route or mark the case as modified.
        If Not isInitialising Then
            Try
                Utils.StringUpdate(cmbReactionModel, Route, False, False)

                'Changing reaction modesl should change fitting category
                ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "PopulateAvailableVars", MyBase.Index)
                ' These calls come after the PopulateAvailableVars script, so they run against
                ' whatever that script updated for the new model.
                InitialiseAvailableParams()
                InitialiseSelectedParams()
                PopulateParameterEstimatesTable()
                ' A model with any Custom reaction forces the Custom option in the UI and in the
                ' stored FittingOption. Checking rbCustom also fires rbCustom_CheckedChanged, so
                ' SwitchFittingOption runs a second time. Any other model re-applies the stored
                ' option.
                If HasCustomReactions(cmbReactionModel.SelectedItem) Then
                    SwitchFittingOption("Custom")
                    ControlContext.Resolve(Route & ".FittingOption").value = "Custom"
                    rbCustom.Checked = True
                Else
                    Dim s As String = ControlContext.Resolve(Route & ".FittingOption").value
                    SwitchFittingOption(s)
                End If
                ModifiedSinceLastFit.value = True

                Validate()

            Catch ex As System.Runtime.InteropServices.COMException
                Dim s As String
                s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("COM exception: " & vbCrLf & s)

            Catch ex As Exception
                Dim s As String
                s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first reaction in the model's RxnSet whose RxnClass is "Custom". A model
    ''' with no such reaction returns False. An empty model name, or a Nothing SelectedItem (which
    ''' VB compares as equal to ""), returns False without resolving anything.
    ''' </summary>
    Private Function HasCustomReactions(ByVal ReactionModel As String) As Boolean
        If ReactionModel <> "" Then
            'Get the reactions data from ReactionModel xcleobj.RxnSet.Value()
            Dim xcleobj As Object = BSTop.ControlContext.Application.Simulation.Flowsheet.Resolve("Reactions." & ReactionModel)

            'Iterate through reactions
            For Each shReaction As String In xcleobj.RxnSet.value

                'If the reaction is of "Custom" reaction class
                If xcleobj.RxnParam(shReaction).RxnClass.value = "Custom" Then
                    'Return true
                    Return True
                End If
            Next
        End If

        Return False
    End Function


    ''' <summary>
    ''' All five option radio buttons share UpdateFittingOption, and each button's Tag holds its
    ''' option name.
    ''' </summary>
    Private Sub rbRateConstants_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRateConstants.CheckedChanged
        UpdateFittingOption(sender)
    End Sub

    Private Sub rbOrders_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbOrders.CheckedChanged
        UpdateFittingOption(sender)
    End Sub

    Private Sub rbArrhenius_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbArrhenius.CheckedChanged
        UpdateFittingOption(sender)
    End Sub

    Private Sub rbHeatsOfReaction_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHeatsOfReaction.CheckedChanged
        UpdateFittingOption(sender)
    End Sub

    Private Sub rbCustom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCustom.CheckedChanged
        UpdateFittingOption(sender)
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both for the button losing the check and the one gaining it. The
    ''' rb.Checked test acts only on the newly checked one. During initialisation only the UI is
    ''' switched and the Route value is left untouched.
    ''' </summary>
    Private Sub UpdateFittingOption(ByVal rb As RadioButton)
        If rb.Checked Then
            SwitchFittingOption(rb.Tag)
            If Not isInitialising Then Utils.StringUpdate(grpFittingOptions, Route, False, False)
        End If
    End Sub

    Private Sub rtbStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbStatus.TextChanged
        ' An ordinal, case-sensitive match. Any other status text hides the WSS error display.
        If String.Equals(rtbStatus.Text, "Fitting results available") Then
            VisibleWSSError(True)
        Else
            VisibleWSSError(False)
        End If
    End Sub

    Private Sub btnFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFit.Click
        Try
            'Clear relevant data
            If ControlContext.Resolve(Route & ".FittingResultsPresent").value Then
                ControlContext.Resolve(Route & ".FittingResultsPresent").value = False
            End If
            ' Must be set before StartACMRun, which returns at once unless CurrentFittingCase
            ' equals this case's Index.
            BSTop.ControlContext.CurrentFittingCase.value = MyBase.Index

            ' Resets an interrupt left from an earlier run. Without this, the end handler would
            ' report a new failure as "Interrupted".
            ControlContext.Interrupt.value = False
            ModifiedSinceLastFit.value = False

            'Run the ABS fitting script
            SetStatus("Progress")
            Me.StartACMRun()
        Catch ex As Exception
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try
    End Sub

    Private Sub btnInterrupt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInterrupt.Click
        Try
            'Interrupt the ACM!!!
            ControlContext.Interrupt.value = True
            ControlContext.Application.Simulation.Interrupt(True)

        Catch ex As System.Runtime.InteropServices.COMException
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s)

        Catch ex As Exception
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try
    End Sub

    Public Sub StartACMRun()
        Try
            ' Only the case recorded in CurrentFittingCase may start a run. Any other case returns
            ' without touching the simulation.
            If Me.ControlContext.CurrentFittingCase.value <> MyBase.Index Then Return

            'Reset the output logger
            Me.ControlContext.Application.Simulation.OutputLogger.ClearWindow()

            'Execute the ABS fit script
            ctlFittingCase.shControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "RunABSFit")

            ' BeginInvoke posts the handler to this control's message queue, so it runs after the
            ' current event handling returns. The single "Dummy" argument fills the sUserString
            ' parameter, which the handler never reads.
            Dim AnotherThread As New RunEventsHandler(AddressOf EndACMRunHandlerDelegate)
            Dim sUserString As String = "Dummy"
            Dim args(0) As Object
            args(0) = sUserString
            BeginInvoke(AnotherThread, args)
        Catch ex As System.Runtime.InteropServices.COMException
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s)

        Catch ex As Exception
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try
    End Sub

    Public Sub EndACMRunHandlerDelegate(ByVal sUserString As String)
        Dim bInCriticalRegion As Boolean = False
        Try
            ' Checked again because another case may have become current by the time the queued
            ' call runs.
            If Me.ControlContext.currentfittingcase.value <> MyBase.Index Then Return

            'Protect the following code block by the critical region
            Thread.BeginCriticalRegion()
            bInCriticalRegion = True

            If Me.ControlContext.Converged.value Then
                ' Set True before InitialiseFittingResults, which reads this flag back to decide
                ' whether EnableResults turns the results on.
                ControlContext.Resolve(Route & ".FittingResultsPresent").value = True
                InitialiseFittingResults()
                EnableResults(True)
                SetStatus("Converged")
            Else
                btnFit.Enabled = True
                ControlContext.Resolve(Route & ".FittingResultsPresent").value = False

                If Me.ControlContext.interrupt.value Then
                    SetStatus("Interrupted")
                Else
                    Dim s As String
                    s = Me.ControlContext.Resolve(Route & ".LegalityMessage").value
                    ' Trim.Length is converted to Boolean, so the message box appears only when
                    ' the text is not blank, for example "  x " gives length 1.
                    If s.Trim.Length Then Utils.ABMMsgBox(s)
                    SetStatus("Failed")
                End If

                EnableResults(False)
            End If

            Validate()
            ' The flag is cleared just before EndCriticalRegion, so the Catch block ends the
            ' region only when an exception struck inside it. This keeps Begin and End paired
            ' exactly once.
            bInCriticalRegion = False
            Thread.EndCriticalRegion()

        Catch ex As Exception
            If bInCriticalRegion Then Thread.EndCriticalRegion()
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try
    End Sub

    Private Sub EnableConfigureSection(ByVal bState As Boolean)
        cmbReactionModel.Enabled = bState
        grpFittingOptions.Enabled = bState

        grpSelectParams.Enabled = bState
        grpExperiments.Enabled = bState
        grpParameterEstimates.Enabled = bState
        btnInitializeEstimates.Enabled = bState
        ' In "Fitting" mode the Fit button follows bState and the status group stays enabled. In
        ' any other mode Fit is always disabled and the status group follows bState.
        If Me.ControlContext.ABSRunMode.value = "Fitting" Then
            btnFit.Enabled = bState
            grpRtbStatus.Enabled = True
        Else
            btnFit.Enabled = False
            grpRtbStatus.Enabled = bState
        End If
    End Sub

    Public Sub HandleRunEvents(ByVal EventName As String)
        ' EventName is ignored. CheckForIllegalCrossThreadCalls is a Shared Control property, so
        ' this turns off cross-thread checks for every control in the process, not just this one.
        ctlFittingCase.CheckForIllegalCrossThreadCalls = False
    End Sub

    Private Sub InitialiseFittingResults()
        ' Does nothing when the control is disabled. The experiment tables are built first, then
        ' the combo, the estimated-parameter table and the correlation grid are filled.
        If Me.IsEnabled Then
            Try
                'DataTable 
                GetAllDataTableForAllExperiment()

                Utils.InitialiseComboFromSet(cmbExperiment, Route, ttToolTip)
                PopulateEstimatedParamTable()
                InitialisegrdCorrelation()

                Dim bFittingResultsPresent As Boolean
                bFittingResultsPresent = ControlContext.Resolve(Route & ".FittingResultsPresent").value
                EnableResults(bFittingResultsPresent)

            Catch ex As Exception
                Dim s As String
                s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
            End Try
        End If
    End Sub

    Private Sub GetAllDataTableForAllExperiment()
        ' A fresh Hashtable each time discards any earlier run's tables. If the resolve or its
        ' Value returns Nothing, htDSAll stays empty.
        htDSAll = New Hashtable
        Try
            Dim obj As Object
            ' cmbExperiment.Tag names the Route member that lists the experiment names. Each name
            ' is handed to GetAllDataTableForOneExperiment.
            obj = ControlContext.resolve(Route & "." & Me.cmbExperiment.Tag)

            If Not obj Is Nothing Then
                Dim items As Object
                items = obj.Value
                If Not items Is Nothing Then
                    Dim item As String
                    For Each item In items
                        GetAllDataTableForOneExperiment(item)
                    Next
                End If
            End If

        Catch ex As System.Runtime.InteropServices.COMException
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s)

        Catch ex As Exception
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try

    End Sub

    Private Sub GetAllDataTableForOneExperiment(ByVal CurrentExperiment As String)
        Dim shExperiment As String
        ' Chr(34) is a double quote. For example, Route "FC" and experiment Exp1 give
        ' FC.ExperimentResults("Exp1").
        shExperiment = Route & ".ExperimentResults(" & Chr(34) & CurrentExperiment & Chr(34) & ")"

        Dim obj As Object

        Try
            obj = ControlContext.resolve(shExperiment & "." & Me.cmbMeasurement.Tag)

            If Not obj Is Nothing Then
                Dim items As Object
                items = obj.Value
                If Not items Is Nothing Then

                    ' An experiment with no measurements gets no entry in htDSAll.
                    If items.count > 0 Then
                        ' dsAll and htColumns are shared fields, replaced for each experiment.
                        ' GetOneDataTableForOneMeasurement adds its tables to whatever dsAll
                        ' currently holds.
                        dsAll = New DataSet(CurrentExperiment)
                        htColumns = New Hashtable
                        ' A duplicate experiment name keeps its first DataSet, and its
                        ' measurements are not rebuilt.
                        If Not htDSAll.ContainsKey(CurrentExperiment) Then
                            htDSAll.Add(CurrentExperiment, dsAll)

                            Dim item As String
                            For Each item In items
                                GetOneDataTableForOneMeasurement(CurrentExperiment, item)
                            Next
                        End If
                    End If
                End If
            End If


        Catch ex As System.Runtime.InteropServices.COMException
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s)

        Catch ex As Exception
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try
    End Sub

    Private Sub GetOneDataTableForOneMeasurement(ByVal CurrentExperiment As String, ByVal CurrentMeasurement As String)

        ' One DataTable per measurement, named after it. A measurement name already present in
        ' dsAll is skipped.
        Dim dtComparison As New DataTable(CurrentMeasurement)
        Try
            If Not dsAll.Tables.Contains(CurrentMeasurement) Then

                dsAll.Tables.Add(dtComparison)
                ' The grid is bound to this table before the helpers, which receive both grid and
                ' table. After the loop the grid shows the last measurement built.
                grdComparison.Grid.DataSource = dtComparison

                InitialiseComparisonTable(CurrentMeasurement, grdComparison, dtComparison)
                ' The columns are filled in this fixed order: Time, Measured, Predicted, % Error,
                ' Std. residual, Abs. residual.
                PopulateComparisonColumn("Time", grdComparison, CurrentExperiment, CurrentMeasurement, dtComparison)
                PopulateComparisonColumn("Measured", grdComparison, CurrentExperiment, CurrentMeasurement, dtComparison)
                PopulateComparisonColumn("Predicted", grdComparison, CurrentExperiment, CurrentMeasurement, dtComparison)
                PopulateComparisonColumn("% Error", grdComparison, CurrentExperiment, CurrentMeasurement, dtComparison)
                PopulateComparisonColumn("Std. residual", grdComparison, CurrentExperiment, CurrentMeasurement, dtComparison)
                PopulateComparisonColumn("Abs. residual", grdComparison, CurrentExperiment, CurrentMeasurement, dtComparison)
            End If

        Catch ex As System.Runtime.InteropServices.COMException
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s)

        Catch ex As Exception
            Dim s As String
            s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
        End Try
    End Sub

    ''' <summary>
    ''' Editing Measured, Predicted or Abs. residual copies the proposed value into the other two in
    ''' row 0, whatever row was edited. For example, entering 5 under Measured sets row 0's
    ''' Predicted and Abs. residual to 5.
    ''' </summary>
    Private Sub grdComparison_TableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdComparison.TableColumnChanged
        If Not isInitialising Then
            If e.Column.ColumnName = "Measured" Then
                ' isInitialising is raised around the writes, so the TableColumnChanged events
                ' they raise fall through the guard instead of recursing.
                isInitialising = True
                grdComparison.Table.Rows(0).Item("Predicted") = e.ProposedValue
                grdComparison.Table.Rows(0).Item("Abs. residual") = e.ProposedValue
                isInitialising = False
            ElseIf e.Column.ColumnName = "Predicted" Then
                isInitialising = True
                grdComparison.Table.Rows(0).Item("Measured") = e.ProposedValue
                grdComparison.Table.Rows(0).Item("Abs. residual") = e.ProposedValue
                isInitialising = False
            ElseIf e.Column.ColumnName = "Abs. residual" Then
                isInitialising = True
                grdComparison.Table.Rows(0).Item("Measured") = e.ProposedValue
                grdComparison.Table.Rows(0).Item("Predicted") = e.ProposedValue
                isInitialising = False
            End If
            ' The chart is redrawn after any non-initialising column change, including changes to
            ' columns not matched above.
            PopulateChartComparison()
        End If

    End Sub


End Class
