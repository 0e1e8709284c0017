' Builds and fills three stage grids on the heat-transfer form (heat-loss sections, heat-capacity
' sections and per-stage side duties), and switches the related labels and controls on or off.
' Each Initialise routine first sets the grid's set name and attribute route, then calls a table
' method that defines the DataTable columns and the Index primary key, then calls a populate
' method once per column. The populate methods read values through ControlContext.Resolve and
' write them into rows found or created by Index. Finally each Initialise routine sets grid
' options and calls FinishInitialisation. The remaining routines register info messages and set
' Enabled or Visible on groups of controls.
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlHeatTransfer
  Inherits BatchSep.ctlABSForm

  ''' <summary>
  ''' Fills one column of a section grid, with `key` naming the column. The list of section indices
  ''' is read from grdHeatLoss's set name whatever grid is passed. Writes are bracketed by
  ''' IsInitialising True/False. Because the heat-loss routine calls this once per column, the first
  ''' call creates the rows and later calls find the same rows by primary key and add their column.
  ''' </summary>
  Private Sub PopulateHeatLossColumnInf(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)
    Dim List As Object, Index As Integer, MyRow As DataRow
    Dim Column As UltraGridColumn, ColInfo As ARMGridColInfo
    Dim ARMAttribute As String, ARMUnits As String, ColTable As DataTable
    Dim Row As DataRow = Nothing, item As Integer, value As String, OldStage As Integer

    ' List is late-bound. When it resolves to Nothing, no data rows are touched, but the units row
    ' and stage range are still set.
    List = ControlContext.Resolve(grdHeatLoss.ACMIntSetName).value
    grd.IsInitialising = True
    Column = grd.Grid.DisplayLayout.Bands(0).Columns(key)
    ColTable = grd.Table
    ColInfo = CType(Column.Tag, ARMGridColInfo)
    ColInfo.Route = Route
    ' On a grid with a units row, the first call on an empty table adds row 0 with a blank Index
    ' to hold unit labels. Later calls reuse that row rather than adding another.
    If grd.HasUnitsRow Then
      If ColTable.Rows.Count = 0 Then
        MyRow = ColTable.NewRow
        MyRow("Index") = String.Empty
        MyRow("StartStage") = DBNull.Value
        MyRow("EndStage") = DBNull.Value
        ColTable.Rows.Add(MyRow)
      End If
      ' Processed is always False at this point, so units are filled whenever the column has
      ' units. The units come from section 1's attribute; for example, "HeatLossSections({0})"
      ' becomes "HeatLossSections(1)".
      Dim Processed As Boolean = False
      If ColInfo.HasUnits Then
        If Processed = False Then
          MyRow = ColTable.Rows(0)
          grd.CreateUnitsSet(Column, 1)
          If ColInfo.HasUnits Then
            ARMAttribute = String.Format(ColInfo.Route, 1)
            ARMUnits = ControlContext.Resolve(ARMAttribute).units("CurrentUnits")
            MyRow(key) = ARMUnits
          Else
            MyRow(key) = DBNull.Value
          End If
          Processed = True
        End If
      End If
    End If
    If Not List Is Nothing Then
      ' The collection is 1-based. Each item is a section number used both as the Index key and in
      ' the attribute route, so a list holding 1 and 3 gives rows keyed 1 and 3, read from
      ' HeatLossSections(1) and HeatLossSections(3).
      For Index = 1 To List.count
        item = List.item(Index)
        If ColTable.Rows.Contains(item) Then
          Row = ColTable.Rows.Find(item)
        Else
          Row = ColTable.NewRow
          Row("Index") = item
          ColTable.Rows.Add(Row)
        End If
        Row.BeginEdit()
        ARMAttribute = String.Format(ColInfo.Route, item)
        If ColInfo.HasUnits Then
          ' Columns with units are read in current units and formatted as text before being
          ' stored.
          value = Utilities.FormatValue(CDbl(ControlContext.Resolve(ARMAttribute).value("CurrentUnits")))
        Else
          value = ControlContext.Resolve(ARMAttribute).value
        End If
        Row(key) = value
        Row.EndEdit()
      Next
      ' NextIndex follows the last item in the list, so items 1 and 3 give 4. An empty list leaves
      ' item at 0, giving 1.
      grd.NextIndex = item + 1
    End If
    grd.IsInitialising = False
    ' The stage range runs from 2 to one less than the active stage count. For example, 10 active
    ' stages give a range of 2 to 9.
    OldStage = ControlContext.NStageAct.value - 1
    grd.LowStage = 2
    grd.HighStage = OldStage
  End Sub

  ''' <summary>
  ''' Set name and route must be assigned before populating, because the populate method reads both.
  ''' The table must exist first, because the column is looked up by key. Column 0 is resized only
  ''' after FinishInitialisation.
  ''' </summary>
  Private Sub InitialiseStageHeatLoss()
    grdHeatLoss.ACMIntSetName = "HeatLossSec"
    grdHeatLoss.ACMAttribute = "HeatLossSections({0})"
    grdHeatLoss.ControlContext = ControlContext
    InitialiseHeatLossTableInf("StageHeatLoss", grdHeatLoss)
    PopulateHeatLossColumnInf("StartStage", grdHeatLoss.ACMAttribute, grdHeatLoss)
    PopulateHeatLossColumnInf("EndStage", grdHeatLoss.ACMAttribute, grdHeatLoss)
    PopulateHeatLossColumnInf("UEnv", grdHeatLoss.ACMAttribute, grdHeatLoss)
    PopulateHeatLossColumnInf("AEnv", grdHeatLoss.ACMAttribute, grdHeatLoss)

    grdHeatLoss.IndexIsComponentList = False
    grdHeatLoss.AllowDeleteRow = True
    grdHeatLoss.AllowTotalsRow = False
    grdHeatLoss.AllowAddnewRow = True
    grdHeatLoss.HasSections = True
    grdHeatLoss.FinishInitialisation()
    grdHeatLoss.Grid.DisplayLayout.Bands(0).Columns(0).Width = 70
  End Sub

  ''' <summary>
  ''' Column keys here must match the keys later passed to PopulateHeatLossColumnInf, which looks
  ''' columns up with Columns(key). Index is the key column used by Rows.Find and Rows.Contains.
  ''' </summary>
  Private Sub InitialiseHeatLossTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
    Dim ColInfoColl As New Collection, dsi As ARMDataStyle
    ' Replaces any earlier table, so re-initialising starts from an empty table and the first
    ' populate call adds the units row again.
    grd.Table = Nothing
    grd.Table = New DataTable
    grd.TableName = TableName
    'Add columns here
    dsi = New ARMDataStyle("Index", "String", 0, "", "String", "", True, False, "")
    ColInfoColl.Add(dsi, "Index")
    dsi = New ARMDataStyle("StartStage", "Int32", 2, "Start Stage", "NumberUpDown", "G", False, False, "StartStage", "", True)
    ColInfoColl.Add(dsi, "StartStage")
    dsi = New ARMDataStyle("EndStage", "Int32", 3, "End Stage", "NumberUpDown", "G", False, False, "EndStage", "", True)
    ColInfoColl.Add(dsi, "EndStage")
    dsi = New ARMDataStyle("UEnv", "Single", 0.0, "Stage heat transfer coefficient", "Number", "######0.#######", False, True, "UEnv", "", True)
    ColInfoColl.Add(dsi, "UEnv")
    dsi = New ARMDataStyle("AEnv", "Single", 0.0, "Stage area", "Number", "######0.#######", False, True, "AEnv", "", True)
    ColInfoColl.Add(dsi, "AEnv")
    grd.CreateTableColumns(ColInfoColl)
    grd.SetPrimaryKey("Index")
  End Sub

  ''' <summary>
  ''' Follows the same order as the heat-loss setup, and also subscribes ValidChangeHandler to this
  ''' grid's ValidChanged event.
  ''' </summary>
  Private Sub InitialiseStageHeatCapacities()
    grdHeatCap.ACMIntSetName = "HeatCapSec"
    grdHeatCap.ACMAttribute = "HeatCapSections({0})"
    grdHeatCap.ControlContext = ControlContext
    InitialiseHeatCapacitiesTableInf("StageHeatCapacities", grdHeatCap)
    PopulateHeatCapacitiesColumnInf("StartStage", grdHeatCap.ACMAttribute, grdHeatCap)
    PopulateHeatCapacitiesColumnInf("EndStage", grdHeatCap.ACMAttribute, grdHeatCap)
    PopulateHeatCapacitiesColumnInf("Mass", grdHeatCap.ACMAttribute, grdHeatCap)
    PopulateHeatCapacitiesColumnInf("HeatCapacity", grdHeatCap.ACMAttribute, grdHeatCap)

    grdHeatCap.IndexIsComponentList = False
    grdHeatCap.AllowDeleteRow = True
    grdHeatCap.AllowTotalsRow = False
    grdHeatCap.AllowAddnewRow = True
    grdHeatCap.HasSections = True
    grdHeatCap.FinishInitialisation()
    grdHeatCap.Grid.DisplayLayout.Bands(0).Columns(0).Width = 70
    AddHandler grdHeatCap.ValidChanged, New BatchSep.ctlABSForm.ValidChangedEventHandler(AddressOf ValidChangeHandler)
  End Sub

  ''' <summary>
  ''' Same layout as the heat-loss table, with Mass and HeatCapacity in place of UEnv and AEnv. The
  ''' HeatCapacity column carries "Cp" as its ninth argument, while the populate calls use the
  ''' column key HeatCapacity.
  ''' </summary>
  Private Sub InitialiseHeatCapacitiesTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
    Dim ColInfoColl As New Collection, dsi As ARMDataStyle
    grd.Table = Nothing
    grd.Table = New DataTable
    grd.TableName = TableName
    'Add columns here
    dsi = New ARMDataStyle("Index", "String", 0, "", "String", "", True, False, "")
    ColInfoColl.Add(dsi, "Index")
    dsi = New ARMDataStyle("StartStage", "Int32", 2, "Start Stage", "NumberUpDown", "G", False, False, "StartStage", "", True)
    ColInfoColl.Add(dsi, "StartStage")
    dsi = New ARMDataStyle("EndStage", "Int32", 3, "End Stage", "NumberUpDown", "G", False, False, "EndStage", "", True)
    ColInfoColl.Add(dsi, "EndStage")
    dsi = New ARMDataStyle("Mass", "Single", 250.0, "Stage mass", "Number", "######0.#######", False, True, "Mass", "", True)
    ColInfoColl.Add(dsi, "Mass")
    dsi = New ARMDataStyle("HeatCapacity", "Single", 10.0, "Stage heat capacity", "Number", "######0.#######", False, True, "Cp", "", True)
    ColInfoColl.Add(dsi, "HeatCapacity")
    grd.CreateTableColumns(ColInfoColl)
    grd.SetPrimaryKey("Index")
  End Sub

  ''' <summary>
  ''' Same algorithm as PopulateHeatLossColumnInf. Here the section list is always read from
  ''' grdHeatCap's set name whatever grid is passed.
  ''' </summary>
  Private Sub PopulateHeatCapacitiesColumnInf(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)
    Dim List As Object, Index As Integer, MyRow As DataRow
    Dim Column As UltraGridColumn, ColInfo As ARMGridColInfo
    Dim ARMAttribute As String, ARMUnits As String, ColTable As DataTable
    Dim Row As DataRow = Nothing, item As Integer, value As String, OldStage As Integer

    List = ControlContext.Resolve(grdHeatCap.ACMIntSetName).value
    grd.IsInitialising = True
    Column = grd.Grid.DisplayLayout.Bands(0).Columns(key)
    ColTable = grd.Table
    ColInfo = CType(Column.Tag, ARMGridColInfo)
    ColInfo.Route = Route
    If grd.HasUnitsRow Then
      ' When the units row is added it nulls Mass as well as the stage columns. HeatCapacity is
      ' left to the column defaults.
      If ColTable.Rows.Count = 0 Then
        MyRow = ColTable.NewRow
        MyRow("Index") = String.Empty
        MyRow("StartStage") = DBNull.Value
        MyRow("EndStage") = DBNull.Value
        MyRow("Mass") = DBNull.Value
        ColTable.Rows.Add(MyRow)
      End If
      Dim Processed As Boolean = False
      If ColInfo.HasUnits Then
        If Processed = False Then
          MyRow = ColTable.Rows(0)
          grd.CreateUnitsSet(Column, 1)
          If ColInfo.HasUnits Then
            ARMAttribute = String.Format(ColInfo.Route, 1)
            ARMUnits = ControlContext.Resolve(ARMAttribute).units("CurrentUnits")
            MyRow(key) = ARMUnits
          Else
            MyRow(key) = DBNull.Value
          End If
          Processed = True
        End If
      End If
    End If
    If Not List Is Nothing Then
      For Index = 1 To List.count
        item = List.item(Index)
        If ColTable.Rows.Contains(item) Then
          Row = ColTable.Rows.Find(item)
        Else
          Row = ColTable.NewRow
          Row("Index") = item
          ColTable.Rows.Add(Row)
        End If
        Row.BeginEdit()
        ARMAttribute = String.Format(ColInfo.Route, item)
        If ColInfo.HasUnits Then
          value = Utilities.FormatValue(CDbl(ControlContext.Resolve(ARMAttribute).value("CurrentUnits")))
        Else
          value = ControlContext.Resolve(ARMAttribute).value
        End If
        Row(key) = value
        Row.EndEdit()
      Next
      grd.NextIndex = item + 1
    End If
    grd.IsInitialising = False
    OldStage = ControlContext.NStageAct.value - 1
    grd.LowStage = 2
    grd.HighStage = OldStage
  End Sub

  ''' <summary>
  ''' Side duties have one fixed row per internal stage, so row deletion is turned off and only the
  ''' Duty column is populated. The ValidChanged subscription at the end is made on grdHeatLoss.
  ''' </summary>
  Private Sub InitialiseSideDuties()
    grdSideDuty.ACMIntSetName = "Stages"
    grdSideDuty.ACMAttribute = "Stage({0})"
    grdSideDuty.ControlContext = ControlContext
    InitialiseSideDutiesTableInf("SideDuties", grdSideDuty)
    PopulateStageDutyColumnInf("Duty", grdSideDuty.ACMAttribute, grdSideDuty)
    grdSideDuty.IndexIsComponentList = False
    grdSideDuty.AllowDeleteRow = False
    grdSideDuty.AllowTotalsRow = False
    grdSideDuty.HasSections = True
    grdSideDuty.FinishInitialisation()
    grdSideDuty.Grid.DisplayLayout.Bands(0).Columns(0).Width = 70
    AddHandler grdHeatLoss.ValidChanged, New BatchSep.ctlABSForm.ValidChangedEventHandler(AddressOf ValidChangeHandler)
  End Sub

  ''' <summary>
  ''' Stage holds the stage number shown beside each duty. Its ninth argument is "Stage", and its
  ''' last argument is False where the other columns pass True.
  ''' </summary>
  Private Sub InitialiseSideDutiesTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
    Dim ColInfoColl As New Collection, dsi As ARMDataStyle
    grd.Table = Nothing
    grd.Table = New DataTable
    grd.TableName = TableName
    'Add columns here
    dsi = New ARMDataStyle("Index", "String", 0, "", "String", "", True, False, "")
    ColInfoColl.Add(dsi, "Index")
    dsi = New ARMDataStyle("Stage", "Int32", "2", "Stage", "SimpleText", "G", False, False, "Stage", "", False)
    ColInfoColl.Add(dsi, "Stage")
    dsi = New ARMDataStyle("Duty", "Single", 0.0, "Duty", "Number", "######0.#######", False, True, "Duty", "", True)
    ColInfoColl.Add(dsi, "Duty")
    grd.CreateTableColumns(ColInfoColl)
    grd.SetPrimaryKey("Index")
  End Sub

  ''' <summary>
  ''' Fills one column with a row for each stage from 2 to NStageAct - 1, skipping the first and
  ''' last stages. For example, NStageAct = 5 gives rows for stages 2, 3 and 4. With fewer than 3
  ''' stages nothing is done, not even the IsInitialising toggle.
  ''' </summary>
  Private Sub PopulateStageDutyColumnInf(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)
    Dim index As Integer, Row As DataRow, nullable As Double
    Dim Column As UltraGridColumn, ColInfo As ARMGridColInfo
    Dim ARMAttribute As String, ARMUnits As String, ColTable As DataTable
    Dim ncomp As Integer, values As Object, item As String
    Dim RowIdx As Integer = 0

    ncomp = ControlContext.NStageAct.value
    If ncomp >= 3 Then
      grd.IsInitialising = True
      Column = grd.Grid.DisplayLayout.Bands(0).Columns(key)
      ColTable = grd.Table
      ColInfo = CType(Column.Tag, ARMGridColInfo)
      ColInfo.Route = Route
      ' The units row takes its units from Stage(2), the first stage that gets a data row.
      If grd.HasUnitsRow Then
        If ColTable.Rows.Count = 0 Then
          Row = ColTable.NewRow
          Row("Index") = String.Empty
          Row("Stage") = DBNull.Value
          ColTable.Rows.Add(Row)
        End If
        Dim Processed As Boolean = False
        If ColInfo.HasUnits Then
          If Processed = False Then
            Row = ColTable.Rows(0)
            grd.CreateUnitsSet(Column, 2)
            If ColInfo.HasUnits Then
              ARMAttribute = String.Format(ColInfo.Route, 2)
              ARMUnits = ControlContext.Resolve(ARMAttribute).units("CurrentUnits")
              Row(key) = ARMUnits
            Else
              Row(key) = DBNull.Value
            End If
            Processed = True
          End If
        End If
      End If
      ' Stage numbers serve as both Index and Stage values, so repeat calls find existing rows
      ' instead of adding duplicates.
      For index = 2 To ncomp - 1
        If ColTable.Rows.Contains(index) Then
          Row = ColTable.Rows.Find(index)
        Else
          Row = ColTable.NewRow
          Row("Index") = index
          Row("Stage") = index
          ColTable.Rows.Add(Row)
        End If
        Row.BeginEdit()
        ARMAttribute = String.Format(ColInfo.Route, index)
        values = ControlContext.Resolve(ARMAttribute)
        ' A Single column gets its value formatted and then converted back to Double, so the
        ' stored number matches the displayed precision. Other column types store the raw resolved
        ' value.
        If ColInfo.DataType Is GetType(Single) Then
          If ColInfo.HasUnits Then
            nullable = CDbl(Utilities.FormatValue(CDbl(values.value("CurrentUnits"))))
          Else
            nullable = CDbl(Utilities.FormatValue(CDbl(values.value)))
          End If
          Row(key) = nullable
        Else
          Row(key) = values.value
        End If

        ' RowIdx is incremented before use, so the first stage row maps to grid row 1, past the
        ' units row at row 0. This relies on grid rows following table order. For example, stage 2
        ' is grid row 1 and stage 3 is grid row 2.
        RowIdx += 1
        grd.SetCellColour(grd.Grid.DisplayLayout.Rows(RowIdx).Cells(key), values)
        ' ToolTip is overwritten on every pass, so the column keeps the description of the last
        ' stage read.
        item = values.description()
        ColInfo.ToolTip = item
      Next
      grd.IsInitialising = False
    End If
  End Sub

  ''' <summary>
  ''' Registers an info message for each named control, keyed by control name. The drum entries sit
  ''' top-left and the others top-right.
  ''' </summary>
  Public Overrides Sub InitialiseInfo()
    Info.Add("chkHeatLoss", New BatchSep.InfoItem("Stage heat loss table only allowed when this check box is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblAmbient", New BatchSep.InfoItem("Ambient temperature only allowed when" & vbCrLf & "Model heat loss to environment is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblHeatTransferCoeff", New BatchSep.InfoItem("Heat transfer coefficient only allowed when" & vbCrLf & "Model heat loss to environment is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblArea", New BatchSep.InfoItem("Heat transfer area only allowed when" & vbCrLf & "Model heat loss to environment is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblDrumHL", New BatchSep.InfoItem("Drum heat transfer coeffient and area only allowed when" & vbCrLf & "Reflux drum required is checked on Setup form", ErrorIconAlignment.TopLeft))
    Info.Add("chkHeatCapacities", New BatchSep.InfoItem("Stage heat capacity table only allowed when this check box is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblMass", New BatchSep.InfoItem("Mass only allowed when" & vbCrLf & "Model stage heat capacities is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblHeatCapacity", New BatchSep.InfoItem("Heat capacity only allowed when" & vbCrLf & "Model stage heat capacities is checked", ErrorIconAlignment.TopRight))
    Info.Add("lblDrum", New BatchSep.InfoItem("Drum mass and heat capacity only allowed when" & vbCrLf & "Reflux drum required is checked on Setup form", ErrorIconAlignment.TopLeft))
  End Sub

  ''' <summary>
  ''' Links label enable changes to EnableLabelInfo. Only labels are wired here; the two check boxes
  ''' registered in InitialiseInfo get no handler in this routine.
  ''' </summary>
  Private Sub InitialiseHandlers()
    AddHandler lblAmbient.EnabledChanged, AddressOf EnableLabelInfo
    AddHandler lblHeatTransferCoeff.EnabledChanged, AddressOf EnableLabelInfo
    AddHandler lblArea.EnabledChanged, AddressOf EnableLabelInfo
    AddHandler lblDrum.EnabledChanged, AddressOf EnableLabelInfo
    AddHandler lblMass.EnabledChanged, AddressOf EnableLabelInfo
    AddHandler lblHeatCapacity.EnabledChanged, AddressOf EnableLabelInfo
    AddHandler lblDrumHL.EnabledChanged, AddressOf EnableLabelInfo
  End Sub

  ''' <summary>
  ''' This routine and the two that follow change visibility, not Enabled, for a mode label and its
  ''' heat/cool radio buttons.
  ''' </summary>
  Private Sub EnableJacketMode(ByVal state As Boolean)
    lblJacketMode.Visible = state
    rbJacketHeat.Visible = state
    rbJacketCool.Visible = state
  End Sub

  Private Sub EnableCoilMode(ByVal state As Boolean)
    lblCoilMode.Visible = state
    rbCoilHeat.Visible = state
    rbCoilCool.Visible = state
  End Sub

  Private Sub EnableExtHXMode(ByVal state As Boolean)
    lblExtHXMode.Visible = state
    rbExtHXHeat.Visible = state
    rbExtHXCool.Visible = state
  End Sub

  ''' <summary>
  ''' Only vertical pots have editable jacket heights. A horizontal pot disables every jacket
  ''' geometry control whatever `state` is.
  ''' </summary>
  Private Sub EnableJacketGeometry(ByVal state As Boolean)
    'Depends on whether vertical or horizontal
    If ControlContext.Pot.Orientation.value = "Vertical" Then
      chkJacketCoversHead.Enabled = state
      ' Enabled was set from `state` just above, so with state False the Else branch also disables
      ' the bottom height. With state True and the head covered, the bottom height stays disabled.
      If chkJacketCoversHead.Enabled And chkJacketCoversHead.Checked Then
        lblJacketBottom.Enabled = False
        txtJacketBottomHeight.Enabled = False
      Else
        lblJacketBottom.Enabled = state
        txtJacketBottomHeight.Enabled = state
      End If
      lblJacketTop.Enabled = state
      txtJacketTopHeight.Enabled = state
      cmbJacketUOM.Enabled = state
    Else
      chkJacketCoversHead.Enabled = False
      lblJacketBottom.Enabled = False
      txtJacketBottomHeight.Enabled = False
      lblJacketTop.Enabled = False
      txtJacketTopHeight.Enabled = False
      cmbJacketUOM.Enabled = False
    End If
    ' InitialiseJacketGeometry runs whenever state is True, including for horizontal pots whose
    ' controls stay disabled.
    If state = True Then InitialiseJacketGeometry()
  End Sub

  ''' <summary>
  ''' Coil geometry toggles every coil field together and reloads it when enabled.
  ''' </summary>
  Private Sub EnableCoilGeometry(ByVal state As Boolean)
    'Independent of vertical or horizontal
    lblCoilBottom.Enabled = state
    txtCoilBottomHeight.Enabled = state
    lblCoilTop.Enabled = state
    txtCoilTopHeight.Enabled = state
    cmbCoilUOM.Enabled = state
    lblCoilArea.Enabled = state
    txtCoilArea.Enabled = state
    cmbCoilAreaUOM.Enabled = state
    If state = True Then InitialiseCoilGeometry()
  End Sub

  ''' <summary>
  ''' Enables area and mass-flow fields together. Unlike the jacket and coil routines, it reloads
  ''' nothing when enabled.
  ''' </summary>
  Private Sub EnableExtHXGeometry(ByVal state As Boolean)

    lblExtHXArea.Enabled = state
    txtExtHXArea.Enabled = state
    cmbExtHXAreaUOM.Enabled = state

    lblExtHXMassFlow.Enabled = state
    txtExtHXMassFlow.Enabled = state
    cmbExtHXMassFlowUOM.Enabled = state

  End Sub

  ''' <summary>
  ''' Does nothing for a Nothing control. Otherwise it mirrors the enabled state in the tree node's
  ''' text colour, using window text when enabled and grey text when disabled.
  ''' </summary>
  Private Sub EnableChild(ByVal ctl As ATNodeControl, ByVal state As Boolean)
    If Not ctl Is Nothing Then
      ctl.Enabled = state
      If state = True Then
        ctl.TreeNode.ForeColor = SystemColors.WindowText
      Else
        ctl.TreeNode.ForeColor = SystemColors.GrayText
      End If
    End If
  End Sub

  ''' <summary>
  ''' Cascades the state to the heat/cool check boxes, the mode controls and the jacket geometry
  ''' before setting the group box itself.
  ''' </summary>
  Private Sub EnableJacket(ByVal state As Boolean)
    chkJacketHeat.Enabled = state
    chkJacketCool.Enabled = state
    lblJacketMode.Enabled = state
    rbJacketHeat.Enabled = state
    rbJacketCool.Enabled = state
    EnableJacketGeometry(state)
    gpbJacket.Enabled = state
  End Sub

End Class
