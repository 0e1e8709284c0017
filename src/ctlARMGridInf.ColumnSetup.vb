Imports RenaissanceGlobals.Globals
Imports System.Text.RegularExpressions

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class ctlARMGridInf
  Inherits ctlABSForm

#Region " Windows Form Designer generated code "

  'This control needs to be given a table name and form name as it must be a control by supplied to a ctlARMSheet.aspx
  'page and the accessible routes need to be specified there.
  Public Sub New(ByVal tableName As String, ByVal formName As String)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()


    'Save the name of the table where we will hold our 'rows'
    '
    mTableName = tableName
    mFormName = formName

    'Add any initialization after the InitializeComponent() call

  End Sub

#End Region

  Public Sub CreateTableColumns(ByVal columns As Collection)

    'Dynamically add ARMDataStyle objects to the collection to create table coulmns
    'with the specified index and add corresponding grid columns with the data type,
    'required editing/drop downs etc, display text and tool tip
    '

    Dim column As ARMDataStyle
    Dim tblColumn As DataColumn
    Dim theKey As String
    Dim theCol As UltraGridColumn

    For Each column In columns
      theKey = column.MappingName
      ' A column that already exists is not re-added, but its grid tag, visibility and caption
      ' below are still refreshed on every call.
      If Not Table.Columns.Contains(theKey) Then
        tblColumn = New DataColumn(theKey)
        ' A column with units holds a value whose unit can change, so it is typed Object rather
        ' than the declared DataType.
        If column.Units Or column.CustomUnitRoute <> "" Then
          'The column will have a 'value' and a units column, therefore its data type doesn't 
          'have to match the column it is linked to.
          'The units may need to be changed.
          tblColumn.DataType = GetType(Object)
        Else
          ' DataType must be a bare type name from the System namespace, e.g. "Double" becomes
          ' System.Double. Any other name resolves to Nothing.
          tblColumn.DataType = System.Type.GetType("System." & column.DataType)
        End If
        ' An empty default cannot convert to a numeric or boolean column type, so non-string
        ' columns fall back to DBNull. String columns keep "" as their default.
        If column.DefaultValue = "" And column.DataType <> "String" Then
          tblColumn.DefaultValue = DBNull.Value
        Else
          tblColumn.DefaultValue = column.DefaultValue
        End If
        Table.Columns.Add(tblColumn)
      End If
      'change the column to a click cell if it has units.
      'other style changes may be required, this function doesn't need to know!
      theCol = grid.DisplayLayout.Bands(0).Columns(theKey)
      ' The tag keeps the declared type even when the table column is Object. CreateUnitsSet and
      ' SetColumnComboList later cast this tag back to ARMGridColInfo.
      theCol.Tag = New ARMGridColInfo(column.MappingName, column.Tag, column.Units, column.CustomUnitRoute, System.Type.GetType("System." & column.DataType), column.AllowEdit, column.ColumnType)

      ' Hidden columns keep their default header caption.
      If column.Hidden = True Then
        grid.DisplayLayout.Bands(0).Columns(theKey).Hidden = True
      Else
        theCol.Header.Caption = column.HeaderText
      End If
    Next

  End Sub

  Public Sub SetPrimaryKey(ByVal keyName As String)

    'Nothing will match the key name then there will be no primary key and datsets will not be read ionto the datatable.
    Dim theKeys(1) As DataColumn
    Dim keycol As DataColumn
    keycol = Table.Columns(keyName)

    ' An unmatched key name leaves any existing primary key unchanged rather than clearing it.
    If Not keycol Is Nothing Then
      theKeys(0) = keycol
      Table.PrimaryKey = theKeys
    End If
  End Sub

  Public Sub CreateUnitsSet(ByVal grdcol As UltraGridColumn, Optional ByVal index As Integer = 1)

    'Create the valuelist that will be attached to the next column of the current column

    'a units column is identified with an element in the column tag:
    '"Units,<theroute>" - for a combo box of units to be displayed.
    '"CustomUnits,<theroute>" - for a property that contains its own units as in 'SSGA Full Name = 
    '                           ASP_CSSGA_FULLNAME_OBJMEMBER?.UNITS".

    Dim column As ARMGridColInfo = grdcol.Tag
    Dim name As String = column.Name
    Dim unitsName As String = name & "Units"
    Dim strUnitsRoute As String
    Dim unitsList As Object

    If column.HasUnits = True Then
      '=========Set Units cell =====
      'set the units cell display style to "show edit button" and the valuelist appropriately
      grid.DisplayLayout.Bands(0).Columns(name).ButtonDisplayStyle = ButtonDisplayStyle.Always
      ' A brace in the route marks it as a format template, and the index fills {0}, e.g. route
      ' "Item{0}.Prop" with index 2 gives "Item2.Prop". A route with no brace already points at
      ' the units owner.
      If Regex.IsMatch(column.Route, "{") = True Then
        strUnitsRoute = String.Format(column.Route, index)
      Else
        'Units is not a property of the column's route.
        strUnitsRoute = column.Route
      End If

      Dim UnitsObject As Object = ControlContext.resolve(strUnitsRoute)
      ' This is a late-bound call on whatever the route resolves to. If resolve returns Nothing,
      ' the call throws before any list is built.
      unitsList = UnitsObject.ValidValues("Units")
      Dim myValueList As Infragistics.Win.ValueList

      ' The list is keyed by the column name plus "Units" and reused on later calls. The Clear
      ' that follows stops repeated calls from piling up duplicate items.
      If grid.DisplayLayout.ValueLists.Exists(unitsName) = False Then
        'create valuelist
        myValueList = grid.DisplayLayout.ValueLists.Add(unitsName)
      Else
        'get specific valuelist
        myValueList = grid.DisplayLayout.ValueLists(unitsName)
      End If
      myValueList.ValueListItems.Clear()
      'Now lets add the items to the valuelist
      If Not unitsList Is Nothing Then
        For Each thestr As String In unitsList
          myValueList.ValueListItems.Add(thestr, thestr)
        Next
      End If

      'Assign the valuelist to units column
      grid.Rows(0).Cells(name).ValueList = myValueList

      ' DropDownList limits the cell to the listed units, so free text cannot be typed in.
      grid.Rows(0).Cells(name).Style = ColumnStyle.DropDownList
    ElseIf column.CustomUnitRoute <> "" Then
      'Get the custom units from the specified object's member.
      grid.DisplayLayout.Bands(0).Columns(name).ButtonDisplayStyle = ButtonDisplayStyle.Always
      strUnitsRoute = column.CustomUnitRoute
      Dim unitsObject As Object = ControlContext.resolve(strUnitsRoute)
      unitsList = unitsObject.ValidValues()
      Dim myValueList As Infragistics.Win.ValueList

      If grid.DisplayLayout.ValueLists.Exists(unitsName) = False Then
        'create valuelist
        myValueList = grid.DisplayLayout.ValueLists.Add(unitsName)
      Else
        'get specific valuelist
        myValueList = grid.DisplayLayout.ValueLists(unitsName)
      End If
      myValueList.ValueListItems.Clear()
      'Now lets add the items to the valuelist
      If Not unitsList Is Nothing Then
        For Each thestr As String In unitsList
          myValueList.ValueListItems.Add(thestr, thestr)
        Next
      End If
      'Assign the valuelist to units column
      grid.Rows(0).Cells(name).ValueList = myValueList
      grid.Rows(0).Cells(name).Style = ColumnStyle.DropDownList
    Else
      ' A column with neither units nor a custom unit route makes the first row's cell read-only.
      grid.Rows(0).Cells(name).Activation = Activation.NoEdit
    End If

  End Sub

  Public Sub CreateUnitsSet(ByVal grdcol As UltraGridColumn, ByVal index As String)

    'Create the valuelist that will be attached to the next column of the current column

    'a units column is identified with an element in the column tag:
    '"Units,<theroute>" - for a combo box of units to be displayed.
    '"CustomUnits,<theroute>" - for a property that contains its own units as in 'SSGA Full Name = 
    '                           ASP_CSSGA_FULLNAME_OBJMEMBER?.UNITS".

    Dim column As ARMGridColInfo = grdcol.Tag
    Dim name As String = column.Name
    Dim unitsName As String = name & "Units"
    Dim strUnitsRoute As String
    Dim unitsList As Object


    If column.HasUnits = True Then
      '=========Set Units cell =====
      'set the units cell display style to "show edit button" and the valuelist appropriately
      grid.DisplayLayout.Bands(0).Columns(name).ButtonDisplayStyle = ButtonDisplayStyle.Always
      ' Same template rule as the Integer overload, but the placeholder takes a string key such as
      ' a component name instead of a number.
      If Regex.IsMatch(column.Route, "{") = True Then
        strUnitsRoute = String.Format(column.Route, index)
      Else
        'Units is not a property of the column's route.
        strUnitsRoute = column.Route
      End If

      Dim UnitsObject As Object = ControlContext.resolve(strUnitsRoute)
      unitsList = UnitsObject.ValidValues("Units")
      Dim myValueList As Infragistics.Win.ValueList

      If grid.DisplayLayout.ValueLists.Exists(unitsName) = False Then
        'create valuelist
        myValueList = grid.DisplayLayout.ValueLists.Add(unitsName)
      Else
        'get specific valuelist
        myValueList = grid.DisplayLayout.ValueLists(unitsName)
      End If
      myValueList.ValueListItems.Clear()
      'Now lets add the items to the valuelist
      If Not unitsList Is Nothing Then
        For Each thestr As String In unitsList
          myValueList.ValueListItems.Add(thestr)
        Next
      End If

      'Assign the valuelist to units column
      grid.Rows(0).Cells(name).ValueList = myValueList

      grid.Rows(0).Cells(name).Style = ColumnStyle.DropDownList
    ElseIf column.CustomUnitRoute <> "" Then
      'Get the custom units from the specified object's member.
      grid.DisplayLayout.Bands(0).Columns(name).ButtonDisplayStyle = ButtonDisplayStyle.Always
      strUnitsRoute = column.CustomUnitRoute
      Dim unitsObject As Object = ControlContext.resolve(strUnitsRoute)
      unitsList = unitsObject.ValidValues()
      Dim myValueList As Infragistics.Win.ValueList

      If grid.DisplayLayout.ValueLists.Exists(unitsName) = False Then
        'create valuelist
        myValueList = grid.DisplayLayout.ValueLists.Add(unitsName)
      Else
        'get specific valuelist
        myValueList = grid.DisplayLayout.ValueLists(unitsName)
      End If
      myValueList.ValueListItems.Clear()
      'Now lets add the items to the valuelist
      If Not unitsList Is Nothing Then
        For Each thestr As String In unitsList
          myValueList.ValueListItems.Add(thestr, thestr)
        Next
      End If
      'Assign the valuelist to units column
      grid.Rows(0).Cells(name).ValueList = myValueList
      grid.Rows(0).Cells(name).Style = ColumnStyle.DropDownList
    Else
      grid.Rows(0).Cells(name).Activation = Activation.NoEdit
    End If

  End Sub

  Public Sub CreateUnitsSetFromRoute(ByVal grdcol As UltraGridColumn, ByVal theRoute As String)

    'Create the valuelist that will be attached to the next column of the current column

    'a units column is identified with an element in the column tag:
    '"Units,<theroute>" - for a combo box of units to be displayed.
    '"CustomUnits,<theroute>" - for a property that contains its own units as in 'SSGA Full Name = 
    '                           ASP_CSSGA_FULLNAME_OBJMEMBER?.UNITS".

    Dim column As ARMGridColInfo = grdcol.Tag
    Dim name As String = column.Name
    Dim unitsName As String = name & "Units"
    Dim unitsList As Object


    If column.HasUnits = True Then
      '=========Set Units cell =====
      'set the units cell display style to "show edit button" and the valuelist appropriately
      grid.DisplayLayout.Bands(0).Columns(name).ButtonDisplayStyle = ButtonDisplayStyle.Always
      ' Unlike CreateUnitsSet, the route is resolved exactly as given, with no placeholder
      ' substitution.
      Dim UnitsObject As Object = ControlContext.resolve(theRoute)
      unitsList = UnitsObject.ValidValues("Units")
      Dim myValueList As Infragistics.Win.ValueList

      If grid.DisplayLayout.ValueLists.Exists(unitsName) = False Then
        'create valuelist
        myValueList = grid.DisplayLayout.ValueLists.Add(unitsName)
      Else
        'get specific valuelist
        myValueList = grid.DisplayLayout.ValueLists(unitsName)
      End If
      myValueList.ValueListItems.Clear()
      'Now lets add the items to the valuelist
      If Not unitsList Is Nothing Then
        For Each thestr As String In unitsList
          myValueList.ValueListItems.Add(thestr)
        Next
      End If

      'Assign the valuelist to units column
      grid.Rows(0).Cells(name).ValueList = myValueList

      grid.Rows(0).Cells(name).Style = ColumnStyle.DropDownList
    ElseIf column.CustomUnitRoute <> "" Then
      'Get the custom units from the specified object's member.
      grid.DisplayLayout.Bands(0).Columns(name).ButtonDisplayStyle = ButtonDisplayStyle.Always
      ' In the custom-units branch the passed route is ignored and the column's own
      ' CustomUnitRoute is resolved instead.
      theRoute = column.CustomUnitRoute
      Dim unitsObject As Object = ControlContext.resolve(theRoute)
      unitsList = unitsObject.ValidValues()
      Dim myValueList As Infragistics.Win.ValueList

      If grid.DisplayLayout.ValueLists.Exists(unitsName) = False Then
        'create valuelist
        myValueList = grid.DisplayLayout.ValueLists.Add(unitsName)
      Else
        'get specific valuelist
        myValueList = grid.DisplayLayout.ValueLists(unitsName)
      End If
      myValueList.ValueListItems.Clear()
      'Now lets add the items to the valuelist
      If Not unitsList Is Nothing Then
        For Each thestr As String In unitsList
          myValueList.ValueListItems.Add(thestr, thestr)
        Next
      End If
      'Assign the valuelist to units column
      grid.Rows(0).Cells(name).ValueList = myValueList
      grid.Rows(0).Cells(name).Style = ColumnStyle.DropDownList
    Else
      grid.Rows(0).Cells(name).Activation = Activation.NoEdit
    End If

  End Sub

  Public Sub SetColumnComboList(ByVal grdcol As UltraGridColumn, ByVal Route As String)

    Dim column As ARMGridColInfo = grdcol.Tag
    Dim name As String = column.Name
    Dim columnList As Object
    Dim columnObject As Object = ControlContext.resolve(Route)
    columnList = columnObject.ValidValues()

    Dim myValueList As Infragistics.Win.ValueList

    ' This shares its key with the parameterless overload, so whichever runs last replaces this
    ' column's items.
    If grid.DisplayLayout.ValueLists.Exists(name) = False Then
      'create valuelist
      myValueList = grid.DisplayLayout.ValueLists.Add(name)
    Else
      'get specific valuelist
      myValueList = grid.DisplayLayout.ValueLists(name)
    End If
    myValueList.ValueListItems.Clear()
    'Now lets add the items to the valuelist
    If Not columnList Is Nothing Then
      For Each thestr As String In columnList
        myValueList.ValueListItems.Add(thestr, thestr)
      Next
    End If

    'Assign the valuelist to units column
    grdcol.ValueList = myValueList

    ' The whole column gets this list, unlike the units lists, which are attached only to the
    ' first row's cell.
    grdcol.Style = ColumnStyle.DropDownList

  End Sub

  Public Sub SetColumnComboList()

    'if any columns are set to be combo boxes (possibly varying with the row), then create a valuelist
    'with the current row data valuelist
    'called after a row is added or edited.

    'Get the current number of rows in the grid.
    Dim numberOfRows As Integer = Table.Rows.Count
    ' An empty table has no row key to build routes from.
    If numberOfRows <= 0 Then
      Exit Sub
    End If

    'Get the key value of the last row in the datatable.
    Dim rowKeyValue As String = CStr(Table.Rows(numberOfRows - 1).Item(0))
    ' An empty key would produce a route with a blank placeholder, so no lists are built.
    If rowKeyValue = "" Then
      Exit Sub
    End If

    'Datatable First column holds the unique row key (i.e. component name)
    Dim columnList As Object

    'Use the index of the unique row key (i.e. component index) to build the route of the combo box list object and specific row.
    Dim thisColumn As UltraGridColumn
    Dim column As ARMGridColInfo
    Dim name As String
    Dim myValueList As Infragistics.Win.ValueList

    Dim listroute As String

    For Each thisColumn In grid.DisplayLayout.Bands(0).Columns
      column = thisColumn.Tag
      ' Columns without an ARMGridColInfo tag, such as ones not created by CreateTableColumns, are
      ' skipped.
      If Not column Is Nothing Then
        If Not (column.Route Is Nothing) Then
          If column.ColumnType = "Combo" Then
            name = column.Name

            'Set up the valuelist for the column linked units-column (Hidden typically).
            'for this string format
            'this is always Component or Fraction. Scale and stage are handled in the Arm's datasource along with any units.

            'changed.... 05 Aug 06. Should work for variations on {Index...}.ItemComponentB?.PropertyName.
            listroute = String.Format(column.Route, rowKeyValue)

            ' Column lists call ValidValues with no argument, while HasUnits columns ask for
            ' ValidValues("Units").
            columnList = ControlContext.resolve(listroute).ValidValues

            If grid.DisplayLayout.ValueLists.Exists(name) = False Then
              'create valuelist
              myValueList = grid.DisplayLayout.ValueLists.Add(name)
            Else
              'get specific valuelist
              myValueList = grid.DisplayLayout.ValueLists(name)
            End If
            myValueList.ValueListItems.Clear()
            'Now lets add the items to the valuelist
            If Not columnList Is Nothing Then
              For Each thestr As String In columnList
                myValueList.ValueListItems.Add(thestr, thestr)
              Next
            End If

            'Assign the valuelist to units column
            thisColumn.ValueList = myValueList
            thisColumn.Style = ColumnStyle.DropDownList
          ElseIf column.ColumnType = "NumberUpDown" Then
            ' NumberUpDown columns only get spin buttons and have no value list.
            thisColumn.Style = ColumnStyle.SpinButtons
          End If

        End If
      End If

    Next thisColumn

  End Sub


End Class
