' Validates two tab pages of the operating-step editor when each page fires its Validated event.
' The handlers read the step's stored settings from ControlContext under the path
' ACMAttribute("Index") and check them against the plant configuration and the control states.
' Each failing field gets a message through AppendMsg and an ErrProvider error on its label, and
' each passing or hidden field has its error cleared. A handler raises PageValidChanged only when
' its computed result differs from what Utils.PageValidP returns for the page.
Imports System.Text.RegularExpressions
Imports Microsoft.Msdn.Samples
Imports SysCAD.Protocol
Imports BatchSep.Enums
Imports SourceLibrary
Imports System.Math

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

    ''' <summary>
    ''' ValidP starts True, and any failing check sets it False, so several fields can be flagged in
    ''' one pass.
    ''' </summary>
    Private Sub tpgEndCondition_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgEndCondition.Validated
        'Do appropriate validation here, if it is OK, set the variable to True
        'Otherwise set to false, ensure, however, that the tick (✔) is set as appropriate
        Dim ValidP As Boolean = True
        Dim CurrentPageNotValid As Boolean = Utils.PageValidP(sender)

        Dim str As String
        Dim errstr As String
        Dim compstr As String
        Dim typestr As String
        Dim loc As String
        Dim vartype As String
        Dim comps As Object
        Dim compc As New ArrayList()

        ' The configuration type and the step's stored trigger location and variable are read
        ' before any check. The location and variable checks use these stored values rather than
        ' the combo boxes' current text.
        typestr = ControlContext.configuration.value
        str = ACMAttribute & "(""" & Index & """)"
        With ControlContext.Resolve(str)
            loc = .triggerloc.value
            vartype = .Trigger.value
        End With

        ' The branches are tested in order and the first match wins, so the location label shows
        ' at most one message. A "Pot" configuration rejects the reflux drum, condenser, 2nd
        ' condenser and distillate receiver locations. "Stage" is only accepted for "Batch
        ' distillation column".
        If cmbLocation.Enabled Then
            If loc = "" Then
                ValidP = False
                errstr = "Trigger variable location not set"
                AppendMsg(errstr)
                ErrProvider.SetError(lblLocation, errstr)
            ElseIf (loc = "Reflux drum") And (ControlContext.RefluxDrum.value = "No" Or typestr = "Pot") Then
                ValidP = False
                errstr = "No reflux drum available"
                AppendMsg(errstr)
                ErrProvider.SetError(lblLocation, errstr)
            ElseIf loc = "Condenser" And typestr = "Pot" Then
                ValidP = False
                errstr = "No condenser available"
                AppendMsg(errstr)
                ErrProvider.SetError(lblLocation, errstr)
            ElseIf (loc = "2nd condenser") And ((Not Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser")) Or (typestr = "Pot")) Then
                ValidP = False
                errstr = "No 2nd condenser available"
                AppendMsg(errstr)
                ErrProvider.SetError(lblLocation, errstr)
            ElseIf (loc = "Stage" And typestr <> "Batch distillation column") Then
                ValidP = False
                errstr = "No stage available"
                AppendMsg(errstr)
                ErrProvider.SetError(lblLocation, errstr)
            ElseIf (loc = "Distillate receiver" And typestr = "Pot") Then
                ValidP = False
                errstr = "No distillate receiver available"
                AppendMsg(errstr)
                ErrProvider.SetError(lblLocation, errstr)
            Else
                ErrProvider.SetError(lblLocation, "")

            End If
        Else
            ErrProvider.SetError(lblLocation, "")
        End If

        ' The accepted stage range is 2 to NStage - 1. For example, with NStage = 10, values 2
        ' through 9 pass, while 1 and 10 fail.
        If nudStage.Visible Then
            If nudStage.Value < 2 Then ' we cant set to condenser (zero is the bottom, 1 is the condenser, ..., NSTage is the top.  minus 1 gives top stage.
                ValidP = False
                errstr = "Trigger stage cannot be condenser"
                AppendMsg(errstr)
                ErrProvider.SetError(lblStage, errstr)
            ElseIf nudStage.Value > ControlContext.NStage.value - 1 Then
                ValidP = False
                errstr = "Trigger stage > number of stages -1"
                AppendMsg(errstr)
                ErrProvider.SetError(lblStage, errstr)
            Else
                ErrProvider.SetError(lblStage, "")
            End If
        Else
            ErrProvider.SetError(lblStage, "")
        End If

        If cmbSideDraw.Visible Then
            ' A missing selection and an empty-string selection are both reported as no side draw.
            If cmbSideDraw.SelectedItem Is Nothing Or cmbSideDraw.SelectedItem = "" Then
                ValidP = False
                errstr = "No side draw stream selected"
                AppendMsg(errstr)
                ErrProvider.SetError(lblSideDraw, errstr)
            ElseIf Not cmbSideDraw.Items.Contains(cmbSideDraw.SelectedItem) Then
                ValidP = False
                errstr = "Selected side draw does not exist"
                AppendMsg(errstr)
                ErrProvider.SetError(lblSideDraw, errstr)
            Else
                ErrProvider.SetError(lblSideDraw, "")
            End If
        Else
            ErrProvider.SetError(lblSideDraw, "")
        End If

        If cmbVariable.Enabled Then
            ' The stored trigger variable must be non-empty and must appear among cmbVariable's
            ' current items.
            If vartype = "" Then
                ValidP = False
                errstr = "Trigger variable not set"
                AppendMsg(errstr)
                ErrProvider.SetError(lblVariable, errstr)
            ElseIf Not cmbVariable.Items.Contains(vartype) Then
                ValidP = False
                errstr = "Trigger variable invalid"
                AppendMsg(errstr)
                ErrProvider.SetError(lblVariable, errstr)
            Else
                ErrProvider.SetError(lblVariable, "")
            End If
        Else
            ErrProvider.SetError(lblVariable, "")
        End If

        If (nudReceiver.Visible) Then
            str = ACMAttribute & "(""" & Index & """).TriggerDistReceiver"
            ' The stored receiver number is converted with CInt and fails only when it is above
            ' NDistRecv. For example, with NDistRecv = 3, receiver 4 is flagged and 3 passes.
            If (CInt(ControlContext.resolve(str).value) > ControlContext.NDistRecv.value) Then
                ValidP = False
                errstr = "Distillate receiver invalid"
                AppendMsg(errstr)
                ErrProvider.SetError(lblReceiver, errstr)
            Else
                ErrProvider.SetError(lblReceiver, "")
            End If
        Else
            ErrProvider.SetError(lblReceiver, "")
        End If


        ' dealing with discontinuous changes list
        If cmbComponent.Enabled Then
            ' The component collection is copied into an ArrayList so that Contains can test the
            ' selected component against it.
            comps = ControlContext.ComponentList.components
            For Each compstr In comps
                compc.Add(compstr)
            Next

            If cmbComponent.SelectedItem Is Nothing Or cmbComponent.SelectedItem = "" Then
                ValidP = False
                errstr = "No component selected"
                AppendMsg(errstr)
                ErrProvider.SetError(lblComponent, errstr)
            ElseIf Not compc.Contains(cmbComponent.SelectedItem) Then
                ValidP = False
                errstr = "Component not in component set"
                AppendMsg(errstr)
                ErrProvider.SetError(lblComponent, errstr)
            Else
                ErrProvider.SetError(lblComponent, "")
            End If
        Else
            ErrProvider.SetError(lblComponent, "")
        End If

        ' The event fires only on a change of the page's validity, not on every validation.
        If CurrentPageNotValid <> ValidP Then
            RaiseEvent PageValidChanged(sender, ValidP)
        End If
    End Sub

    ''' <summary>
    ''' The changed-parameters page is invalid when nothing has been entered, or when the data table
    ''' holds row errors.
    ''' </summary>
    Private Sub tpgChangedParameters_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgChangedParameters.Validated
        Dim ValidP As Boolean = True
        Dim CurrentPageNotValid As Boolean = Utils.PageValidP(sender)
        Dim DataRow As DataRow
        Dim SelectedVariables

        SelectedVariables = ControlContext.Resolve(ACMAttribute & "(""" & Index & """).vars").value
        Dim ctr As Integer = 0
        Dim vr As String
        Dim mtr As String = ""
        ' The loop counts the selected variables and keeps only the last variable's change text in
        ' mtr.
        For Each vr In SelectedVariables
            ctr = ctr + 1
            mtr = ControlContext.Resolve(ACMAttribute & "(""" & Index & """).change(" & vr & ").change").value

        Next

        ' With no table rows, at most one selected variable and a blank change text, the page
        ' counts as empty. With no selected variables, mtr stays "" and ctr is 0, so an empty
        ' table fails.
        If DataTable.Rows.Count = 0 And ctr <= 1 And mtr.Trim = "" Then ValidP = False
        ' Every row passes through ValidateRow before HasErrors is read. HasErrors is True when
        ' any row in the table carries an error.
        For Each DataRow In DataTable.Rows
            ValidateRow(DataRow)
        Next DataRow
        If DataTable.HasErrors Then ValidP = False

        If CurrentPageNotValid <> ValidP Then
            RaiseEvent PageValidChanged(sender, ValidP)
        End If
    End Sub

End Class
