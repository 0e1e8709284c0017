' Manages the heat-of-reaction and activity sections of the reaction model control, and checks
' tab-separated text pasted into a grid. Choosing a reaction in cboDHRRxn sets the shared 1-based
' index iRxn. InitialiseHeatOfReaction then shows that reaction's reference temperature and heat
' of reaction in their stored units and sets the option buttons through UpdateOptDHRxn. The option
' buttons and unit combos write edits to both the KinProc reaction and ControlContext.RxnParam,
' then raise BSTop's Reinit flag and bReactionModelChanged. The shared isInitialising flag is set
' around programmatic updates so the change handlers do not write those updates back. The
' activity-class table is saved after row adds and column changes; grid row deletion is blocked
' and row 0 holds names that are validated.
Partial Friend Class ctlReactionModel
	Inherits ATNodeControl

#Region "Member Variables"
#End Region

    ''' <summary>
    ''' Each pasted line is split on tabs, and cell k is checked against arrValueList(k) by trimmed
    ''' display text. The first value with no match shows a message and returns False before any row
    ''' is added. If every cell passes, blank rows are added for the shortfall.
    ''' </summary>
    Private Function CheckCellValidation(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                         ByVal dtBindTable As DataTable, _
                                         ByRef arrValueList As ArrayList, _
                                         ByVal iGridRowCount As Integer, _
                                         ByVal iCopyRowsCount As Integer, _
                                         ByVal iCopyColsCount As Integer, _
                                         ByVal dataRow() As String) As Boolean
        Try
            Dim dataCell() As String
            Dim valueList As Infragistics.Win.ValueList
            Dim cellValue As String
            Dim bFound As Boolean

            For Each directRow As String In dataRow
                ' Trailing tabs are removed before splitting, so a line like "a<tab>b<tab>" gives
                ' two cells, not three with an empty last one.
                dataCell = directRow.TrimEnd(vbTab).Split(vbTab)

				If arrValueList.Count > 0 Then

                    For k As Integer = 0 To arrValueList.Count - 1
                        valueList = CType(arrValueList(k), Infragistics.Win.ValueList)

                        bFound = False

                        ' A Nothing entry in arrValueList means that column is not checked, so any
                        ' text is accepted there.
                        If Not valueList Is Nothing Then

                            cellValue = dataCell(k).Trim

                            ' Check if data is in valuelist
                            For Each vli As Infragistics.Win.ValueListItem In valueList.ValueListItems.All
                                If vli.DisplayText.Trim = cellValue Then
                                    bFound = True
                                    Exit For
                                End If
                            Next

                            If Not bFound Then
                                MessageBox.Show("One or more of the pasted values are not valid")
                                CheckCellValidation = False
                                Exit Function
                            End If
                        End If
                    Next
				End If
            Next

            ' Add rows if needed
            If iGridRowCount < iCopyRowsCount Then
                For i As Integer = 1 To iCopyRowsCount - iGridRowCount
                    Dim row As DataRow = dtBindTable.NewRow
                    dtBindTable.Rows.Add(row)
                Next
            End If

            CheckCellValidation = True

        Catch ex As Exception
            ' The function's return value is never set on this path, so it returns False after the
            ' message.
            Dim strMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsg)
        End Try
    End Function

#Region "Reaction Heats"

    Private Sub InitializeDHRFields()
        Call AddTextHandlers(pnlSectionDHRxn)
        ' Fills the reaction combo for the current iRxn, which cboDHRRxn_SelectedValueChanged
        ' later updates.
        Call InitialiseCmbRxn(cboDHRRxn, iRxn)
    End Sub

    Private Sub cboDHRRxn_SelectedValueChanged(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles cboDHRRxn.SelectedValueChanged
        Try
            ' Setting the option buttons inside InitialiseHeatOfReaction raises their
            ' CheckedChanged events; the flag stops them from writing the option back or raising
            ' Reinit.
            isInitialising = True

            ' iRxn is 1-based: combo index 0 selects reaction 1 in KinProc.RxnCfg.
            iRxn = cboDHRRxn.SelectedIndex + 1
            Call InitialiseHeatOfReaction()

            isInitialising = False


        Catch exCOM As System.Runtime.InteropServices.COMException

            Dim strMsg As String = exCOM.Message & vbNewLine & exCOM.Source & vbNewLine & exCOM.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & strMsg)

        Catch ex As Exception

            Dim strMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsg)
        Finally
            ' Resetting the flag here as well means an exception cannot leave every handler on the
            ' form suppressed.
            isInitialising = False
        End Try
    End Sub

    Private Sub InitialiseHeatOfReaction()
        Dim Rxn As KinProcLib.Rxn = KinProc.RxnCfg.Item(iRxn)
        ' Key string that selects which units list is loaded; for a reaction named R1 it is
        ' RxnParam("R1").
        Dim Units As String = "RxnParam(""" & Rxn.Name & """)"
        Dim oDH As Object = ControlContext.RxnParam(Rxn.Name)
        Dim Str As String

        ' Update options
        Call UpdateOptDHRxn(Rxn.dHOpt)

        ' Ref temperature
        Str = oDH.Tref_dH.units
        ' The value is read in its stored unit, so the text box agrees with the unit combo set
        ' below.
        txtTRef.Text = FormatValue(oDH.Tref_dH.Value(Str))
        ' Utils reads units from its ControlContext, so it is pointed at this control's context
        ' while the combo fills, then set back to BSTop's.
        Utils.ControlContext = ControlContext
        Call Utils.InitialiseUnitsCombo(cmbTRefUOM, Units)
        Utils.ControlContext = BSTop.ControlContext
        cmbTRefUOM.Text = Str

        ' Ref heat of reaction
        Str = oDH.DHRxnRef.units
        txtdHRxn.Text = FormatValue(oDH.dHRxnRef.Value(Str))
        Utils.ControlContext = ControlContext
        Call Utils.InitialiseUnitsCombo(cmbdHRxnUOM, Units)
        Utils.ControlContext = BSTop.ControlContext
        cmbdHRxnUOM.Text = Str
    End Sub

	Private Sub optdHRxnCalc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optdHRxnCalc.CheckedChanged
        If isInitialising Then Exit Sub

        Try
            ' Unchecking the other button also raises this event; only the button being checked
            ' acts.
            If eventSender.Checked Then

                optdHRxnCalc.Checked = True
                optDhRxnSpec.Checked = False

                ' Gray out necessary fields
                Call GrayOut(txtdHRxn, True)
                Call GrayOut(cmbdHRxnUOM, True)
                Call GrayOut(txtTRef, True)
                Call GrayOut(cmbTRefUOM, True)

                Dim Rxn As KinProcLib.Rxn = KinProc.RxnCfg.Item(iRxn)

                ' The option is written to both the Rxn object and the RxnParam parameter so the
                ' two stay the same.
                Rxn.dHOpt = "Calculated"
                ControlContext.RxnParam(Rxn.Name).dhopt.value = Rxn.dHOpt

				' Reinit is only ever raised here, never cleared; bReactionModelChanged records
				' that the reaction model was edited.
				If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
				bReactionModelChanged = True
            End If


        Catch exCOM As System.Runtime.InteropServices.COMException
			
			Dim strMsg As String = exCOM.Message & vbNewLine & exCOM.Source & vbNewLine & exCOM.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & strMsg)
			
		Catch ex As Exception
			
			Dim strMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsg)
		End Try
	End Sub

	Private Sub optdHRxnSpec_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDhRxnSpec.CheckedChanged
        If isInitialising Then Exit Sub

        Try

            If eventSender.Checked Then

                optDhRxnSpec.Checked = True
                optdHRxnCalc.Checked = False

                ' Gray out necessary fields
                Call GrayOut(txtdHRxn, False)
                Call GrayOut(cmbdHRxnUOM, False)
                Call GrayOut(txtTRef, False)
                Call GrayOut(cmbTRefUOM, False)

                Dim Rxn As KinProcLib.Rxn = KinProc.RxnCfg(iRxn)

                Rxn.dHOpt = "User-Specified"
                ControlContext.RxnParam(Rxn.Name).dhopt.value = Rxn.dHOpt

                If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
				bReactionModelChanged = True
            End If


		Catch exCOM As System.Runtime.InteropServices.COMException
			
			Dim strMsg As String = exCOM.Message & vbNewLine & exCOM.Source & vbNewLine & exCOM.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & strMsg)
			
		Catch ex As Exception
			
			Dim strMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsg)
		End Try
    End Sub

	Private Sub UpdateOptDHRxn(ByVal dhOpt As String)

		' Under the "Simple" property option, Calculated is disabled and User-Specified is forced
		' whatever dhOpt says; the model itself is not changed here.
		If ControlContext.PropOption.value = "Simple" Then
			Call GrayOut(optdHRxnCalc, True)
			optDhRxnSpec.Checked = True
			optdHRxnCalc.Checked = False
			Call GrayOut(txtdHRxn, False)
			Call GrayOut(cmbdHRxnUOM, False)
			Call GrayOut(txtTRef, False)
			Call GrayOut(cmbTRefUOM, False)
			Exit Sub
		End If

		' Any dhOpt value other than "Calculated", including an empty one, is shown as
		' user-specified.
		If dhOpt = "Calculated" Then
			optdHRxnCalc.Checked = True
			optDhRxnSpec.Checked = False
			Call GrayOut(txtdHRxn, True)
			Call GrayOut(cmbdHRxnUOM, True)
			Call GrayOut(txtTRef, True)
			Call GrayOut(cmbTRefUOM, True)
		Else
			optDhRxnSpec.Checked = True
			optdHRxnCalc.Checked = False
			Call GrayOut(txtdHRxn, False)
			Call GrayOut(cmbdHRxnUOM, False)
			Call GrayOut(txtTRef, False)
			Call GrayOut(cmbTRefUOM, False)
		End If
	End Sub

	''' <summary>
	''' Combo.Tag holds the variable key. The current unit is read before the change so that it can
	''' be restored if the bounds exceptions below are thrown.
	''' </summary>
	Private Sub CmbUOM_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If isInitialising Then Exit Sub

		Dim Combo As ComboBox = eventSender
		Dim Rxn As KinProcLib.Rxn
		Dim value As String
		Dim CurrentValue As String

		Try
			Rxn = KinProc.RxnCfg(iRxn)
			Dim Key As String = CStr(Combo.Tag)
			CurrentValue = Rxn.NDRxn.Var(Key).Unit

			' If CheckBounds returns False, the handler exits and the unit is left as it was.
			If Not CheckBounds(Combo) Then Exit Sub

			value = CStr(Combo.SelectedItem)
			With ControlContext.RxnParam(Rxn.Name)
				Rxn.NDRxn.Var(Key).Unit = value
				' The RxnParam parameter gets the same unit, and its value is rewritten in that
				' unit from the NDRxn variable's value.
				With .Resolve(Key)
					.units = value
					.value(value) = CDbl(Rxn.NDRxn.Var(Key).Value)
				End With
			End With

			If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True
			bReactionModelChanged = True

		Catch exTooLow As BatchSepTooLowValueException
			' The old unit is restored with isInitialising set, so the restore does not run this
			' handler again; focus goes back to the combo.
			isInitialising = True
			Combo.SelectedItem = CurrentValue
			Combo.Focus()
			isInitialising = False
		Catch exTooHigh As BatchSepTooHighValueException
			isInitialising = True
			Combo.SelectedItem = CurrentValue
			Combo.Focus()
			isInitialising = False
		Catch exCOM As System.Runtime.InteropServices.COMException
			Dim strMsg As String = exCOM.Message & vbNewLine & exCOM.Source & vbNewLine & exCOM.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & strMsg)
		Catch ex As Exception
			Dim strMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsg)
		End Try
	End Sub

	Private Sub CmbdhRxnPhase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If isInitialising Then Exit Sub

		Try
			' Stores the selected phase on the current reaction and clears IsACMUpToDate.
			KinProc.RxnCfg.Item(iRxn).Phase_dH = eventSender.SelectedItem
			IsACMUpToDate = False
		Catch exCOM As System.Runtime.InteropServices.COMException
			Dim strMsg As String = exCOM.Message & vbNewLine & exCOM.Source & vbNewLine & exCOM.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbNewLine & strMsg)
		Catch ex As Exception
			Dim strMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strMsg)
		End Try
	End Sub

#End Region


#Region "Activity"

	Private Sub InitializeActivityFields()
        ' The activity-class grid is set up before the reaction-activity grid.
        Call InitializeGrdActCls()
        Call InitializeGrdRxnAct()
	End Sub

	Private Sub TableActCls_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableActCls.RowChanged
		If isInitialising Then Exit Sub

		Select Case e.Action
			Case DataRowAction.Add
                ' When a newly added row has a nonzero value in its last column, another column is
                ' added. isInitialising is set meanwhile so the column change does not trigger a
                ' save.
                If e.Row.Item(TableActCls.Columns.Count - 1) <> 0 Then

                    isInitialising = True
                    Call AddActClsCol()
                    isInitialising = False

                End If

                ' Runs for every added row, whether or not a column was added.
                Call SaveActNameValEditNet()
        End Select
    End Sub

    Private Sub TableActCls_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableActCls.ColumnChanged
        If isInitialising Then Exit Sub

        Call SaveActNameValEditNet()
    End Sub

    Private Sub grdActCls_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdActCls.BeforeRowsDeleted
        ' Always cancels, so rows can never be deleted from this grid.
        e.Cancel = True
    End Sub

    Private Sub grdActCls_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grdActCls.BeforeCellUpdate
        ' Only row 0, which holds the activity names, is checked.
        If e.Cell.Row.Index = 0 Then
            Dim newvalue As String = CStr(e.NewValue)
            Dim oldvalue As String = e.Cell.OriginalValue.ToString
            ' A blank is rejected only when it would replace an existing name; a cell that was
            ' already empty may stay empty.
            If newvalue.Trim = "" And oldvalue <> "" Then
                Utils.ABMMsgBox("Activity name must be specified.")
                e.Cancel = True
                Exit Sub
            End If
            ' After this cancel the code does not exit, so the character check below still runs.
            If CheckActiveActivity(newvalue) And newvalue <> oldvalue Then
                Utils.ABMMsgBox("Validation error:" & vbNewLine & newvalue & " has been used, can not be renamed.")
                e.Cancel = True
            End If

            ' Name for activity class should not contain invalid characters
            If System.Text.RegularExpressions.Regex.IsMatch(newvalue, "(\W+)") Then
                ABMDlgMsgBox("Validation error:" & vbNewLine & "Specified activity name contains invalid characters.")
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

#End Region


End Class
