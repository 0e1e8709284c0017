' Edits the reaction configuration grid grdKinCfg and its table TableRxnCfg, including renaming,
' stoichiometry, active status and deletion. Each edit is written into KinProc.RxnCfg through the
' SaveXEditNet helpers, pushed to ACM with IKinProcUtil.UpdateACMFromKinProc, and the kinetic and
' driving-force summary grids are then rebuilt. The shared isInitialising flag is set around each
' rebuild so that the ColumnChanged and CellChange handlers return early. Deleting rows fires
' RowDeleting, which removes the reaction from KinProc and m_CRs, and then RowDeleted, which
' renumbers IRxn. Every successful change clears IsACMUpToDate.
Imports Infragistics.Win.UltraWinGrid

Partial Class ctlReactionModel
    Inherits ATNodeControl

    'Variables needed for ACM connection

    'Communication Utility Object

#Region " Unit Model Configuration Grids " '**************************************************************************


    ''' <summary>
    ''' Also called from grdKinCfg_KeyDown when Delete is pressed. Delete only acts on selected
    ''' rows, so any selected cells are first promoted to row selections.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click
        Try
            'Remove the selected rows to delete
            If grdKinCfg.Selected.Cells.Count > 0 Then
                Dim myCellsEnumerator As CellEnumerator = grdKinCfg.Selected.Cells.GetEnumerator
                While (myCellsEnumerator.MoveNext)
                    ' Selecting the cell's row lets a selection made only of cells still delete
                    ' whole reactions.
                    myCellsEnumerator.Current.Row.Selected = True
                End While
            End If
            If grdKinCfg.Selected.Rows.Count = 0 Then
                Utils.ABMMsgBox("You must select a reaction to delete")
            Else
                'Delete from datatables - delete events fire for grdKinCfg (SEE TableRxnCfg DELETED EVENTS) and delete from ACM
                grdKinCfg.DeleteSelectedRows()
                ' DeleteSelectedRows has already fired RowDeleting and RowDeleted; AcceptChanges
                ' then drops the rows marked Deleted, so later row indexes count only the
                ' reactions that remain.
                TableRxnCfg.AcceptChanges()
                EnabledButtons(False)
                'update ACM Kinetic reactions as deleted
                IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)
                'Create again Kinetic summary grid to reset grid indexing
                isInitialising = True
                ' The rebuild runs while isInitialising is True, so changes it makes to bound data
                ' are ignored by the edit handlers.
                InitialisegrdKineticSummary()
                InitialisegrdDrivingForceSummary()
                isInitialising = False
            End If
        Catch myCOMException As System.Runtime.InteropServices.COMException
            Dim strError As String
            ' The message shows the source and stack trace as well as the text; each handler in
            ' this class uses the same pattern.
            strError = myCOMException.Message & vbCrLf & myCOMException.Source & vbCrLf & myCOMException.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strError)
        Catch myException As System.Exception
            Dim strError As String
            strError = myException.Message & vbCrLf & myException.Source & vbCrLf & myException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub


#End Region

#Region " Grid Handlers "

    ''' <summary>
    ''' Edit Stoic and Delete stay enabled only while at least one cell or row is selected.
    ''' </summary>
    Private Sub grdKinCfg_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles grdKinCfg.AfterSelectChange
        'Enable buttons for Delete operation
        If grdKinCfg.Selected.Cells.Count > 0 Or grdKinCfg.Selected.Rows.Count > 0 Then
            EnabledButtons(True)
        Else
            EnabledButtons(False)
        End If
    End Sub
    Private Sub EnabledButtons(ByVal bEnabled As Boolean)
        'Enable buttons for Delete operation
        btnEditStoic.Enabled = bEnabled
        btnDelete.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Handles Name and Stoichiometry changes at the table level. IRxn is skipped because
    ''' RowDeleted rewrites it, and that write must not trigger a save. IRxn, numbered from 1, is
    ''' used as the index into KinProc.RxnCfg.
    ''' </summary>
    Private Sub TableRxnCfg_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableRxnCfg.ColumnChanged
        Dim strColumnName As String
        Dim strEntered As String
        strColumnName = String.Empty
        If isInitialising Then
            Return
        End If
        If e.Column.ColumnName = "IRxn" Then
            Return
        End If
        Dim currentReaction As Integer
        Dim Name As String

        Try
            currentReaction = e.Row("IRxn")
            Select Case e.Column.ColumnName
                Case "Name"
                    strEntered = e.Row("Name").ToString.Trim
                    ' A blank or duplicate name is rolled back with RejectChanges. ACM is still
                    ' refreshed and the summaries rebuilt afterwards.
                    If strEntered.Length = 0 Then
                        e.Row.RejectChanges()
                    ElseIf CheckUnique(e.Row("Name")) = False Then
                        Dim strErrMessage As String = "Reaction name: " & e.Row("Name") & " already exists."
                        MessageBox.Show(strErrMessage)
                        e.Row.RejectChanges()
                    Else
                        ' SaveNameEditNet reads the old name from KinProc before it is
                        ' overwritten, so it runs before AcceptChanges.
                        Name = e.Row("Name")
                        SaveNameEditNet(currentReaction, Name)
                        e.Row.AcceptChanges()
                    End If

                Case "Stoichiometry"
                    strEntered = e.Row("Stoichiometry")
                    ' Stoichiometry can also be saved from grdKinCfg_CellChange.
                    SaveStoicEditNet(currentReaction, strEntered)
            End Select
            'update ACM
            IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)
            'Create again Kinetic summary grid to reset grid indexing
            isInitialising = True
            InitialisegrdKineticSummary()
            InitialisegrdDrivingForceSummary()
            isInitialising = False
            ' Validate runs only after the summaries are rebuilt, so it sees the updated data.
            Validate()
            IsACMUpToDate = False
        Catch myCOMException As System.Runtime.InteropServices.COMException
            Dim strError As String
            strError = myCOMException.Message & vbCrLf & myCOMException.Source & vbCrLf & myCOMException.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strError)
        Catch myException As System.Exception
            Dim strError As String
            strError = myException.Message & vbCrLf & myException.Source & vbCrLf & myException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub
    ''' <summary>
    ''' Matches columns by header caption, not by key. The IRxn cell text is converted implicitly to
    ''' Integer. The Active text is converted to Boolean when it is passed to SaveStatusEditNet.
    ''' </summary>
    Private Sub grdKinCfg_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdKinCfg.CellChange
        Dim currentReaction As Integer
        If isInitialising Then
            Return
        End If
        If e.Cell.Column.Header.Caption = "IRxn" Then
            Return
        End If
        Try
            currentReaction = e.Cell.Row.Cells("IRxn").Text
            Select Case e.Cell.Column.Header.Caption
                Case "Active"
                    SaveStatusEditNet(currentReaction, e.Cell.Row.Cells("Active").Text)
                Case "Stoichiometry"
                    SaveStoicEditNet(currentReaction, e.Cell.Row.Cells("Stoichiometry").Text)
            End Select
            ' Resets the cell's text colour to the normal window text colour once the edit is
            ' saved.
            e.Cell.Appearance.ForeColor = System.Drawing.SystemColors.WindowText
            Validate()
            IsACMUpToDate = False
        Catch myCOMException As System.Runtime.InteropServices.COMException
            Dim strError As String
            strError = myCOMException.Message & vbCrLf & myCOMException.Source & vbCrLf & myCOMException.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strError)
        Catch myException As System.Exception
            Dim strError As String
            strError = myException.Message & vbCrLf & myException.Source & vbCrLf & myException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

    ''' <summary>
    ''' Enter pushes the current KinProc to ACM, rebuilds the summaries, then calls
    ''' ClickEnterToSelected. Delete goes through the same path as the Delete button.
    ''' </summary>
    Private Sub grdKinCfg_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grdKinCfg.KeyDown
        'Command buttons keys
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            'When pressing enter update grid info...
            IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)
            isInitialising = True
            InitialisegrdKineticSummary()
            InitialisegrdDrivingForceSummary()
            isInitialising = False
            ClickEnterToSelected(grdKinCfg)
        End If
        'Delete the selected row when pressing delete
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            btnDelete_Click(sender, e)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs before the row is marked Deleted, so its Name value can still be read. The name is the
    ''' key for both KinProc.RxnCfg and m_CRs.
    ''' </summary>
    Private Sub TableRxnCfg_RowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableRxnCfg.RowDeleting
        Try
            Dim strName As String = e.Row("Name")
            KinProc.RxnCfg.Remove(strName)
            ' Only reactions held in m_CRs get the "DeleteRxnModelReference" script call and the
            ' Reinit flag.
            If m_CRs.ContainsKey(strName) Then
                m_CRs.Remove(strName)
                ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "DeleteRxnModelReference")
                BSTop.ControlContext.Reinit.value = True
            End If
            TableRxnCfg.AcceptChanges()
            IsACMUpToDate = False
        Catch myCOMException As System.Runtime.InteropServices.COMException
            Dim strError As String
            strError = myCOMException.Message & vbCrLf & myCOMException.Source & vbCrLf & myCOMException.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strError)
        Catch myException As System.Exception
            Dim strError As String
            strError = myException.Message & vbCrLf & myException.Source & vbCrLf & myException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

    ''' <summary>
    ''' Renumbers IRxn from 1 over the rows not yet removed. It also moves the current reaction
    ''' index iRxn to that reaction's new number, or sets it to 0 if that reaction was deleted.
    ''' Example: four rows with iRxn = 3, where row index 1 is deleted. Rows 0, 2 and 3 become 1, 2
    ''' and 3, and row index 2 (iOldIRxn - 1) gives iRxn = 2. If row index 2 were the deleted one,
    ''' iRxn would become 0.
    ''' </summary>
    Private Sub TableRxnCfg_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableRxnCfg.RowDeleted
        'Reassign "IRxn" of reactions after deleting one
        Dim RowCount As Integer
        Dim currentRow As Integer
        Dim currentDataRow As DataRow
        Dim iNewIRxn As Integer = 0
        Dim iOldIRxn As Integer = iRxn
        Try
            RowCount = TableRxnCfg.Rows.Count
            If RowCount > 0 Then
                For currentRow = 0 To RowCount - 1
                    currentDataRow = TableRxnCfg.Rows(currentRow)
                    ' Deleted rows stay in Rows until AcceptChanges, so they must be skipped while
                    ' counting.
                    If currentDataRow.RowState <> DataRowState.Deleted Then
                        iNewIRxn = iNewIRxn + 1
                        currentDataRow("IRxn") = iNewIRxn
                        If currentRow = iOldIRxn - 1 Then
                            iRxn = iNewIRxn
                        End If
                    End If
                    ' iOldIRxn = 0 means no reaction was current, so no row index is checked.
                    If iOldIRxn <> 0 Then
                        ' check if iRxn was deleted
                        If TableRxnCfg.Rows(iOldIRxn - 1).RowState = DataRowState.Deleted Then
                            iRxn = 0
                        End If
                    End If
                Next
            End If
            Validate()
            IsACMUpToDate = False
        Catch myCOMException As System.Runtime.InteropServices.COMException
            Dim strError As String
            strError = myCOMException.Message & vbCrLf & myCOMException.Source & vbCrLf & myCOMException.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strError)
        Catch myException As System.Exception
            Dim strError As String
            strError = myException.Message & vbCrLf & myException.Source & vbCrLf & myException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

#Region " Editing Utilities "
    ''' <summary>
    ''' Uses a case-sensitive, exact comparison against the names already in KinProc.RxnCfg, and
    ''' returns True when the collection is empty. Re-entering a reaction's current name counts as a
    ''' match, because KinProc still holds that name during ColumnChanged.
    ''' </summary>
    Private Function CheckUnique(ByVal strName As String) As Boolean
        Dim objRxn As KINPROCLib.Rxn
        For Each objRxn In KinProc.RxnCfg
            If objRxn.Name.Equals(strName) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Blank names are ignored. A custom reaction in m_CRs is re-keyed and told its new name only
    ''' if the new key is free. The KinProc name is updated either way.
    ''' </summary>
    Private Sub SaveNameEditNet(ByVal iRxn As Integer, ByVal Name As String)
        If Name.Trim <> "" Then
            Dim oldName As String = KinProc.RxnCfg(iRxn).Name
            If m_CRs.ContainsKey(oldName) = True AndAlso _
             Not m_CRs.ContainsKey(Name) Then
                Dim objRxnGUI As CustomReaction = m_CRs(oldName)
                objRxnGUI.UpdateRxnName(Name)
                m_CRs.Remove(oldName)
                m_CRs.Add(Name, objRxnGUI)
            End If
            KinProc.RxnCfg(iRxn).Name = Name
        End If
    End Sub

    ''' <summary>
    ''' The reaction is re-parsed, and its exponents re-initialised by InitRxnExponent, only when
    ''' the text differs after trimming or the old text was blank. Example: old " A + B = C" and new
    ''' "A + B = C" match after trimming, so only the string is stored and nothing is re-parsed.
    ''' </summary>
    Private Sub SaveStoicEditNet(ByVal iRxn As Integer, ByVal Stoich As String)
        Dim objRxn As KINPROCLib.Rxn
        Dim oldStoich As String
        If Stoich.Trim <> "" Then
            objRxn = KinProc.RxnCfg(iRxn)
            oldStoich = objRxn.Stoic
            If (Trim(oldStoich) <> Trim(Stoich)) Or Trim(oldStoich) = "" Then
                objRxn.Stoic = Stoich
                objRxn.ParseStoich()
                InitRxnExponent(objRxn)
            Else
                objRxn.Stoic = Stoich
            End If
            objRxn = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets RxnName, then writes "On" or "Off" to both KinProc.RxnCfg and the matching
    ''' ControlContext.RxnParam entry, so the two stay in step.
    ''' </summary>
    Private Sub SaveStatusEditNet(ByVal iRxn As Integer, ByVal Status As Boolean)
        'Edit grid values
        RxnName = KinProc.RxnCfg(iRxn).Name
        If Status = True Then
            KinProc.RxnCfg(iRxn).Status = "On"
            ControlContext.RxnParam(RxnName).Status.value = "On"
        Else
            KinProc.RxnCfg(iRxn).Status = "Off"
            ControlContext.RxnParam(RxnName).Status.value = "Off"
        End If
    End Sub

#End Region

End Class
