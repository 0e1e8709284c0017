' Backs the part of the reaction-model control that edits the rate equation and its
' intermediate-variable equations, checks them by building a test model, and also lays out the
' kinetics panels and copies or pastes Infragistics grid data. InitialiseDefineEquations loads the
' Rate and intermediate-variable equations from m_CR into TableDefineEquations, which is bound to
' grdDefineEquations. Edits are written back by the AfterCellUpdate handler. Validation reads both
' TableDefineVariables and TableDefineEquations, stores the result in m_CR.RateExpressionStatus
' and publishes it through ControlContext. PasteGrid works out where the paste starts, runs
' PastePerformance's two checks, and pastes only if both succeed.
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid

Partial Class ctlReactionModel
    Inherits ATNodeControl

#Region "    Init "

    ''' <summary>
    ''' Sets which cells of a variable row can be edited, based on the variable type. Concentration
    ''' rows can edit only Component, and Reaction Parameter rows can edit only Value. Pressure,
    ''' Temperature and Intermediate Variable rows have all three cells disabled and greyed. A type
    ''' string that matches no case leaves the row unchanged.
    ''' </summary>
    Private Sub CustomizeCells(ByVal row As UltraGridRow, ByVal strType As String)
        Select Case strType
            Case "Concentration"
                row.Cells("Component").Activation = Activation.AllowEdit
                row.Cells("Component").Appearance.BackColor = SystemColors.Window
                row.Cells("Value").Activation = Activation.Disabled
                row.Cells("Value").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Value").Appearance.BackColor = SystemColors.Control
                row.Cells("Units").Activation = Activation.Disabled
                row.Cells("Units").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Units").Appearance.BackColor = SystemColors.Control
            Case "Reaction Parameter"
                row.Cells("Component").Activation = Activation.Disabled
                row.Cells("Component").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Component").Appearance.BackColor = SystemColors.Control
                row.Cells("Value").Activation = Activation.AllowEdit
                row.Cells("Value").Appearance.BackColor = SystemColors.Window
                row.Cells("Units").Activation = Activation.Disabled
                row.Cells("Units").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Units").Appearance.BackColor = SystemColors.Control
            Case "Pressure"
                row.Cells("Component").Activation = Activation.Disabled
                row.Cells("Component").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Component").Appearance.BackColor = SystemColors.Control
                row.Cells("Value").Activation = Activation.Disabled
                row.Cells("Value").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Value").Appearance.BackColor = SystemColors.Control
                row.Cells("Units").Activation = Activation.Disabled
                row.Cells("Units").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Units").Appearance.BackColor = SystemColors.Control
            Case "Temperature"
                row.Cells("Component").Activation = Activation.Disabled
                row.Cells("Component").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Component").Appearance.BackColor = SystemColors.Control
                row.Cells("Value").Activation = Activation.Disabled
                row.Cells("Value").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Value").Appearance.BackColor = SystemColors.Control
                row.Cells("Units").Activation = Activation.Disabled
                row.Cells("Units").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Units").Appearance.BackColor = SystemColors.Control
            Case "Intermediate Variable"
                row.Cells("Component").Activation = Activation.Disabled
                row.Cells("Component").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Component").Appearance.BackColor = SystemColors.Control
                row.Cells("Value").Activation = Activation.Disabled
                row.Cells("Value").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Value").Appearance.BackColor = SystemColors.Control
                row.Cells("Units").Activation = Activation.Disabled
                row.Cells("Units").Appearance.ForeColor = SystemColors.ControlText
                row.Cells("Units").Appearance.BackColor = SystemColors.Control
        End Select
    End Sub

    ''' <summary>
    ''' Makes Enter move to the next cell, as Tab does, rather than leaving the grid on the same
    ''' cell.
    ''' </summary>
    Private Sub grdDefineVariables_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDefineVariables.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.grdDefineVariables.PerformAction(UltraGridAction.NextCellByTab)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the equations table from scratch on each call and rebinds it to the grid. Row 0 is
    ''' always the Rate equation. It is followed by one row per DefineVariable of type "Intermediate
    ''' Variable", in the order the dictionary gives them.
    ''' </summary>
    Private Sub InitialiseDefineEquations()
        TableDefineEquations = Nothing
        TableDefineEquations = New DataTable

        Try
            Dim colTitle As New DataColumn("Title", GetType(String))
            Dim colContent As New DataColumn("Content", GetType(String))
            ' Key holds the name used in the generated model text ("Rate" or the variable name).
            ' Title holds the read-only label shown to the user.
            Dim colKey As New DataColumn("Key", GetType(String))
            Dim drNewRow As DataRow

            colTitle.Caption = String.Empty

            colContent.Caption = String.Empty
            colContent.DefaultValue = String.Empty

            Me.TableDefineEquations.Columns.Add(colTitle)
            Me.TableDefineEquations.Columns.Add(colContent)
            Me.TableDefineEquations.Columns.Add(colKey)

            drNewRow = Me.TableDefineEquations.NewRow
            drNewRow("Title") = "Rate = "
            drNewRow("Content") = m_CR.Rate
            drNewRow("Key") = "Rate"

            Me.TableDefineEquations.Rows.Add(drNewRow)

            For Each pair As KeyValuePair(Of String, DefineVariable) In m_CR.DicVariables
                If pair.Value.Type = "Intermediate Variable" Then
                    drNewRow = Me.TableDefineEquations.NewRow
                    drNewRow("Title") = pair.Key + " = "
                    drNewRow("Content") = pair.Value.Equation
                    drNewRow("Key") = pair.Key
                    Me.TableDefineEquations.Rows.Add(drNewRow)
                End If
            Next
            ' Marks the loaded rows as unchanged, so that only the user's later edits count as
            ' changes in the table.
            Me.TableDefineEquations.AcceptChanges()

            Me.grdDefineEquations.DataSource = Me.TableDefineEquations

            ' Title is locked and Key is hidden, so Content is the only editable column. Rows
            ' cannot be deleted, which keeps the Rate row in place.
            Me.grdDefineEquations.DisplayLayout.Override.AllowAddNew = AllowAddNew.Yes
            Me.grdDefineEquations.DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn
            Me.grdDefineEquations.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            Me.grdDefineEquations.DisplayLayout.Bands(0).Columns("Title").Width = 100
            Me.grdDefineEquations.DisplayLayout.Bands(0).Columns("Title").CellActivation = Activation.Disabled
            Me.grdDefineEquations.DisplayLayout.Bands(0).Columns("Title").CellAppearance.ForeColor = SystemColors.ControlText
            Me.grdDefineEquations.DisplayLayout.Bands(0).Columns("Title").CellAppearance.BackColor = SystemColors.Control
            Me.grdDefineEquations.DisplayLayout.Bands(0).Columns("Key").Hidden = True

        Catch COMex As COMException
            Dim strEx As String = COMex.Message & vbCrLf & COMex.Source & vbCrLf & COMex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strEx)
        Catch ex As Exception
            Dim strEx As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strEx)
        End Try
    End Sub
#End Region

#Region " check model"
    Private Sub btnRateExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRateExpression.Click
        Me.Cursor = Cursors.WaitCursor
        btnRateExpression_Click1()
    End Sub

    ''' <summary>
    ''' Validates the current rate expression and publishes the result. An empty or null rate is
    ''' marked Invalid at once, with no test model built.
    ''' </summary>
    Private Sub btnRateExpression_Click1()
        Me.Cursor = Cursors.WaitCursor
        If Not String.IsNullOrEmpty(m_CR.Rate) AndAlso ValidateRateExpression(m_CR.Rate) Then
            m_CR.RateExpressionStatus = "Valid"
        Else
            m_CR.RateExpressionStatus = "Invalid"
        End If
        Me.Cursor = Cursors.Arrow
        'for custom expression to a variable in formsim. Used to control the color of flag "^^"
        RxnName = Me.KinProc.RxnCfg(Me.iRxn).Name
        ' For a reaction named R1 this resolves RxnParam("R1").Custom(1).RateExpressionStatus. The
        ' status string is written there, not a Boolean.
        Dim strVariableName As String = "RxnParam(""" & RxnName & """).Custom(1)"
        ControlContext.Resolve(strVariableName & ".RateExpressionStatus").value = m_CR.RateExpressionStatus

        ' Any validation result, valid or not, raises the Reinit flag and marks the model as
        ' changed.
        If Not BSTop.ControlContext.Reinit.value Then
            BSTop.ControlContext.Reinit.value = True
        End If
        Me.bReactionModelChanged = True
        Validate()

    End Sub

    ''' <summary>
    ''' Checks the equations by generating model text and compiling it. With variables k and C and
    ''' an intermediate X, the text is "Model Test", then "k as RealVariable;", "C as
    ''' RealVariable;", "Rate as RealVariable;", "Rate= &lt;content&gt;;", "X= &lt;content&gt;;",
    ''' and finally "End", one per line.
    ''' </summary>
    Private Function ValidateRateExpression(ByVal strRate As String) As Boolean
        'check with activity model
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder("Model Test" + vbCrLf)
        ' Stays True when the type "Test" already exists and its text was replaced, in which case
        ' the type is compiled explicitly. When SetTypeText throws, the type is created from the
        ' text instead and no separate compile is called.
        Dim NotCreateType As Boolean = True
        For Each dr As DataRow In Me.TableDefineVariables.Rows
            sb.Append(dr.Item("Variable") & " as RealVariable;" & vbCrLf)
        Next

        sb.Append("Rate as RealVariable;" + vbCrLf)
        For Each dr As DataRow In Me.TableDefineEquations.Rows
            sb.Append(dr.Item("Key") & "= " & dr.Item("Content") & ";" & vbCrLf)
        Next
        sb.Append("End" + vbCrLf)
        Try
            Try
                oSim.SetTypeText("Test", sb.ToString)
            Catch ex As Exception
                NotCreateType = False
                oSim.CreateType("Test", sb.ToString)
            End Try
            If NotCreateType = True Then
                oSim.CompileType("Test")
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Grid Definition - Intermediate Vars"

    ''' <summary>
    ''' Commits the pending cell edit to the bound table before re-validating, so the check sees the
    ''' text the user just typed.
    ''' </summary>
    Private Sub grdDefineEquations_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDefineEquations.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.grdDefineEquations.UpdateData()
            btnRateExpression_Click1()
        End If
    End Sub

    ''' <summary>
    ''' Fires on each edit keystroke, so any change resets the status until the expression is
    ''' validated again.
    ''' </summary>
    Private Sub grdDefineEquations_CellChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdDefineEquations.CellChange
        m_CR.RateExpressionStatus = "Not validated"
        Validate()
    End Sub

    ''' <summary>
    ''' Rejects a blank equation. Cancelling keeps the cell's previous value.
    ''' </summary>
    Private Sub grdDefineEquations_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grdDefineEquations.BeforeCellUpdate
        If String.IsNullOrEmpty(e.Cell.Text) Then
            MessageBox.Show("Please specify a valid value")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the grid's equations back to m_CR and refreshes its custom reaction, then raises
    ''' Reinit and the changed flag. The status itself is not re-validated here.
    ''' </summary>
    Private Sub grdDefineEquations_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdDefineEquations.AfterCellUpdate
        UpdateEquationsToCustomReactionObject()
        m_CR.UpdateACMCustomReaction()

        If Not BSTop.ControlContext.Reinit.value Then
            BSTop.ControlContext.Reinit.value = True
        End If
        Me.bReactionModelChanged = True
        Validate()
    End Sub

    ''' <summary>
    ''' Each section button toggles its panel between collapsed (height 0) and open. ImageIndex 1
    ''' marks a collapsed section and 0 an open one. DesignKineticsTab then restacks every panel,
    ''' because a height change moves everything below it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKineticParam.Click
        If Me.pnlSectionKineticParam.Height <> 0 Then
            Me.btnKineticParam.ImageIndex = 1
            Me.pnlSectionKineticParam.Height = 0
        Else
            Me.pnlSectionKineticParam.Height = 100
            Me.pnlSectionKineticParam.BringToFront()
            Me.btnKineticParam.ImageIndex = 0
        End If
        DesignKineticsTab()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrivingForce.Click
        If Me.pnlSectionDrivingForce.Height <> 0 Then
            Me.btnDrivingForce.ImageIndex = 1
            Me.pnlSectionDrivingForce.Height = 0
        Else
            ' A reversible reaction gets the taller driving-force section: 380 pixels instead of
            ' 200.
            If Me.KinProc.RxnCfg(Me.iRxn).Reversible = True Then
                Me.pnlSectionDrivingForce.Height = 380
            Else
                Me.pnlSectionDrivingForce.Height = 200
            End If

            Me.btnDrivingForce.ImageIndex = 0
        End If
        DesignKineticsTab()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdsorption.Click
        If Me.pnlSectionAdsorption.Height <> 0 Then
            Me.btnAdsorption.ImageIndex = 1
            Me.pnlSectionAdsorption.Height = 0
        Else
            Me.pnlSectionAdsorption.Height = 380
            Me.pnlSectionAdsorption.BringToFront()
            Me.btnAdsorption.ImageIndex = 0
        End If
        DesignKineticsTab()
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEquilibrium.Click
        If Me.pnlSectionEquil.Height <> 0 Then
            Me.btnEquilibrium.ImageIndex = 1
            Me.pnlSectionEquil.Height = 0
        Else
            Me.pnlSectionEquil.Height = 200
            Me.pnlSectionEquil.BringToFront()
            Me.btnEquilibrium.ImageIndex = 0
        End If
        DesignKineticsTab()
    End Sub

    ''' <summary>
    ''' Stacks the title and section panels vertically under pnlKineticParamTitle, each one starting
    ''' where the one above ends. For example, if the title is at Y=10 with height 25 and the
    ''' kinetic section is 100 high, the driving-force title lands at Y=135. A collapsed section
    ''' adds 0, so the next title moves up.
    ''' </summary>
    Private Sub DesignKineticsTab()

        Dim Xco, Yco As Integer
        Xco = Me.pnlKineticParamTitle.Location.X
        Yco = Me.pnlKineticParamTitle.Location.Y + Me.pnlKineticParamTitle.Height
        Dim YcoKineticParam As Integer = (Me.Width - Me.pnlSectionKineticParam.Width) / 2
        Me.pnlSectionKineticParam.Location = New System.Drawing.Point(Xco, Yco)
        Yco += Me.pnlSectionKineticParam.Height
        Me.pnlDrivingForceTitle.Location = New System.Drawing.Point(Xco, Yco)
        Yco += Me.pnlDrivingForceTitle.Height
        Me.pnlSectionDrivingForce.Location = New System.Drawing.Point(Xco, Yco)
        Yco += Me.pnlSectionDrivingForce.Height

        Me.pnlAdsorptionTitle.Location = New System.Drawing.Point(Xco, Yco)
        Yco += Me.pnlAdsorptionTitle.Height
        Me.pnlSectionAdsorption.Location = New System.Drawing.Point(Xco, Yco)
        Yco += Me.pnlSectionAdsorption.Height

        Me.pnlEquilibriumTitle.Location = New System.Drawing.Point(Xco, Yco)
        Yco += Me.pnlEquilibriumTitle.Height
        Me.pnlSectionEquil.Location = New System.Drawing.Point(Xco, Yco)

    End Sub

#End Region

#Region "Table Grid"
    ''' <summary>
    ''' Shared error handler for three grids. On any paste error it cancels the error message. A
    ''' cell that cannot enter edit mode, or is not a plain edit-style cell, is skipped with
    ''' Continue so the rest of the paste goes on.
    ''' </summary>
    Private Sub grdGrid_Error(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdAdsConcExp.Error, grdOrderForward.Error, grdOrderReverse.Error
        'Just dismiss the annoying "cell can't be modified" message
        If e.ErrorType = Infragistics.Win.UltraWinGrid.ErrorType.MultiCellOperation AndAlso e.MultiCellOperationErrorInfo.Operation = Infragistics.Win.UltraWinGrid.MultiCellOperation.Paste Then
            If (Not e.MultiCellOperationErrorInfo.ErrorCell Is Nothing) AndAlso e.MultiCellOperationErrorInfo.ErrorCell.CanEnterEditMode = False Then
                e.MultiCellOperationErrorInfo.Action = Infragistics.Win.UltraWinGrid.MultiCellOperationErrorInfo.ErrorAction.Continue
            End If
            If (Not e.MultiCellOperationErrorInfo.ErrorCell Is Nothing) AndAlso e.MultiCellOperationErrorInfo.ErrorCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.Edit Then
                e.MultiCellOperationErrorInfo.Action = Infragistics.Win.UltraWinGrid.MultiCellOperationErrorInfo.ErrorAction.Continue
            End If
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Selects every row in the top-level rows collection of the grid.
    ''' </summary>
    Private Sub SelectEntireGrid(ByVal grd As UltraGrid)
        Dim enumRow As RowEnumerator
        enumRow = grd.Rows.GetEnumerator()
        While enumRow.MoveNext()
            enumRow.Current.Selected = True
        End While
    End Sub

    ''' <summary>
    ''' Saves the grid's current multi-cell setting first so it can be restored once the copy is
    ''' done.
    ''' </summary>
    Private Sub CopyEntireGrid(ByVal grd As UltraGrid)
        ' Headers are included for this copy only. The setting is put back as it was before.
        Dim operations As AllowMultiCellOperation = grd.DisplayLayout.Override.AllowMultiCellOperations
        grd.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.CopyWithHeaders
        grd.PerformAction(UltraGridAction.Copy)
        grd.DisplayLayout.Override.AllowMultiCellOperations = operations
    End Sub

    ''' <summary>
    ''' Turns column or row selections into cell selections before copying, leaving out the last
    ''' column of band 0. For example, with 4 columns the cell at index 3 is never selected.
    ''' Selected columns select their cells in every row. Selected rows select their cells, and then
    ''' the row selection is cleared so the copy works on cells.
    ''' </summary>
    Private Sub CopyGrid(ByVal grd As UltraGrid)
        Try
            Dim row As UltraGridRow
            Dim cmbColumn As ColumnHeader
            Dim colEnum As RowEnumerator
            Dim iColIndex As Int32 = Nothing
            Dim iEndIndex As Int32 = grd.DisplayLayout.Bands(0).Columns.Count
            If grd.Selected.Columns.Count > 0 Then
                colEnum = grd.Rows.GetEnumerator()
                While colEnum.MoveNext()
                    row = CType(colEnum.Current, UltraGridRow)
                    Dim enumColumn As ColumnHeaderEnumerator = grd.Selected.Columns.GetEnumerator()
                    While enumColumn.MoveNext()
                        cmbColumn = enumColumn.Current
                        iColIndex = cmbColumn.Column.Index
                        If iColIndex <> iEndIndex - 1 Then
                            row.Cells(iColIndex).Selected = True
                        End If
                    End While
                End While
            End If

            If grd.Selected.Rows.Count > 0 Then
                Dim enumRow As RowEnumerator = grd.Selected.Rows.GetEnumerator()
                While enumRow.MoveNext()
                    row = CType(enumRow.Current, UltraGridRow)
                    Dim enumColumn As ColumnEnumerator
                    enumColumn = grd.DisplayLayout.Bands(0).Columns.GetEnumerator()
                    While enumColumn.MoveNext()
                        iColIndex = enumColumn.Current.Index
                        If iColIndex <> iEndIndex - 1 Then
                            row.Cells(iColIndex).Selected = True
                        End If
                    End While
                End While

                grd.Selected.Rows.Clear()
            End If
            grd.PerformAction(UltraGridAction.Copy)
        Catch ex As Exception
            Dim strEx As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strEx)
        End Try
    End Sub

    ''' <summary>
    ''' Pastes clipboard text into the grid, starting at the selected column, the selected row or
    ''' the active cell, in that order of preference. A paste is performed only when
    ''' PastePerformance accepts the shape and values. Clipboard text that is empty or only
    ''' whitespace is ignored.
    ''' </summary>
    Private Sub PasteGrid(ByVal grd As UltraGrid, ByVal dtBindTable As DataTable)

        Dim iTempRowCount As Int32 = 0
        Try
            Dim strClipboardData As String = Clipboard.GetText(TextDataFormat.Text)
            If strClipboardData.Trim = String.Empty Then Return
            ' A single trailing CR or CRLF is removed so that it does not create an extra empty
            ' row. Rows are then split on CR, so any LF stays at the start of the following row's
            ' text.
            If strClipboardData.EndsWith(vbCr) Then
                strClipboardData = strClipboardData.Substring(0, strClipboardData.LastIndexOf(vbCr))
            End If
            If strClipboardData.EndsWith(vbCrLf) Then
                strClipboardData = strClipboardData.Substring(0, strClipboardData.LastIndexOf(vbCrLf))
            End If
            Dim strRowArr() As String = strClipboardData.Split(ControlChars.Cr)
            Dim iCopyRowsCount As Integer = strRowArr.Length
            Dim iCopyColsCount As Integer
            If iCopyRowsCount > 0 Then
                ' The column count comes from the first row only, with trailing tabs trimmed. For
                ' example, "1<tab>2<tab>3" gives 3.
                iCopyColsCount = strRowArr(0).TrimEnd(ControlChars.Tab).Split(ControlChars.Tab).Length
                Dim colArr As UltraGrid = grd
                Dim iSelectedColIndex As Integer
                ' Column selection pastes from row 0 downward. If the grid has no rows, a blank
                ' data row is added first so there is a cell to start from, and every row counts
                ' as available.
                If colArr.Selected.Columns.Count > 0 Then
                    If colArr.Rows.Count = 0 Then
                        Dim dataRow As DataRow = dtBindTable.NewRow()
                        dtBindTable.Rows.Add(dataRow)
                    End If
                    iSelectedColIndex = colArr.Selected.Columns(0).Column.Index
                    iTempRowCount = colArr.Rows.Count()
                    If colArr.Rows.Count > 0 Then
                        colArr.Rows(0).Cells(iSelectedColIndex).Selected = True
                        If PastePerformance(grd, dtBindTable, iTempRowCount, iSelectedColIndex, iCopyRowsCount, iCopyColsCount, strRowArr) = True Then
                            colArr.PerformAction(UltraGridAction.Paste)
                        End If
                    End If
                ElseIf colArr.Selected.Rows.Count > 0 Then
                    ' When the selection is the add-row, a real data row is added and the row at
                    ' Count-2 becomes the start. The available count is measured from it, less
                    ' one. For example, with 5 rows and a start index of 3, 5-1-3 gives 1.
                    If colArr.Selected.Rows(0).IsAddRow Then
                        Dim dataRow As DataRow = dtBindTable.NewRow()
                        dtBindTable.Rows.Add(dataRow)
                        colArr.Selected.Rows.Clear()
                        colArr.Rows(colArr.Rows.Count - 2).Selected = True
                        iTempRowCount = colArr.Rows.Count - 1 - colArr.Selected.Rows(0).Index
                    Else
                        ' Rows from the selected row to the end are available. For example, with 5
                        ' rows and the selection at index 2, that gives 3. A row paste starts at
                        ' column 0.
                        iTempRowCount = colArr.Rows.Count - colArr.Selected.Rows(0).Index
                    End If
                    iSelectedColIndex = 0
                    If PastePerformance(grd, dtBindTable, iTempRowCount, iSelectedColIndex, iCopyRowsCount, iCopyColsCount, strRowArr) = True Then
                        colArr.PerformAction(UltraGridAction.Paste)
                    End If
                ElseIf colArr.ActiveCell IsNot Nothing Then
                    iSelectedColIndex = colArr.ActiveCell.Column.Index
                    iTempRowCount = colArr.Rows.Count - colArr.ActiveCell.Row.Index 'sometimes, because of hidden values, the selected cell row index is after all the visible rows, the Selected.Row is nothing
                    If PastePerformance(grd, dtBindTable, iTempRowCount, iSelectedColIndex, iCopyRowsCount, iCopyColsCount, strRowArr) = True Then
                        colArr.PerformAction(UltraGridAction.Paste)
                    End If
                End If
            End If
        Catch ex As Exception
            Dim strEx As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strEx)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a paste only if both the column check and the per-cell value check pass. The value
    ''' lists gathered by the first check are passed on to the second.
    ''' </summary>
    Private Function PastePerformance(ByVal grd As UltraGrid, ByVal dtBindTable As DataTable, ByVal iGridRowCount As Integer, ByVal iSelectedColIndex As Integer, ByVal iCopyRowsCount As Integer, ByVal iCopyColsCount As Integer, ByVal dataRow() As String) As Boolean
        Dim arrValueList As New ArrayList
        If CheckAndGetCellObject(grd, arrValueList, iCopyColsCount, iSelectedColIndex) = False Then
            Return False
        End If

        If CheckCellValidation(grd, dtBindTable, arrValueList, iGridRowCount, iCopyRowsCount, iCopyColsCount, dataRow) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Walks the band-0 columns from the start index, counting each visible, editable column and
    ''' storing its ValueList, until the clipboard's column count is used up. For example, with 3
    ''' clipboard columns, a start of 1, and editable columns 1, 2 and 4, the check passes. If only
    ''' 2 such columns exist, the count stays at 1 and the format message is shown.
    ''' </summary>
    Private Function CheckAndGetCellObject(ByVal grd As UltraGrid, ByRef arrValueList As ArrayList, ByVal iTempColCount As Integer, ByVal iSelectedColIndex As Integer) As Boolean
        Try
            With grd
                Dim colEnum As ColumnEnumerator
                colEnum = .DisplayLayout.Bands(0).Columns.GetEnumerator()

                While colEnum.MoveNext()
                    Dim col As UltraGridColumn = colEnum.Current
                    If iTempColCount <= 0 Then Exit While
                    If col.Index >= iSelectedColIndex AndAlso col.Hidden = False AndAlso col.CellActivation = Activation.AllowEdit Then
                        arrValueList.Add(.DisplayLayout.Bands(0).Columns(col.Index).ValueList)
                        iTempColCount -= 1
                    End If
                End While
            End With

            If iTempColCount <> 0 Then
                MessageBox.Show("The matching format is incorrect")
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Dim strEx As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strEx)
        End Try
    End Function
#End Region

End Class
