' Builds the parameter DataTable behind this control's grid and the grid style that shows it, then
' flags which "New Value" cells still hold their default. InitialiseParameterTable creates the
' table, its default view and its Index primary key, and adds it to the DataSet.
' InitialiseParameterStyle maps a style onto that table by name and hooks the value column's
' default check to SetIsDefaultValues, which reads rows from that table.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Windows.Forms

Partial Friend Class ctlOperatingSteps
	Inherits ATNodeControl

	Private Sub InitialiseParameterTable(ByVal tableName As String)
		
		Dim location As New DataColumn("Location", GetType(System.String))
        Dim depends As New DataColumn("Depends", GetType(System.String))
        Dim variable As New DataColumn("Variable", GetType(System.String))
        ' Computed column that joins the parts with line breaks: Location "A", Depends "",
        ' Variable "T" gives "A", newline, "T"; a non-empty Depends "P" adds a middle line, giving
        ' A, P, T.
        Dim compositeLocation As New DataColumn("CompositeLocation", GetType(System.String), "IIF(Depends = '',Location + '" & vbCrLf & "' + Variable,Location + '" & vbCrLf & "' + Depends + '" & vbCrLf & "' + Variable)")
        Dim value As New DataColumn("Value", GetType(System.String))
		Dim valueUOM As New DataColumn("ValueUOM", GetType(System.String))
		Dim valueTag As New DataColumn("ValueTag", GetType(System.String))
        Dim ramp As New DataColumn("Ramp", GetType(System.String))
        Dim rampUOM As New DataColumn("RampUOM", GetType(System.String))
        Dim indexColumn As New DataColumn("Index", GetType(System.Int64))
        Dim pk(1) As DataColumn
		
		DataTable = New DataTable(tableName)
        location.DefaultValue = ""
        depends.DefaultValue = ""
        variable.DefaultValue = ""
        compositeLocation.ReadOnly = True
		value.DefaultValue = ""
		valueUOM.DefaultValue = ""
		valueTag.DefaultValue = ""
        ' The Ramp column holds strings, so this numeric default is stored as the text "0".
        ramp.DefaultValue = 0
        rampUOM.DefaultValue = "hr"
        indexColumn.DefaultValue = 0

        DataTable.Columns.Add(indexColumn)
        DataTable.Columns.Add(location)
        DataTable.Columns.Add(depends)
        DataTable.Columns.Add(variable)
        DataTable.Columns.Add(compositeLocation)
		DataTable.Columns.Add(value)
		DataTable.Columns.Add(valueUOM)
		DataTable.Columns.Add(valueTag)
		DataTable.Columns.Add(ramp)
		DataTable.Columns.Add(rampUOM)
		pk(0) = indexColumn
		' With Index as the key, adding a row whose Index already exists raises a constraint
		' error.
		DataTable.PrimaryKey = pk
		
		DView = DataTable.DefaultView
		' Rows cannot be deleted through this view or the grid bound to it.
		DView.AllowDelete = False
		
		DataSet.Tables.Add(DataTable)
		
	End Sub

    Private Sub InitialiseParameterStyle(ByVal tableName As String)

        Dim Index As New DataGridTextBoxColumn
        Dim compositeLocation As New DataGridDisplayColumn
        Dim value As New DataGridHasDefaultTextBoxColumn(4)
        Dim valueUOM As New DataGridComboBoxColumn
        Dim ramp As New DataGridHasDefaultTextBoxColumn(7)
        Dim rampUOM As New DataGridComboBoxColumn

        Style = New DataGridTableStyle

        ' The style's MappingName must match the table name passed to InitialiseParameterTable, or
        ' the grid will not apply this style.
        Style.MappingName = tableName
        Index.MappingName = "Index"
        ' A width of zero hides Index in the grid while keeping it mapped.
        Index.Width = 0

        compositeLocation.MappingName = "CompositeLocation"
        compositeLocation.HeaderText = "Location"
        compositeLocation.Width = 10

        value.MappingName = "Value"
        value.HeaderText = "New Value"
        value.Width = 10

        valueUOM.MappingName = "ValueUOM"
        valueUOM.HeaderText = "Units"
        valueUOM.Width = 10

        ramp.MappingName = "Ramp"
        ramp.HeaderText = "Ramp Duration"
        ramp.Width = 10

        rampUOM.MappingName = "RampUOM"
        rampUOM.HeaderText = "Units"
        rampUOM.Width = 10

        Style.GridColumnStyles.Add(compositeLocation)


        Style.GridColumnStyles.Add(value)
        Style.GridColumnStyles.Add(valueUOM)
        Style.GridColumnStyles.Add(ramp)
        Style.GridColumnStyles.Add(rampUOM)

        Style.GridColumnStyles.Add(Index)

        Style.PreferredRowHeight = 45
        Style.AllowSorting = False

        AddHandler value.CheckCellIsDefault, AddressOf SetIsDefaultValues


        grdParms.TableStyles.Add(Style)
        If Utilities.IsMono Then grdParms.TableStyles.Add(New DataGridTableStyle With {.MappingName = "Dummy"})

    End Sub

    Private Sub SetIsDefaultValues(ByVal sender As Object, ByVal e As BatchSep.DataGridDefaultValEventArgs)

        Dim column As DataColumn = DataTable.Columns(e.Column)
        ' Row numbers past the table's end, such as the grid's blank new row, leave IsDefault
        ' untouched.
        If e.Row >= DataTable.Rows.Count Then Exit Sub

        Dim row As DataRow = DataTable.Rows(e.Row)
        ' Fields of a deleted row cannot be read, so the check stops here.
        If row.RowState = DataRowState.Deleted Then Exit Sub

        ' With no ValueTag there is nothing to resolve, so the cell keeps its current flag.
        If row.Item("ValueTag") = "" Then Exit Sub

        ' For example, Index "1", row Index 3 and tag "X" give ACMAttribute followed by
        ' ("1").Change(3).X.
        Dim cmd As String = ACMAttribute & "(""" & Index & """).Change(" & row.Item("Index") & ")." & row.Item("ValueTag")
        Dim valueTag As Object = ControlContext.resolve(cmd)

        If valueTag Is Nothing Then Exit Sub
        ' With Option Strict Off, both properties are looked up on the resolved object at run
        ' time.
        If valueTag.DefaultValue = valueTag.value Then
            e.IsDefault = True
        Else
            e.IsDefault = False
        End If

    End Sub


End Class
