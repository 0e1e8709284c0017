Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlReactionModel
	Inherits BatchSep.ATNodeControl
	
    Private Sub SaveActNameValEditNet()
        ' Save the activity name and activity value into KinModule.Activity when 
        ' the activity info is specified using Editnet method
        Dim a As Integer
        Dim iMaxCol As Integer
        Dim act, actCol As KINPROCLib.Var
        Dim ActColl As New KINPROCLib.VarColl
        Dim actName, actValue As String

        Dim xActDefString = ControlContext.NewStringSet

        ' Add each activity name and its value to the varcoll
        iMaxCol = TableActCls.Columns.Count
        ' Column 0 holds the "Name"/"Value" labels, so reading starts at column 1. The trailing
        ' blank column has an empty name and is dropped below.
        For a = 1 To iMaxCol - 1
            Try
                actCol = New KINPROCLib.Var
                actName = TableActCls.Rows(0)(a)
                actValue = TableActCls.Rows(1)(a)

                ' Columns with no name are skipped, so a value typed under an empty name is never
                ' saved.
                If actName <> "" Then

                    ' A blank value defaults to 1 in both the grid and the model, so the table and
                    ' the model stay in step.
                    If actValue = "" Then
                        TableActCls.Rows(1)(a) = 1
                        actValue = 1
                    End If

                    actCol.Name = actName
                    actCol.Value = actValue
                    ActColl.Add(actCol)

                End If
                actCol = Nothing
            Catch ex As Exception
                Utils.ABMMsgBox(ex.StackTrace)
            End Try
        Next

        ' The whole activity collection is replaced, so a column removed from the table also
        ' disappears from the model.
        KinProc.KinModule.Activity = ActColl
        For Each actCol In ActColl
            xActDefString.AddValues(actCol.Name)
        Next

        ' Update Activity definition
        ControlContext.RxnActDef.value = xActDefString

        ' Update Activities in each reaction
        For Each actCol In ActColl
            ' RxnAct is looked up by activity name, so each name in ActColl must match an entry
            ' there.
            ControlContext.RxnAct(actCol.Name).value = actCol.Value
        Next


        If iMaxCol > 2 Then
            btnActDel.Enabled = True
        Else
            btnActDel.Enabled = False
        End If

        UpdateRxnActList()

        ' Marks the simulation for re-initialisation and leaves the flag alone when it is already
        ' set.
        If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True

        'Flag model has been modified
        bReactionModelChanged = True


    End Sub

	Private Sub grdActCls_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdActCls.CellChange
		'A cell's value has been modified and the focus has moved off the cell
		
		Try
			
			Dim dVal As Double
            Dim bIntErr, bdblErr As Boolean
			Dim iVal As Integer
            Dim ACval As String

            ' Only row 1, the value row, must be numeric. Names in row 0 accept any text.
            If e.Cell.Row.Index = 1 Then
                ' The text is accepted if any of the Integer, Single or Double parses succeeds.
                ' Only the success flags are used, not the parsed numbers.
                bIntErr = Integer.TryParse(e.Cell.Text, iVal)
                bdblErr = Single.TryParse(e.Cell.Text, iVal)
                bIntErr = bIntErr Or bdblErr
                bdblErr = Double.TryParse(e.Cell.Text, iVal)
                bIntErr = bIntErr Or bdblErr
                If bIntErr = False Then
                    Utils.ABMMsgBox(e.Cell.Column.Header.Caption & " must be specified as a number")
                    e.Cell.CancelUpdate()
                    Exit Sub
                End If
            End If

            ACval = e.Cell.Text
			
			' Typing non-blank text into the last column appends a new blank column, so there is
			' always an empty column for the next activity.
			If TableActCls.Rows.Count > e.Cell.Row.Index Then
				If ACval.Trim <> "" Then
					If e.Cell.Column.Index = TableActCls.Columns.Count - 1 Then
                        'Add a new activity class col
                        isInitialising = True
                        AddActClsCol()
                        isInitialising = False
						
					End If
				End If
			End If
			
		Catch ex As Exception
			Dim s As String
			s = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s)
		End Try
		
	End Sub

    ''' <summary>
    ''' Searches every reaction for the name and returns on the first match. An empty name always
    ''' gives False. The COM collections are indexed from 1.
    ''' </summary>
    Private Function CheckActiveActivity(ByRef activity As String) As Boolean
        ' See if the specified activity is used in the activity list of any reaction

        Dim iRxn, iAct As Short
        Dim bRetVal As Boolean

        bRetVal = False
        If activity <> "" Then
            For iRxn = 1 To KinProc.RxnCfg.Count
                For iAct = 1 To KinProc.RxnCfg(iRxn).ActivityList.Count
                    If KinProc.RxnCfg(iRxn).ActivityList(iAct) = activity Then Return True
                Next iAct
            Next iRxn
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same search as CheckActiveActivity, but limited to the reaction found by RxnName.
    ''' </summary>
    Private Function CheckRxnActivity(ByVal RxnName As String, ByRef activity As String) As Boolean
        ' See if the specified activity is in the reaction's activity list.
        ' Parameters: RxnName - name of Reaction - passed by value

        Dim iAct As Short
        Dim bRetVal As Boolean

        bRetVal = False

        If activity <> "" Then
            For iAct = 1 To KinProc.RxnCfg(RxnName).ActivityList.Count
                If KinProc.RxnCfg(RxnName).ActivityList(iAct) = activity Then
                    Return True
                End If
            Next iAct
        End If
        Return False

    End Function

	''' <summary>
	''' Layout: row 0 holds names and row 1 holds values. Column 0 holds labels, then one column per
	''' activity, then one blank column. For example, 3 activities give 5 columns.
	''' </summary>
	Private Sub InitializeGrdActCls()
		'Initialises grid grdActCls for display of activity coefficients
		
		Dim iAct As Short
		Dim dValue As Double
		Dim NewRow As DataRow
		Dim NewCol As DataColumn
		Dim iRow, iCol As Integer

        ' Clear removes rows only, not columns, so this expects a table that has no columns yet.
        TableActCls.Clear()

		'Add two new rows to the table
		NewRow = TableActCls.NewRow
		TableActCls.Rows.Add(NewRow)
		
		NewRow = TableActCls.NewRow
		TableActCls.Rows.Add(NewRow)

        'Add activity row name col
        NewCol = New System.Data.DataColumn("", GetType(System.String))
        TableActCls.Columns.Add(NewCol)
        TableActCls.Rows(0)(0) = "Name"
        TableActCls.Rows(1)(0) = "Value"

        'Add activity name cols
        For iAct = 1 To KinProc.KinModule.Activity.Count
            NewCol = New System.Data.DataColumn("", GetType(System.String))
            NewCol.DefaultValue = ""
            TableActCls.Columns.Add(NewCol)
		Next iAct
		
		'Add the last additional empty column
        NewCol = New System.Data.DataColumn("", GetType(System.String))
        NewCol.DefaultValue = ""
		TableActCls.Columns.Add(NewCol)
		
		'Now update the datatable with proper values
		UpdateGrdActCls()
		
		'Assign the grid with the spreadsheet
        grdActCls.DataSource = TableActCls

		'Adjust the column width
		For iCol = 0 To grdActCls.DisplayLayout.Bands(0).Columns.Count - 1
			If iCol = 0 Then
                'For activity name col
                grdActCls.DisplayLayout.Bands(0).Columns(iCol).Width = 80
                grdActCls.DisplayLayout.UseFixedHeaders = True
                grdActCls.DisplayLayout.Bands(0).Override.FixedHeaderIndicator = FixedHeaderIndicator.None
                grdActCls.DisplayLayout.Bands(0).Columns(0).Header.Fixed = True
                grdActCls.DisplayLayout.Bands(0).Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control
                grdActCls.DisplayLayout.Bands(0).Columns(0).CellAppearance.ForeColor = System.Drawing.SystemColors.ControlText
                grdActCls.DisplayLayout.Bands(0).Columns(0).CellActivation = Activation.NoEdit

            Else
                'For activity value col
                grdActCls.DisplayLayout.Bands(0).Columns(iCol).Width = 50

			End If
            grdActCls.DisplayLayout.Bands(0).Columns(iCol).Header.Caption = ""
			
		Next iCol
		
	End Sub

	Private Sub UpdateGrdActCls()
		'Update grid grdActCls with the latest activity coefficients

		Dim iAct, iCol, iRow As Short
		Dim dValue As Double
		Dim NewRow As DataRow
		
		' Saves and restores the caller's flag, so a nested call does not clear an isInitialising
		' that the caller set.
		Dim iPrevInit As Boolean
		iPrevInit = isInitialising
		isInitialising = True
		
		'Update the activity names and values
		For iAct = 1 To KinProc.KinModule.Activity.Count
			'Update the activity names
			NewRow = TableActCls.Rows(0)
			NewRow.BeginEdit()
            Dim s As String
            s = KinProc.KinModule.Activity(iAct).Name
            ' Needs at least Activity.Count + 1 columns, which InitializeGrdActCls provides.
            NewRow(iAct) = KinProc.KinModule.Activity(iAct).Name
            NewRow.EndEdit()

            'Update the activity coefficients
            NewRow = TableActCls.Rows(1)
            NewRow.BeginEdit()
            Dim c As String
            c = KinProc.KinModule.Activity(iAct).Value
            NewRow(iAct) = KinProc.KinModule.Activity(iAct).Value
            NewRow.EndEdit()
        Next iAct
		
		' Marks the loaded values as unchanged.
		TableActCls.AcceptChanges()

        isInitialising = iPrevInit

    End Sub
	
	Private Sub AddActClsCol()
		'Add activity class col
		
		Dim iCol As Integer
        Dim NewColumn As New System.Data.DataColumn("", GetType(System.String))
		NewColumn.DefaultValue = ""
		TableActCls.Columns.Add(NewColumn)
		TableActCls.AcceptChanges()
		
		' Grid band columns follow the table columns by index, so index Count - 1 is the column
		' just added.
		iCol = TableActCls.Columns.Count
		grdActCls.DisplayLayout.Bands(0).Columns(iCol - 1).Width = 50
        grdActCls.DisplayLayout.Bands(0).Columns(iCol - 1).Header.Caption = ""
	End Sub

	''' <summary>
	''' Every selected column is checked, but only the first one is deleted.
	''' </summary>
	Private Sub CmdActDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnActDel.Click
		'Delete the selected columns
		Dim sAct As String
        Dim iCol As Integer
        Dim c As ColumnHeader

        If grdActCls.Selected.Columns.Count > 0 Then


            'The first column with the names and the last empty column cannot be deleted
            Dim iLastColumnIndex As Integer = grdActCls.DisplayLayout.Bands(0).Columns.Count - 1

            'While the user-selected column collection contains a column...
            Dim enumerator As ColumnHeaderEnumerator = grdActCls.Selected.Columns.GetEnumerator
            While enumerator.MoveNext
                'Store the column object being enumerated
                c = enumerator.Current
                ' If the selection includes the label column or the trailing blank column, the
                ' whole delete is refused.
                If c.Column.Index = 0 Or c.Column.Index = iLastColumnIndex Then
                    Utils.ABMMsgBox("The column cannot be deleted.")
                    Exit Sub
                End If
            End While

            iCol = grdActCls.Selected.Columns(0).Column.Index
            sAct = TableActCls.Rows(0)(iCol)
            ' An activity that any reaction still uses is kept.
            If CheckActiveActivity(sAct) Then
                Utils.ABMMsgBox(sAct & " cannot be deleted. It has been used for a reaction.")
            Else
                TableActCls.Columns.RemoveAt(iCol)
                ' Rewrites the model from the columns that remain.
                SaveActNameValEditNet()
            End If
            grdActCls.Selected.Columns.Clear()

        End If
	End Sub

    ''' <summary>
    ''' Layout: a "Reaction" column, then one column per activity slot. The number of slots is the
    ''' largest activity count over all reactions, plus 1. For example, reactions with 2 and 3
    ''' activities give 1 + 4 = 5 columns.
    ''' </summary>
    Private Sub InitializeGrdRxnAct()
        ' Initialises grid grdRxnAct for display of reactions and activities
        Dim sRxn As String
        Dim dValue As Double
        Dim NewRow As DataRow
        Dim NewCol As DataColumn
        Dim iAct As Short
        Dim iRxn As Integer
        Dim iRxnAct As Integer
        Dim iRowCnt, iColCnt As Integer

        'Add a new column to the table TableRxnAct: Reaction
        NewCol = New System.Data.DataColumn("Reaction", GetType(System.String))
        TableRxnAct.Columns.Add(NewCol)

        'Firstly, add activity cols. The initial number of activity cols is (max number of activities in a reaction + 1)
        Dim iMaxCol As Short = 0
        For iAct = 1 To KinProc.RxnCfg.Count
            If iMaxCol < KinProc.RxnCfg(iAct).ActivityList.Count Then
                iMaxCol = KinProc.RxnCfg(iAct).ActivityList.Count
            End If
        Next iAct
        For iAct = 1 To iMaxCol + 1
            NewCol = New System.Data.DataColumn("", GetType(System.String))
            NewCol.DefaultValue = ""
            TableRxnAct.Columns.Add(NewCol)
        Next iAct

        'Update the datatable with proper values
        'Firstly, insert values of reactions (and activities if any) into grid
        For iRxn = 1 To KinProc.RxnCfg.Count
            NewRow = TableRxnAct.NewRow()

            'Get reaction name
            sRxn = KinProc.RxnCfg(iRxn).Name

            ' Add reaction name to cell (0,0)
            NewRow("Reaction") = sRxn

            'activity value in cell (0, 1) etc.
            For iRxnAct = 1 To KinProc.RxnCfg(iRxn).ActivityList.Count
                ' Activity j of a reaction goes into column j, because column 0 holds the reaction
                ' name.
                NewRow(iRxnAct) = KinProc.RxnCfg(iRxn).ActivityList(iRxnAct)
            Next iRxnAct

            TableRxnAct.Rows.Add(NewRow)
        Next iRxn
        TableRxnAct.AcceptChanges()

        'Assign the grid with the spreadsheet
        grdRxnAct.DataSource = TableRxnAct

        ' Must run after DataSource is set, because it sets up the grid's band columns, which
        ' exist only once the grid is bound.
        UpdateRxnActList()

        ' Set columns to same width
        For iAct = 0 To TableRxnAct.Columns.Count - 1
            ' The reaction name column is frozen and read-only.
            If iAct = 0 Then
                grdRxnAct.DisplayLayout.UseFixedHeaders = True
                grdRxnAct.DisplayLayout.Bands(0).Override.FixedHeaderIndicator = FixedHeaderIndicator.None
                grdRxnAct.DisplayLayout.Bands(0).Columns(0).Header.Fixed = True
                grdRxnAct.DisplayLayout.Bands(0).Columns(0).CellAppearance.BackColor = System.Drawing.SystemColors.Control
                grdRxnAct.DisplayLayout.Bands(0).Columns(0).CellAppearance.ForeColor = System.Drawing.SystemColors.ControlText
                grdRxnAct.DisplayLayout.Bands(0).Columns(0).CellActivation = Activation.NoEdit
            End If
            grdRxnAct.DisplayLayout.Bands(0).Columns(iAct).Header.Caption = ""
            If iAct = 0 Then
                grdRxnAct.DisplayLayout.Bands(0).Columns(iAct).Width = 100
            Else
                grdRxnAct.DisplayLayout.Bands(0).Columns(iAct).Width = 50
            End If
        Next iAct

    End Sub

    Private Sub UpdateGrdRxnAct()
        'Update grid grdRxnAct with the latest activities
        ' With incremental changes - update existing cells only
        ' to avoid flashing of grid

        Dim sRxn As String
        Dim dValue As Double
        Dim iAct, iRxn As Integer
        Dim iCol As Short
        Dim NewRow As DataRow
        ' Defensive coding - prevent multiple simultaneous accesses here
        Dim iPrevInit As Boolean
        iPrevInit = isInitialising
        isInitialising = True

        'First clear the table
        TableRxnAct.Clear()

        'Add activity cols. The number of activity cols is max number of activities in a reaction + 1
        Dim iMaxCol As Short
        Dim iTmpCol As Integer
        iMaxCol = 0
        For iCol = 1 To KinProc.RxnCfg.Count
            iTmpCol = KinProc.RxnCfg(iCol).ActivityList.Count
            If iMaxCol < iTmpCol Then
                iMaxCol = iTmpCol
            End If
        Next iCol

        Dim NewCol As DataColumn

        ' Columns are only ever added here, never removed.
        For iCol = TableRxnAct.Columns.Count + 1 To iMaxCol + 2
            NewCol = New System.Data.DataColumn("", GetType(System.String))
            NewCol.DefaultValue = ""
            TableRxnAct.Columns.Add(NewCol)
        Next iCol

        'insert values of reactions (and activities if any) into grid
        Dim iLastRow As Integer
        iLastRow = TableRxnAct.Rows.Count
        For iRxn = 1 To KinProc.RxnCfg.Count

            iTmpCol = KinProc.RxnCfg(iRxn).ActivityList.Count

            ' Rows beyond the current row count are created, and the others are edited in place.
            If iRxn > iLastRow Then
                'new rxn row
                NewRow = TableRxnAct.NewRow()
            Else
                'existing row
                NewRow = TableRxnAct.Rows(iRxn - 1)
            End If

            NewRow.BeginEdit()
            'Get reaction name
            sRxn = KinProc.RxnCfg(iRxn).Name

            ' Add reaction name to cell (0,0)
            NewRow("Reaction") = sRxn

            'activity value in cell (0, 1) etc.
            iTmpCol = KinProc.RxnCfg(iRxn).ActivityList.Count
            For iAct = 1 To iTmpCol
                NewRow(iAct) = KinProc.RxnCfg(iRxn).ActivityList(iAct)
            Next iAct

            NewRow.EndEdit()
            ' New rows are added only after EndEdit, once all their cells are filled.
            If iRxn > iLastRow Then
                TableRxnAct.Rows.Add(NewRow)
            End If
        Next iRxn
        TableRxnAct.AcceptChanges()

        'Update the value lists
        UpdateRxnActList()

        'Update the grid format
        For iCol = 1 To TableRxnAct.Columns.Count - 1

            grdRxnAct.DisplayLayout.Bands(0).Columns(iCol).Header.Caption = ""
            grdRxnAct.DisplayLayout.Bands(0).Columns(iCol).Width = 50

        Next iCol

        isInitialising = iPrevInit

    End Sub
	
    ''' <summary>
    ''' "RxnActName" holds activity names only and is used for every activity column except the
    ''' last. "RxnActList" holds the same names plus a blank entry and is used for the last column.
    ''' </summary>
    Private Sub UpdateRxnActList()
        ' Add activities into value lists, so they can be everwhere
        ' Two lists are provided
        Dim rxnActNameVL As Infragistics.Win.ValueList
        Dim rxnActVL As Infragistics.Win.ValueList

        If Not grdRxnAct.DisplayLayout.ValueLists.Exists("RxnActName") Then
            rxnActNameVL = grdRxnAct.DisplayLayout.ValueLists.Add("RxnActName")
        Else
            rxnActNameVL = grdRxnAct.DisplayLayout.ValueLists("RxnActName")
        End If

        If Not grdRxnAct.DisplayLayout.ValueLists.Exists("RxnActList") Then
            rxnActVL = grdRxnAct.DisplayLayout.ValueLists.Add("RxnActList")
        Else
            rxnActVL = grdRxnAct.DisplayLayout.ValueLists("RxnActList")
        End If

        ' Both lists are rebuilt from scratch, so they always match KinModule.Activity.
        rxnActNameVL.ValueListItems.Clear()
        rxnActVL.ValueListItems.Clear()

        Dim iAct As Integer
        Dim iCol As Integer

        For iAct = 1 To KinProc.KinModule.Activity.Count
            rxnActNameVL.ValueListItems.Add(KinProc.KinModule.Activity(iAct).Name)
            rxnActVL.ValueListItems.Add(KinProc.KinModule.Activity(iAct).Name)
        Next iAct
        ' The blank entry is added only when at least one activity exists.
        If rxnActNameVL.ValueListItems.Count > 0 Then
            rxnActVL.ValueListItems.Add("")
        End If

        Dim iLastCol As Integer
        iLastCol = TableRxnAct.Columns.Count
        ' Starts at 1 so the reaction name column gets no list.
        For iCol = 1 To iLastCol - 1
            If iCol <> iLastCol - 1 Then
                grdRxnAct.DisplayLayout.Bands(0).Columns(iCol).ValueList = rxnActNameVL
                grdRxnAct.DisplayLayout.Bands(0).Columns(iCol).Style = ColumnStyle.DropDownList
            Else
                grdRxnAct.DisplayLayout.Bands(0).Columns(iCol).ValueList = rxnActVL
                grdRxnAct.DisplayLayout.Bands(0).Columns(iCol).Style = ColumnStyle.DropDownList
            End If
        Next iCol

    End Sub

    ''' <summary>
    ''' Any cell change in the table writes that row back to the model, except during
    ''' initialisation.
    ''' </summary>
    Private Sub TableRxnAct_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableRxnAct.ColumnChanged
        ' Update reaction activities using Editnet method
        If isInitialising Then Exit Sub
        SaveRxnActEditNet(e.Row)
    End Sub

    Private Sub grdRxnAct_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdRxnAct.AfterCellListCloseUp
        ' Update Editnet model when a cell value is changed by the list
        Dim sNewActivity As String
        Dim sOldActivity As String
        Dim sFirstColText As String
        Dim sRet As String

        ' Text is the entry just picked, while Value still holds the committed entry. A difference
        ' means a new choice.
        sNewActivity = e.Cell.Text.ToString
        sOldActivity = (e.Cell.Value).ToString

        Dim sRxnName As String = (e.Cell.Row.Cells(0).Value).ToString
        If sNewActivity <> sOldActivity Then
            ' The same activity may appear only once per reaction, so a duplicate pick is
            ' cancelled.
            If CheckRxnActivity(sRxnName, sNewActivity) Then
                sRet = sNewActivity & " has been used for this reaction"
                Utils.ABMMsgBox(sRet)
                e.Cell.CancelUpdate()
                Exit Sub
            End If
        End If

        Dim iLastCol As Integer = grdRxnAct.DisplayLayout.Bands(0).Columns.Count - 1
        ' A non-blank pick in the last column adds a new trailing column. The pick is then
        ' assigned again explicitly so it is stored in the cell.
        If e.Cell.Column.Index = iLastCol And sNewActivity.Trim(" "c) <> "" Then
            ' Add column to last cell
            AddRxnActCol()
            e.Cell.Value = sNewActivity
        End If
        ' Deactivating the cell ends its edit.
        e.Cell.Activated = False
    End Sub

    ''' <summary>
    ''' Reaction rows can never be removed from the grid.
    ''' </summary>
    Private Sub grdRxnAct_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdRxnAct.BeforeRowsDeleted
        ' Avoid automatic deletion of rows
        e.Cancel = True
    End Sub

    Private Sub AddRxnActCol()
        'Add activity col

        Dim iCol As Integer
        Dim NewColumn As New System.Data.DataColumn("", GetType(System.String))
        NewColumn.DefaultValue = ""
        TableRxnAct.Columns.Add(NewColumn)
        TableRxnAct.AcceptChanges()

        iCol = TableRxnAct.Columns.Count
        grdRxnAct.DisplayLayout.Bands(0).Columns(iCol - 1).Header.Caption = ""
        grdRxnAct.DisplayLayout.Bands(0).Columns(iCol - 1).Width = 50

        UpdateRxnActList()

    End Sub

    ''' <summary>
    ''' As in CmdActDel_Click, the first and last columns are protected, and only the first selected
    ''' column is removed.
    ''' </summary>
    Private Sub btnActSeledDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRxnDel.Click
        'Delete the selected columns

        Dim iCol As Integer
        Dim c As ColumnHeader

        If grdRxnAct.Selected.Columns.Count > 0 Then

            'The first column with the name of reactions and the last column with the empty cells cannot be deleted
            Dim iLastColumnIndex As Integer = grdRxnAct.DisplayLayout.Bands(0).Columns.Count - 1

            'While the user-selected column collection contains a column...
            Dim enumerator As ColumnHeaderEnumerator = grdRxnAct.Selected.Columns.GetEnumerator
            While enumerator.MoveNext

                'Store the column object being enumerated
                c = enumerator.Current

                If c.Column.Index = 0 Or c.Column.Index = iLastColumnIndex Then
                    Utils.ABMMsgBox("The column cannot be deleted.")
                    Exit Sub
                End If

            End While

            iCol = grdRxnAct.Selected.Columns(0).Column.Index

            'remove the column
            TableRxnAct.Columns.RemoveAt(iCol)
            ' Only the first row is passed to SaveRxnActEditNet.
            SaveRxnActEditNet(TableRxnAct.Rows(0))

            'clear the column selection
            grdRxnAct.Selected.Columns.Clear()


        End If
    End Sub


End Class
