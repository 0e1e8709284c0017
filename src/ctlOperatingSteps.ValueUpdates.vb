' Carries edits from the operating-step grid and its editor controls back into the simulation
' model, and reacts to change notifications coming from the model. The combo boxes and the numeric
' up-down write into row mRow of DataTable. The three UpdateValue overloads check a value against
' the resolved variable's bounds, write it only when it differs, flag reinitialisation, and then
' accept or roll back the table's pending edits. ACMValueChanged and ACMUnitChanged filter
' variable names and send them to validation or to step-specific handlers. The step-specific
' handlers are skipped while the shared originator flag is set, for example after a row deletion
' started here.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Partial Friend Class ctlOperatingSteps
    Inherits BatchSep.ATNodeControl

    ''' <summary>
    ''' Bounds and the current value are read in "CurrentUnits", so theValue is compared in those
    ''' units. An out-of-range value throws an exception that is caught in this same method, which
    ''' rejects pending table edits and re-runs Validate without a message box. For example, with
    ''' lower 0, upper 100 and theValue 120, the TooHigh branch runs and the row reverts to its last
    ''' accepted state.
    ''' </summary>
    Private Sub UpdateValue(ByVal theValue As Double, ByVal route As String, ByVal bHasUnits As Boolean)
        If isInitialising Then Exit Sub
        With ControlContext.resolve(route)
            Dim lower As Double = .lower("CurrentUnits")
            Dim upper As Double = .upper("CurrentUnits")
            Dim value As Double = .value("CurrentUnits")
            Dim itemname As String

            Try

                If theValue < lower Then
                    itemname = ControlContext.resolve(route).Description
                    Throw New BatchSepTooLowValueException("Value for " & itemname & " is out of range." & vbNewLine & "It must be between " & lower & " and " & upper)
                ElseIf theValue > upper Then
                    itemname = ControlContext.resolve(route).Description()
                    Throw New BatchSepTooHighValueException("Value for " & itemname & " is out of range." & vbNewLine & "It must be between " & lower & " and " & upper)

                ElseIf ControlContext.Application.AppName <> "Aspen Plus" Then
                    ' Outside Aspen Plus the model is written only when the value differs, the
                    ' simulation is not running and SimTime is 0. If any of these fails, the model
                    ' keeps its old value but the table edit is still accepted below.
                    If (theValue <> value) And Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
                        .value("CurrentUnits") = theValue
                        If Not ACMEvents.ReInit Then ACMEvents.ReInit = True
                    End If
                Else

                    If theValue <> value Then

                        ' bHasUnits chooses between a unit-qualified write and a plain write of
                        ' the variable's value.
                        If bHasUnits Then
                            .value("CurrentUnits") = theValue
                        Else
                            .value = theValue
                        End If

                        ' The flag is set only when it is still false, so an already pending
                        ' reinitialisation is not written again.
                        If Not ControlContext.ReInit.value Then
                            ControlContext.ReInit.value = True
                        End If
                    End If
                End If
                ' Committing makes the current row contents the new baseline, so a later
                ' RejectChanges reverts only to this point.
                mDataTable.AcceptChanges()

            Catch TooLowEx As BatchSepTooLowValueException
                mDataTable.RejectChanges()
                Validate()
            Catch TooHighEx As BatchSepTooHighValueException
                mDataTable.RejectChanges()
                Validate()
            Catch ex As Exception
                theValue = value
                mDataTable.RejectChanges()
                Validate()
                Utils.ABMMsgBox("Unhandled exception in validation")
            End Try

        End With
    End Sub

    ''' <summary>
    ''' Follows the same flow as the Double overload, but bounds and value are read and written
    ''' without a unit qualifier.
    ''' </summary>
    Private Sub UpdateValue(ByVal theValue As Integer, ByVal route As String)
        If isInitialising Then Exit Sub
        With ControlContext.resolve(route)
            Dim lower As Integer = .lower
            Dim upper As Integer = .upper
            Dim value As Integer = .value
            Dim name As String

            Try
                If theValue < lower Then
                    name = ControlContext.resolve(route).Description()
                    Throw New BatchSepTooLowValueException("Value for " & name & " is out of range." & vbNewLine & "It must be between " & lower & " and " & upper)
                ElseIf theValue > upper Then
                    name = ControlContext.resolve(route).Description()
                    Throw New BatchSepTooHighValueException("Value for " & name & " is out of range." & vbNewLine & "It must be between " & lower & " and " & upper)

                ElseIf ControlContext.Application.AppName <> "Aspen Plus" Then
                    If (theValue <> value) And Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
                        .value = theValue
                        If Not ACMEvents.ReInit Then ACMEvents.ReInit = True
                    End If
                Else

                    If theValue <> value Then
                        .value = theValue

                        If Not ControlContext.ReInit.value Then
                            ControlContext.ReInit.value = True
                        End If
                    End If
                End If
                mDataTable.AcceptChanges()

            Catch TooLowEx As BatchSepTooLowValueException
                mDataTable.RejectChanges()
                Validate()
            Catch TooHighEx As BatchSepTooHighValueException
                mDataTable.RejectChanges()
                Validate()
            Catch ex As Exception
                theValue = value
                mDataTable.RejectChanges()
                Validate()
                Utils.ABMMsgBox("Unhandled exception in validation")
            End Try

        End With
    End Sub
    ''' <summary>
    ''' Has no range check. Under Aspen Plus it also raises ParameterChanged("ReInit") the first
    ''' time it sets the flag, which the numeric overloads do not do.
    ''' </summary>
    Private Sub UpdateValue(ByVal theValue As String, ByVal route As String)
        If isInitialising Then Exit Sub
        With ControlContext.resolve(route)
            Dim value As String = .value

            Try
                ' A Nothing input is normalised to an empty string, so an empty value is what gets
                ' compared and written.
                If theValue Is Nothing Then theValue = ""
                If ControlContext.Application.AppName <> "Aspen Plus" Then
                    If theValue <> value And Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
                        .value = theValue
                        If Not ACMEvents.ReInit Then ACMEvents.ReInit = True
                    End If
                Else

                    If theValue <> value Then
                        .value = theValue

                        If Not ControlContext.ReInit.value Then
                            ControlContext.ReInit.value = True
                            ControlContext.RaiseParameterChanged("ReInit")
                        End If
                    End If
                End If
                mDataTable.AcceptChanges()

            Catch ex As Exception
                theValue = value
                mDataTable.RejectChanges()
                Validate()
                Utils.ABMMsgBox("Unhandled exception in validation")
            End Try

        End With
    End Sub

    ''' <summary>
    ''' Keeps the model's integer set of step indices in step with the table. The guard leaves the
    ''' set untouched when only one row remains. Setting originator marks the coming model change as
    ''' coming from this control, so ACMValueChanged skips its step-specific handlers.
    ''' </summary>
    Private Sub mDataTable_RowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mDataTable.RowDeleting
        'delete from the integerset as well as the table
        'Should never be called if there are no rows
        If DataTable.Rows.Count = 1 Then Exit Sub
        originator = True

        ' Builds a route of the form ACMAttribute("Index").Vars, with this control's Index in
        ' quotes.
        Dim route As String = ACMAttribute & "(""" & Index & """).Vars"
        Dim optypes = ControlContext.resolve(route).value
        ' A fresh set is filled from the current values and then written back whole. For example,
        ' {1,2,3} with a deleted row whose Index is 2 becomes {1,3}.
        Dim opnums = ControlContext.NewIntegerSet

        For Each op As Integer In optypes
            opnums.addvalues(op)
        Next

        Dim rownum As Integer = e.Row("Index")
        opnums.removevalues(rownum)
        ControlContext.resolve(route).value = opnums
    End Sub

    ''' <summary>
    ''' Copies the chosen mode into the Value column of the row being edited. Changes made during
    ''' initialisation are ignored.
    ''' </summary>
    Private Sub ModeCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeCombo.SelectedValueChanged
        If isInitialising Then Exit Sub
        DataTable.Rows(mRow)("Value") = ModeCombo.SelectedItem
    End Sub

    Private Sub DumpModeCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DumpModeCombo.SelectedValueChanged
        If isInitialising Then Exit Sub
        DataTable.Rows(mRow)("Value") = DumpModeCombo.SelectedItem
    End Sub

    ''' <summary>
    ''' The row is written only when its text differs from the control's value, so an unchanged
    ''' value raises no row change. The comparison depends on Option Strict Off.
    ''' </summary>
    Private Sub Nud_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nud.Leave
        If isInitialising Then Exit Sub
        Dim row As DataRow = DataTable.Rows(mRow)
        If row("Value") <> CStr(Nud.Value) Then
            row("Value") = CStr(Nud.Value)
        End If
    End Sub

    Private Sub Nud_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nud.Validated
        'This fixes a problem with the NUD control
        'Basically, you change a value and hit tab, so that the grid loses the focus
        'It doesn't take the value of the NUD unless you press enter in it.
        Dim rowCol As DataGridCell = grdParms.CurrentCell
        ' Ends the edit on the current cell with False, which commits rather than aborts it.
        Dim ncolstyle = Style.GridColumnStyles(rowCol.ColumnNumber)
        grdParms.EndEdit(ncolstyle, rowCol.RowNumber, False)
        rowCol = grdParms.CurrentCell
        ' The current cell is then moved one column to the right of where it ended up after
        ' EndEdit.
        rowCol.ColumnNumber += 1
        grdParms.CurrentCell = rowCol

    End Sub

    ''' <summary>
    ''' Uses the same compare-then-write rule as Nud_Leave, so typing and stepping also reach the
    ''' row.
    ''' </summary>
    Private Sub Nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nud.ValueChanged
        If isInitialising Then Exit Sub
        Dim row As DataRow = DataTable.Rows(mRow)
        If row("Value") <> CStr(Nud.Value) Then
            row("Value") = CStr(Nud.Value)
        End If
    End Sub


    Private Sub HTModeCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HTModeCombo.SelectedValueChanged
        If isInitialising Then Exit Sub
        DataTable.Rows(mRow)("Value") = HTModeCombo.SelectedItem
    End Sub


    ''' <summary>
    ''' Names containing "_OP(" or "_TIME(" are dropped first, compared case-insensitively. In
    ''' standalone mode, notifications that arrive during ACM initialisation are dropped too.
    ''' </summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)
        'Handles app-specific ACMvals
        If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then Exit Sub
        If Utilities.IsStandAlone Then
            If ACMEvents.ACMInitialising Then Exit Sub
        End If
        ' The Select Case matches exact names, while the pattern checks after it run
        ' independently. Each notification therefore goes through both.
        Select Case var
            Case ACMValidAtt
                ValidAttHandler(var)
            Case "NStage", "RefluxDrum", "NDistRecv", "Pot.HTOpt", "PressureHoldups"
                Validate()
            Case "Condenser.CondenserType", "Condenser2(1).CondenserType"
                CondTypeChangeHandler(var)
                Validate()
            Case "Condenser.SubCSpec", "Condenser2(1).SubCSpec"
                Validate()
            Case "ValidPhases"
                PhaseChangeHandler(var)
                Validate()
            Case "ChargeStreams", "SDRec", "UserControllers"
                SetChangeHandler(var)
                Validate()
            Case "HoldupBasis", "Configuration", "Pot.ModelDetail", "Pot.ThermalSpec", "Pot.Vent_Vapor"
                Validate()
            Case "OpSteps"
                ' A change to the step list resets the results view to "Current" and clears the
                ' selected step.
                ControlContext.ResultsView.value = "Current"
                ControlContext.SelectedOpStep.value = ""
        End Select

        If Regex.IsMatch(var, "ControllersValid") Then
            Validate()
        End If
        If Regex.IsMatch(var, "^(ContParam)\(""\w+""\)\.[(OPType)(OPPhase)(OPCharge)(OPSDraw)(OPLoc)(OPHTMode)]") Then
            Validate()
        End If
        If Regex.IsMatch(var, "^(Cont)\(""\w+""\)\.PV[(max)(min)]") Then
            Validate()
        End If
        If Regex.IsMatch(var, "^(Cont)\(""\w+""\)\.OP[(max)(min)]") Then
            Validate()
        End If
        If Regex.IsMatch(var, "^(Pot)\.HeatTransfer\.\w*") Then
            Validate()
        End If
        If Regex.IsMatch(var, "^(Pot)\.Orientation") Then
            Validate()
        End If

        ' The patterns embed this control's Index, so only variables of this step reach the
        ' handlers. A name such as OpStep("3").ChangeX with Index 3 matches both patterns, so
        ' HandleParmChange and then HandleCondChange both run.
        If Not originator Then
            Dim exp As String = "^(OpStep)\(""" & Index & """\)\.Change"
            If Regex.IsMatch(var, exp) Then
                HandleParmChange(var)
            End If
            exp = "^(OpStep)\(""" & Index & """\)\.\w*"
            If Regex.IsMatch(var, exp) Then
                HandleCondChange(var)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same originator check and the same two patterns to unit changes, routing them to
    ''' the UOM variants of the handlers.
    ''' </summary>
    Public Overrides Sub ACMUnitChanged(ByVal var As String)
        If Not originator Then
            Dim exp As String = "^(OpStep)\(""" & Index & """\)\.Change"
            If Regex.IsMatch(var, exp) Then
                HandleParmChangeUOM(var)
            End If
            exp = "^(OpStep)\(""" & Index & """\)\.\w*"
            If Regex.IsMatch(var, exp) Then
                HandleCondChangeUOM(var)
            End If
        End If
    End Sub
End Class
