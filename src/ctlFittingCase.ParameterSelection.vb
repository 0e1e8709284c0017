' Moves fitting parameters between an available list and a selected list, and keeps two things in
' step with every move: the SelectedVarsSet resolved through ControlContext, and the
' parameter-estimates grid, which holds one row per selected parameter. Click and double-click
' handlers move the list items, then call AddSelectedParams or RemoveSelectedParams, set
' ModifiedSinceLastFit and call Validate. SwitchFittingOption first empties the selected list,
' then refills it from the set that matches the chosen option, and locks both lists unless the
' option is "Custom". Each grid update raises the grid's IsInitialising flag for its whole run and
' ends with DisableBaseParam, which sets which Base param and Multiplier cells can be edited.
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlFittingCase
    Inherits ATNodeControl

    ''' <summary>
    ''' Sets the Base param and Multiplier cells on each parameter row: they are editable with a
    ''' window background only when that parameter's specv is "Ratio", and otherwise read-only and
    ''' greyed. For example, a row for K1 whose specv is "Fixed" gets both cells set to NoEdit.
    ''' Errors are shown in a message box and are not passed to the caller.
    ''' </summary>
    Public Sub DisableBaseParam()
        Try
            Dim perRunParamCellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            Dim paramRow As System.Data.DataRow
            Dim row As String
            Dim column As UltraGridColumn
            Dim Prefix As String
            Dim ColInfo As ARMGridColInfo
            Dim multiplier As String
            Dim i As Integer
            'Loop for each run
            i = 0
            ' The counter i picks the grid row for each data row, so grid rows are taken to appear
            ' in the same order as the table's rows.
            For Each paramRow In grdParameterEstimates.Table.Rows
                ' The first field of the row supplies the parameter name that is placed into the
                ' AvailableVars path below.
                row = paramRow(0)
                'Loop for each column
                For Each column In grdParameterEstimates.Grid.DisplayLayout.Bands(0).Columns
                    ColInfo = column.Tag
                    ' A column counts only if its Tag is an ARMGridColInfo with a Route and one of
                    ' the two names; any other column is left as it is.
                    If ColInfo IsNot Nothing AndAlso ColInfo.Route IsNot Nothing AndAlso (ColInfo.Name = "Base param" Or ColInfo.Name = "Multiplier") Then
                        Prefix = ColInfo.Name
                        ' The path uses the control's own Route, not the column's. With parameter
                        ' K1 it resolves Route & ".AvailableVars(""K1"").specv".
                        multiplier = ControlContext.Resolve(Route & ".AvailableVars(""" & row & """).specv").value
                        If multiplier <> "Ratio" Then
                            grdParameterEstimates.Grid.Rows(i).Cells(column).Activation = perRunParamCellActivation
                            grdParameterEstimates.Grid.Rows(i).Cells(column).Appearance.BackColor = SystemColors.Control
                        Else
                            grdParameterEstimates.Grid.Rows(i).Cells(column).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                            grdParameterEstimates.Grid.Rows(i).Cells(column).Appearance.BackColor = SystemColors.Window
                        End If
                    End If
                Next
                i = i + 1
            Next
        Catch ex As COMException
            Dim Msg As String
            Msg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & Msg)
        Catch ex As Exception
            Dim Msg As String
            Msg = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & Msg)
        End Try
    End Sub

    ''' <summary>
    ''' The list's Tag holds the member name that is appended to Route. Names already in the
    ''' selected list are skipped, so the filter only works once InitialiseSelectedParams has filled
    ''' that list.
    ''' </summary>
    Private Sub InitialiseAvailableParams()
        Dim Params As Object, Param As String

        'Get the vars this fitter can do from the ACM
        Params = ControlContext.resolve(Route & "." & lstAvailableParams.Tag).value

        lstAvailableParams.Items.Clear()
        For Each Param In Params
            If Not lstSelectedParams.Items.Contains(Param) Then lstAvailableParams.Items.Add(Param)
        Next
        EnableAddButtons(lstAvailableParams.Enabled)

    End Sub

    ''' <summary>
    ''' The list is filled from the member named in its Tag, with no filtering, and the remove
    ''' buttons then follow the list's Enabled state.
    ''' </summary>
    Private Sub InitialiseSelectedParams()
        Dim Params As Object, Param As String

        'Get the vars this fitter can do from the ACM
        Params = ControlContext.resolve(Route & "." & lstSelectedParams.Tag).value

        lstSelectedParams.Items.Clear()
        For Each Param In Params
            lstSelectedParams.Items.Add(Param)
        Next
        EnableRemoveButtons(lstSelectedParams.Enabled)

    End Sub

    Private Sub EnableNonCustomFittingOptions(ByVal State As Boolean)
        rbRateConstants.Enabled = State
        rbArrhenius.Enabled = State
        rbOrders.Enabled = State
        rbHeatsOfReaction.Enabled = State
    End Sub

    ''' <summary>
    ''' When state is True the buttons are enabled only if the available list has items, and when
    ''' state is False they are always disabled. For example, True with an empty list leaves both
    ''' buttons disabled.
    ''' </summary>
    Private Sub EnableAddButtons(ByVal state As Boolean)
        If state Then
            If lstAvailableParams.Items.Count > 0 Then
                btnAdd1.Enabled = state
                btnAddN.Enabled = state
            Else
                btnAdd1.Enabled = Not state
                btnAddN.Enabled = Not state
            End If
        Else
            btnAdd1.Enabled = state
            btnAddN.Enabled = state
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as EnableAddButtons, but for the remove buttons and the selected list.
    ''' </summary>
    Private Sub EnableRemoveButtons(ByVal state As Boolean)
        If state Then
            If lstSelectedParams.Items.Count > 0 Then
                btnRemove1.Enabled = state
                btnRemoveN.Enabled = state
            Else
                btnRemove1.Enabled = Not state
                btnRemoveN.Enabled = Not state
            End If
        Else
            btnRemove1.Enabled = state
            btnRemoveN.Enabled = state
        End If
    End Sub

    ''' <summary>
    ''' Moving an item out of the available list also drops it from SelectedItems. Reading
    ''' Selection(0) each time therefore walks through the whole selection, and the loop ends once
    ''' nothing is left selected.
    ''' </summary>
    Private Sub btnAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd1.Click
        Dim Selection As ListBox.SelectedObjectCollection, Item As String, Choices As Collection

        Selection = lstAvailableParams.SelectedItems

        Choices = New Collection
        If Selection.Count = 0 Then Exit Sub
        While Selection.Count > 0
            Item = Selection(0)
            lstSelectedParams.Items.Add(Item)
            lstAvailableParams.Items.Remove(Item)
            Choices.Add(Item)
        End While

        'enable the button according to state of the Available Params list
        If lstAvailableParams.Items.Count = 0 Then
            EnableAddButtons(False)
        Else
            EnableAddButtons(True)
        End If
        EnableRemoveButtons(True)

        ' The ACM sets and the grid rows are updated only after the lists and buttons reflect the
        ' move.
        AddSelectedParams(Choices)

        ModifiedSinceLastFit.value = True
        Validate()
    End Sub

    ''' <summary>
    ''' Mirrors btnAdd1_Click, moving the chosen items from the selected list back to the available
    ''' list.
    ''' </summary>
    Private Sub btnRemove1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove1.Click
        Dim Selection As ListBox.SelectedObjectCollection, Item As String, Choices As Collection
        Selection = lstSelectedParams.SelectedItems

        Choices = New Collection
        If Selection.Count = 0 Then Exit Sub
        While Selection.Count > 0
            Item = Selection(0)
            lstAvailableParams.Items.Add(Item)
            lstSelectedParams.Items.Remove(Item)
            Choices.Add(Item)
        End While

        'enable the button according to state of the Selected Params list
        If lstSelectedParams.Items.Count = 0 Then
            EnableRemoveButtons(False)
        Else
            EnableRemoveButtons(True)
        End If
        EnableAddButtons(True)

        RemoveSelectedParams(Choices)

        ModifiedSinceLastFit.value = True
        Validate()
    End Sub

    ''' <summary>
    ''' Items are only copied inside the loop, and the source list is cleared after it, so the
    ''' collection being enumerated is not changed during enumeration.
    ''' </summary>
    Private Sub btnAddN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddN.Click
        Dim Item As String, Choices As Collection

        Choices = New Collection
        For Each Item In lstAvailableParams.Items
            lstSelectedParams.Items.Add(Item)
            Choices.Add(Item)
        Next

        lstAvailableParams.Items.Clear()
        EnableAddButtons(False)
        EnableRemoveButtons(True)
        AddSelectedParams(Choices)

        ModifiedSinceLastFit.value = True
        Validate()
    End Sub

    ''' <summary>
    ''' Moves every selected parameter back to the available list, then marks the case as modified
    ''' and validates it.
    ''' </summary>
    Private Sub btnRemoveN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveN.Click
        RemoveAllSelectedParams()
        ModifiedSinceLastFit.value = True
        Validate()
    End Sub

    ''' <summary>
    ''' Shared by btnRemoveN_Click and SwitchFittingOption. It does not set ModifiedSinceLastFit
    ''' itself, so each caller decides whether the change counts as a modification.
    ''' </summary>
    Private Sub RemoveAllSelectedParams()
        Dim Item As String, Choices As Collection

        Choices = New Collection
        'Loop over everything in the selected list and move it to the available list
        For Each Item In lstSelectedParams.Items
            lstAvailableParams.Items.Add(Item)
            Choices.Add(Item)
        Next

        lstSelectedParams.Items.Clear()
        EnableAddButtons(True)
        EnableRemoveButtons(False)
        RemoveSelectedParams(Choices)

    End Sub

    Private Sub SwitchFittingOption(ByVal NewFittingOption As String)
        Dim Params As Object, Param As String, Choices As Collection

        'Move all parameters from the Selected list to the Available List
        RemoveAllSelectedParams()

        Params = Nothing
        ' Each option name maps to its own member under Route, and "Custom" reads back the set
        ' that AddSelectedParams and RemoveSelectedParams keep up to date.
        Select Case NewFittingOption
            Case "Rate constants"
                Params = ControlContext.Resolve(Route & ".RateConstantsSet").value
            Case "Reaction orders and K"
                Params = ControlContext.Resolve(Route & ".OrdersSet").value
            Case "Arrhenius constants"
                Params = ControlContext.Resolve(Route & ".ArrheniusSet").value
            Case "Heats of reaction"
                Params = ControlContext.Resolve(Route & ".DHRxnSet").value
            Case "Custom"
                Params = ControlContext.Resolve(Route & ".CustomSet").value
        End Select

        'Move parameters to the Selected list to match the fitting option
        Choices = New Collection
        For Each Param In Params
            Choices.Add(Param)
            lstSelectedParams.Items.Add(Param)
            ' ListBox.Items.Remove does nothing when the item is not present.
            lstAvailableParams.Items.Remove(Param)
        Next

        AddSelectedParams(Choices)

        'switch on buttons for Custom fitting
        If NewFittingOption = "Custom" Then
            lstSelectedParams.BackColor = Color.White
            lstAvailableParams.BackColor = Color.White
            EnableAddButtons(True)
            EnableRemoveButtons(True)
        Else
            lstSelectedParams.BackColor = SystemColors.Control
            lstAvailableParams.BackColor = SystemColors.Control
            EnableAddButtons(False)
            EnableRemoveButtons(False)
        End If

        ' A switch made while the control is initialising neither marks the case as modified nor
        ' validates it.
        If Not isInitialising Then
            ModifiedSinceLastFit.value = True
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new string set from the current SelectedVarsSet plus the choices, and adds or
    ''' reuses a grid table row for each choice, found by its key. After that it accepts the table
    ''' changes, writes the set back, and refreshes the base parameters, the combo lists and the
    ''' cell edit states, in that order.
    ''' </summary>
    Private Sub AddSelectedParams(ByVal choices As Collection)
        Dim SelectedSet, NewSet, NewStringSet As Object, choice As String, r As System.Data.DataRow, i As Integer, c As UltraGridCell
        With grdParameterEstimates
            .IsInitialising = True

            SelectedSet = ControlContext.Resolve(Route & ".SelectedVarsSet")
            Dim Selected As Object = SelectedSet.value
            NewStringSet = ControlContext.newstringset

            'Build an updated version of SelectedVarsSet
            For Each choice In Selected
                NewStringSet.addvalues(choice)
            Next

            'Build an updated version of SelectedVarsSet
            For Each choice In choices
                NewStringSet.addvalues(choice)
                ' Rows.Contains and Rows.Find search by the table's primary key, so a choice that
                ' already has a row gets that row refreshed and no duplicate is added.
                If .Table.Rows.Contains(choice) Then
                    r = .Table.Rows.Find(choice)
                Else
                    r = .Table.NewRow
                    r.Item("Parameter") = choice
                    .Table.Rows.Add(r)
                End If
                'Set the value of each param. For each column set defaults and limits etc according
                .UpdateRowFromACM(r)
                Dim Row As Integer
                Row = 0
                ' The row's position is found by comparing the Parameter field, and that table
                ' index is then used as the grid row index.
                For Row = 0 To .Table.Rows.Count - 1
                    If .Table.Rows(Row).Item("Parameter") = choice Then Exit For
                Next

                ' Column 0 is skipped, so only columns 1 onward are coloured.
                For i = 1 To (.Table.Columns.Count - 1)
                    c = grdParameterEstimates.Grid.Rows(Row).Cells.Item(i)
                    'set cell colour according to type
                    If Not c Is Nothing Then grdParamterEstimates_setcellcolour(c, .Table.Columns.Item(i).ColumnName, choice)
                Next
            Next
            'Important - this must be done before updating the underlying ACM values
            .Table.AcceptChanges()

            ' The whole set value is replaced by the rebuilt set; the resolved object is not
            ' edited item by item.
            SelectedSet.value = NewStringSet
            ' CustomSet follows the selection only while Custom is checked and the control is not
            ' initialising, so a later switch to Custom restores the user's own choices.
            If rbCustom.Checked And Not isInitialising Then
                NewSet = ControlContext.Resolve(Route & ".CustomSet")
                NewSet.value = NewStringSet
            End If

            UpdateBaseParametersSet()

            .SetColumnComboList()
            .SetCellComboList()

            ' Runs after the rows and combo lists are rebuilt, so the new rows also get their Base
            ' param and Multiplier edit states.
            DisableBaseParam()

            .IsInitialising = False
        End With

    End Sub

    ''' <summary>
    ''' Copies the current SelectedVarsSet, removes the choices from the copy, and deletes their
    ''' grid rows by key. It then writes the set back and refreshes the base parameters, the cell
    ''' combo lists and the edit states; the column combo lists are not refreshed here.
    ''' </summary>
    Private Sub RemoveSelectedParams(ByVal choices As Collection)
        Dim SelectedSet, NewSet, NewStringSet, Selected As Object, choice As String, r As System.Data.DataRow
        With grdParameterEstimates
            .IsInitialising = True

            SelectedSet = ControlContext.Resolve(Route & ".SelectedVarsSet")
            Selected = SelectedSet.value
            NewStringSet = ControlContext.newstringset

            'Build an updated version of SelectedVarsSet
            For Each choice In Selected
                NewStringSet.addvalues(choice)
            Next

            'Build an updated version of SelectedVarsSet
            For Each choice In choices
                NewStringSet.removevalues(choice)
                ' Find uses the table's primary key, so each choice removes the single row that
                ' has its parameter name.
                r = .Table.Rows.Find(choice)
                .Table.Rows.Remove(r)
            Next

            'Important - this must be done before updating the underlying ACM values
            .Table.AcceptChanges()
            SelectedSet.value = NewStringSet

            ' Same rule as in AddSelectedParams: CustomSet is mirrored only for Custom and outside
            ' initialisation.
            If rbCustom.Checked And Not isInitialising Then
                NewSet = ControlContext.Resolve(Route & ".CustomSet")

                NewSet.value = NewStringSet
            End If

            UpdateBaseParametersSet()

            .SetCellComboList()

            DisableBaseParam()

            .IsInitialising = False
        End With
    End Sub

    ''' <summary>
    ''' Acts only while Custom is checked. The selected names are copied into Choices first, because
    ''' moving list items changes SelectedItems while it is being read.
    ''' </summary>
    Private Sub lstAvailableParams_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Selection As ListBox.SelectedObjectCollection, Item As String, i As Integer, Choices As Collection

        Selection = (CType(sender, ListBox)).SelectedItems

        Choices = New Collection
        If Selection.Count <> 0 Then
            If rbCustom.Checked Then
                For i = 0 To Selection.Count - 1
                    Item = CStr(Selection.Item(i))
                    Choices.Add(Item)
                Next
                For Each Item In Choices
                    lstSelectedParams.Items.Add(Item)
                    lstAvailableParams.Items.Remove(Item)
                Next
                'enable the button according to state of the Available Params list
                If lstAvailableParams.Items.Count = 0 Then
                    EnableAddButtons(False)
                Else
                    EnableAddButtons(True)
                End If
                EnableRemoveButtons(True)
                AddSelectedParams(Choices)
                ModifiedSinceLastFit.value = True
                Validate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors lstAvailableParams_DoubleClick in the opposite direction, and it also acts only
    ''' while Custom is checked.
    ''' </summary>
    Private Sub lstSelectedParams_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Selection As ListBox.SelectedObjectCollection, Item As String, i As Integer, Choices As Collection

        Selection = (CType(sender, ListBox)).SelectedItems

        Choices = New Collection
        If Selection.Count <> 0 AndAlso rbCustom.Checked Then
            For i = 0 To Selection.Count - 1
                Item = CStr(Selection.Item(i))
                Choices.Add(Item)
            Next
            For Each Item In Choices
                lstAvailableParams.Items.Add(Item)
                lstSelectedParams.Items.Remove(Item)
            Next
            'enable the button according to state of the Selected Params list
            If lstSelectedParams.Items.Count = 0 Then
                EnableRemoveButtons(False)
            Else
                EnableRemoveButtons(True)
            End If
            EnableAddButtons(True)
            RemoveSelectedParams(Choices)

            ModifiedSinceLastFit.value = True
            Validate()
        End If

    End Sub

End Class
