Imports System.Text.RegularExpressions

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

    ' Can't use the Setup flag here as it is used by the parent grid

#Region " Helper Functions "

    Private Sub HandleCondChange(ByVal var As String)

        'Hmm, must do a thoroughly nasty hack here and use the var name instead of the sender
        'as the node control is the top label not the thing changing....

        Dim Parts() As String
        Dim NewRow As DataRow
        Dim CurrentSet, NewMember As Integer
        Dim resolveVar As Object

        ' Only the last dotted segment picks the case, e.g. "Steps.Vars" gives "Vars" and
        ' "Step(""2"").Duration" gives "Duration".
        Parts = Regex.Split(var, "\.")

        'Handle the setup of the grid row for the trigger
        Select Case Parts(Parts.GetUpperBound(0))
            Case "Vars"
                ' Held True while rows are added or removed, and reset below once the grid matches
                ' the set.
                isInitialising = True
                'Disaster - need to work out a way to display flat parameters in the Attribute and value and sort of list boxes
                'Maybe best to make a stack of vars in the set (expression list)
                resolveVar = ControlContext.resolve(var).value
                ' One set member is taken to change per call: more members than rows means one was
                ' added, otherwise one was removed.
                If DataTable.Rows.Count < resolveVar.count Then
                    'Add a row to the grid with the specified set entry and variable
                    NewMember = Me.FindNewSetMember(resolveVar)
                    ' Rows.Find needs Index to be the table's primary key.
                    If DataTable.Rows.Find(NewMember) Is Nothing Then
                        NewRow = DataTable.NewRow
                        NewRow.Item("Index") = NewMember
                        ' Keeps the next index past the new member, e.g. member 4 gives 5.
                        Me.NextIndex = NewMember + 1
                        DataTable.Rows.Add(NewRow)
                        originator = False
                    End If
                Else
                    'Need to remove the selected variable entry from either the operating steps list or the
                    'changed parameters list (get logic to figure out which grid it should be added to later)
                    NewRow = FindMissingSetMember(resolveVar)
                    ' FindMissingSetMember returns Nothing when every row is still in the set.
                    If NewRow IsNot Nothing Then
                        DataTable.Rows.Remove(NewRow)
                        originator = False
                    End If
                End If
                isInitialising = False

                'Handle the setup of the grid row for the new set member
            Case "Index"
                Me.RunPosition = ControlContext.resolve(var).value

            Case "Active"
                Me.Active = ControlContext.resolve(var).value

            Case "EndCondition"
                Me.cmbEndCondition.SelectedItem = ControlContext.resolve(var).value

            Case "Duration"
                Me.txtDuration.Text = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))

            Case "MaxDuration"
                Me.txtMaxDuration.Text = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))

            Case "TriggerLoc"
                Me.cmbLocation.SelectedItem = ControlContext.resolve(var).value

            Case "TriggerDistReceiver"
                ' Builds the attribute path with the index quoted, e.g. Index 3 gives ACMAttribute
                ' & "(""3"")".
                Utils.InitialiseNud(nudReceiver, Me.ACMAttribute & "(""" & Index & """)", Nothing)

            Case "TriggerSDReceiver"
                Utils.InitialiseCombo(cmbSideDraw, Me.ACMAttribute & "(""" & Index & """)", Nothing)

            Case "Trigger"
                Me.cmbVariable.SelectedItem = ControlContext.resolve(var).value

            Case "TriggerComp"
                Me.cmbComponent.SelectedItem = ControlContext.resolve(var).value

            Case "TriggerCond"
                Me.cmbCondition.SelectedItem = ControlContext.resolve(var).value

            Case "TriggerMassFrac", "TriggerMoleFrac",
                 "TriggerMassHold", "TriggerMoleHold",
                 "TriggerTemp", "TriggerPressure",
                 "TriggerVolume"

                Me.txtValue.Text = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))
        End Select

    End Sub

    ''' <summary>
    ''' Same dotted-name dispatch as HandleCondChange, but for a change of units.
    ''' </summary>
    Private Sub HandleCondChangeUOM(ByVal var As String)

        'Hmm, must do a thoroughly nasty hack here and use the var name instead of the sender
        'as the node control is the top label not the thing changing....

        Dim Parts() As String

        Parts = Regex.Split(var, "\.")


        'Handle the setup of the grid row for the trigger
        Select Case Parts(Parts.GetUpperBound(0))
            Case "Duration"
                ' Units combo is set first, then the text is reread in the same current units so
                ' the number and its units agree.
                Me.cmbDurationUOM.SelectedItem = ControlContext.resolve(var).units("CurrentUnits")
                Me.txtDuration.Text = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))

            Case "MaxDuration"
                Me.cmbMaxDurationUOM.SelectedItem = ControlContext.resolve(var).units("CurrentUnits")
                Me.txtMaxDuration.Text = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))

            Case "TriggerMassFrac", "TriggerMoleFrac",
                 "TriggerMassHold", "TriggerMoleHold",
                 "TriggerTemp", "TriggerPressure",
                 "TriggerVolume"

                Me.cmbValueUOM.SelectedItem = ControlContext.resolve(var).units("CurrentUnits")
                Me.txtValue.Text = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))
        End Select
    End Sub

    Private Function FindNewSetMember(ByVal theSet As Object) As Integer

        ' Returns the first member with no grid row, or 0 when every member already has a row.
        For Each item As Integer In theSet

            If DataTable.Rows.Find(item) Is Nothing Then
                Return item
            End If
        Next
        ' This is serious error
    End Function

    ''' <summary>
    ''' Returns the first row whose Index is not in the set, or Nothing when all are present.
    ''' </summary>
    Private Function FindMissingSetMember(ByVal theSet As Object) As DataRow

        For Each row As DataRow In DataTable.Rows
            If Not ItemInSetP(CInt(row.Item("Index")), theSet) Then
                Return row
            End If
        Next
        ' This is serious error

    End Function

    ''' <summary>
    ''' Linear scan, so each call costs one pass over the set.
    ''' </summary>
    Private Function ItemInSetP(ItemNo As Integer, theSet As Object) As Boolean
        For Each item As Integer In theSet
            If item = ItemNo Then Return True
        Next

        Return False

    End Function

    Private Sub tabOpSteps_Validated(sender As Object, e As System.EventArgs) _
        Handles tabOpSteps.Validated
        ' Cleared first so the help shown reflects only this pass over both tab pages.
        ErrorMsg = ""

        tpgEndCondition_Validated(tpgEndCondition, e)
        tpgChangedParameters_Validated(tpgChangedParameters, e)

        ' Shown only after both tab pages have been validated.
        BSTop.ShowHelp(ErrorMsg)
    End Sub

#End Region

End Class
