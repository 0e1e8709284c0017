Imports System.Runtime.InteropServices

#If UseARMExtension = 0 Then
Partial Public Class ctlARMGridInf
    Inherits BatchSep.ctlABSForm

#Region " Private Members "
#End Region

    Private Sub UpdateComponentSet(ByVal theSet)
        'Tell DB to update our component list else we dont get everything we expect set to be in there
        Dim s As String = ControlContext.ComponentList.value
        ControlContext.Application.simulation.Flowsheet.Properties.ComponentList(s).components = theSet
    End Sub

    Private Sub mTable_RowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowDeleting
        'Here we remove the param name from the index reference if it exists.
        'Obviously we arent really deleting anything in db, but cant undelete so may as well assume we're over with it
        'For intervals we remove the int and assume it's going to be turned into a param when we rebuild from the table
        If IsInitialising Then Exit Sub
        isDeleting = True
        ' Read the index here, while the row can still be read; by RowDeleted its current values
        ' throw DeletedRowInaccessibleException.
        Dim s As String = e.Row.Item(Me.IndexColumnName)
        Dim list, this, [set] As Object
        Dim al As String

        ' Only one branch runs. A string set name wins over an integer set name, which wins over
        ' the component set.
        If Me.ACMSetName <> "" Then
            Try
                list = ControlContext.resolve(Me.ACMSetName)

                this = list.value
                [set] = ControlContext.newstringset
                ' Build a new set from the current values without the deleted index, then assign
                ' the whole set back to the model value.
                For Each al In this
                    [set].addvalues(al)
                Next
                [set].removevalues(s)
                list.value = [set]
                ' The event is only raised after the model set has been written. Exceptions are
                ' caught and shown, so the grid row is still deleted when the model update fails.
                RaiseEvent TableRowDeleting(sender, e)
            Catch comexp As COMException
                Dim msg As String = comexp.Message & vbCrLf & comexp.Source & vbCrLf & comexp.StackTrace
                Utilities.ABMDlgMsgBox("COM exception: " + vbCrLf & msg)
            Catch exp As Exception
                Dim msg As String = exp.Message & vbCrLf & exp.Source & vbCrLf & exp.StackTrace
                Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf & msg)
            End Try
        ElseIf Me.ACMIntSetName <> "" Then
            Try
                list = ControlContext.resolve(Me.ACMIntSetName)
                this = list.value
                [set] = ControlContext.newintegerset
                For Each al In this
                    [set].addvalues(al)
                Next
                [set].removevalues(s)
                list.value = [set]
                RaiseEvent TableRowDeleting(sender, e)
            Catch comexp As COMException
                Dim msg As String = comexp.Message & vbCrLf & comexp.Source & vbCrLf & comexp.StackTrace
                Utilities.ABMDlgMsgBox("COM exception: " + vbCrLf & msg)
            Catch exp As Exception
                Dim msg As String = exp.Message & vbCrLf & exp.Source & vbCrLf & exp.StackTrace
                Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf & msg)
            End Try
        ElseIf Me.IndexIsComponentSet Then
            'Still implemented in here in case we ever want to go back to this method, but for now it's obsolete
            Try
                this = ControlContext.ComponentList.components
                [set] = ControlContext.newstringset

                For Each al In this
                    [set].addvalues(al)
                Next
                [set].removevalues(s)
                UpdateComponentSet([set])
                RaiseEvent TableRowDeleting(sender, e)
            Catch comexp As COMException
                Dim msg As String = comexp.Message & vbCrLf & comexp.Source & vbCrLf & comexp.StackTrace
                Utilities.ABMDlgMsgBox("COM exception: " + vbCrLf & msg)
            Catch exp As Exception
                Dim msg As String = exp.Message & vbCrLf & exp.Source & vbCrLf & exp.StackTrace
                Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf & msg)
            End Try
        End If
    End Sub

    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        'Either change is user editing existing row, or its adding a new row, in which case we have to

        'Editing an existing row:
        '   User may edit index number here, in which case we must be sure to change corresponding ACMIndexedSet item's (set, intset or param)
        '   This obviously also applies to editing of other values in that row of the grid

        'Adding a new row:
        '   User must be able to add whole new region of ACMIndexedSet, or add to existing region

        'If we're adding to an exsting region, we have to increment index or intervals will break.
        'So you always have to add rows, even if its just to add one interval to existing portion,
        'so new param key will always be last+1
        'Index column in grid must be ReadOnly except when user adding interval as new region
        'At that point it must become editable so user can set last interval number, so others will be ignored.
        'After accepting new row grid must be rebuilt so new row is in the grid
        Dim list, scratchset As Object
        Dim NextKey As Integer
        Dim list2, list3
        Dim ind, i, count, CountStart As Integer
        Dim newval As String

        If Not Me.IsInitialising Then
            Try

                ' Only Add does any work. Commit is listed and left empty, so the AcceptChanges
                ' calls below, and the RowChanged they raise, do nothing here.
                Select Case e.Action
                    Case DataRowAction.Commit
                    Case DataRowAction.Add
                        If Me.ACMIntParamName <> "" And Not Me.ACMIntParamName Is Nothing Then
                            list2 = ControlContext.Resolve(Me.ACMIntParamName)
                            ' The counter is written to the model before the row gets its key. For
                            ' example, a counter of 5 gives the new row key "6" and stores 6.
                            NextKey = CInt(list2.value) + 1
                            list2.value = NextKey
                            e.Row.BeginEdit()
                            e.Row.Item(0) = CStr(NextKey)
                            e.Row.EndEdit()
                        ElseIf Me.ACMSetName <> "" Then
                            list = ControlContext.Resolve(Me.ACMSetName)
                            scratchset = ControlContext.NewStringSet
                            count = Me.mTable.Rows.Count
                            ' Row 0 holds the units when there is a units row, so it is left out
                            ' of the set. For example, 4 rows with units give rows 1 to 3.
                            If Me.HasUnitsRow Then
                                CountStart = 1
                            Else
                                CountStart = 0
                            End If
                            ' The new row is already in mTable.Rows here, so it is included when
                            ' the whole set is rebuilt from column 0.
                            For i = CountStart To count - 1
                                newval = Me.mTable.Rows(i).Item(0)
                                scratchset.AddValues(newval)
                            Next
                            list.Value = scratchset
                        ElseIf Me.ACMIntSetName <> "" Then
                            'Just change index col to next index, do not change value in ACM param set.
                            e.Row.BeginEdit()
                            ind = e.Row.Item(Me.IndexColumnName)
                            list3 = ControlContext.resolve(Me.ACMIntSetName)
                            list2 = list3.value
                            ' When NextIndexInSet is true, the edit is undone and the handler
                            ' stops here, so no set change and no completion event are raised.
                            If Me.NextIndexInSet(list2) Then
                                e.Row.CancelEdit()
                                Exit Sub
                            End If
                            scratchset = ControlContext.NewIntegerSet
                            For Each i In list2
                                scratchset.addvalues(i)
                            Next
                            ' The set always gets NextIndex. The row only takes it when its index
                            ' is still 0. For example, with set {1..6} and NextIndex 7, the set
                            ' becomes {1..7}, a 0 index becomes 7 and NextIndex becomes 8.
                            scratchset.addvalues(Me.NextIndex)
                            list3.value = scratchset
                            If ind = 0 Then
                                e.Row.Item(Me.IndexColumnName) = Me.NextIndex
                                Me.NextIndex += 1
                            End If
                            RaiseEvent TableRowChanged(sender, e) 'Need to rebuild the ACM array size before doing anything else
                            ' The cells the row was added with go to the model at its new index.
                            Me.UpdateValuesFromRow(e.Row)
                            'If a new row was created, build the gui list first:
                            InitializeNewRowFromModel(e.Row)
                            If e.Row.RowState = DataRowState.Added Then
                                'Need to do this so we'll be back here to set param value.
                                'But dont need to RaiseEvent TableRowChanged() because since we're
                                'no longer added the RowChanged event above will be raised for next event
                                e.Row.AcceptChanges()
                            Else
                                e.Row.EndEdit()
                            End If
                        End If
                        'If user has added interval, then we no longer adding row, so :
                        If e.Row.RowState = DataRowState.Added Then
                            Me.IsInitialising = True
                            Try
                                Me.UpdateNewRowFromACM(e.Row)
                            Finally
                                Me.IsInitialising = False
                            End Try
                            Me.UpdateValuesFromRow(e.Row)
                            Me.IsInitialising = True
                            e.Row.AcceptChanges()
                            Me.IsInitialising = False
                        Else
                            e.Row.EndEdit()
                        End If

                        RaiseEvent TableRowAddComplete(sender, e)
                End Select
            Catch comexp As COMException
                Dim msg As String = comexp.Message & vbCrLf & comexp.Source & vbCrLf & comexp.StackTrace
                Utilities.ABMDlgMsgBox("COM exception: " + vbCrLf & msg)
            Catch exp As Exception
                Dim msg As String = exp.Message & vbCrLf & exp.Source & vbCrLf & exp.StackTrace
                Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf & msg)
            End Try
        End If
    End Sub

    Private Sub InitializeNewRowFromModel(ByVal theRow As DataRow)
        Dim col As DataColumn
        Dim ind As Integer
        Dim Colum As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim GridColInfo As ARMGridColInfo
        Dim path As String
        ind = theRow.Item(Me.IndexColumnName)
        Dim i As Integer

        For i = 0 To Me.Table.Columns.Count - 1
            col = Me.Table.Columns(i)
            ' Band 0 columns are looked up by the DataTable column names, so each table column
            ' needs a grid column of the same name.
            Colum = Me.grdGrid.DisplayLayout.Bands(0).Columns(col.ColumnName)
            GridColInfo = Colum.Tag
            If Colum.IsVisibleInLayout Then
                GridColInfo = Colum.Tag
                ' Route is a format string, and {0} is replaced by this row's index value.
                path = String.Format(GridColInfo.Route, ind)

                ' Keeps the writes to theRow below from being handled as user edits.
                Me.IsInitialising = True
                Try
                If GridColInfo.DataType Is GetType(Single) Then
                    If GridColInfo.HasUnits Then
                        ' Set the model's units to those shown in the grid's units row first, so
                        ' the value read back in CurrentUnits matches the column.
                        ControlContext.resolve(path).Units = Me.grdGrid.Rows(0).Cells(col.ColumnName).Value
                        theRow(i) = ControlContext.resolve(path).value("CurrentUnits")
                    Else
                        theRow(i) = ControlContext.resolve(path).value
                    End If
                ElseIf GridColInfo.DataType Is GetType(String) Then
                    ' An empty model string leaves the row's current value as it is.
                    If ControlContext.resolve(path).value <> "" Then
                        theRow(i) = ControlContext.resolve(path).value
                    End If
                End If

                Finally
                    Me.IsInitialising = False
                End Try
            End If
        Next
    End Sub

    Private Sub mTable_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowDeleted
        If IsInitialising Then Exit Sub
        RaiseEvent TableRowDeleted(sender, e)

        ' Just tell mgr to reset normally - acm arraysize defined all the time
        Me.ResetACMAfterRowDelete()

        ' AcceptChanges drops rows left in the Deleted state, so the table holds only live rows
        ' before listeners rebuild.
        Me.mTable.AcceptChanges()
        RaiseEvent TableRowDeleteComplete(sender, e)
    End Sub

    ''' <summary>
    ''' A committed cell edit of a table row is written to the model at that row's index (the units
    ''' row re-reads its column in the new units); the page is then told through TableColumnChanged.
    ''' A template row not yet added is left to RowChanged (Add).
    ''' </summary>
    Private Sub mTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mTable.ColumnChanged
        If IsInitialising Then Exit Sub
        Try
            If e.Row.RowState <> DataRowState.Detached Then WriteCellToModel(e.Row, e.Column)
        Catch comexp As COMException
            Utilities.ABMDlgMsgBox("COM exception: " + vbCrLf & comexp.Message & vbCrLf & comexp.Source & vbCrLf & comexp.StackTrace)
        Catch exp As Exception
            Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf & exp.Message & vbCrLf & exp.Source & vbCrLf & exp.StackTrace)
        End Try
        RaiseEvent TableColumnChanged(sender, e)
    End Sub

    Private Sub mTable_TableNewRow(ByVal sender As Object, ByVal e As System.Data.DataTableNewRowEventArgs) Handles mTable.TableNewRow
        If Not Me.IsInitialising Then
            RaiseEvent TableNewRow(sender, e)
        End If
    End Sub
End Class
#End If
