' Keeps the current row of a bound DataTable in step with three header combo boxes (location,
' depends-on and variable). Each selection is written into the matching column of the row that
' mRow points to, and the earlier combos enable or disable the later ones. Choosing a location
' while mRow is -1 first appends a new row carrying the next index. When a row is added to the
' table, its index is appended to an integer set resolved through ControlContext, and the
' parameters grid is rebound so that it shows the updated set. The isInitialising and isNavigating
' flags stop these handlers from writing while the control is being set up or moved between rows.
Imports System.Math

Partial Friend Class ctlOperatingSteps
    Inherits ATNodeControl

#Region " Windows Form Designer generated code "


#End Region

#Region "Local variables"

#End Region

#Region "Locations combobox"

    Private Sub cmbLoc_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedValueChanged
        Dim LocCB As ComboBox = CType(sender, ComboBox)
        ' Selections that change while the control moves between rows are not written back to the
        ' table.
        If (isNavigating) Then Exit Sub

        If (mRow = -1) Then
            'This is a new row in grdLocs
            If (LocCB.SelectedItem = "") Then Exit Sub 'User may have selected the blank field at the top of the drop-down

            ' Rows are numbered from zero, so Rows.Count is the position the new row will take;
            ' with 3 rows, mRow becomes 3 and the row added below is Rows(3).
            mRow = DataTable.Rows.Count 'Row pointer Being -1 indicates a new row being entered.

            'Add the index
            DataTable.BeginLoadData()
            Dim DataRow As DataRow = DataTable.NewRow()
            DataRow.Item("Index") = NextIndex
            ' NextIndex grows by one for each added row, so every row created here gets its own
            ' index.
            NextIndex += 1
            DataTable.Rows.Add(DataRow)
            DataTable.EndLoadData()
        End If

        ' The row is only touched when mRow lies within the table.
        If (mRow <= DataTable.Rows.Count - 1) Then
            Dim dr As DataRow = DataTable.Rows(mRow)

            If CStr(dr("Location")) <> LocCB.SelectedItem Then
                ' originator is True only while the column is written, so code that reads it can
                ' tell that this control made the change.
                originator = True
                dr("Location") = LocCB.SelectedItem
                originator = False
                Utils.ResizeGrid(grdParms)
            End If
        End If
    End Sub

    Private Sub cmbLoc_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.EnabledChanged
        'The EnabledChanged event handler is fired before the SelectedValueChanged
        'event handler.
        If isInitialising Then Exit Sub

        Dim LocCB As ComboBox = CType(sender, ComboBox)
        If LocCB.Enabled Then
            ' Receiver locations disable both later combos, vessel locations enable only the
            ' variable list, and the other listed locations enable only the depends-on list; an
            ' unlisted location leaves both unchanged.
            Select Case LocCB.SelectedItem
                Case "Liquid distillate receiver", "Liquid 1 distillate receiver", "Liquid 2 distillate receiver", _
                     "Vapor distillate receiver", "2nd condenser liquid receiver", "2nd condenser liquid 1 receiver", _
                     "2nd condenser liquid 2 receiver", "2nd condenser vapor receiver", "Reflux drum dump", _
                     "Reflux drum dump receiver", "Reflux drum liquid 1 dump receiver", "Reflux drum liquid 2 dump receiver"
                    cmbDepends.Enabled = False
                    cmbVar.Enabled = False
                Case "Condenser", "Pot", "2nd condenser", "Reflux drum", "Column"
                    cmbVar.Enabled = True
                Case "Reflux splitter", "Side stream receiver", "Charge stream", _
                    "Controller", "Jacket", "Coils", "External exchanger", "Reflux Drum"
                    cmbDepends.Enabled = True
                Case "Stage"
                    cmbDepends.Enabled = True
            End Select
        Else
            ' Disabling cmbDepends also runs its EnabledChanged handler, which turns cmbVar off
            ' again.
            cmbVar.Enabled = False
            cmbDepends.Enabled = False
        End If
    End Sub

#End Region

#Region "Depends On combobox"

    Private Sub cmbDepends_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepends.SelectedValueChanged
        Dim DependsCB As ComboBox = CType(sender, ComboBox)

        ' While mRow is -1 there is no row to update; only a location selection creates one, so
        ' depends-on and variable choices are ignored until then.
        If isInitialising OrElse isNavigating OrElse mRow = -1 Then Exit Sub

        ' These two dependencies take no variable, so choosing "Mass flow from pot" disables
        ' cmbVar and any other choice enables it.
        Select Case DependsCB.SelectedItem
            Case "Heat transfer mode", "Mass flow from pot"
                cmbVar.Enabled = False
            Case Else
                cmbVar.Enabled = True
        End Select

        If (DependsCB.SelectedItem Is Nothing) Then DependsCB.SelectedItem = ""

        If (mRow <= DataTable.Rows.Count - 1) Then
            Dim dr As DataRow = DataTable.Rows(mRow)

            If CStr(dr("Depends")) <> DependsCB.SelectedItem Then
                originator = True
                dr("Depends") = DependsCB.SelectedItem
                originator = False
                Utils.ResizeGrid(grdParms)
            End If
        End If
    End Sub

    Private Sub cmbDepends_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepends.EnabledChanged
        'The EnabledChanged event handler is fired before the SelectedValueChanged
        'event handler.

        Dim DependsCB As ComboBox = CType(sender, ComboBox)

        If isInitialising Then Exit Sub

        If DependsCB.Enabled Then
            ' The variable combo becomes usable only once a dependency has been picked.
            If DependsCB.SelectedItem Is Nothing Then
                cmbVar.Enabled = False
            Else
                cmbVar.Enabled = True
            End If
        Else
            cmbVar.Enabled = False
        End If
    End Sub

#End Region

#Region "Variable combobox"

    Private Sub cmbVar_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVar.SelectedValueChanged
        ' Uses the same guards as the depends-on handler, so no write happens before a row exists.
        If isInitialising OrElse isNavigating OrElse mRow = -1 Then Exit Sub

        Dim VarCB As ComboBox = CType(sender, ComboBox)

        If (mRow <= DataTable.Rows.Count - 1) Then
            Dim dr As DataRow = DataTable.Rows(mRow)

            If CStr(dr("Variable")) <> VarCB.SelectedItem Then
                originator = True
                dr("Variable") = VarCB.SelectedItem
                originator = False
                Utils.ResizeGrid(grdParms)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Widens the drop-down so the widest item fits, measuring each item with three extra
    ''' characters as padding; a 120-pixel combo whose widest padded item measures 180 gets a
    ''' 180-pixel list, and the list never becomes narrower than the combo.
    ''' </summary>
    Private Sub cmbVar_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVar.DropDown
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim drx As Integer = 0
        Dim flt As Font = cmb.Font
        Dim g As Graphics = cmb.CreateGraphics
        For n As Integer = 0 To cmb.Items.Count - 1
            Dim s As String = CStr(cmb.Items(n))
            drx = CInt(Max(drx, g.MeasureString(s & "XXX", flt).Width()))
        Next
        g.Dispose()
        cmb.DropDownWidth = Max(cmb.Width, drx)
    End Sub

#End Region

#Region "Routines to handle change of scope and update of parameters grid to match changes to Variables"

    Private Sub mDataTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mDataTable.RowChanged
        If isInitialising Then Exit Sub

        Select Case e.Action
            Case DataRowAction.Add
                ' The row with Index 0 is skipped, so it never joins the integer set.
                If e.Row.Item("Index") = 0 Then Exit Sub
                originator = True ' <<<< Aug 2011 disable mDataTable_ColumnChanging() on add

                ' Builds the path to this control's Vars attribute with the index quoted in
                ' parentheses; when Index is 3 it ends in ("3").Vars.
                Dim Var As String = ACMAttribute & "(""" & Index & """).Vars"
                Dim VALS As Object = ControlContext.resolve(Var).value
                ' The existing members are copied into a fresh set, the new row's index is
                ' appended, and the whole set is assigned back in one step.
                Dim NewVALS As Object = ControlContext.NewIntegerSet
                Dim I As Integer
                For Each I In VALS
                    NewVALS.addvalues(I)
                Next
                I = CInt(e.Row.Item("Index")) : NewVALS.addvalues(I)

                grdParms.SetDataBinding(DataSet, "Dummy")     'If this line is there we get no System.NullReferenceException
                ControlContext.resolve(Var).value = NewVALS    'No exceptions occur if we do the addvalue in this order

                'Repopulate the dataview (which is bound to the grid) with the most recent parameter rowset, as modified by resolve and NewIntegerSet.addvalues:
                grdParms.SetDataBinding(DView, "")

        End Select

        ' Validate runs after every row change outside initialisation, not only after additions.
        Me.Validate()
    End Sub

#End Region

End Class
