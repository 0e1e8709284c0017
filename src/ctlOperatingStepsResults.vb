#Region "Directives"

Imports BatchSep.Utilities
Imports System.Text.RegularExpressions

#End Region

Friend Class ctlOperatingStepsResults
    Inherits BatchSep.ctlABSForm

#Region "Variables"

    Private WithEvents OSRUnits As New ComboBox
    Private WithEvents ECUnits As New ComboBox
    Private isNavigating As Boolean = False
    Private stepOrderedList As SortedList
    Private ActiveRow As Integer

#End Region

#Region "Top level functions"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' IniGrid must run before UpdateResults, because UpdateGrid reads stepOrderedList and the
    ''' cells built here.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        'Call this routine from the base class
        grdOperatingStepResults.HidePlot()
        MyBase.InitialiseFields()

        HelpProviderOperatingStepResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        IniGrid()

        UpdateResults()
    End Sub

    ''' <summary>
    ''' With no steps the grid stays empty at 0 by 0.
    ''' </summary>
    Private Sub IniGrid()
        'Redim 0 to get rid of any unecessary cells before adding new ones
        grdOperatingStepResults.Redim(0, 0)

        'Check to see if this condition can be formated better.
        If ControlContext.OpSteps.Value.Count <> 0 Then

            Dim iRow As Integer, mPath As String
            Dim CurrentCell As CellColHeaderResultsGrid
            Dim RowStep As CellRowHeaderResultsGrid, dat As CellDataResultsGrid
            Dim UnitsCell As CellUnitsResultsGrid, headClone As SourceGrid2.VisualModels.Common

            Dim sorter As String, EndCond As String, trigString As String, trigLoc As String, stageString As String, comp As String
            Dim stepPath As String, stageDetail As String
            Dim tempStep As Object
            Dim stepKey As Integer

            Dim n As Integer = ControlContext.OpSteps.Value.count

            ' Keyed by step Index, so rows come out in ascending Index order. SortedList.Add
            ' throws if two listed steps share an Index.
            stepOrderedList = New SortedList(n)

            For Each tempStep In ControlContext.OpSteps.Value
                sorter = "OpStepsValid(""" & tempStep & """)"

                ' Only steps that are both valid and active get a row.
                If ControlContext.resolve(sorter).value AndAlso _
                    ControlContext.OpStep(tempStep).Active.value Then _
                    stepOrderedList.Add(ControlContext.OpStep(tempStep).Index.Value, tempStep)
            Next

            ' One header row plus one row per listed step. The columns are step, end time, units,
            ' threshold, current value and threshold units.
            grdOperatingStepResults.Redim(stepOrderedList.Count + 1, 6)

            grdOperatingStepResults.GridToolTipActive = True
            grdOperatingStepResults.GridToolTipText = ""
            grdOperatingStepResults.FixedRows = 1
            grdOperatingStepResults.FixedColumns = 1
            mPath = ControlContext.GetPath
            grdOperatingStepResults(0, 0) = New CellColTLHeaderResultsGrid("Step")

            CurrentCell = New CellColHeaderResultsGrid("Step end time")
            grdOperatingStepResults(0, 1) = CurrentCell

            'set the headers and disable the selectability of the cells
            CurrentCell = New CellColHeaderResultsGrid("Units")
            CurrentCell.IsSelectable = False
            grdOperatingStepResults(0, 2) = CurrentCell

            CurrentCell = New CellColHeaderResultsGrid("Threshold")
            CurrentCell.IsSelectable = False
            grdOperatingStepResults(0, 3) = CurrentCell

            CurrentCell = New CellColHeaderResultsGrid("Current Value")
            CurrentCell.IsSelectable = False
            grdOperatingStepResults(0, 4) = CurrentCell

            CurrentCell = New CellColHeaderResultsGrid("Threshold Units")
            CurrentCell.IsSelectable = False
            grdOperatingStepResults(0, 5) = CurrentCell

            'Make a clone of the header cell visual
            headClone = DirectCast(cellVisualsHeader.Clone, SourceGrid2.VisualModels.Common)

            Dim tempColl As Collection
            tempColl = New Collection

            'Get the original sorter cols for the rows
            For Each stepKey In stepOrderedList.Keys
                tempColl.Add(stepKey)
            Next

            'Now sort based on  mapping dict cols in rows
            iRow = 1
            For Each stepKey In tempColl
                ' One cloned visual model is shared by every row header, so its image applies to
                ' all of them.
                RowStep = New CellRowHeaderResultsGrid(stepOrderedList.Item(stepKey))
                RowStep.EnableEdit = True
                headClone.Image = imlImages.Images.Item(1)
                RowStep.VisualModel = headClone
                RowStep.EnableEdit = False
                grdOperatingStepResults(iRow, 0) = RowStep
                iRow += 1
            Next

            'Add the copies of the unit combo boxes (one area for end condition , the others for triggers)
            'If the control already exists don't add it
            If Not grdOperatingStepResults.Controls.Contains(OSRUnits) Then _
            grdOperatingStepResults.Controls.Add(OSRUnits)

            iRow = 1
            For Each stepKey In tempColl
                UnitsCell = New CellUnitsResultsGrid(ControlContext.OpStep(stepOrderedList.Item(stepKey)).EndTime.Units)
                UnitsCell.Units = OSRUnits
                ' One combo box serves every end-time units cell. Tag records which row it is
                ' editing.
                OSRUnits.DropDownStyle = ComboBoxStyle.DropDownList
                UnitsCell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
                grdOperatingStepResults(iRow, 2) = UnitsCell
                iRow += 1
            Next

            'Add the copies of the unit combo boxes (one area for end condition , the others for triggers)
            'If the control already exists don't add it
            If Not grdOperatingStepResults.Controls.Contains(ECUnits) Then _
            grdOperatingStepResults.Controls.Add(ECUnits)

            iRow = 1
            For Each stepKey In tempColl

                dat = New CellDataResultsGrid("")
                stepPath = "OpStep(""" & stepOrderedList(stepKey) & """)"
                dat.CBText = mPath & "." & stepPath & ".EndTime"
                dat.Tag = stepPath

                grdOperatingStepResults(iRow, 1) = dat

                'Add the trigger to the threshold column
                dat = New CellDataResultsGrid("")

                ' Elapsed-time conditions use the Duration value as the threshold. Other
                ' conditions pick the threshold property from the trigger name.
                If CStr(ControlContext.resolve(stepPath).EndCondition.value) = "Elapsed time" Then

                    trigLoc = "Duration"
                    EndCond = "End condition: Elapsed time"

                Else

                    trigString = ControlContext.resolve(stepPath).Trigger.value

                    Select Case trigString
                        Case "Temperature", "Inlet temperature"
                            trigLoc = "TriggerTemp"
                        Case "Pressure"
                            trigLoc = "TriggerPressure"
                        Case "Total mass holdup", "Liquid mass holdup"
                            trigLoc = "TriggerMassHold"
                        Case "Total molar holdup", "Liquid molar holdup"
                            trigLoc = "TriggerMoleHold"
                        Case "Liquid mass fraction", "Overall mass fraction", "Inlet mass fraction"
                            trigLoc = "TriggerMassFrac"
                        Case "Liquid mole fraction", "Overall mole fraction", "Inlet mole fraction"
                            trigLoc = "TriggerMoleFrac"
                        Case "Liquid volume"
                            trigLoc = "TriggerVolume"
                        Case Else
                            trigLoc = ""
                    End Select

                    stageString = ControlContext.resolve(stepPath).TriggerLoc.value

                    Select Case stageString
                        Case "Stage"
                            stageDetail = " " & ControlContext.resolve(stepPath).TriggerStage.value
                        Case "Distillate receiver"
                            stageDetail = " " & ControlContext.resolve(stepPath).TriggerDistReceiver.value
                        Case "Side draw receiver"
                            stageDetail = " " & ControlContext.resolve(stepPath).TriggerSDReceiver.value
                        Case Else 'tank or column
                            stageDetail = ""
                    End Select

                    If trigLoc = "TriggerMassFrac" OrElse trigLoc = "TriggerMoleFrac" Then
                        trigString = trigString & " " & ControlContext.resolve(stepPath).TriggerComp.value
                    End If

                    stageString = stageString & stageDetail

                    comp = ControlContext.resolve(stepPath).TriggerCond.value

                    ' Built as location and detail, trigger with component for fractions, then the
                    ' condition, one per line. For example, "Stage 5," then "Liquid mole fraction
                    ' water," then the condition.
                    EndCond = "End condition: " & stageString & "," & vbCrLf & _
                            trigString & "," & vbCrLf & _
                            comp

                End If

                dat.CBText = mPath & "." & stepPath & "." & trigLoc
                dat.Tag = stepPath & "." & trigLoc

                'Add the end condition to the tool tip
                grdOperatingStepResults(iRow, 0).ToolTipText = EndCond

                grdOperatingStepResults(iRow, 3) = dat

                'Add the trigger units to the units column
                UnitsCell = New CellUnitsResultsGrid(ControlContext.resolve(dat.Tag).Units("CurrentUnits"))
                UnitsCell.Units = ECUnits
                ECUnits.DropDownStyle = ComboBoxStyle.DropDownList
                UnitsCell.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateECComboUnits)
                ' Disabled here. UpdateGrid enables it only for the current step.
                UnitsCell.Active = False
                grdOperatingStepResults(iRow, 5) = UnitsCell

                'Add the trigger to the current value column
                dat = New CellDataResultsGrid("")
                dat.CBText = mPath & "." & stepPath & ".TriggerPath"
                ' If resolving fails, CBText keeps pointing at the step's TriggerPath itself.
                Try
                    Dim currentPathVal As Object
                    currentPathVal = ControlContext.Application.Simulation.Flowsheet.Resolve(dat.CBText)
                    Dim cbt As String = currentPathVal.Value
                    dat.CBText = mPath & "." & cbt

                Catch ex As Exception

                End Try

                dat.Tag = stepPath & ".TriggerPath"
                grdOperatingStepResults(iRow, 4) = dat

                iRow += 1
            Next

        End If

    End Sub

    ''' <summary>
    ''' Update the grid, if any steps have been defined
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Overrides Sub UpdateResults()

        ''Check to see if this condition can be formated better.
        If ControlContext.OpSteps.Value.Count <> 0 Then
            UpdateGrid()
            ResizeGrid(grdOperatingStepResults)
        End If

    End Sub

    ''' <summary>
    ''' Rows are matched to steps by position. This needs the same order IniGrid used and the same
    ''' set of listed steps.
    ''' </summary>
    Private Sub UpdateGrid()

        Dim stepNumber As Integer = 1, basePath As String, endvalue As Double, FirstTinyEndFound As Boolean = True
        Dim dat As CellDataResultsGrid, endtimeUnits As CellUnitsResultsGrid
        Dim stringTime As String, thresholdString As String, duration As Double, previousTime As Double
        Dim outerloop As Integer

        'Make a collection of the step index values for use in iterating over the step end times 
        Dim orderedItems As New Collection

        For Each outerloop In stepOrderedList.Keys
            orderedItems.Add(outerloop)
        Next

        For Each outerloop In orderedItems
            basePath = "OpStep(""" & stepOrderedList.Item(outerloop) & """)"
            endvalue = ControlContext.resolve(basePath).EndTime.value("CurrentUnits")

            ' A negative end time matches neither branch, so that row keeps whatever it showed
            ' before.
            If endvalue > 0 Then 'Only update the end time if it is greater than zero. A value of zero indicate a redundant
                'step, a negative value indicates a step which stops the batch.

                grdOperatingStepResults(stepNumber, 1).Value = FormatValue(endvalue)

                endtimeUnits = grdOperatingStepResults(stepNumber, 2)

                endtimeUnits.Value = ControlContext.OpStep(stepOrderedList.Item(outerloop)).EndTime.Units("CurrentUnits")
                endtimeUnits.Active = True

                'Clear out the threshold, units and trigger values
                grdOperatingStepResults(stepNumber, 3).Value = ""
                grdOperatingStepResults(stepNumber, 4).Value = ""
                endtimeUnits = grdOperatingStepResults(stepNumber, 5)
                endtimeUnits.Value = ""
                endtimeUnits.Active = False

            ElseIf endvalue = 0 Then

                'Update the tool tip of the first tiny value only
                If FirstTinyEndFound Then

                    'Update the step end value (should be zero) only. 
                    grdOperatingStepResults(stepNumber, 1).Value = ""

                    endtimeUnits = grdOperatingStepResults(stepNumber, 2)
                    endtimeUnits.Value = ""
                    endtimeUnits.Active = False

                    'All other values on the grid for this row should be empty strings
                    dat = grdOperatingStepResults(stepNumber, 3)

                    ' The threshold's current units. They are shown in column 5, and the previous
                    ' end time and current time are converted to them.
                    stringTime = ControlContext.resolve(dat.Tag).units("CurrentUnits")

                    If System.Text.RegularExpressions.Regex.IsMatch(dat.Tag, "(Duration)$") Then
                        'if this is an end condition "Duration" we have a value in current units converted above.

                        duration = ControlContext.resolve(dat.Tag).value("CurrentUnits")

                        If stepNumber = 1 Then
                            previousTime = 0
                        Else
                            ' Uses the step on the row above this one as the previous
                            ' step. The threshold is that step's end time plus this duration, both
                            ' in stringTime units. For example, a previous end of 10 min and a
                            ' duration of 5 min gives 15. The first row starts from 0.
                            previousTime = ControlContext.OpStep(stepOrderedList.GetByIndex(stepNumber - 2)).EndTime.value(stringTime)
                        End If

                        dat.Value = FormatValue(previousTime + duration)
                    Else

                        'TriggerThreshold is always already in current units

                        duration = -1 'Not used in this case

                        dat.Value = FormatValue(ControlContext.resolve(dat.Tag).value("CurrentUnits"))

                    End If

                    endtimeUnits = grdOperatingStepResults(stepNumber, 5)
                    endtimeUnits.Value = stringTime
                    endtimeUnits.Active = True

                    'The current value depends on if the trigger value is changing (ie active trigger) or not.
                    dat = grdOperatingStepResults(stepNumber, 4)

                    ' An empty TriggerPath value means there is no trigger variable to read. A
                    ' duration of -1 marks a condition that is not a Duration.
                    thresholdString = ControlContext.resolve(dat.Tag).value

                    ' Duration conditions show the current time, and other conditions show the
                    ' trigger variable's value.
                    If thresholdString = "" Then
                        If duration = -1 Then
                            dat.Value = ""
                        Else
                            dat.Value = FormatValue(ControlContext.CurrentTime.value(stringTime))
                        End If
                    Else
                        If duration = -1 Then
                            'This is a trigger state - it isn't changing - simply display the units of the trigger variable in this case
                            dat.Value = FormatValue(ControlContext.resolve(thresholdString).value(stringTime))
                        Else
                            dat.Value = FormatValue(ControlContext.CurrentTime.value(stringTime))
                        End If

                    End If

                    ' The first step with a zero end time is the current step. It is the only body
                    ' row whose threshold-units cell a click leaves open. Later zero rows are
                    ' blanked. If no row has a zero end time, ActiveRow keeps its earlier value.
                    ActiveRow = stepNumber
                    FirstTinyEndFound = False

                Else

                    grdOperatingStepResults(stepNumber, 1).Value = ""
                    ' Column 2 is a units cell, so it is also disabled below.
                    grdOperatingStepResults(stepNumber, 2).Value = ""

                    endtimeUnits = grdOperatingStepResults(stepNumber, 2)
                    endtimeUnits.Active = False
                    grdOperatingStepResults(stepNumber, 3).Value = ""
                    grdOperatingStepResults(stepNumber, 4).Value = ""
                    grdOperatingStepResults(stepNumber, 5).Value = ""

                    endtimeUnits = grdOperatingStepResults(stepNumber, 5)
                    endtimeUnits.Active = False

                End If
            End If

            stepNumber += 1

        Next
    End Sub

    ''' <summary>
    ''' Runs through the units cell delegate when the end-time combo opens. The grid row picks the
    ''' step by its position in stepOrderedList.
    ''' </summary>
    Private Sub UpdateComboUnits()

        Dim sS As String, b As Object, unitName As String

        If OSRUnits.Items.Count <> 0 Then OSRUnits.Items.Clear()

        'Get the valid end time units of the focused step

        b = ControlContext.OpStep(stepOrderedList.GetByIndex(grdOperatingStepResults.FocusCellPosition.Row - 1)).EndTime.ValidValues("units")

        sS = ControlContext.OpStep(stepOrderedList.GetByIndex(grdOperatingStepResults.FocusCellPosition.Row - 1)).EndTime.Units("CurrentUnits")

        For Each unitName In b
            OSRUnits.Items.Add(unitName)

        Next

        ' Set while the selection is changed in code. Otherwise SelectedValueChanged would write
        ' the units back and rebuild the grid during the refresh.
        isNavigating = True

        OSRUnits.SelectedItem = sS

        isNavigating = False

        ' The combo is at least as wide as the column.
        OSRUnits.Width = Math.Max(MaxUnitsComboContentWidth(OSRUnits, grdOperatingStepResults), _
                                  grdOperatingStepResults.Columns(grdOperatingStepResults.FocusCell.Column).Width)
        ' The row this combo edits. The change handlers ignore any value outside 1 to step count,
        ' and they reset it to 0.
        OSRUnits.Tag = grdOperatingStepResults.FocusCell.Row

    End Sub

    Private Sub UpdateECComboUnits()

        Dim b As Object, sS As String, unitName As String
        Dim trigString As String

        If ECUnits.Items.Count <> 0 Then ECUnits.Items.Clear()

        trigString = CType(grdOperatingStepResults(grdOperatingStepResults.FocusCellPosition.Row, 3), CellDataResultsGrid).Tag

        b = ControlContext.resolve(trigString).ValidValues("units")        'Get the units from the trigger path

        sS = ControlContext.resolve(trigString).Units("CurrentUnits")

        For Each unitName In b
            ECUnits.Items.Add(unitName)

        Next

        ' Same guard as in UpdateComboUnits.
        isNavigating = True

        ECUnits.SelectedItem = sS

        isNavigating = False

        ECUnits.Width = Math.Max(MaxUnitsComboContentWidth(ECUnits, grdOperatingStepResults), _
                                    grdOperatingStepResults.Columns(grdOperatingStepResults.FocusCell.Column).Width)

        ECUnits.Tag = grdOperatingStepResults.FocusCell.Row

    End Sub

    ''' <summary>
    ''' purpose: created 10-2 11: 47AM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OSRUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles OSRUnits.Leave

        OSRUnits.Visible = False

    End Sub

    ''' <summary>
    ''' purpose: created 10-2 11: 48AM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub OSRUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OSRUnits.SelectedValueChanged

        If Not isNavigating Then

            ' A Tag of 0, set after each change or by a click elsewhere, fails this check, so no
            ' step is updated.
            If OSRUnits.Tag >= 1 And OSRUnits.Tag <= stepOrderedList.Count Then

                ' The row number held in Tag picks the step by position, as in UpdateComboUnits.
                ControlContext.OpStep(stepOrderedList.GetByIndex(CInt(OSRUnits.Tag) - 1)).EndTime.Units = OSRUnits.SelectedItem

            End If

            OSRUnits.Tag = 0
            OSRUnits.Visible = False

            ' Redraws the grid in the newly chosen units.
            UpdateResults()

        End If

    End Sub

    ''' <summary>
    ''' The Throw is only a jump to the Catch, which hides any open units combo. Clicks that reach
    ''' End Select leave the combos alone. That covers the header row in columns 2 and 5, and
    ''' ActiveRow in column 5.
    ''' </summary>
    Private Sub grdOperatingStepResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOperatingStepResults.Click
        Dim tempG As SourceGrid2.Grid

        tempG = sender

        '--Only the end duration and all the end trigger units should be changable in this view
        Try
            Select Case tempG.MouseCell.Column

                Case 0, 1, 3, 4

                    'Force an exception to occur in this case
                    Throw New Exception("Ignore me")

                Case 2 'Only the row zero unit cell is allowed to be edited here
                    If tempG.MouseCell.Row <> 0 Then Throw New Exception("Ignore me")

                Case 5 'only allow edit in the units cell of the current trigger row
                    If tempG.MouseCell.Row <> ActiveRow And tempG.MouseCell.Row <> 0 Then Throw New Exception("Ignore me")

            End Select

        Catch ex As Exception
            If OSRUnits.Visible Then OSRUnits.Visible = False : OSRUnits.Tag = 0
            If ECUnits.Visible Then ECUnits.Visible = False : ECUnits.Tag = 0
        End Try

    End Sub

    ''' <summary>
    ''' purpose: created 10-2 11: 47AM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ECUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ECUnits.Leave

        ECUnits.Visible = False

    End Sub

    Private Sub ECUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ECUnits.SelectedValueChanged

        Dim dat As SourceGrid2.Cells.ICell, dat2 As CellDataResultsGrid, trigS As String

        If Not isNavigating Then

            ' The threshold, the current time for Duration conditions, and the trigger variable
            ' all take the chosen units. This keeps columns 3, 4 and 5 in one unit.
            If ECUnits.Tag >= 1 And ECUnits.Tag <= stepOrderedList.Count Then

                dat = grdOperatingStepResults(grdOperatingStepResults.FocusCellPosition.Row, 3)
                dat2 = CType(dat, CellDataResultsGrid)

                ControlContext.resolve(dat2.Tag).Units = ECUnits.SelectedItem

                If System.Text.RegularExpressions.Regex.IsMatch(dat2.Tag, "(Duration)$") Then
                    'if this is a duration end condition then the current time in selected units
                    ControlContext.CurrentTime.units = ECUnits.SelectedItem
                End If

                dat = grdOperatingStepResults(grdOperatingStepResults.FocusCellPosition.Row, 4)
                dat2 = CType(dat, CellDataResultsGrid)

                trigS = ControlContext.resolve(dat2.Tag).value

                If trigS <> "" Then

                    ControlContext.resolve(trigS).units = ECUnits.SelectedItem

                End If

            End If

            ECUnits.Tag = 0
            ECUnits.Visible = False

            UpdateResults()

        End If

    End Sub

    ''' <summary>
    ''' Opens help for the tab through the shared help provider.
    ''' </summary>
    Private Sub HH_tabOperatingStepResults(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabOperatingStepResults.HelpRequested
        callHTMLHelp(ControlContext, tabOperatingStepResults, HelpProviderOperatingStepResults)
    End Sub

#End Region

End Class
