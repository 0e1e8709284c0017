' Builds per-cell dropdown lists for the grid's "CellCombo" columns and copies live values into
' the bound Table. Both jobs resolve objects through ControlContext, using a route pattern from
' the column's ARMGridColInfo tag with a row key put into it. SetCellComboList covers the whole
' grid, SetRowCellComboList one row and SetColumnCellComboList one column. All three name each
' list column_key, so a later call reuses and clears the same list. Grid row positions are taken
' to match Table row positions. Errors are shown in a message box rather than rethrown.
#Region " Imports "
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
#End Region

Partial Public Class ctlARMGridInf
    Inherits ctlABSForm

#Region " Member Vars "

#End Region

#Region " SetCellComboList "

    ''' <summary>
    ''' Fills the dropdowns for every Table row. A row is handled when its first column holds a
    ''' non-empty key, and a column when it is a band-0 column tagged CellCombo with a route. For
    ''' each pair, the route is resolved for that key, the object's ValidValues go into that cell's
    ''' list, and the cell is editable only if at least one non-empty value was added.
    ''' </summary>
    Public Sub SetCellComboList()
        Try
            ' Incremented for skipped rows too, so it stays equal to the grid row position of the
            ' current Table row.
            Dim currowindex As Integer = 0
            For Each currrow As DataRow In Table.Rows
                ' AndAlso tests DBNull first, so the late-bound comparison with "" never receives
                ' a null value.
                If Not (TypeOf (currrow.Item(0)) Is DBNull) AndAlso Not (currrow.Item(0) = "") Then
                    Dim keyvalue As String
                    keyvalue = CStr(currrow.Item(0))

                    Dim iter As ColumnEnumerator = Grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
                    While (iter.MoveNext())
                        Dim grdcol As UltraGridColumn = iter.Current
                        Dim gridcolinfo As ARMGridColInfo
                        Dim gridcolname As String
                        gridcolinfo = DirectCast(grdcol.Tag, ARMGridColInfo)
                        If (Not gridcolinfo Is Nothing) AndAlso (Not gridcolinfo.Route Is Nothing) AndAlso (gridcolinfo.ColumnType = "CellCombo") Then
                            Dim valids As Object
                            gridcolname = gridcolinfo.Name
                            Grid.DisplayLayout.Bands(0).Columns(gridcolname).ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always

                            Dim route As String
                            ' Route is a format pattern whose {0} becomes the key, e.g. "X({0})"
                            ' with key "A" gives "X(A)". The resolved object is late-bound, so a
                            ' missing ValidValues member raises MissingMemberException into the
                            ' catch below.
                            route = String.Format(gridcolinfo.Route, keyvalue)
                            Dim anobj As Object = Me.ControlContext.resolve(route)
                            valids = anobj.ValidValues

                            'create value list
                            Dim vlist As Infragistics.Win.ValueList
                            ' Each row gets its own list because the key is part of the name. An
                            ' existing list is cleared before refilling, so repeated calls replace
                            ' items instead of duplicating them.
                            Dim vlistname As String = gridcolname & "_" & keyvalue
                            If Not Grid.DisplayLayout.ValueLists.Exists(vlistname) Then
                                vlist = Grid.DisplayLayout.ValueLists.Add(vlistname)
                            Else
                                vlist = Grid.DisplayLayout.ValueLists(vlistname)
                            End If
                            vlist.ValueListItems.Clear()

                            Dim cellcomboitemcount As Integer = 0

                            ' Empty strings are neither added nor counted, so a source holding
                            ' only empty entries leaves the cell locked.
                            If (Not valids Is Nothing) AndAlso (valids.count > 0) Then
                                For Each sl As String In valids
                                    If Not sl = "" Then
                                        vlist.ValueListItems.Add(sl)
                                        cellcomboitemcount += 1
                                    End If
                                Next
                            End If

                            ' Editable cells get the Window background and locked cells the
                            ' Control background, so the colour shows which cells accept input.
                            If (cellcomboitemcount > 0) Then
                                Grid.Rows(currowindex).Cells(grdcol).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                                Grid.Rows(currowindex).Cells(grdcol).ValueList = vlist
                                Grid.Rows(currowindex).Cells(grdcol).Appearance.BackColor = System.Drawing.SystemColors.Window
                            Else
                                Grid.Rows(currowindex).Cells(grdcol).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                                Grid.Rows(currowindex).Cells(grdcol).Appearance.BackColor = System.Drawing.SystemColors.Control
                            End If

                            ' Set again for every matching row. The assignments are idempotent, so
                            ' the repeats change nothing after the first row.
                            grdcol.Style = UltraWinGrid.ColumnStyle.DropDownValidate
                            grdcol.MinValue = 2
                            grdcol.MaxValue = 111
                        End If 'gridcolinfo <> nothing
                    End While
                End If 'value = empty. indexcolumnentry does not exist for acm
                currowindex += 1
            Next
        Catch ex As Exception
            ' One Try wraps the whole pass, so the first failure stops it and any later rows keep
            ' their earlier lists.
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbCrLf + msg)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Writes the current value of every routed column into each indexed Table row. Rows are read
    ''' by position and keyed by IndexColumnName. IsInitialising stays True while the writes happen.
    ''' </summary>
    Public Sub UpdateResultsFromACM()
        Try
            Me.IsInitialising = True
            Dim rowcount As Integer
            ' The first true branch supplies the count. For ACMIntParamName, the resolved value
            ' itself is the count. When no branch applies, rowcount stays 0.
            If Me.IndexIsComponentList = True Then
                rowcount = ControlContext.ComponentList.components.Count
            ElseIf Not Me.ACMSetName = "" Then
                rowcount = ControlContext.Resolve(Me.ACMSetName).value.count
            ElseIf Not Me.ACMIntSetName = "" Then
                rowcount = ControlContext.Resolve(Me.ACMIntSetName).value.count
            ElseIf Me.IndexIsComponentSet = True Then
                rowcount = ControlContext.componentlist.components.count
            ElseIf Me.ACMIntParamName <> "" Then
                rowcount = ControlContext.Resolve(Me.ACMIntParamName).value
            End If
            Dim rowstartindex As Integer
            ' Sets the loop bounds. With 3 items and no units row the loop runs over rows 0 to 2.
            ' With a units row it runs over rows 1 to 3, because row 0 holds the units. A count of
            ' 0 gives an empty loop either way.
            If Not Me.HasUnitsRow Then
                rowstartindex = 0
                rowcount -= 1
            Else
                rowstartindex = 1
            End If
            Dim iter As ColumnEnumerator = Grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
            Dim grdcol As UltraGridColumn
            While (iter.MoveNext())
                grdcol = iter.Current
                If Not Me.ACMSetName = "" Then
                    Dim anitem As Object = ControlContext.Resolve(Me.ACMSetName).value
                ElseIf Not Me.ACMIntSetName = "" Then
                    Dim anitem As Object = ControlContext.Resolve(Me.ACMIntSetName).value
                ElseIf Me.IndexIsComponentSet = True Then
                    Dim anitem As Object = ControlContext.ComponentList.components
                End If
                Dim gridcolinfo As ARMGridColInfo
                Dim gridcolname As String
                gridcolinfo = DirectCast(grdcol.Tag, ARMGridColInfo)
                ' Columns without a tag or a route are left untouched.
                If Not gridcolinfo Is Nothing AndAlso Not gridcolinfo.Route Is Nothing Then
                    For i As Integer = rowstartindex To rowcount
                        Dim arow As DataRow
                        arow = Me.Table.Rows.Item(i)
                        Dim keyvalue As String
                        ' The key comes from IndexColumnName here, while the combo-list methods
                        ' read column 0 or the ACM set.
                        keyvalue = arow.Item(IndexColumnName)
                        arow.BeginEdit()
                        Dim route As String
                        route = String.Format(gridcolinfo.Route, keyvalue)
                        Dim anobj As Object = Me.ControlContext.resolve(route)
                        gridcolname = gridcolinfo.Name
                        ' Single columns go through FormatValue and are stored as Double. With
                        ' HasUnits, the value is read with the "CurrentUnits" argument.
                        If gridcolinfo.DataType Is GetType(System.Single) Then
                            Dim dresult As Double
                            If gridcolinfo.HasUnits Then
                                dresult = FormatValue(anobj.value("CurrentUnits"))
                            Else
                                dresult = FormatValue(anobj.value)
                            End If
                            arow.Item(gridcolname) = dresult
                        Else
                            arow.Item(gridcolname) = anobj.value
                        End If
                        arow.EndEdit()
                    Next
                    ' Runs once per column after all its rows are written, so the refreshed values
                    ' do not remain as pending changes in the Table.
                    Table.AcceptChanges()
                End If
            End While
            ' Cleared after every column has been written, and also when the refresh fails.
            Me.IsInitialising = False

        Catch ex As Runtime.InteropServices.COMException
            ' COMException must be caught before Exception, or the general handler would take it
            ' and the COM-specific message would never appear.
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("COM exception: " + vbCrLf + msg)
        Catch ex As Exception
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbCrLf + msg)
        Finally
            Me.IsInitialising = False
        End Try

    End Sub

#Region " SetRowCellComboList "

    ''' <summary>
    ''' Rebuilds the dropdowns of one row, using that row's first column as the key. Unlike
    ''' SetCellComboList, it does not set ButtonDisplayStyle, and it sets Activation only when
    ''' locking a cell.
    ''' </summary>
    Public Sub SetRowCellComboList(ByVal theRow As DataRow)
        Try
            Dim anindex As Integer
            ' Rows are matched by reference. If theRow is not in Table, anindex stays 0 and the
            ' first grid row's cells are the ones changed.
            For i As Integer = 0 To Table.Rows.Count - 1
                If Table.Rows.Item(i) Is theRow Then
                    anindex = i
                End If
            Next
            Dim keyvalue As String
            ' There is no DBNull check here. A null key fails the String conversion and lands in
            ' the general catch.
            keyvalue = theRow.Item(0)
            Dim iter As ColumnEnumerator = Grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
            While (iter.MoveNext())
                Dim grdcol As UltraGridColumn = iter.Current
                Dim gridcolinfo As ARMGridColInfo
                Dim gridcolname As String
                gridcolinfo = DirectCast(grdcol.Tag, ARMGridColInfo)
                If (Not gridcolinfo Is Nothing) AndAlso (Not gridcolinfo.Route Is Nothing) AndAlso (gridcolinfo.ColumnType = "CellCombo") Then
                    Dim valids As Object
                    gridcolname = gridcolinfo.Name
                    Dim route As String
                    route = String.Format(gridcolinfo.Route, keyvalue)
                    Dim anobj As Object = Me.ControlContext.resolve(route)
                    valids = anobj.ValidValues

                    'create value list
                    Dim vlist As Infragistics.Win.ValueList
                    Dim vlistname As String = gridcolname & "_" & keyvalue
                    If Not Grid.DisplayLayout.ValueLists.Exists(vlistname) Then
                        vlist = Grid.DisplayLayout.ValueLists.Add(vlistname)
                    Else
                        vlist = Grid.DisplayLayout.ValueLists(vlistname)
                    End If
                    vlist.ValueListItems.Clear()

                    If (Not valids Is Nothing) AndAlso (valids.count > 0) Then
                        For Each sl As String In valids
                            ' Every entry is added, empty ones included, with the same string as
                            ' both data value and display text.
                            vlist.ValueListItems.Add(sl, sl)
                        Next
                        ' Activation is not changed in this branch, so the cell keeps whatever
                        ' edit state it already had.
                        Grid.Rows(anindex).Cells(grdcol).ValueList = vlist
                        Grid.Rows(anindex).Cells(grdcol).Appearance.BackColor = System.Drawing.SystemColors.Window
                    Else
                        Grid.Rows(anindex).Cells(grdcol).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Grid.Rows(anindex).Cells(grdcol).Appearance.BackColor = System.Drawing.SystemColors.Control
                    End If

                    grdcol.Style = UltraWinGrid.ColumnStyle.DropDownValidate

                End If
            End While

        Catch ex As Runtime.InteropServices.COMException
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("COM exception: " + vbCrLf + msg)
        Catch ex As Exception
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbCrLf + msg)
        End Try
    End Sub

#End Region

#Region " SetColumnCellComboList "

    ''' <summary>
    ''' Rebuilds one column's dropdowns for every key in the ACM set, ACM int set or component set,
    ''' chosen in that priority order. Keys are assigned to successive grid rows.
    ''' </summary>
    Public Sub SetColumnCellComboList(ByVal grdcol As UltraGridColumn)
        ' This runs outside the Try, so a column without an ARMGridColInfo tag throws to the
        ' caller instead of showing a message.
        Dim gridcolinfo As ARMGridColInfo = DirectCast(grdcol.Tag, ARMGridColInfo)
        Dim gridcolname As String = gridcolinfo.Name
        Dim cellvalids As Object
        Dim valids As Object = Nothing
        Try
            If Not Me.ACMSetName = "" Then
                valids = ControlContext.Resolve(Me.ACMSetName).value
            ElseIf Not Me.ACMIntSetName = "" Then
                valids = ControlContext.Resolve(Me.ACMIntSetName).value
            ElseIf Me.IndexIsComponentSet = True Then
                valids = ControlContext.Componentlist.components
            End If
            Dim indexcolumnindex As Integer
            ' Despite its name, this is a row position. It starts below the units row when there
            ' is one, e.g. keys A and B fill rows 1 and 2.
            If Me.HasUnitsRow Then
                indexcolumnindex = 1
            Else
                indexcolumnindex = 0
            End If
            ' Keys are taken in the set's own order, so that order must match the grid's row
            ' order.
            For Each keyvalue As String In valids
                Dim route As String
                route = String.Format(gridcolinfo.Route, keyvalue)
                Dim anobj As Object = Me.ControlContext.resolve(route)
                cellvalids = anobj.ValidValues

                'create value list
                Dim vlist As Infragistics.Win.ValueList
                Dim vlistname As String = gridcolname & "_" & keyvalue
                If Not Grid.DisplayLayout.ValueLists.Exists(vlistname) Then
                    vlist = Grid.DisplayLayout.ValueLists.Add(vlistname)
                Else
                    vlist = Grid.DisplayLayout.ValueLists(vlistname)
                End If
                vlist.ValueListItems.Clear()

                If (Not cellvalids Is Nothing) AndAlso (cellvalids.count > 0) Then
                    For Each sl As String In cellvalids
                        vlist.ValueListItems.Add(sl, sl)
                    Next
                    Grid.Rows(indexcolumnindex).Cells(grdcol).ValueList = vlist
                    Grid.Rows(indexcolumnindex).Cells(grdcol).Appearance.BackColor = System.Drawing.SystemColors.Window
                Else
                    Grid.Rows(indexcolumnindex).Cells(grdcol).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    Grid.Rows(indexcolumnindex).Cells(grdcol).Appearance.BackColor = System.Drawing.SystemColors.Control
                End If
                indexcolumnindex += 1
            Next
            ' Set once after every row's list has been assigned.
            grdcol.Style = UltraWinGrid.ColumnStyle.DropDownValidate
        Catch ex As Runtime.InteropServices.COMException
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("COM exception: " + vbCrLf + msg)
        Catch ex As Exception
            Dim msg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " + vbCrLf + msg)
        End Try
    End Sub

#End Region

End Class
