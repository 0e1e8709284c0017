' Keeps a grid of user-defined reaction variables in step with the custom reaction object m_CR and
' with the equation table TableDefineEquations. InitialisegrdDefineVariables builds
' TableDefineVariables from m_CR.DicVariables, fills the Type and Component drop-down lists and
' binds the table to grdDefineVariables. The grid's Before* handlers check names and values before
' a cell commits. AfterCellUpdate and AfterRowsDeleted then copy the table back into m_CR, add,
' rekey or remove equation rows for intermediate variables, call UpdateACMCustomReaction and raise
' the reinitialise and changed flags. The shared flag bChangingType is set while code writes Value
' or Units cells itself, so that BeforeCellUpdate skips its checks.
Imports KINPROCLib
Imports System.ComponentModel
Imports UnitOperations.UnitConverter
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

#Region " KeqCorr controls"
    ''' <summary>
    ''' PropOption "Simple" overrides KeqMethod: it forces the correlation option, passes True to
    ''' GrayOut for the rigorous option and False for the four coefficient boxes. Otherwise
    ''' "Rigorous" selects the rigorous option and passes True for the coefficient boxes, and any
    ''' other method selects the correlation option.
    ''' </summary>
    Private Sub UpdateOptKeq(ByVal KeqMethod As String)
        If ControlContext.PropOption.value = "Simple" Then
            Me.optKeqCorr.Checked = True
            Me.OptKeqRig.Checked = False
            GrayOut(Me.OptKeqRig, True)
            GrayOut(Me.txtAeq, False)
            GrayOut(Me.txtBeq, False)
            GrayOut(Me.txtCeq, False)
            GrayOut(Me.txtDeq, False)
        ElseIf KeqMethod = "Rigorous" Then
            Me.optKeqCorr.Checked = False
            Me.OptKeqRig.Checked = True
            GrayOut(Me.txtAeq, True)
            GrayOut(Me.txtBeq, True)
            GrayOut(Me.txtCeq, True)
            GrayOut(Me.txtDeq, True)
        Else
            Me.optKeqCorr.Checked = True
            Me.OptKeqRig.Checked = False
            GrayOut(Me.txtAeq, False)
            GrayOut(Me.txtBeq, False)
            GrayOut(Me.txtCeq, False)
            GrayOut(Me.txtDeq, False)
        End If
    End Sub

#End Region

#Region " grdDefineVariables functions "

    ''' <summary>
    ''' Does a linear, case-insensitive search of the 1-based Var collection and adds var only when
    ''' no name matches. For example, "CA" is not added when "ca" already exists.
    ''' </summary>
    Public Sub AddMissingVar(ByRef var As String, ByRef VarGrp As KINPROCLib.KinGrp)
        Dim ReactantFound As Boolean = False
        Dim KinProcVar As Short

        For KinProcVar = 1 To VarGrp.Var.Count
            If StrComp(UCase(var), UCase(VarGrp.Var(KinProcVar).Name), CompareMethod.Text) = 0 Then
                ReactantFound = True
                Exit For
            End If
        Next KinProcVar
        If Not (ReactantFound) Then
            KinProcVar = VarGrp.Var.AddVar((var))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds TableDefineVariables from scratch on every call, with all five columns typed as
    ''' strings. The default Type of "Reaction Parameter" is what a new add-row starts with.
    ''' </summary>
    Private Sub InitialisegrdDefineVariables()

        Dim Col1Variable As New DataColumn("Variable", System.Type.GetType("System.String"))
        Dim Col2Type As New DataColumn("Type", System.Type.GetType("System.String"))
        Dim Col3Component As New DataColumn("Component", System.Type.GetType("System.String"))
        Dim Col4Value As New DataColumn("Value", System.Type.GetType("System.String"))
        Dim Col5Units As New DataColumn("Units", System.Type.GetType("System.String"))
        Dim RowDefineVariables As DataRow

        TableDefineVariables = Nothing
        TableDefineVariables = New DataTable
        Try

            Dim TypesValueList As Infragistics.Win.ValueList = Nothing
            Dim CompsValueList As Infragistics.Win.ValueList = Nothing
            Col1Variable.DefaultValue = String.Empty
            Col2Type.DefaultValue = "Reaction Parameter"
            Col3Component.DefaultValue = String.Empty
            Col4Value.DefaultValue = String.Empty
            Col5Units.DefaultValue = String.Empty

            TableDefineVariables.Columns.Add(Col1Variable)
            TableDefineVariables.Columns.Add(Col2Type)
            TableDefineVariables.Columns.Add(Col3Component)
            TableDefineVariables.Columns.Add(Col4Value)
            TableDefineVariables.Columns.Add(Col5Units)

            ' Looks up the custom reaction by the name of reaction iRxn. When none is found, the
            ' method returns before any rows or value lists are built and before binding, so the
            ' grid keeps its previous data source.
            Me.m_CR = m_CRs.Item(KinProc.RxnCfg(iRxn).Name)


            If m_CR Is Nothing Then Return
            For Each kvp As KeyValuePair(Of String, DefineVariable) In m_CR.DicVariables
                RowDefineVariables = TableDefineVariables.NewRow
                RowDefineVariables.Item("Variable") = kvp.Key
                RowDefineVariables.Item("Type") = kvp.Value.Type
                RowDefineVariables.Item("Component") = kvp.Value.Component
                ' Only reaction parameters show their stored value; every other type shows a blank
                ' Value cell.
                If kvp.Value.Type = "Reaction Parameter" Then
                    RowDefineVariables.Item("Value") = FormatValue(kvp.Value.Value)
                Else
                    RowDefineVariables.Item("Value") = String.Empty
                End If
                RowDefineVariables.Item("Units") = (kvp.Value.Units)
                TableDefineVariables.Rows.Add(RowDefineVariables)
            Next

            ' Type Value list for the Grid
            If Not Me.grdDefineVariables.DisplayLayout.ValueLists.Exists("Types") Then
                TypesValueList = Me.grdDefineVariables.DisplayLayout.ValueLists.Add("Types")
            Else
                TypesValueList = Me.grdDefineVariables.DisplayLayout.ValueLists("Types")
            End If

            ' The value lists live on the grid layout and persist across calls, so they are
            ' cleared before refilling to avoid duplicate items.
            TypesValueList.ValueListItems.Clear()
            For Each str As String In m_CR.ListTypes
                TypesValueList.ValueListItems.Add(str)
            Next


            ' Component Value list for the Grid
            If Not Me.grdDefineVariables.DisplayLayout.ValueLists.Exists("Comps") Then
                CompsValueList = Me.grdDefineVariables.DisplayLayout.ValueLists.Add("Comps")
            Else
                CompsValueList = Me.grdDefineVariables.DisplayLayout.ValueLists("Comps")
            End If

            CompsValueList.ValueListItems.Clear()
            For Each component As String In m_CR.ListComponents
                CompsValueList.ValueListItems.Add(component)
            Next


            'Added to commit data in Grid to TableDefineVariables DataTable.
            TableDefineVariables.AcceptChanges()

            '  Bind the DataTable to the Grid
            Me.grdDefineVariables.DataSource = TableDefineVariables
            ' A fixed add-row sits on top for new variables, and row deletion is allowed;
            ' deletions are synced back in grdDefineVariables_AfterRowsDeleted.
            Me.grdDefineVariables.DisplayLayout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
            Me.grdDefineVariables.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
            Me.grdDefineVariables.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
            ' Assign Value List as Dropdown list for the Type and Component Column of the 
            ' Using Infragistics Validators.

            With Me.grdDefineVariables.DisplayLayout.Bands(0).Columns("Type")
                .ValueList = TypesValueList
                ' DropDownValidate limits the Type cell to the items in the Types list, so a type
                ' outside m_CR.ListTypes can't be typed in.
                .Style = ColumnStyle.DropDownValidate
            End With

            With Me.grdDefineVariables.DisplayLayout.Bands(0).Columns("Component")
                .ValueList = CompsValueList
                .Style = ColumnStyle.DropDownValidate
            End With

            Me.Validate()

        Catch Conex As System.Runtime.InteropServices.COMException
            ' COM failures from the reaction objects and all other exceptions are both reported in
            ' a message box with source and stack trace and are not rethrown.
            Dim str As String = Conex.Message + vbCrLf + Conex.Source + vbCrLf + Conex.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + str)
        Catch Gex As System.Exception
            Dim str As String = Gex.Message + vbCrLf + Gex.Source + vbCrLf + Gex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + str)
        End Try

    End Sub

    'Next 3 subroutines allow editing of existing rows with no itestiated component
    Private Sub grdDefineVariables_BeforeEnterEditMode(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdDefineVariables.BeforeEnterEditMode

        ' Blocks editing of any column other than Variable (column 0) while the row has no
        ' variable name, so a name must be entered first.
        If grdDefineVariables.ActiveCell IsNot Nothing Then
            Dim iRow As Integer = grdDefineVariables.ActiveCell.Row.Index
            Dim iCol As Integer = grdDefineVariables.ActiveCell.Column.Index
            If iCol <> 0 AndAlso String.IsNullOrEmpty(grdDefineVariables.ActiveCell.Row.Cells(0).Text) Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub grdDefineVariables_BeforeExitEditMode(
     ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs) Handles grdDefineVariables.BeforeExitEditMode

        If grdDefineVariables.ActiveCell IsNot Nothing Then
            Dim iRow As Integer = grdDefineVariables.ActiveCell.Row.Index
            Dim iCol As Integer = grdDefineVariables.ActiveCell.Column.Index
            ' Leaving the Variable cell of the add-row with a blank name deletes that row without
            ' a prompt, so no nameless row gets committed.
            If iCol = 0 AndAlso  String.IsNullOrEmpty(grdDefineVariables.ActiveCell.Row.Cells(0).Text) _
             AndAlso grdDefineVariables.ActiveCell.Row.IsAddRow = True Then
                grdDefineVariables.ActiveCell.Row.Delete(False)
            End If
        End If

    End Sub


    Private Sub grdDefineVariables_BeforeCellUpdate(
     ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grdDefineVariables.BeforeCellUpdate
        ' Code-driven writes to Value or Units set bChangingType, and those writes skip all
        ' validation here.
        If bChangingType Then Exit Sub

        Dim iRow As Integer = e.Cell.Row.Index
        Dim iCol As Integer = e.Cell.Column.Index

        If iCol = 0 Then
            ' For the Variable column, a Nothing value is rejected. An invalid name is rejected
            ' too, and if the cell had no original value (a brand-new row), the row is also
            ' removed.
            If e.NewValue Is Nothing Then
                e.Cancel = True
                Exit Sub
            Else
                Dim strVarName As String = e.NewValue.ToString
                If Not ValidateVariableName(strVarName, iRow) Then
                    e.Cancel = True
                    If String.IsNullOrEmpty(e.Cell.OriginalValue) Then
                        e.Cell.Row.Delete(False)
                    End If
                    Exit Sub
                End If
            End If

        ElseIf iCol = 3 Then
            'Coerce value into Double
            If e.NewValue IsNot Nothing AndAlso Not IsNumeric(e.NewValue) Then
                MessageBox.Show("Value must be numeric")
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' As soon as the add-row has a name, it is committed so that it becomes a real table row
        ' before AfterCellUpdate syncs the table into m_CR.
        If e.Cell.Row.IsAddRow AndAlso _
        Not String.IsNullOrEmpty(e.Cell.Row.Cells(0).Text) Then
            e.Cell.Row.Update()
        End If
    End Sub

    Private Sub grdDefineVariables_AfterCellUpdate(
     ByVal sender As Object, ByVal e As CellEventArgs) Handles grdDefineVariables.AfterCellUpdate
        Dim str As String = String.Empty
        Dim strOriginalVariable As String = String.Empty
        ' The old name is captured only for Variable edits. UpdateVariablesToCustomReactionObject
        ' uses it to drop the old dictionary entry on a rename.
        If e.Cell.Column.Index = 0 Then
            strOriginalVariable = e.Cell.OriginalValue.ToString
        End If

        'Update variable
        UpdateVariablesToCustomReactionObject(strOriginalVariable)

        'Reset rate equation status
        If e.Cell.Column.Index = 0 Then
            'Update key of equation table
            If e.Cell.Row.Cells("Type").Text = "Intermediate Variable" Then
                ' Renaming an intermediate variable rekeys its equation row and rebuilds the
                ' title. For example, renaming k1 to k2 gives Key "k2" and Title "k2 = ". The full
                ' equation sync then runs.
                For Each Row As DataRow In TableDefineEquations.Rows
                    If Row("Key") = strOriginalVariable Then
                        Row("Key") = e.Cell.Value
                        Row("Title") = e.Cell.Value & " = "
                        UpdateEquationsToCustomReactionObject()
                    End If
                Next
            ElseIf e.Cell.Row.Cells("Type").Text = "Reaction Parameter" Then
                ' Renaming a reaction parameter runs the BatchSep library script
                ' DeleteRxnModelReference on the flowsheet.
                ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "DeleteRxnModelReference")
            End If
            ' Any rename means the rate expression must be validated again.
            m_CR.RateExpressionStatus = "Not validated"
        ElseIf e.Cell.Column.Index = 1 Then
            'Update equation table
            str = e.Cell.Row.Cells(0).Text
            ' A Type change acts only on rows that have a name. Switching to Intermediate Variable
            ' adds an equation row with empty content. Switching away from it deletes that
            ' equation row and clears the stored equation.
            If Not String.IsNullOrEmpty(str) Then
                If e.Cell.Text = "Intermediate Variable" Then
                    'Equation row
                    Dim newRow As DataRow = TableDefineEquations.NewRow
                    newRow("Title") = String.Concat(str, " = ")
                    newRow("Content") = String.Empty
                    newRow("Key") = str
                    TableDefineEquations.Rows.Add(newRow)
                    'Add intermediate variable to custom reaction object
                    UpdateEquationsToCustomReactionObject(str, String.Empty)
                ElseIf e.Cell.OriginalValue = "Intermediate Variable" Then
                    For Each Row As DataRow In TableDefineEquations.Rows
                        If Row("Key") = str Then
                            Row.Delete()
                            UpdateEquationsToCustomReactionObject(str, String.Empty)
                            Exit For
                        End If
                    Next
                End If


                ' Leaving Reaction Parameter blanks the Value cell. bChangingType is raised around
                ' the write so BeforeCellUpdate does not run its checks on it.
                If e.Cell.OriginalValue = "Reaction Parameter" Then
                    bChangingType = True
                    e.Cell.Row.Cells("Value").Value = String.Empty
                    bChangingType = False
                End If
            End If
        End If

        'Update the custom reaction ACM version 
        m_CR.UpdateACMCustomReaction()

        ' Every accepted edit marks the flowsheet for reinitialisation and flags the reaction
        ' model as changed.
        If Not BSTop.ControlContext.Reinit.Value Then BSTop.ControlContext.Reinit.Value = True
        bReactionModelChanged = True
        IsACMUpToDate = True

        Me.Validate()

    End Sub

    ''' <summary>
    ''' Sets a Concentration row's units from the concentration basis: the pressure unit combo for
    ''' "Partial pressure", otherwise txtCUnit. Pressure gets "bar" and Temperature gets "C". For
    ''' all three, Value is blanked, and other types are left unchanged.
    ''' </summary>
    Private Sub UpdateDefaultValueAndUnitsForType(ByVal strType As String, ByVal Row As UltraGridRow)

        bChangingType = True

        Select Case strType
            Case "Concentration"
                Row.Cells("Value").Value = String.Empty
                If CmbCBasis.SelectedItem = "Partial pressure" Then
                    Row.Cells("Units").Value = cmbPresUnit.SelectedItem
                Else
                    Row.Cells("Units").Value = txtCUnit.Text
                End If
            Case "Pressure"
                Row.Cells("Value").Value = String.Empty
                Row.Cells("Units").Value = "bar"
            Case "Temperature"
                Row.Cells("Value").Value = String.Empty
                Row.Cells("Units").Value = "C"
        End Select

        bChangingType = False
    End Sub

    ''' <summary>
    ''' Reapplies the current concentration unit to every Concentration row and to its dictionary
    ''' entry. It stops at the first row with an empty name, and it commits and regenerates only if
    ''' at least one row changed.
    ''' </summary>
    Private Sub UpdateCustomConcUnits()
        Dim str As String = String.Empty
        Dim var As DefineVariable
        Dim bChanged As Boolean = False
        For Each Row As DataRow In TableDefineVariables.Rows
            str = Row("Variable")
            If String.IsNullOrEmpty(str) Then Exit For
            If Row("Type") = "Concentration" Then
                If CmbCBasis.SelectedItem = "Partial pressure" Then
                    Row("Units") = cmbPresUnit.SelectedItem
                Else
                    Row("Units") = txtCUnit.Text
                End If
                ' Item throws if the key is missing, so each named Concentration row must already
                ' have an entry in m_CR.DicVariables.
                var = m_CR.DicVariables.Item(str)
                var.Units = Row("Units")
                m_CR.UpdateStructVariable(str, var)
                bChanged = True
            End If
        Next
        If bChanged = True Then
            TableDefineVariables.AcceptChanges()
            m_CR.UpdateACMCustomReaction()

            IsACMUpToDate = True
            If Not BSTop.ControlContext.Reinit.Value Then BSTop.ControlContext.Reinit.Value = True

            bReactionModelChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Rather than removing single keys, rebuilds the whole dictionary from the remaining rows. It
    ''' then reinitialises the equations so that rows of deleted variables disappear.
    ''' </summary>
    Private Sub grdDefineVariables_AfterRowsDeleted(ByVal sender As Object, ByVal e As EventArgs) Handles grdDefineVariables.AfterRowsDeleted
        'Clear rate equation status
        m_CR.RateExpressionStatus = "Not validated"
        DeleteVariablesFromCustomReactionObject()
        'InitialiseDefineEquations (for deleting all equation rows if all reaction parameters are deleted)
        InitialiseDefineEquations()

        'Update the custom reaction ACM version 
        m_CR.UpdateACMCustomReaction()

        IsACMUpToDate = True

        If Not BSTop.ControlContext.Reinit.Value Then BSTop.ControlContext.Reinit.Value = True
        bReactionModelChanged = True
        Me.Validate()

    End Sub

    ''' <summary>
    ''' Sets the equation of one variable. A name that is not in DicVariables is ignored.
    ''' </summary>
    Private Sub UpdateEquationsToCustomReactionObject(ByVal variable As String, ByVal equation As String)
        TableDefineEquations.AcceptChanges()
        If m_CR.DicVariables.ContainsKey(variable) Then
            Dim var As DefineVariable = m_CR.DicVariables.Item(variable)
            var.Equation = equation
            m_CR.DicVariables.Item(variable) = var
        End If
    End Sub

    ''' <summary>
    ''' Row 0 of the equation table holds the rate expression in column 1. Each later row's title is
    ''' turned back into its key: "k2 = " becomes "k2   " after the replace, then "k2" after
    ''' TrimEnd. A DBNull content becomes an empty equation. The table must have at least one row.
    ''' </summary>
    Private Sub UpdateEquationsToCustomReactionObject()
        TableDefineEquations.AcceptChanges()
        m_CR.Rate = CStr(TableDefineEquations.Rows(0).Item(1))
        For iEqn As Integer = 1 To TableDefineEquations.Rows.Count - 1
            Dim str As String = CStr(TableDefineEquations.Rows(iEqn).Item(0))
            str = str.Replace("="," ").TrimEnd()
            If m_CR.DicVariables.ContainsKey(str) Then
                Dim var As DefineVariable = m_CR.DicVariables.Item(str)
                var.Equation = IIf(TypeOf (TableDefineEquations.Rows(iEqn).Item(1)) Is DBNull, String.Empty, TableDefineEquations.Rows(iEqn).Item(1))
                m_CR.DicVariables.Item(str) = var
            End If
        Next

    End Sub

    ''' <summary>
    ''' Walks the table in order and stops at the first row with an empty name. A known name has its
    ''' fields updated. An unknown name is added as a new variable after its original name is
    ''' removed. For example, renaming k1 to k2 removes k1 and adds k2.
    ''' </summary>
    Private Sub UpdateVariablesToCustomReactionObject(Optional ByVal originalVariable As String = "")
        Dim str As String = String.Empty
        Dim var As DefineVariable
        TableDefineVariables.AcceptChanges()
        For Each Row As DataRow In TableDefineVariables.Rows
            str = Row("Variable")
            If String.IsNullOrEmpty(str) Then Exit Sub
            If m_CR.DicVariables.ContainsKey(str) Then
                var = m_CR.DicVariables.Item(str)
                var.Type = Row("Type")
                var.Component = Row("Component")
                var.Value = Row("Value")
                var.Units = Row("Units")
                m_CR.UpdateStructVariable(str, var)
            Else
                If Not (String.IsNullOrEmpty(originalVariable)) AndAlso m_CR.DicVariables.ContainsKey(originalVariable) Then
                    m_CR.RemoveStructVariable(originalVariable)
                End If

                var = New DefineVariable
                var.Type = Row("Type")
                var.Component = Row("Component")
                var.Value = Row("Value")
                var.Units = Row("Units")
                m_CR.AddStructVariable(str, var)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Clears DicVariables and re-adds every row. Intermediate variables get their equation back
    ''' from the equation table, so equations survive the rebuild.
    ''' </summary>
    Private Sub DeleteVariablesFromCustomReactionObject()
        m_CR.ClearUpDicVariables()
        Dim str As String = String.Empty
        TableDefineVariables.AcceptChanges()
        For Each Row As DataRow In TableDefineVariables.Rows
            str = Row("Variable")
            Dim var As New DefineVariable
            var.Type = Row("Type")
            If var.Type = "Intermediate Variable" Then
                var.Equation = GetEquation(str)
            Else
                var.Equation = String.Empty
            End If
            var.Component = Row("Component")
            var.Value = Row("Value")
            var.Units = Row("Units")

            m_CR.AddStructVariable(Row("Variable"), var)
        Next
    End Sub

    ''' <summary>
    ''' Returns the Content of the first equation row whose Key matches the variable, or an empty
    ''' string when no row matches.
    ''' </summary>
    Private Function GetEquation(ByVal variable As String) As String
        For Each Row As DataRow In TableDefineEquations.Rows
            If Row("Key") = variable Then
                Return Row("Content")
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Enforces the name rules in order, and each failure shows a message and returns False. The
    ''' name must not be blank, must be at most 16 characters and must not start with "am_" or
    ''' "AM_". It must start with a letter and contain only letters, digits or "_". For example,
    ''' "2k" fails the first-letter rule and "k_1" passes.
    ''' </summary>
    Private Function ValidateVariableName(ByVal strName As String, ByVal iRow As Integer) As Boolean
        If String.IsNullOrEmpty(strName) Then
            MessageBox.Show("Variable name cannot be blank")
            Return False
        End If

        If strName.Length > 16 Then
            MessageBox.Show("Variable name should not contain more than 16 characters")
            Return False
        End If

        If strName.StartsWith("am_") Or strName.StartsWith("AM_") Then
            MessageBox.Show("Variable name should not start with am_ or AM_")
            Return False
        End If

        If Not Char.IsLetter(strName, 0) Then
            MessageBox.Show("Variable name must start with an alphabetical  letter")
            Return False
        End If

        For Each letter As Char In strName
            If Not (Char.IsLetter(letter)) And Not (Char.IsNumber(letter)) And Not (letter = "_") Then
                MessageBox.Show("Variable name cannot contain anything other than alphabetical charaters (a, b, c ¡­..), numbers (1,2, 3¡­.) and _")
                Return False
            End If
        Next

        ' Names must be unique ignoring case. The grid row index iRow is skipped by table index,
        ' so a row can keep its own name.
        For j As Integer = 0 To TableDefineVariables.Rows.Count - 1
            If j <> iRow Then
                If String.Compare(strName, TableDefineVariables.Rows(j).Item("Variable") _
                , True) = 0 Then
                    MessageBox.Show(strName + " has already been specified")
                    Return False
                End If
            End If
        Next j
        Return True
    End Function

    ''' <summary>
    ''' Exits edit mode when a drop-down closes so that the chosen value commits at once. For the
    ''' Type column, it then restyles the row's cells and applies the default value and units.
    ''' </summary>
    Private Sub grdDefineVariables_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdDefineVariables.AfterCellListCloseUp

        'Complete editing and set cell column
        grdDefineVariables.PerformAction(UltraGridAction.ExitEditMode)

        'The value of Type Column has been changed
        If e.Cell.Column.Index = 1 Then
            CustomizeCells(e.Cell.Row, e.Cell.Text)
            UpdateDefaultValueAndUnitsForType(DirectCast(e.Cell.Text, String), e.Cell.Row)

        End If
    End Sub

    Private Sub grdDefineVariables_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdDefineVariables.InitializeRow

        ' Styles each row's cells from its Type whenever the grid initialises that row.
        CustomizeCells(e.Row, CStr(e.Row.Cells("Type").Value))

    End Sub

#End Region

End Class
