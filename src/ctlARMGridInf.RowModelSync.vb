Imports Infragistics.Win.UltraWinGrid

Partial Public Class ctlARMGridInf
    Inherits ctlABSForm

#Region " Rows and the model "

    ''' <summary>
    ''' True when NextIndex is already a member of the integer set, so adding it would give two
    ''' rows the same index.
    ''' </summary>
    Private Function NextIndexInSet(ByVal theSet As Object) As Boolean
        If theSet Is Nothing Then Return False
        For Each i As Object In theSet
            If CInt(i) = Me.NextIndex Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The table column that holds a row's index: IndexColumnName, or the table's key column where
    ''' a page keys its rows by another column (e.g. Component).
    ''' </summary>
    Private Function KeyName() As String
        If mTable.Columns.Contains(Me.IndexColumnName) OrElse mTable.PrimaryKey.Length = 0 Then Return Me.IndexColumnName
        Return mTable.PrimaryKey(0).ColumnName
    End Function

    ''' <summary>
    ''' The model route of a tagged column for the row with the given index: {0} in the column's
    ''' route (which ends with the column's variable, see ARMGridColInfo.Route) takes the index.
    ''' </summary>
    Private Function ColumnRoute(ByVal info As ARMGridColInfo, ByVal index As Object) As String
        Return String.Format(info.Route, index)
    End Function

    ''' <summary>
    ''' The column info of the grid column bound to a table column, when it maps to a model
    ''' variable; Nothing for the index column and for columns without a route.
    ''' </summary>
    Private Function RoutedColumnInfo(ByVal col As DataColumn) As ARMGridColInfo
        If col.ColumnName = KeyName() Then Return Nothing
        For Each gcol As UltraGridColumn In grdGrid.DisplayLayout.Bands(0).Columns
            If gcol.Key = col.ColumnName Then
                Dim info As ARMGridColInfo = TryCast(gcol.Tag, ARMGridColInfo)
                If info Is Nothing OrElse info.Route Is Nothing OrElse info.Route = "" Then Return Nothing
                Return info
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Cells of a newly added row that the user left empty take the model's values for that row's
    ''' index; columns with units read them in the units shown in the units row.
    ''' </summary>
    Private Sub UpdateNewRowFromACM(ByVal theRow As DataRow)
        Dim index As Object = theRow.Item(KeyName())
        For Each col As DataColumn In mTable.Columns
            Dim info As ARMGridColInfo = RoutedColumnInfo(col)
            If info IsNot Nothing AndAlso theRow.IsNull(col) Then
                theRow(col) = ReadModelValue(info, ColumnRoute(info, index), col.ColumnName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Refreshes every routed cell of the row from the model, e.g. after a parameter row is added
    ''' to or found in the table.
    ''' </summary>
    Public Sub UpdateRowFromACM(ByVal theRow As DataRow)
        Dim index As Object = theRow.Item(KeyName())
        Dim wasInitialising As Boolean = Me.IsInitialising
        Me.IsInitialising = True
        Try
            theRow.BeginEdit()
            For Each col As DataColumn In mTable.Columns
                Dim info As ARMGridColInfo = RoutedColumnInfo(col)
                If info IsNot Nothing Then
                    theRow(col) = ReadModelValue(info, ColumnRoute(info, index), col.ColumnName)
                End If
            Next
            theRow.EndEdit()
        Finally
            Me.IsInitialising = wasInitialising
        End Try
    End Sub

    Private Function ReadModelValue(ByVal info As ARMGridColInfo, ByVal path As String, ByVal colName As String) As Object
        Dim var As Object = ControlContext.resolve(path)
        If info.DataType Is GetType(Single) OrElse info.DataType Is GetType(Double) Then
            If info.HasUnits Then
                If Me.HasUnitsRow AndAlso Not mTable.Rows(0).IsNull(colName) Then
                    var.Units = mTable.Rows(0).Item(colName)
                End If
                Return FormatValue(var.value("CurrentUnits"))
            End If
            Return FormatValue(var.value)
        End If
        Return var.value
    End Function

    ''' <summary>
    ''' Writes the row's editable, non-empty cells to the model at the row's index; columns with
    ''' units are written in the units shown in the units row.
    ''' </summary>
    Private Sub UpdateValuesFromRow(ByVal theRow As DataRow)
        For Each col As DataColumn In mTable.Columns
            WriteCellToModel(theRow, col)
        Next
    End Sub

    ''' <summary>
    ''' Writes one editable, non-empty cell to the model at its row's index. A cell of the units row
    ''' instead sets the column's units on every row's variable and re-reads the values in them.
    ''' </summary>
    Private Sub WriteCellToModel(ByVal theRow As DataRow, ByVal col As DataColumn)
        Dim info As ARMGridColInfo = RoutedColumnInfo(col)
        If info Is Nothing OrElse Not info.AllowEdit Then Exit Sub
        If Me.HasUnitsRow AndAlso mTable.Rows.Count > 0 AndAlso theRow Is mTable.Rows(0) Then
            ' A column whose units come from another variable keeps the picked unit there.
            If info.CustomUnitRoute <> "" AndAlso Not theRow.IsNull(col) Then
                ControlContext.resolve(info.CustomUnitRoute).value = theRow(col)
            End If
            If Not info.HasUnits OrElse theRow.IsNull(col) Then Exit Sub
            Dim wasInitialising As Boolean = Me.IsInitialising
            Me.IsInitialising = True
            Try
                For Each r As DataRow In StageRows()
                    If Not r.IsNull(KeyName()) AndAlso r(KeyName()).ToString <> "" Then
                        r(col) = ReadModelValue(info, ColumnRoute(info, r(KeyName())), col.ColumnName)
                    End If
                Next
            Finally
                Me.IsInitialising = wasInitialising
            End Try
            Exit Sub
        End If
        If theRow.IsNull(col) OrElse theRow(col).ToString.Trim = "" Then Exit Sub
        If theRow.IsNull(KeyName()) OrElse theRow(KeyName()).ToString = "" Then Exit Sub
        Dim var As Object = ControlContext.resolve(ColumnRoute(info, theRow.Item(KeyName())))
        Select Case Type.GetTypeCode(info.DataType)
            Case TypeCode.Single, TypeCode.Double
                ' A column with units is typed Object in the table, so the grid lets any text
                ' through: it is refused here as the grid refuses it elsewhere, and the cell goes
                ' back to the model's value.
                If Not IsNumeric(theRow(col)) Then
                    Utilities.ABMDlgMsgBox("Validation error" & vbCrLf & "Value " & theRow(col).ToString & " is not a number")
                    Dim wasInitialising As Boolean = Me.IsInitialising
                    Me.IsInitialising = True
                    Try
                        theRow(col) = ReadModelValue(info, ColumnRoute(info, theRow.Item(KeyName())), col.ColumnName)
                    Finally
                        Me.IsInitialising = wasInitialising
                    End Try
                    Exit Sub
                End If
                If info.HasUnits Then
                    If Me.HasUnitsRow AndAlso Not mTable.Rows(0).IsNull(col) Then
                        var.Units = mTable.Rows(0).Item(col)
                    End If
                    var.value("CurrentUnits") = CDbl(theRow(col))
                Else
                    var.value = CDbl(theRow(col))
                End If
            Case TypeCode.Int32
                var.value = CInt(theRow(col))
            Case TypeCode.Boolean
                var.value = CBool(theRow(col))
            Case Else
                var.value = CStr(theRow(col))
        End Select
    End Sub

    ''' <summary>
    ''' Rows counted by an integer parameter (ACMIntParamName) are numbered 1..n: after a delete
    ''' the remaining rows are renumbered, the parameter takes the new count and each row is
    ''' written back at its new number. Set-indexed tables were already updated in RowDeleting.
    ''' </summary>
    Private Sub ResetACMAfterRowDelete()
        If Me.ACMIntParamName = "" OrElse Me.ACMIntParamName Is Nothing Then Exit Sub
        Dim liveRows As New List(Of DataRow)
        Dim first As Integer = If(Me.HasUnitsRow, 1, 0)
        For i As Integer = first To mTable.Rows.Count - 1
            If mTable.Rows(i).RowState <> DataRowState.Deleted AndAlso mTable.Rows(i).RowState <> DataRowState.Detached Then
                liveRows.Add(mTable.Rows(i))
            End If
        Next
        Me.IsInitialising = True
        Try
            For n As Integer = 1 To liveRows.Count
                liveRows(n - 1).Item(Me.IndexColumnName) = CStr(n)
            Next
            ControlContext.Resolve(Me.ACMIntParamName).value = liveRows.Count
        Finally
            Me.IsInitialising = False
        End Try
        For Each r As DataRow In liveRows
            UpdateValuesFromRow(r)
        Next
    End Sub

#End Region

#Region " Stage sections "

    Private Function StageRows() As List(Of DataRow)
        Dim rows As New List(Of DataRow)
        For i As Integer = If(Me.HasUnitsRow, 1, 0) To mTable.Rows.Count - 1
            If mTable.Rows(i).RowState <> DataRowState.Deleted AndAlso mTable.Rows(i).RowState <> DataRowState.Detached Then
                rows.Add(mTable.Rows(i))
            End If
        Next
        Return rows
    End Function

    ''' <summary>
    ''' Each section's start and end stage must be whole numbers between LowStage and HighStage,
    ''' with the start not after the end.
    ''' </summary>
    Private Sub ValidateStageEntries()
        If Not mTable.Columns.Contains("StartStage") OrElse Not mTable.Columns.Contains("EndStage") Then Exit Sub
        Dim startStage, endStage As Integer
        For Each r As DataRow In StageRows()
            Dim section As String = r.Item(0).ToString
            Dim startOk As Boolean = Integer.TryParse(r("StartStage").ToString, startStage)
            Dim endOk As Boolean = Integer.TryParse(r("EndStage").ToString, endStage)
            If Not startOk OrElse startStage < Me.LowStage OrElse startStage > Me.HighStage Then
                r.SetColumnError("StartStage", "Start stage must be between " & Me.LowStage & " and " & Me.HighStage)
                AppendMsg("Section " & section & ": start stage must be between " & Me.LowStage & " and " & Me.HighStage)
            End If
            If Not endOk OrElse endStage < Me.LowStage OrElse endStage > Me.HighStage Then
                r.SetColumnError("EndStage", "End stage must be between " & Me.LowStage & " and " & Me.HighStage)
                AppendMsg("Section " & section & ": end stage must be between " & Me.LowStage & " and " & Me.HighStage)
            ElseIf startOk AndAlso endStage < startStage Then
                r.SetColumnError("EndStage", "End stage must not be less than start stage")
                AppendMsg("Section " & section & ": end stage must not be less than start stage")
            End If
        Next
    End Sub

    ''' <summary>
    ''' No stage may belong to two sections.
    ''' </summary>
    Private Sub ValidateStageOverlaps()
        If Not mTable.Columns.Contains("StartStage") OrElse Not mTable.Columns.Contains("EndStage") Then Exit Sub
        Dim rows As List(Of DataRow) = StageRows()
        Dim s1, e1, s2, e2 As Integer
        For i As Integer = 0 To rows.Count - 1
            If Not (Integer.TryParse(rows(i)("StartStage").ToString, s1) AndAlso Integer.TryParse(rows(i)("EndStage").ToString, e1)) Then Continue For
            For j As Integer = i + 1 To rows.Count - 1
                If Not (Integer.TryParse(rows(j)("StartStage").ToString, s2) AndAlso Integer.TryParse(rows(j)("EndStage").ToString, e2)) Then Continue For
                If s1 <= e2 AndAlso s2 <= e1 Then
                    rows(i).RowError = "Stages overlap with section " & rows(j).Item(0).ToString
                    rows(j).RowError = "Stages overlap with section " & rows(i).Item(0).ToString
                    AppendMsg("Sections " & rows(i).Item(0).ToString & " and " & rows(j).Item(0).ToString & " overlap")
                End If
            Next
        Next
    End Sub

#End Region

End Class
