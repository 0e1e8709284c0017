' Copy and paste for the grid, driven by the context-menu items and the grid's own multi-cell Copy
' and Paste actions. Copy selects every cell of any selected columns before copying. Paste reads
' the clipboard text and treats a non-numeric first field as a units line. It finds the start
' column and row from the selected columns, the selected rows or the active cell, then activates
' the target cell and adds table rows so the text fits before the grid pastes. The paste step may
' replace the clipboard with the text minus its first line, and PasteTSMI_Click puts the original
' text back at the end.
Option Explicit On 

Imports System.IO
Imports System.IO.MemoryStream
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class ctlARMGridInf
    Inherits BatchSep.ctlABSForm

    ''' <summary>
    ''' Opening a cell's drop-down list turns off all three menu items; the column-chooser handler
    ''' below turns only the two copy items back on.
    ''' </summary>
    Private Sub grdGrid_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles grdGrid.BeforeCellListDropDown
        CopyWithHeadersTSMI.Enabled = False
        CopyTSMI.Enabled = False
        PasteTSMI.Enabled = False
    End Sub

    ''' <summary>
    ''' The column chooser is never shown; instead every row is selected and the copy items are
    ''' enabled, so the next copy takes the whole grid.
    ''' </summary>
    Private Sub grdGrid_BeforeColumnChooserDisplayed(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdGrid.BeforeColumnChooserDisplayed
        e.Cancel = True

        CopyWithHeadersTSMI.Enabled = True
        CopyTSMI.Enabled = True
        PasteTSMI.Enabled = False

        Dim r As UltraGridRow
        For Each r In Grid.Rows
            r.Selected = True
        Next
    End Sub

    Private Sub CopyWithHeadersTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyWithHeadersTSMI.Click
        ' The header mode applies only to this one copy and is set back as it was afterwards.
        Dim operations As AllowMultiCellOperation = Grid.DisplayLayout.Override.AllowMultiCellOperations
        Grid.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.CopyWithHeaders
        Grid.PerformAction(UltraGridAction.Copy)
        Grid.DisplayLayout.Override.AllowMultiCellOperations = operations
    End Sub

    ''' <summary>
    ''' When whole columns are selected, each cell of those columns in every row is selected first,
    ''' so Copy takes the column contents. For example, two columns over three rows selects six
    ''' cells. Otherwise the existing selection is copied as it is.
    ''' </summary>
    Private Sub CopyTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyTSMI.Click
        Try
            Dim mG As Infragistics.Win.UltraWinGrid.UltraGrid

            Dim c As Infragistics.Win.UltraWinGrid.HeaderBase
            Dim myRows As Infragistics.Win.UltraWinGrid.RowsCollection
            Dim myRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim myCol As Integer


            mG = Grid

            With mG
                If .Selected.Columns.Count > 0 Then
                    myRows = mG.Rows

                    For Each myRow In myRows
                        For Each c In .Selected.Columns
                            ' The column's index in its band addresses the cell in each row.
                            myCol = c.Column.Index
                            myRow.Cells(myCol).Selected = True
                        Next
                    Next

                End If

                .PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.Copy)
            End With

            mG = Nothing

        Catch Ex As Exception
            Dim ErrString As String
            ErrString = Ex.Message & vbNewLine & Ex.Source & vbNewLine & Ex.StackTrace
            ' Any failure is reported in a dialog with message, source and stack trace, and
            ' nothing is copied.
            Utilities.ABMDlgMsgBox("Unhandled exception: " & vbNewLine & ErrString)
        End Try

    End Sub
    Private Sub PasteTSMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteTSMI.Click
        'How to input data from Excel spreadsheet into datagird and save to database:
        '1.When paste or ctrl-v,get the data from the clipboad and create a datatable.
        '2.Get the position of the selected cell/column in the datagrid where you begin to past.
        '3.Check the number of columns betwen the datatable(from clipboard) and datagrid from the selected position, match or not
        '  if not, pop-up message error
        '4.Check the unit and value on the first row of datatable,if it is DOUBLE,that's data and not need to paste Unit. If the value
        '  is STRING, that is unit.
        '5.Copy job , select all cells from the selected position until enough to match the number of columns of datatable. And then,
        '  'Paset' job.
        Dim dblCheck As Double = 0
        Dim boolPasteUnit As Boolean = False
        Dim strBeginCol As String = String.Empty
        Dim boolCheckCanPasteUnit As Boolean = False
        Dim iFirstColPaste As Integer = 0

        Dim iFirstColVisible As Integer = 0
        Dim strColKeySelected As String
        Dim iFirstRowSelected As Integer = 0
        Dim iLastRowNo As Integer = 0
        Dim strClipText As String

        ' The text is read before the Try so the same original text can be written back to the
        ' clipboard at the end.
        strClipText = Clipboard.GetText(TextDataFormat.Text)

        Try


            ' Whitespace-only clipboard text pastes nothing.
            If strClipText.Trim = String.Empty Then Exit Sub

            ' Drops one trailing line break so the split below yields no empty last line;
            ' otherwise it would count as an extra data line and add an extra row. For example,
            ' "1\t2\r\n3\t4\r\n" becomes "1\t2\r\n3\t4".
            If strClipText.EndsWith(vbCr) Then
                strClipText = strClipText.Substring(0, strClipText.LastIndexOf(vbCr))
            End If
            If strClipText.EndsWith(vbCrLf) Then
                strClipText = strClipText.Substring(0, strClipText.LastIndexOf(vbCrLf))
            End If

            Dim theLineField() As String = strClipText.Split(vbCrLf)
            ' Only the first line's tab-separated fields are examined; their count stands for the
            ' column count of the whole block.
            Dim theCellField() As String = theLineField(0).Split(vbTab)

            ' A numeric first field means the first line is data. Any other value, such as "kg",
            ' marks it as a possible units line. The parse follows the current culture.
            If Double.TryParse(theCellField.GetValue(0).ToString, dblCheck) Then
                '--Check can Paste Unit or Not
                boolCheckCanPasteUnit = False
            Else
                boolCheckCanPasteUnit = True
            End If

            ' This is a count of visible headers, not an index; it is passed on as the column
            ' limit. The columns left from a start position are the count minus the start, e.g. 6
            ' visible headers from position 2 leaves 4.
            iFirstColVisible = grdGrid.ActiveColScrollRegion.VisibleHeaders.Count 'Theindex that NOT begin at the zero of first column.
            iLastRowNo = Grid.Rows.Count

            strColKeySelected = String.Empty
            ' The start position is taken in this order: first selected column with row 0, then
            ' first visible column with the first selected row, then the active cell. With none of
            ' these, both stay 0.
            If Grid.Selected.Columns.Count > 0 Then
                strColKeySelected = Grid.Selected.Columns.Item(0).Column.Key
                GetVisibleColIndex(iFirstColPaste, strColKeySelected) 'begin with 0
            ElseIf Grid.Selected.Rows.Count > 0 Then
                strColKeySelected = grdGrid.ActiveColScrollRegion.VisibleHeaders.Item(0).Header.Column.Key
                iFirstColPaste = 0
                iFirstRowSelected = Grid.Selected.Rows.Item(0).Index
            Else 'On cell case
                If Not Grid.ActiveCell Is Nothing Then
                    GetVisibleColIndex(iFirstColPaste, Grid.ActiveCell.Column.Key)
                    iFirstRowSelected = Grid.ActiveCell.Row.Index
                End If
            End If

            ' These two tables are never pasted into while empty; CheckRowCountMatch also refuses
            ' to add rows to them.
            If mTable.TableName = "SimpleProps" Or _
                mTable.TableName = "Precipitation" Then
                If mTable.Rows.Count = 0 Then
                    Exit Sub
                End If
            End If


            ' boolPasteUnit stays False unless the first-line fields match entries in the value
            ' lists of the target columns' first-row cells.
            CheckUnitMatch(theCellField, iFirstColPaste, boolPasteUnit)


            ' Dispatch follows the same order of selection cases used above to find the start
            ' position.
            If Grid.Selected.Columns.Count > 0 Then
                PasteForColumns(boolCheckCanPasteUnit, theCellField, iFirstColPaste, iFirstColVisible, _
                    iLastRowNo, strColKeySelected, boolPasteUnit, strClipText)
            ElseIf Grid.Selected.Rows.Count > 0 Then
                PasteForRows(boolCheckCanPasteUnit, theCellField, iFirstColPaste, iFirstColVisible, iFirstRowSelected, _
                    iLastRowNo, strColKeySelected, boolPasteUnit, strClipText)
            ElseIf Not Grid.ActiveCell Is Nothing Then
                ' In the active-cell path the first line's field count is checked against the
                ' columns left, and the number of lines against the rows left.
                PasteForCells(theCellField.Length, theLineField.Length, iFirstColPaste, iFirstColVisible, iFirstRowSelected, iLastRowNo)
            End If

        Catch Ex As Exception
            Dim ErrString As String
            ErrString = Ex.Message & vbNewLine & Ex.Source & vbNewLine & Ex.StackTrace
            Utilities.ABMDlgMsgBox("Unhandled exception: " & vbNewLine & ErrString)
        End Try

        Try
            ' Puts back the clipboard text read at the start, undoing any first-line removal done
            ' for the paste. It runs after handled errors too, but not after the early exits
            ' above.
            If strClipText.Length > 0 Then Clipboard.SetText(strClipText, TextDataFormat.Text)
        Catch Ex As Exception
            Clipboard.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Gives the 0-based position of the column among the visible headers of the active scroll
    ''' region, the same frame used for the column limit. An unknown key leaves theColIndex
    ''' unchanged.
    ''' </summary>
    Private Sub GetVisibleColIndex(ByRef theColIndex As Integer, ByVal strKey As String)
        Dim iHeader As Integer

        For iHeader = 0 To Grid.ActiveColScrollRegion.VisibleHeaders.Count - 1
            If Grid.ActiveColScrollRegion.VisibleHeaders.Item(iHeader).Header.Column.Key = strKey Then
                theColIndex = iHeader
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' Matches each field, in order, to the next visible column from iLast on. A column whose
    ''' first-row cell cannot enter edit mode is stepped over and uses up that field unchecked. A
    ''' missing value list or a field not in the list ends with False. Example: "m","kg" from column
    ''' 1 gives True only if column 1's list shows "m" and column 2's shows "kg".
    ''' </summary>
    Private Sub CheckUnitMatch(ByVal theUnitField() As String, ByVal iLast As Integer, ByRef bAllFind As Boolean)
        Dim iField, iCol As Integer
        Dim Vl As Infragistics.Win.ValueList
        Dim gCC As ARMGridColInfo
        Dim theValue As String
        Dim bFind As Boolean = False

        ' With no rows there is no first-row cell to read, so bAllFind keeps the caller's value.
        If Grid.Rows.Count = 0 Then Exit Sub

        For iField = 0 To theUnitField.Length - 1
            ' If the columns run out before a field is matched, that field is left unchecked and
            ' bAllFind keeps its last value.
            For iCol = iLast To Grid.ActiveColScrollRegion.VisibleHeaders.Count - 1

                gCC = CType(Grid.ActiveColScrollRegion.VisibleHeaders.Item(iCol).Header.Column.Tag, ARMGridColInfo)
                Vl = CType(Grid.Rows(0).Cells(gCC.Name).ValueList, Infragistics.Win.ValueList)

                If Grid.Rows(0).Cells(gCC.Name).CanEnterEditMode = False Then
                    iLast += 1
                    Exit For
                End If

                If Not Vl Is Nothing Then
                    theValue = theUnitField.GetValue(iField).ToString.Trim
                    bFind = False

                    For Each Vli As Infragistics.Win.ValueListItem In Vl.ValueListItems.All
                        If Vli.DisplayText.Trim = theValue Then
                            bFind = True
                            Exit For
                        End If
                    Next
                    If bFind = False Then
                        bAllFind = False
                        Exit Sub
                    End If
                    bAllFind = True
                    iLast += 1
                    Exit For
                Else
                    bAllFind = False
                    Exit Sub
                End If
            Next

        Next

    End Sub
    ''' <summary>
    ''' strValue is passed on by reference, so if the units line is dropped, the line count below
    ''' covers only the lines actually pasted.
    ''' </summary>
    Private Sub PasteForColumns(ByVal bCopyUnit As Boolean, ByVal theUnitField() As String, ByVal theColIndex As Integer, ByVal theColCount As Integer, _
                                ByVal theRowCount As Integer, _
                                ByVal strColKeySelected As String, ByVal bAllFind As Boolean, ByVal strValue As String)


        'We have only firstcolumn selected not cells or rows, then:
        'select necessary columns from selected column to match the number of cloumns on the clipboard.
        'if bCopyunit = true :select cells including those on first line for paste
        'if bCopyunit = false :select cells excluding those on first line(unit line) for paste
        Dim strVal() As String

        ' An empty grid gets one row so there is a cell to activate.
        If Grid.Rows.Count = 0 Then
            AddNewRow(1, 1)
            Grid.Rows.Item(0).Activate()
        End If

        If SelectAndActiveACellToPaste(bCopyUnit, theUnitField, theColIndex, theColCount, theRowCount, strColKeySelected, bAllFind, strValue) = False Then Exit Sub

        Dim c As UltraGridCell = Grid.ActiveCell
        Dim theRowIndex As Integer = 0
        If Not c Is Nothing Then
            theRowIndex = c.Row.Index
        End If
        strVal = strValue.Split(vbCr)

        If CheckRowCountMatch(strVal.Length, theRowIndex, theRowCount) = False Then
            Exit Sub
        End If

        ' The grid pastes from the active cell over as many cells as the clipboard text covers.
        Grid.PerformAction(UltraGridAction.Paste)

    End Sub
    ''' <summary>
    ''' Clearing the row selection leaves the active cell as the paste anchor. Only a paste starting
    ''' at row 0 goes through units handling; other start rows keep their active cell or row.
    ''' </summary>
    Private Sub PasteForRows(ByVal bCopyUnit As Boolean, ByVal theUnitField() As String, ByVal theColIndex As Integer, ByVal theColCount As Integer, _
                                 ByVal theRowIndex As Integer, ByVal theRowCount As Integer, ByVal strColKeySelected As String, ByVal bAllFind As Boolean, ByVal strValue As String)

        Dim strVal() As String

        Grid.Selected.Rows.Clear()
        If theRowIndex = 0 AndAlso Not SelectAndActiveACellToPaste(bCopyUnit, theUnitField, theColIndex, theColCount, theRowCount, strColKeySelected, bAllFind, strValue) Then
            Exit Sub
        End If

        If Not Grid.ActiveCell Is Nothing Then
            theRowIndex = Grid.ActiveCell.Row.Index
        ElseIf Not Grid.ActiveRow Is Nothing Then
            theRowIndex = Grid.ActiveRow.Index
        End If

        strVal = strValue.Split(vbCr)

        ' Pasting onto the add-row first adds one table row per clipboard line, then reactivates
        ' that row index.
        If Grid.Rows(theRowIndex).IsAddRow = True Then 'Add 1 row to be the last row
            SelectAddRowToPaste(strVal.Length, theRowIndex)
            Grid.PerformAction(UltraGridAction.Paste)
        ElseIf CheckRowCountMatch(strVal.Length, theRowIndex, theRowCount) = True Then
            Grid.PerformAction(UltraGridAction.Paste)
        End If

    End Sub

    ''' <summary>
    ''' Activates the cell in the given column where pasting should begin: row 0 to include a units
    ''' line, row 1 to skip it. To skip it, the text after the first CRLF replaces both strValue and
    ''' the clipboard. Example: with a units row, "m\tkg\r\n1\t2" from column 0 of 4 goes to row 0
    ''' if both units match; otherwise it becomes "1\t2" and goes to row 1.
    ''' </summary>
    Private Function SelectAndActiveACellToPaste(ByVal bCopyUnit As Boolean, ByVal theUnitField() As String, ByVal theColIndex As Integer, ByVal theColCount As Integer, _
                                ByVal theRowCount As Integer, _
                                ByVal strColKeySelected As String, ByVal bAllFind As Boolean, ByRef strValue As String) As Boolean

        If HasUnitsRow Then
            If bCopyUnit Then
                ' False is returned only here: a units row exists, the first line is not numeric
                ' and it has more fields than columns are left.
                If theUnitField.Length <= Math.Abs(theColIndex - theColCount) Then
                    If bAllFind = False Then
                        If strValue.IndexOf(vbCrLf) >= 0 Then strValue = strValue.Substring(strValue.IndexOf(vbCrLf) + 2)
                        Clipboard.SetText((strValue), TextDataFormat.Text)
                        ' With fewer than two rows, nothing is activated and the paste goes
                        ' wherever the active cell already is.
                        If Grid.Rows.Count < 2 Then
                            Return (True)
                        End If

                        Grid.Rows.Item(1).Cells(strColKeySelected).Activate()
                    Else
                        Grid.Rows.Item(0).Cells(strColKeySelected).Activate()
                    End If
                Else
                    Utilities.ABMDlgMsgBox("The matching format is incorrect")
                    Return (False)
                End If
            Else
                If Grid.Rows.Count >= 2 Then
                    Grid.Rows.Item(1).Cells(strColKeySelected).Activate()
                End If
            End If
        Else
            ' Without a units row, a non-numeric first line is dropped and pasting begins at row 1
            ' if it exists.
            If bCopyUnit AndAlso strValue.IndexOf(vbCrLf) >= 0 Then
                strValue = strValue.Substring(strValue.IndexOf(vbCrLf) + 2)
                Clipboard.SetText((strValue), TextDataFormat.Text)
                If Grid.Rows.Count >= 2 Then
                    Grid.Rows.Item(1).Cells(strColKeySelected).Activate()
                End If
            Else
                Grid.Rows.Item(0).Cells(strColKeySelected).Activate()
            End If
        End If
        Return (True)
    End Function
    Private Sub SelectAddRowToPaste(ByVal theDatalength As Integer, ByVal theRowIndex As Integer)
        AddNewRow(1, theDatalength)
        Grid.Rows.Item(theRowIndex).Activate()
    End Sub

    ''' <summary>
    ''' Rows left from theRowIndex are theRowCount minus theRowIndex. If the data has more lines,
    ''' the shortfall is added when allowed. Example: 5 rows, start 3, 4 lines: 4 &gt; 2, so 2 rows
    ''' are added.
    ''' </summary>
    Private Function CheckRowCountMatch(ByVal theDatalength As Integer, ByVal theRowIndex As Integer, ByVal theRowCount As Integer) As Boolean
        If theDatalength > Math.Abs(theRowIndex - theRowCount) Then
            If AllowAddnewRow AndAlso _
                mTable.TableName <> "SimpleProps" AndAlso _
                mTable.TableName <> "Precipitation" Then
                AddNewRow(1, theDatalength - (theRowCount - theRowIndex)) 'Add the number of line to grid until it covers data from clipboard
            Else
                Utilities.ABMDlgMsgBox("The matching format is incorrect")
                Return (False)
            End If
        End If

        Return (True)
    End Function
    ''' <summary>
    ''' The loop is inclusive, so iEnd - iBegin + 1 rows are added; called with iBegin 1, it adds
    ''' iEnd rows, and none when iEnd is below 1.
    ''' </summary>
    Private Sub AddNewRow(ByVal iBegin As Integer, ByVal iEnd As Integer)
        Dim iCReate As Integer
        Dim theNewRow As DataRow

        For iCReate = iBegin To iEnd
            theNewRow = Table.NewRow
            ' IsInitialising is raised around numbering and adding each row and lowered after each
            ' add.
            IsInitialising = True
            UpdateRowCount(theNewRow)
            Table.Rows.Add(theNewRow)
            IsInitialising = False
        Next

    End Sub
    ''' <summary>
    ''' dataRowCount carries the first line's field count and is checked against the columns left
    ''' from theColIndex. Example: 3 fields from position 4 of 6 visible columns gives 3 &gt; 2, so
    ''' the paste is refused.
    ''' </summary>
    Private Sub PasteForCells(ByVal dataRowCount As Integer, ByVal theDatalenth As Integer, ByVal theColIndex As Integer, ByVal theColCount As Integer, _
                                ByVal theRowIndex As Integer, ByVal theRowCount As Integer)
        If dataRowCount > Math.Abs(theColIndex - theColCount) Then
            Utilities.ABMDlgMsgBox("The matching format is incorrect")
            Exit Sub
        End If

        If Grid.Rows.Item(theRowIndex).IsAddRow = True Then 'Add 1 row to be the last row
            SelectAddRowToPaste(theDatalenth, theRowIndex)
            Grid.PerformAction(UltraGridAction.Paste)
        ElseIf CheckRowCountMatch(theDatalenth, theRowIndex, theRowCount) = True Then
            Grid.PerformAction(UltraGridAction.Paste)
        End If

    End Sub

    ''' <summary>
    ''' When a parameter name is set, each new row gets the next value of that late-bound parameter
    ''' in its first column as text. Example: value 7 becomes 8, and the row receives "8".
    ''' </summary>
    Private Sub UpdateRowCount(ByVal dr As DataRow)
        If ACMIntParamName = "" Then Exit Sub

        Dim iRowCount As Integer
        Dim param As Object

        param = ControlContext.Resolve(ACMIntParamName)
        iRowCount = param.value
        iRowCount += 1

        param.value = iRowCount
        dr.BeginEdit()
        dr.Item(0) = CStr(iRowCount)
        dr.EndEdit()
    End Sub

    ''' <summary>
    ''' A data error shows the active cell's text, restores its original value and cancels the
    ''' grid's own error handling. During a multi-cell paste, a cell that cannot enter edit mode or
    ''' whose resolved style is not Edit is passed over so the paste continues. Other error types
    ''' reach the grid unchanged.
    ''' </summary>
    Private Sub grdGrid_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdGrid.Error
        If e.ErrorType = Infragistics.Win.UltraWinGrid.ErrorType.Data Then
            Dim gc As UltraGridCell = grdGrid.ActiveCell
            If Not gc Is Nothing Then
                Utilities.ABMDlgMsgBox("Validation error" & vbCrLf & "Value " & gc.Text & " is not a number")
                gc.SetValue(gc.OriginalValue, False)
            End If
            e.Cancel = True
        ElseIf e.ErrorType = ErrorType.MultiCellOperation AndAlso e.MultiCellOperationErrorInfo.Operation = MultiCellOperation.Paste Then
            If Not e.MultiCellOperationErrorInfo.ErrorCell Is Nothing AndAlso Not e.MultiCellOperationErrorInfo.ErrorCell.CanEnterEditMode Then
                e.MultiCellOperationErrorInfo.Action = MultiCellOperationErrorInfo.ErrorAction.Continue
            End If
            If Not e.MultiCellOperationErrorInfo.ErrorCell Is Nothing AndAlso e.MultiCellOperationErrorInfo.ErrorCell.StyleResolved <> ColumnStyle.Edit Then
                e.MultiCellOperationErrorInfo.Action = MultiCellOperationErrorInfo.ErrorAction.Continue
            End If
            e.Cancel = True
        End If
    End Sub


End Class
