Imports BatchSep.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel
Imports System.Math
Imports Infragistics.Win
Imports BatchSep.CPEnums
Imports Infragistics.Win.UltraWinEditors


Partial Public Class ctlARMGridInf
    Inherits ctlABSForm

    ''' <summary>
    ''' A value counts as its default when it is an equal String, a Double or Single within 0.0001,
    ''' or an equal Int32. For example, a default of 1.5 and a value of 1.50004 differ by 0.00004,
    ''' so the cell goes grey. Any other value type always gets WindowText. var is late-bound and
    ''' must expose value and defaultvalue. And binds tighter than Or, so each TypeOf pairs only
    ''' with its own comparison.
    ''' </summary>
    Public Sub SetCellColour(ByVal uCell As UltraGridCell, ByVal var As Object)
        'NB changed from comparing with 0 to comparing with 0.0001 7/12/05 due to precision with defaultvalue set from XML file
        ' versus value set in DB with a different number of digits
        If TypeOf var.value Is String AndAlso var.defaultvalue = var.value _
                Or TypeOf var.value Is Double AndAlso Abs(var.defaultvalue - var.value) < 0.0001 _
                Or TypeOf var.value Is Single AndAlso Abs(var.defaultvalue - var.value) < 0.0001 _
                Or TypeOf var.value Is Int32 AndAlso var.defaultvalue - var.value = 0 _
        Then
            uCell.Appearance.ForeColor = Color.Gray
        Else
            uCell.Appearance.ForeColor = SystemColors.WindowText
        End If
    End Sub

    Public Sub FinishInitialisation()
        Dim dcol As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim c As Int32
        Dim colCount As Int32
        Dim rowCount As Int32
        Dim s As Infragistics.Win.UltraWinGrid.SummarySettings
        Dim glcArr As ARMGridColInfo
        Dim r As Int32
        Dim DisplayBand As Infragistics.Win.UltraWinGrid.UltraGridBand

        DisplayBand = Grid.DisplayLayout.Bands(0)

        If AllowAddnewRow Then
            Grid.DisplayLayout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
        End If

        If AllowDeleteRow Then
            Grid.DisplayLayout.Override.AllowDelete = DefaultableBoolean.True
        Else
            Grid.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
        End If

        ' This exit comes before IsInitialising is set, so an empty grid never leaves the flag on.
        ' Everything below reads Rows(0).
        If Grid.DisplayLayout.Rows.Count = 0 Then Exit Sub
        IsInitialising = True

        ' Get table from grid and accept the changes. This forces the grid cells to be re-sorted alphabetically
        ' in accordance with XML file - otherwise they'd be done in load order (ie. the order originally created
        ' from the primary table. Over time, the load order changes as the grid is edited... 
        mTable.AcceptChanges()
        ' Must start by fixing the row if necessary before we access the cells of fixed row
        If Me.HasUnitsRow Then
            ' Without this check, re-running initialisation would add row 0 to FixedRows a second
            ' time.
            If Not Grid.DisplayLayout.Rows.FixedRows.Contains(Grid.DisplayLayout.Rows(0)) Then
                Grid.DisplayLayout.Rows.FixedRows.Add(Grid.DisplayLayout.Rows(0))
            End If

            ' disable the cells of the units row in columns that have no units
            colCount = DisplayBand.Columns.Count - 1
            For c = 0 To colCount
                dcol = DisplayBand.Columns(c)
                glcArr = CType(dcol.Tag, ARMGridColInfo)
                ' Columns without an ARMGridColInfo tag keep an editable units cell.
                If Not glcArr Is Nothing _
                    AndAlso Not glcArr.HasUnits _
                    AndAlso glcArr.CustomUnitRoute = "" Then
                    Grid.DisplayLayout.Rows(0).Cells(dcol).Activation = Activation.Disabled
                    Grid.DisplayLayout.Rows(0).Cells(dcol).Appearance.ForeColor = SystemColors.ControlText
                    Grid.DisplayLayout.Rows(0).Cells(dcol).Appearance.BackColor = SystemColors.Control
                End If
            Next
        End If

        ' Disable index cells (first column)
        ' Note - takes care of all rows, not just fixed row 
        If Not Me.AllowIndexEdit Then
            DisplayBand.Columns(0).CellActivation = Activation.Disabled
            DisplayBand.Columns(0).CellAppearance.ForeColor = SystemColors.ControlText
            DisplayBand.Columns(0).CellAppearance.BackColor = SystemColors.Control
        End If
        '' disable entire rows if necessary. Row index 0 is the units row.
        If Not Me.AllowEdit Then
            rowCount = Grid.DisplayLayout.Rows.Count
            For r = 0 To rowCount - 1
                ' if units row (row index 0 - check Me.HasUnitsRow) row then use settings as for FPM
                If Not Me.HasUnitsRow Or r > 0 Then
                    Grid.Rows(r).Activation = Activation.Disabled
                    Grid.Rows(r).Appearance.ForeColor = SystemColors.ControlText
                    Grid.Rows(r).Appearance.BackColor = SystemColors.Control
                End If
            Next
        End If

        If Me.HideIndexColumn Then
            DisplayBand.Columns(0).Hidden = True
        End If

        ' add total row if necessary and make the sum display in the summary footer
        If Me.AllowTotalsRow Then
            ' Starting at 1 leaves the index column out of the totals.
            For c = 1 To DisplayBand.Columns.Count - 1
                DisplayBand.Columns(c).AllowRowSummaries = Infragistics.Win.UltraWinGrid.AllowRowSummaries.True
                If Not DisplayBand.Summaries.Exists("Total" & DisplayBand.Columns(c).Key) Then
                    s = DisplayBand.Summaries.Add("Total" & DisplayBand.Columns(c).Key, SummaryType.Sum, DisplayBand.Columns(c))
                    s.SummaryType = SummaryType.Sum
                    ' The sum is rounded to at most four decimals: 12.345678 shows as "Total=12.3457"
                    ' and 3 shows as "Total=3".
                    s.DisplayFormat = "Total={0:0.####}"
                End If
                DisplayBand.Override.SummaryFooterCaptionVisible = DefaultableBoolean.False
            Next
        End If

        ' Disable edit of catalyst and solvent columns (but not rows)
        rowCount = Grid.DisplayLayout.Rows.Count
        For c = 0 To DisplayBand.Columns.Count - 1
            dcol = DisplayBand.Columns(c)
            glcArr = CType(dcol.Tag, ARMGridColInfo)
            If Not glcArr Is Nothing _
                AndAlso Not glcArr.AllowEdit Then
                ' A column without units is disabled as a whole, including row 0. A column with
                ' units keeps its units cell editable.
                If Not glcArr.HasUnits Then
                    ' therefore also mark top row as activation disabled
                    dcol.CellActivation = Activation.Disabled
                    dcol.CellAppearance.ForeColor = SystemColors.ControlText
                    dcol.CellAppearance.BackColor = SystemColors.Control
                Else
                    ' must be units row - if this is disabled start from row index 1
                    ' for loop count starts from 1 (skip first row, which contains units)
                    For r = 1 To rowCount - 1
                        Grid.Rows(r).Cells(dcol).Activation = Activation.Disabled
                        Grid.Rows(r).Cells(dcol).Appearance.ForeColor = SystemColors.ControlText
                        Grid.Rows(r).Cells(dcol).Appearance.BackColor = SystemColors.Control
                    Next
                End If
            End If
        Next


        ' SEt up as combos as necessary
        SetColumnComboList()
        ' The combos are set while IsInitialising is still True.
        SetCellComboList()

        IsInitialising = False
    End Sub

    Private Sub grdGrid_InitializeLayout(ByVal sender As System.Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
            Handles grdGrid.InitializeLayout

        ' These are the same add and delete rules as in FinishInitialisation, so they hold as soon
        ' as the layout is created.
        If AllowAddnewRow Then
            e.Layout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
        End If

        If AllowDeleteRow Then
            e.Layout.Override.AllowDelete = DefaultableBoolean.True
        Else
            e.Layout.Override.AllowDelete = DefaultableBoolean.False
        End If

        e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        'Turns off the tooltip that pops up on mouseover and displays the Column Chooser...
        Infragistics.Win.UltraWinGrid.Resources.Customizer.SetCustomizedString("ColumnChooserButtonToolTip", "")

    End Sub

    Private Sub grdGrid_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) _
            Handles grdGrid.BeforeRowsDeleted

        RaiseEvent BeforeRowsDeleted(sender, e)

    End Sub

    Private Sub grdGrid_CellChange(ByVal sender As Object, _
                                             ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
            Handles grdGrid.CellChange

        Dim Gridcolcpe As ARMGridColInfo
        Dim dimension As Int32
        Dim bValid As Boolean = False
        Dim sCellText As String = String.Empty

        Try

            If e.Cell.Column.Key = "StartStage" Or e.Cell.Column.Key = "EndStage" Then
                ' This is handled elsewhere (set only from within dose process grid)
                Exit Sub
            End If

            Gridcolcpe = CType(e.Cell.Column.Tag, ARMGridColInfo)

            sCellText = e.Cell.Text

            ' The Boolean overload ends with a Catch and no Return, so an exception there yields
            ' False and the edit is dropped here without writing to the table.
            If Not SpecialProcessToComponentName(e) Then Exit Sub

            dimension = mTable.Rows.Count

            ' reset  foreground in case it was set to error colour
            e.Cell.Appearance.ForeColor = SystemColors.WindowText

            If Not Gridcolcpe Is Nothing And sCellText.Trim <> "" _
                    And dimension > 0 And e.Cell.Row.Index < dimension Then

                bValid = True

                ' Single and Int32 columns are written through only on row 0 of a column with
                ' units. Double, string and other columns are written on every data row.
                If Type.GetTypeCode(Gridcolcpe.DataType) = TypeCode.Single _
                        Or Type.GetTypeCode(Gridcolcpe.DataType) = TypeCode.Int32 Then

                    If Gridcolcpe.HasUnits And e.Cell.Row.Index = 0 Then

                        ' value may be being assigned to the units row which the user can't
                        ' see - allow this
                        bValid = True
                    Else
                        bValid = False
                    End If
                End If

                If bValid Then
                    ' before changing underlying table entry, flag to state that the change
                    ' is not from outside. This prevents infinite loops when the validity of a new
                    ' value has to be established outside from within the Grid_CellChange event 
                    ' without recalling the event.
                    mTable.Rows(e.Cell.Row.Index).Item(e.Cell.Column.Index) = sCellText
                    ' The table has already been written at this point; only the grid cell is
                    ' rolled back.
                    If bRevertChange Then
                        ' restore the old value (eg previous data type violation)
                        e.Cell.CancelUpdate()
                        ' and reset flag...
                        bRevertChange = False
                    Else
                        ' NOTE: THIS MAY RAISE AN EXCEPTION - IT REALLY SHOULDN'T BE sensitive to data
                        ' type but the grid seems to carry on regardless - at least it has done when
                        ' trying to set value of a single row of an integer column (setting other rows to
                        ' floating point data types). If this problem recurs. the solution may be to 
                        ' call AcceptChanges before...
                        mTable.AcceptChanges()
                    End If
                End If
            End If

        Catch ex As System.Runtime.InteropServices.COMException
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utilities.ABMDlgMsgBox("COM exception: " + vbNewLine + errtext)

        Catch ex As System.Exception
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utilities.ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try

    End Sub

    ''' <summary>
    ''' This returns True when the edit may go on to the table. For SimpleProps and Precipitation,
    ''' the name column always returns False. A data cell in a row whose name is blank deletes that
    ''' row and returns False. Other tables always return True.
    ''' </summary>
    Private Function SpecialProcessToComponentName( _
                ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) As Boolean
        Dim errtext As String

        Try
            ' In order to avoid welding the component name to the XML file at present,
            ' there is a degree of special cases used here.
            ' Component name must be unique, non-blank, non-null.

            ' First check for uniqueness. Note that because the cell is only suspended in coming here
            ' (answered false below), it must be released again here.

            If mTable.TableName = "SimpleProps" _
                Or mTable.TableName = "Precipitation" Then
                If e.Cell.Column.Index = 0 Then
                    ' NB rather hacky
                    strValueName = e.Cell.Value.ToString
                    If e.Cell.Value.ToString.Trim = String.Empty _
                            AndAlso e.Cell.Text.Trim = String.Empty Then
                        ' Passing False stops the row delete from asking for confirmation.
                        e.Cell.Row.Delete(False)  ' clears cell without saving null as value.
                    End If

                    ' Name edits never reach the table through CellChange; they go through
                    ' BeforeCellUpdate instead.
                    Return False
                Else
                    ' not first cell - ignore because a rule on the first cell also applies to
                    ' others on that row.

                    ' BUT if the name is first deleted (and we are here because the user is editing
                    ' another cell in the same row), we want the row completely deleted but this needs
                    ' doing after AfterCellUpdate is raised (ie. outside this routine). That's why there
                    ' is this special condition.

                    If mTable.TableName = "SimpleProps" Then
                        ' Row 0 of SimpleProps skips the blank-name check below.
                        If e.Cell.Row.Index = 0 Then
                            ' bit hacky for now, just to get this working...
                            ' Setting return value to true should generate an AfterCellUpdate
                            ' event. The value we want not to be updated until after the row has been deleted
                            ' so that it stays undeleted
                            Return True
                        End If
                    End If
                End If

                ' At this point got past first cell and also past the row deletion check.
                ' Check whether or not first cell has been filled in of this or 
                ' any other row (with the same index): 
                If e.Cell.Row.Cells(0).Text.Trim = String.Empty Then
                    ' newly added first cell of row is empty
                    ABMDlgMsgBox("Component name must be specified first")
                    ' should probably also do something about restoring the cell to its previous value
                    ' or leaving the text blank...
                    e.Cell.Row.Delete(False)  ' clears cell without saving null as value.
                    Return False
                End If
            End If
            Return True

        Catch ex As System.Exception
            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try

    End Function

    ''' <summary>
    ''' Empty text, checkbox cells and column types other than Int32, Single and Double all pass.
    ''' TryParse uses the current culture, so the decimal separator must match the user's settings.
    ''' A column with no tag throws, which is caught and yields False.
    ''' </summary>
    Private Function CheckDataTypeForCell( _
                ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) As Boolean

        Dim Gridcolcpe As ARMGridColInfo
        Dim bValid As Boolean = True
        Dim valInt As Integer
        Dim valSingle As Single
        Dim valDouble As Double
        Dim strVal As String = String.Empty

        Try

            Gridcolcpe = CType(e.Cell.Column.Tag, ARMGridColInfo)

            strVal = e.Cell.Text


            If strVal.Length > 0 AndAlso e.Cell.Style <> ColumnStyle.CheckBox Then

                Select Case Type.GetTypeCode(Gridcolcpe.DataType)
                    Case TypeCode.Int32
                        bValid = Int32.TryParse(strVal, valInt)
                    Case TypeCode.Single
                        bValid = Single.TryParse(strVal, valSingle)
                    Case TypeCode.Double
                        bValid = Double.TryParse(strVal, valDouble)
                End Select

            End If
            Return bValid

        Catch ex As System.Runtime.InteropServices.COMException
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utilities.ABMDlgMsgBox("COM exception: " + vbNewLine + errtext)

        Catch ex As System.Exception
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utilities.ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try

    End Function


    Private Sub grdGrid_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) _
            Handles grdGrid.BeforeCellUpdate

        Dim InvalidStringList As String() = {"~", "!", "@", "#", "$", "%", "^", "&", ">", "<", ";", ":"}
        Dim InvalidString As String


        ' The type test uses the cell's current Value, but the text checked is the editor text.
        ' Trimming first means leading and trailing spaces pass: " abc " is accepted, "a b" is
        ' not.
        If e.Cell.Value.GetType.Equals(GetType(String)) Then
            Dim s As String
            s = e.Cell.Text.Trim
            If s.IndexOf(" ") > -1 Then
                ABMDlgMsgBox("Validation error:" + vbNewLine _
                  + "Specified string must not contain spaces.")
                e.Cancel = True
            Else
                For Each InvalidString In InvalidStringList
                    If s.Contains(InvalidString) Then
                        ABMDlgMsgBox("Validation error:" + vbNewLine _
                              + "Specified string contains invalid characters.")
                        e.Cancel = True
                        Exit For
                    End If
                Next
            End If
        End If

        ' The BeforeCellUpdateEventArgs overload is chosen here. It runs even when the string
        ' checks above have already set e.Cancel.
        If SpecialProcessToComponentName(e) Then
            e.Cell.Appearance.ForeColor = SystemColors.WindowText
        End If

    End Sub

    ''' <summary>
    ''' This applies only to column 0 of SimpleProps and Precipitation. Clearing a name that was set
    ''' is refused, but leaving an empty name empty passes. An exception gives False.
    ''' </summary>
    Private Function SpecialProcessToComponentName( _
                ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) As Boolean
        Dim errtext As String

        Try
            ' In order to avoid welding the component name to the XML file at present,
            ' there is a degree of special cases used here.
            ' Component name must be unique, non-blank, non-null.

            ' First check for uniqueness. Note that because the cell is only suspended in coming here
            ' (answered false below), it must be released again here.

            If (mTable.TableName = "SimpleProps" _
                Or mTable.TableName = "Precipitation") _
                    AndAlso e.Cell.Column.Index = 0 Then
                If e.NewValue.ToString.Trim = String.Empty _
                            AndAlso e.Cell.Value.ToString.Trim <> String.Empty Then
                    ABMDlgMsgBox("Component name must be specified")
                    ' CancelUpdate puts the old text back in the cell, and e.Cancel stops the
                    ' commit itself.
                    e.Cell.CancelUpdate()
                    e.Cancel = True
                    Return False
                End If
                ' test for duplication
                Dim i As Int32
                ' Names are compared trimmed and case-insensitively against every other grid row,
                ' so "Water" and " water" count as duplicates.
                For i = 0 To Me.grdGrid.Rows.Count - 1
                    If Me.grdGrid.Rows(i).Index <> e.Cell.Row.Index Then
                        ' Enforce uniqueness of component names. case insens.
                        If String.Compare(Me.grdGrid.Rows(i).Cells(e.Cell.Column.Index).Text.Trim, e.NewValue.ToString.Trim, True) = 0 Then
                            ABMDlgMsgBox("Component name must be unique")
                            e.Cancel = True
                            Return False
                        End If
                    End If
                Next

            End If

            Return True

        Catch ex As System.Exception
            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try

    End Function

    ''' <summary>
    ''' This also runs on list close-up, so choosing from a drop-down recolours the cell at once.
    ''' </summary>
    Private Sub grdGrid_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
            Handles grdGrid.AfterCellUpdate, grdGrid.AfterCellListCloseUp

        Dim gridcolcpe As ARMGridColInfo
        Dim strComponentName As String
        Dim cell As Infragistics.Win.UltraWinGrid.UltraGridCell = Nothing
        Dim i As Int32
        Dim oResolveResult As Object = Nothing
        Dim strResolve As String = String.Empty

        ' ParameterEstimates cells are never recoloured.
        If mTable.TableName = "ParameterEstimates" Then Exit Sub

        strComponentName = e.Cell.Row.Cells(0).Value.ToString
        gridcolcpe = CType(grdGrid.DisplayLayout.Bands(0).Columns(e.Cell.Column.Index).Tag, ARMGridColInfo)

        ' The add row, unnamed rows and columns without a Route are skipped.
        If Not (strComponentName.Trim = "" _
                OrElse gridcolcpe Is Nothing _
                OrElse gridcolcpe.Route Is Nothing _
                OrElse e.Cell.Row.IsAddRow) Then

            'Note UltraGrid has a DisplayText property
            strResolve = String.Format(gridcolcpe.Route, strComponentName)
            oResolveResult = ControlContext.resolve(strResolve)

            ' Now find which tree node it refers to and set the colour appropriately...
            For i = 0 To mTable.Rows.Count - 1
                If mTable.Rows(i).Item(0) = strComponentName Then
                    cell = grdGrid.Rows(i).Cells(e.Cell.Column.Index)
                    Exit For
                End If
            Next
            If Not cell Is Nothing Then
                SetCellColour(cell, oResolveResult)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Copy and Paste are re-enabled on every click. The Paste* methods below only ever disable
    ''' them, so they must run after this handler.
    ''' </summary>
    Private Sub grdGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles grdGrid.Click, grdGrid.AfterEnterEditMode

        CopyWithHeadersTSMI.Enabled = False
        CopyTSMI.Enabled = True
        PasteTSMI.Enabled = True

        RaiseEvent GridClick(sender, e)

    End Sub

    Public Sub PasteCellOnly()
        Try
            If grdGrid.Selected.Columns.Count > 0 Then
                PasteTSMI.Enabled = False
            ElseIf grdGrid.Selected.Rows.Count > 0 Then
                PasteTSMI.Enabled = False
            ElseIf Not grdGrid.ActiveCell Is Nothing Then
                If grdGrid.ActiveCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.Text Then
                    CopyTSMI.Enabled = False
                    PasteTSMI.Enabled = False
                End If
                If grdGrid.ActiveCell.CanEnterEditMode = False Then
                    PasteTSMI.Enabled = False
                End If
            End If

        Catch ex As System.Exception
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try
    End Sub

    Public Sub SpecialProcessToPasteCellAndColumn()
        Try
            If grdGrid.Selected.Columns.Count > 0 Then
                ' Only the first selected column is checked. Columns 0 and 1 are never paste
                ' targets here.
                If grdGrid.Selected.Columns(0).Column.Index < 2 Then
                    PasteTSMI.Enabled = False
                End If
            ElseIf grdGrid.Selected.Rows.Count > 0 Then
                PasteTSMI.Enabled = False
            ElseIf Not grdGrid.ActiveCell Is Nothing Then
                If grdGrid.ActiveCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.Text Then
                    CopyTSMI.Enabled = False
                    PasteTSMI.Enabled = False
                End If
                If grdGrid.ActiveCell.CanEnterEditMode = False Then
                    PasteTSMI.Enabled = False
                End If
                If grdGrid.ActiveCell.Row.IsAddRow Then
                    PasteTSMI.Enabled = False
                End If
            End If

        Catch ex As System.Exception
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try
    End Sub

    Public Sub PasteCellAndColumn()
        Try
            If grdGrid.Selected.Columns.Count > 0 Then
                ' Only the first selected column is checked, and only column 0 is refused.
                If grdGrid.Selected.Columns(0).Column.Index = 0 Then
                    PasteTSMI.Enabled = False
                End If
            ElseIf grdGrid.Selected.Rows.Count > 0 Then
                PasteTSMI.Enabled = False
            ElseIf Not grdGrid.ActiveCell Is Nothing Then
                If grdGrid.ActiveCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.Text Then
                    CopyTSMI.Enabled = False
                    PasteTSMI.Enabled = False
                End If
                If grdGrid.ActiveCell.CanEnterEditMode = False Then
                    PasteTSMI.Enabled = False
                End If
            End If

        Catch ex As System.Exception
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try
    End Sub

    ''' <summary>
    ''' Row and column selections leave Paste enabled here; only a single active cell is restricted.
    ''' </summary>
    Public Sub PasteCellAndColumnAndRow()
        Try
            If grdGrid.Selected.Columns.Count = 0 AndAlso grdGrid.Selected.Rows.Count = 0 Then
                If Not grdGrid.ActiveCell Is Nothing Then
                    If grdGrid.ActiveCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.Text Then
                        CopyTSMI.Enabled = False
                        PasteTSMI.Enabled = False
                    End If
                    If grdGrid.ActiveCell.CanEnterEditMode = False Then
                        PasteTSMI.Enabled = False
                    End If
                    If grdGrid.ActiveCell.Row.IsAddRow Then
                        ' this condition handled differently now.
                    End If
                End If

            ElseIf grdGrid.Selected.Rows.Count > 0 Then
                If grdGrid.Selected.Rows(0).IsAddRow Then
                End If
            End If

        Catch ex As System.Exception
            Dim errtext As String

            errtext = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbNewLine + errtext)

        End Try
    End Sub

    Private Sub grdGrid_KeyDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles grdGrid.KeyDown
        Dim Gridcolcpe As ARMGridColInfo
        Dim bValid As Boolean = True
        Dim valInt As Integer
        Dim valSingle As Single
        Dim valDouble As Double
        Dim sEntry As String = String.Empty

        ' An empty entry fails here, unlike CheckDataTypeForCell where empty text passes. Checkbox
        ' and drop-down list cells skip the parse and stay valid.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Dim cell As UltraGridCell
            Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn

            ' get a copy of the current grid cell
            cell = grdGrid.ActiveCell

            If Not cell Is Nothing Then
                ' get column object containing this grid cell object
                Gridcolcpe = CType(cell.Column.Tag, ARMGridColInfo)
                ' get value from grid cell
                sEntry = cell.Text

                ' The column's Style is read because a drop-down list is set on the column, not on
                ' each cell.
                col = Me.grdGrid.DisplayLayout.Bands(0).Columns(grdGrid.ActiveCell.Column.Index)

                ' validate number-like columns
                If cell.Style <> Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox _
                        AndAlso col.Style <> Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList Then
                    If sEntry.Length > 0 Then
                        If Not Gridcolcpe Is Nothing Then
                            Select Case Type.GetTypeCode(Gridcolcpe.DataType)
                                Case TypeCode.Int32
                                    bValid = Int32.TryParse(sEntry, valInt)
                                Case TypeCode.Single
                                    bValid = Single.TryParse(sEntry, valSingle)
                                Case TypeCode.Double
                                    bValid = Double.TryParse(sEntry, valDouble)
                            End Select
                        End If
                    Else
                        bValid = False
                    End If
                End If

                ' We don't actually want the value to change just because it has data type. 
                ' But we'll do the checking here
                If Not bValid Then
                    ' in future, this will probably have to be intercepted at various stages
                    ' to revert to old value - but this needs a case for null values: ie. this handles all
                    ' data types.
                    If sEntry.Length > 0 Then
                        ABMDlgMsgBox("Validation error" + vbNewLine + "Value " + sEntry + " is not a number")
                    Else
                        ABMDlgMsgBox("Validation error" + vbNewLine + "Value must be specified")
                    End If
                    ' CancelUpdate returns the editor to its value before the edit. Handled keeps
                    ' Enter from moving on to another cell.
                    cell.CancelUpdate()
                    e.Handled = True
                    Exit Sub
                End If

                grdGrid.PerformAction(UltraGridAction.DropDown)
                grdGrid.PerformAction(UltraGridAction.CloseDropDown)
                ' Leaving edit mode commits the typed value to the cell.
                grdGrid.PerformAction(UltraGridAction.ExitEditMode)

            End If
        End If
    End Sub

End Class
