''' <summary>
''' Results panel with three tabs: reflux flows and ratios, drum holdup, and per-component drum
''' composition. Each tab has its own basis combo and units combo.
''' </summary>
Friend Class ctlRefluxResults
    Inherits ctlABSForm
    Private listReflux As ArrayList
    Private listHoldup As ArrayList
    Private listComp As ArrayList
    Private listComps As ArrayList           'List of components in the reactor
    ''' <summary>
    ''' One editor combo per grid is created once and reused. The table builders add it to the grid
    ''' only if it is missing.
    ''' </summary>
    Private WithEvents refluxUnits As New ComboBox
    Private WithEvents holdupUnits As New ComboBox
    Private WithEvents compUnits As New ComboBox
    Private isNavigating As Boolean = False
    Private rootPath As String          'Path to this unit operation

    ''' <summary>
    ''' Describes one row of a results grid. The lists of these entries define the row order of
    ''' their grid.
    ''' </summary>
    Private Structure varInfo
        Public VarPath As String        'Path to the variable (values in the grid will have {0}, replaced with a component)
        Public DisplayName As String    'The name we show the user, variable name tends to be something like xm
        Public UOMPath As String        'Path to the units (again, may have {0} in the path)
        Public Tag 'Not used by all grids
    End Structure
    ''' <summary>
    ''' Fills the basis combos, builds the three lists and tables, then shows the selected tab.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        ' For the Pot configuration or Fitting run mode, nothing is initialised and the grids stay
        ' empty.
        If ControlContext.Configuration.value = "Pot" Or ControlContext.ABSRunMode.value = "Fitting" Then Return

        MyBase.InitialiseFields()

        'Set the help namespace
        HelpProviderRefluxResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        grdComp.HidePlot()
        grdHoldup.HidePlot()
        grdReflux.HidePlot()

        ' The basis combos must be filled first because the list builders read their SelectedItem.
        ' The lists and rootPath must exist before the tables are built.
        BuildBasisCombos()
        BuildLists()
        BuildRefluxTable()
        BuildHoldupTable()
        BuildCompTable()
        UpdateResults()
    End Sub

    Private Sub BuildBasisCombos()
        ' Until this is cleared, the basis handlers return early. They must not write ResultsBasis
        ' back or rebuild tables before the lists exist.
        isNavigating = True

        'Build the Reflux basis combo
        cboRefluxBasis.Items.Clear()
        cboRefluxBasis.Items.Add("Mass")
        cboRefluxBasis.Items.Add("Mole")
        ' FindString returns -1 when ResultsBasis matches neither item, which leaves nothing
        ' selected. The list builders then use the mass paths.
        cboRefluxBasis.SelectedIndex = cboRefluxBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)

        'Build the Holdup basis combo
        cboHoldupBasis.Items.Clear()
        cboHoldupBasis.Items.Add("Mass")
        cboHoldupBasis.Items.Add("Mole")
        cboHoldupBasis.SelectedIndex = cboHoldupBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)

        'Build the Composition basis combo
        cboCompBasis.Items.Clear()
        cboCompBasis.Items.Add("Mass")
        cboCompBasis.Items.Add("Mole")
        cboCompBasis.SelectedIndex = cboCompBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)

        isNavigating = False
    End Sub

    Private Sub BuildLists()
        Dim compName As Object
        ' The holdup and composition tabs are disabled without a drum, and their lists stay empty.
        Dim drumExists As Boolean = object.Equals(ControlContext.RefluxDrum.Value, "Yes")      'Is the drum switched on?

        rootPath = ControlContext.GetPath           'Get the path to this reaction

        ' Disabling the pages keeps their grids visible but not usable.
        tpgHoldup.Enabled = drumExists              'Disable the results tabs if there is no drum
        tpgComp.Enabled = drumExists                'Disable the results tabs if there is no drum

        'Find out which components are present.
        listComps = New ArrayList
        For Each compName In ControlContext.ComponentList.Components
            listComps.Add(compName)
        Next

        'Build the reflux list
        BuildRefluxList()

        'Build the holdup list
        BuildHoldupList()

        'Build the composition list
        BuildCompList()
    End Sub

    Private Sub BuildRefluxList()
        ' RefluxExists and Reflux2Exists test different ValidPhases values, so at most one is
        ' true. Both also need InitMode "Normal", and otherwise the list stays empty.
        Dim RefluxExists As Boolean = object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid") AndAlso Object.Equals(ControlContext.InitMode.Value, "Normal")      'Is there a reflux system
        Dim Reflux2Exists As Boolean = (Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser")) AndAlso Object.Equals(ControlContext.InitMode.Value, "Normal")
        ' A single liquid 1 reflux exists exactly when a liquid 2 reflux exists.
        Dim Reflux1Exists As Boolean = Reflux2Exists
        ' If nothing is selected, the basis counts as mass.
        Dim isBasisMole As Boolean = Object.Equals(cboRefluxBasis.SelectedItem, "Mole")
        Dim DisplayInfo As varInfo

        'Build the list of reflux values
        listReflux = New ArrayList

        'Reflux flow rate is available for Vapor-Liquid types
        If RefluxExists Then
            'Variable name
            If isBasisMole Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Reflux flow rate"  'The user's name for this variable
                DisplayInfo.VarPath = "Reflux(1).F"           'and the variable type
                DisplayInfo.UOMPath = "Reflux(1).F"           'The path to the units within ctlcontext
                listReflux.Add(DisplayInfo)                         'this variable's information
            Else
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Reflux flow rate"  'The user's name for this variable
                DisplayInfo.VarPath = "Reflux(1).Fm"           'and the variable type
                DisplayInfo.UOMPath = "Reflux(1).Fm"           'The path to the units within ctlcontext
                listReflux.Add(DisplayInfo)                         'this variable's information
            End If
        End If

        'Liquid 1 reflux flow rate is available by default for Vapor-Liquid-Liquid types
        If Reflux1Exists Then
            If isBasisMole Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid 1 reflux flow rate"  'The user's name for this variable
                DisplayInfo.VarPath = "Reflux1(1).F"           'and the variable type
                DisplayInfo.UOMPath = "Reflux1(1).F"           'The path to the units within ctlcontext
                listReflux.Add(DisplayInfo)                         'this variable's information
            Else
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid 1 reflux flow rate"  'The user's name for this variable
                DisplayInfo.VarPath = "Reflux1(1).Fm"           'and the variable type
                DisplayInfo.UOMPath = "Reflux1(1).Fm"           'The path to the units within ctlcontext
                listReflux.Add(DisplayInfo)                         'this variable's information
            End If
        End If

        'Liquid 2 reflux flow rate is available only for the Vapor-Liquid-Liquid init mode
        If Reflux2Exists Then
            If isBasisMole Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid 2 reflux flow rate"  'The user's name for this variable
                DisplayInfo.VarPath = "Reflux2(1).F"           'and the variable type
                DisplayInfo.UOMPath = "Reflux2(1).F"           'The path to the units within ctlcontext
                listReflux.Add(DisplayInfo)                         'this variable's information
            Else
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid 2 reflux flow rate"  'The user's name for this variable
                DisplayInfo.VarPath = "Reflux2(1).Fm"           'and the variable type
                DisplayInfo.UOMPath = "Reflux2(1).Fm"           'The path to the units within ctlcontext
                listReflux.Add(DisplayInfo)                         'this variable's information
            End If
        End If

        'Reflux ratio is available for Vapor-Liquid types
        If RefluxExists Then
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Reflux ratio"  'The user's name for this variable
            DisplayInfo.VarPath = "Split.RefluxRatioC"           'and the variable type
            ' The ratio has no units path, so its units cell stays blank.
            DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
            listReflux.Add(DisplayInfo)                         'this variable's information
        End If

        'Reflux 1 ratio is available for the VLL mode
        If Reflux1Exists Then
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Liquid 1 reflux ratio"  'The user's name for this variable
            DisplayInfo.VarPath = "Split.RefluxRatio1C"           'and the variable type
            DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
            listReflux.Add(DisplayInfo)                         'this variable's information
        End If

        'Reflux 2 ratio is available for the VLL mode
        If Reflux2Exists Then
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Liquid 2 reflux ratio"  'The user's name for this variable
            DisplayInfo.VarPath = "Split.RefluxRatio2C"           'and the variable type
            DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
            listReflux.Add(DisplayInfo)                         'this variable's information
        End If
    End Sub

    Private Sub BuildHoldupList()
        Dim holdupExists As Boolean = (Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid") AndAlso Object.Equals(ControlContext.InitMode.Value, "Normal"))
        Dim Liquid2Exists As Boolean = (Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser")) AndAlso Object.Equals(ControlContext.InitMode.Value, "Normal")
        Dim Liquid1Exists As Boolean = Liquid2Exists
        Dim DrumExists As Boolean = object.Equals(ControlContext.RefluxDrum.Value, "Yes")      'Is the drum switched on?
        Dim isBasisMole As Boolean = Object.Equals(cboHoldupBasis.SelectedItem, "Mole")
        Dim DisplayInfo As varInfo

        'Build the list of holdup values
        listHoldup = New ArrayList

        ' With no drum the list stays empty, and BuildHoldupTable sizes the grid to 0 x 0.
        If DrumExists Then
            'Liquid level is always available
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Liquid level"  'The user's name for this variable
            DisplayInfo.VarPath = "Drum(1).Level"           'and the variable type
            DisplayInfo.UOMPath = "Drum(1).Level"           'The path to the units within ctlcontext
            listHoldup.Add(DisplayInfo)                         'this variable's information

            'Liquid interface level is available if there is a 2nd liquid phase.
            If Liquid1Exists OrElse Liquid2Exists Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid interface level"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).Level_L2"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Level_L2"           'The path to the units within ctlcontext
                listHoldup.Add(DisplayInfo)                         'this variable's information
            End If

            'Liquid holdup is always available
            If isBasisMole Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid holdup"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).Ml"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Ml"           'The path to the units within ctlcontext
                listHoldup.Add(DisplayInfo)                         'this variable's information
            Else
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid holdup"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).Mml"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Mml"           'The path to the units within ctlcontext
                listHoldup.Add(DisplayInfo)                         'this variable's information
            End If

            'Liquid 1 holdup is only available for Liquid1
            If Liquid1Exists Then
                If isBasisMole Then
                    DisplayInfo = New varInfo
                    DisplayInfo.DisplayName = "Liquid 1 holdup"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).Ml1"           'and the variable type
                    DisplayInfo.UOMPath = "Drum(1).Ml1"           'The path to the units within ctlcontext
                    listHoldup.Add(DisplayInfo)                         'this variable's information
                Else
                    DisplayInfo = New varInfo
                    DisplayInfo.DisplayName = "Liquid 1 holdup"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).Mml1"           'and the variable type
                    DisplayInfo.UOMPath = "Drum(1).Mml1"           'The path to the units within ctlcontext
                    listHoldup.Add(DisplayInfo)                         'this variable's information
                End If
            End If

            'Liquid 2 holdup is only available for Liquid2.
            If Liquid2Exists Then
                If isBasisMole Then
                    DisplayInfo = New varInfo
                    DisplayInfo.DisplayName = "Liquid 2 holdup"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).Ml2"           'and the variable type
                    DisplayInfo.UOMPath = "Drum(1).Ml2"           'The path to the units within ctlcontext
                    listHoldup.Add(DisplayInfo)                         'this variable's information
                Else
                    DisplayInfo = New varInfo
                    DisplayInfo.DisplayName = "Liquid 2 holdup"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).Mml2"           'and the variable type
                    DisplayInfo.UOMPath = "Drum(1).Mml2"           'The path to the units within ctlcontext
                    listHoldup.Add(DisplayInfo)                         'this variable's information
                End If
            End If

            'Liquid volume is always available
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Liquid volume"  'The user's name for this variable
            DisplayInfo.VarPath = "Drum(1).Vl"           'and the variable type
            DisplayInfo.UOMPath = "Drum(1).Vl"           'The path to the units within ctlcontext
            listHoldup.Add(DisplayInfo)                         'this variable's information

            'Liquid 1 volume is only available for Liquid1
            If Liquid1Exists Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid 1 volume"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).Vl1"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Vl1"           'The path to the units within ctlcontext
                listHoldup.Add(DisplayInfo)                         'this variable's information
            End If

            'Liquid 2 volume is only available for Liquid2
            If Liquid2Exists Then
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid 2 volume"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).Vl2"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Vl2"           'The path to the units within ctlcontext
                listHoldup.Add(DisplayInfo)                         'this variable's information
            End If

            'Temperature is always available
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Temperature"  'The user's name for this variable
            DisplayInfo.VarPath = "Drum(1).T"           'and the variable type
            DisplayInfo.UOMPath = "Drum(1).T"           'The path to the units within ctlcontext
            listHoldup.Add(DisplayInfo)                         'this variable's information

            'Heat is always available
            DisplayInfo = New varInfo
            DisplayInfo.DisplayName = "Heat transfer to environment"  'The user's name for this variable
            DisplayInfo.VarPath = "Drum(1).QEnv"           'and the variable type
            DisplayInfo.UOMPath = "Drum(1).QEnv"           'The path to the units within ctlcontext
            listHoldup.Add(DisplayInfo)                         'this variable's information
        End If
    End Sub

    Private Sub BuildCompList()
        Dim compExists As Boolean = (Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid") AndAlso Object.Equals(ControlContext.InitMode.Value, "Normal"))
        Dim Liquid2Exists As Boolean = (Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser")) AndAlso Object.Equals(ControlContext.InitMode.Value, "Normal")
        Dim Liquid1Exists As Boolean = Liquid2Exists
        Dim DrumExists As Boolean = object.Equals(ControlContext.RefluxDrum.Value, "Yes")      'Is the drum switched on?
        Dim isBasisMole As Boolean = Object.Equals(cboCompBasis.SelectedItem, "Mole")
        Dim DisplayInfo As varInfo

        'Build the list of comp values
        listComp = New ArrayList

        'Only build the list if the drum exists
        If DrumExists Then
            'The holdup values depend on the basis
            If isBasisMole Then
                'Variable name
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Component holdup"  'The user's name for this variable
                ' {0} is replaced with the quoted component name. For example, component A gives
                ' Drum(1).Mc("A").
                DisplayInfo.VarPath = "Drum(1).Mc({0})"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Mc({0})"           'The path to the units within ctlcontext
                listComp.Add(DisplayInfo)                         'this variable's information

                'Composition
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid composition"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).x({0})"           'and the variable type
                ' An empty UOMPath means no units cell. A blank cell goes in the units column and
                ' the update skips the units refresh.
                DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
                listComp.Add(DisplayInfo)                         'this variable's information
            Else
                'Variable name
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Component holdup"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).Mmc({0})"           'and the variable type
                DisplayInfo.UOMPath = "Drum(1).Mmc({0})"           'The path to the units within ctlcontext
                listComp.Add(DisplayInfo)                         'this variable's information

                'Composition
                DisplayInfo = New varInfo
                DisplayInfo.DisplayName = "Liquid composition"  'The user's name for this variable
                DisplayInfo.VarPath = "Drum(1).xm({0})"           'and the variable type
                DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
                listComp.Add(DisplayInfo)                         'this variable's information
            End If

            'Liquid 1 composition is only available for Liquid1
            If Liquid1Exists Then
                If isBasisMole Then
                    ' This reuses DisplayInfo from the preceding composition entry and overwrites
                    ' its three fields before adding it.
                    DisplayInfo.DisplayName = "Liquid 1 composition"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).x1({0})"           'and the variable type
                    DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
                    listComp.Add(DisplayInfo)                         'this variable's information
                Else
                    DisplayInfo = New varInfo
                    DisplayInfo.DisplayName = "Liquid 1 composition"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).xm1({0})"           'and the variable type
                    DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
                    listComp.Add(DisplayInfo)                         'this variable's information
                End If
            End If

            'Liquid 2 composition is only available for Liquid2.
            If Liquid2Exists Then
                If isBasisMole Then
                    DisplayInfo.DisplayName = "Liquid 2 composition"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).x2({0})"           'and the variable type
                    DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
                    listComp.Add(DisplayInfo)                         'this variable's information
                Else
                    DisplayInfo = New varInfo
                    DisplayInfo.DisplayName = "Liquid 2 composition"  'The user's name for this variable
                    DisplayInfo.VarPath = "Drum(1).xm2({0})"           'and the variable type
                    DisplayInfo.UOMPath = ""           'The path to the units within ctlcontext
                    listComp.Add(DisplayInfo)                         'this variable's information
                End If
            End If
        End If
    End Sub

    Private Sub BuildRefluxTable()
        Dim rowCount As Integer 'Counters for the loops
        Dim DisplayInfo As varInfo      'Display info for this variable in the loop
        Dim VarHeaderCell, ValueHeaderCell, UnitHeaderCell As CellColHeaderResultsGrid
        Dim trowHeader As CellRowHeaderResultsGrid
        Dim DataVar As CellDataResultsGrid
        Dim UnitsData As CellUnitsResultsGrid

        'Redim as we need a row at the top for units and no. of variables in list
        If listReflux.Count = 0 Then
            ' With an empty list the grid is cleared and no header or units combo is added.
            ' UpdateRefluxTable then loops zero times.
            grdReflux.Redim(0, 0)
            Exit Sub
        Else
            ' There is one header row, and the columns are name, value and units. For example, 3
            ' entries give a 4 x 3 grid.
            grdReflux.Redim(listReflux.Count + 1, 3)
        End If

        grdReflux.FixedRows = 1
        grdReflux.FixedColumns = 1

        'First cell.
        grdReflux(0, 0) = New CellColTLHeaderResultsGrid()

        'This next block could be written more succinstly, but it is like this for clarity.  We will alter this for 3+ columns
        'Build the variable header cell and add it to grid (the value column).
        ValueHeaderCell = New CellColHeaderResultsGrid("Value")
        With ValueHeaderCell
            .IsSelectable = True
            .CBText = ""

            'Add the variables to the header
            For rowCount = 0 To listReflux.Count - 1
                DisplayInfo = CType(listReflux(rowCount), varInfo)
                ' CBText holds the full path, rootPath followed by the relative VarPath. Resolve
                ' is given the relative VarPath alone.
                .CBText += rootPath & "." & DisplayInfo.VarPath
                ' The paths are joined by line breaks, with none after the last one.
                If rowCount <> listReflux.Count - 1 Then .CBText += vbCrLf
            Next
        End With
        grdReflux(0, 1) = ValueHeaderCell

        'Build the unit header cell and add it to grid (the unit column).
        ValueHeaderCell = New CellColHeaderResultsGrid("Units")
        ValueHeaderCell.IsSelectable = False
        grdReflux(0, 2) = ValueHeaderCell

        'The row header column
        For rowCount = 0 To listReflux.Count - 1
            DisplayInfo = CType(listReflux(rowCount), varInfo)
            trowHeader = New CellRowHeaderResultsGrid(DisplayInfo.DisplayName)
            trowHeader.CBText = rootPath & "." & DisplayInfo.VarPath
            grdReflux(rowCount + 1, 0) = trowHeader
        Next

        'Add the combo box to the grid.
        If Not grdReflux.Controls.Contains(refluxUnits) Then grdReflux.Controls.Add(refluxUnits)

        'Now if we have units we are interested in then add them as CellUnitsVar.  Otherwise just add a blank.
        For rowCount = 0 To listReflux.Count - 1
            DisplayInfo = CType(listReflux(rowCount), varInfo)

            ' Only rows with a units path get a units cell tied to the shared combo.
            ' UpdateComboUnits is called to fill the combo for the clicked row.
            If DisplayInfo.UOMPath <> "" Then
                UnitsData = New CellUnitsResultsGrid(ControlContext.Resolve(DisplayInfo.UOMPath).Units)
                ' All unit cells of this grid share the one refluxUnits combo.
                UnitsData.Units = refluxUnits
                refluxUnits.DropDownStyle = ComboBoxStyle.DropDownList
                UnitsData.UUDelegate = AddressOf Me.UpdateComboUnits
                grdReflux(rowCount + 1, 2) = UnitsData
            Else
                DataVar = New CellDataResultsGrid("")
                grdReflux(rowCount + 1, 2) = DataVar
            End If
        Next

        'Now the data
        For rowCount = 0 To listReflux.Count - 1
            DisplayInfo = CType(listReflux(rowCount), varInfo)
            DataVar = New CellDataResultsGrid("")
            DataVar.CBText = rootPath & "." & DisplayInfo.VarPath
            grdReflux(rowCount + 1, 1) = DataVar
        Next

    End Sub

    Private Sub BuildHoldupTable()
        Dim rowCount As Integer 'Counters for the loops
        Dim DisplayInfo As varInfo      'Display info for this variable in the loop
        Dim VarHeaderCell, ValueHeaderCell, UnitHeaderCell As CellColHeaderResultsGrid
        Dim trowHeader As CellRowHeaderResultsGrid
        Dim DataVar As CellDataResultsGrid
        Dim UnitsData As CellUnitsResultsGrid

        'Redim as we need a row at the top for units and no. of variables in list
        If listHoldup.Count = 0 Then
            grdHoldup.Redim(0, 0)
            Exit Sub
        Else
            grdHoldup.Redim(listHoldup.Count + 1, 3)    '+1 for the header at the top.
        End If

        grdHoldup.FixedRows = 1
        grdHoldup.FixedColumns = 1

        'First cell.
        grdHoldup(0, 0) = New CellColTLHeaderResultsGrid()

        'This next block could be written more succinstly, but it is left like this for clarity.  We will alter this
        'for  the case of 3+ columns.
        'Build the variable header cell and add it to grid (the value column).
        ValueHeaderCell = New CellColHeaderResultsGrid("Value")
        With ValueHeaderCell
            .IsSelectable = True
            .CBText = ""

            'add the variables to the header
            For rowCount = 0 To listHoldup.Count - 1
                DisplayInfo = CType(listHoldup(rowCount), varInfo)
                .CBText += rootPath & "." & DisplayInfo.VarPath
                If rowCount <> listHoldup.Count - 1 Then .CBText += vbCrLf
            Next
        End With
        grdHoldup(0, 1) = ValueHeaderCell

        'Build the unit header cell and add it to grid (the unit column).
        ValueHeaderCell = New CellColHeaderResultsGrid("Units")
        ValueHeaderCell.IsSelectable = False
        grdHoldup(0, 2) = ValueHeaderCell

        'The row header column
        For rowCount = 0 To listHoldup.Count - 1
            DisplayInfo = CType(listHoldup(rowCount), varInfo)
            trowHeader = New CellRowHeaderResultsGrid(DisplayInfo.DisplayName)
            trowHeader.CBText = rootPath & "." & DisplayInfo.VarPath
            grdHoldup(rowCount + 1, 0) = trowHeader
        Next

        'Add the combo box to the grid.
        If Not grdHoldup.Controls.Contains(holdupUnits) Then grdHoldup.Controls.Add(holdupUnits)

        'Now if we have units we are interested in then add them as CellUnitsVar.  Otherwise just add a blank.
        For rowCount = 0 To listHoldup.Count - 1
            DisplayInfo = CType(listHoldup(rowCount), varInfo)

            If DisplayInfo.UOMPath <> "" Then
                UnitsData = New CellUnitsResultsGrid(ControlContext.Resolve(DisplayInfo.UOMPath).Units)
                UnitsData.Units = holdupUnits
                holdupUnits.DropDownStyle = ComboBoxStyle.DropDownList
                UnitsData.UUDelegate = AddressOf Me.UpdateComboUnits
                grdHoldup(rowCount + 1, 2) = UnitsData
            Else
                DataVar = New CellDataResultsGrid("")
                grdHoldup(rowCount + 1, 2) = DataVar
            End If
        Next

        'Now the data
        For rowCount = 0 To listHoldup.Count - 1
            DisplayInfo = CType(listHoldup(rowCount), varInfo)
            DataVar = New CellDataResultsGrid("")
            DataVar.CBText = rootPath & "." & DisplayInfo.VarPath
            grdHoldup(rowCount + 1, 1) = DataVar
        Next
    End Sub

    Private Sub BuildCompTable()
        Dim rowCount, columnCount As Integer           'Counters for the loops
        Dim DisplayInfo As varInfo          'Display info for this variable in the loop
        Dim columnHeader As CellColHeaderResultsGrid
        Dim rowHeader As CellRowHeaderResultsGrid
        Dim DataVar As CellDataResultsGrid

        'Redim as we need a row at the top for units and no. of variables in list plus a column for
        'variable names and one for units
        If listComp.Count = 0 Then
            grdComp.Redim(0, 0)
            Exit Sub
        Else
            ' Column 0 holds names, column 1 units, and columns 2 onward one component each. For
            ' example, 4 entries and 3 components give a 5 x 5 grid.
            grdComp.Redim(listComp.Count + 1, listComps.Count + 2)
        End If

        grdComp.FixedRows = 1
        ' Freezes both the name and unit columns while the component columns scroll.
        grdComp.FixedColumns = 2

        'First cell.
        grdComp(0, 0) = New CellColTLHeaderResultsGrid()

        'Row for units
        columnHeader = New CellColHeaderResultsGrid("Units")
        columnHeader.IsSelectable = False
        grdComp(0, 1) = columnHeader

        'Column for each component
        For columnCount = 0 To listComps.Count - 1
            columnHeader = New CellColHeaderResultsGrid(listComps(columnCount))
            With columnHeader
                .IsSelectable = True
                .CBText = ""

                'First row for units.
                For rowCount = 0 To listComp.Count - 1
                    DisplayInfo = CType(listComp(rowCount), varInfo)
                    ' Each component header carries every variable path of its column, one per
                    ' line, with no trailing line break.
                    .CBText += rootPath & "." & String.Format(DisplayInfo.VarPath, """" & listComps(columnCount) & """")
                    If rowCount <> listComp.Count - 1 Then .CBText += vbCrLf
                Next
            End With
            grdComp(0, columnCount + 2) = columnHeader
        Next

        'Build the row header column
        For rowCount = 0 To listComp.Count - 1
            DisplayInfo = CType(listComp(rowCount), varInfo)
            rowHeader = New CellRowHeaderResultsGrid(DisplayInfo.DisplayName)
            With rowHeader
                .CBText = ""

                'First row for units.
                For columnCount = 0 To listComps.Count - 1
                    .CBText += rootPath & "." & String.Format(DisplayInfo.VarPath, """" & listComps(columnCount) & """")
                    If columnCount <> listComps.Count - 1 Then .CBText += vbCrLf
                Next
            End With
            grdComp(rowCount + 1, 0) = rowHeader
        Next

        'Add the combo box for changing units to the grid
        If Not grdComp.Controls.Contains(compUnits) Then grdComp.Controls.Add(compUnits)

        'Now if we have units of interest then add them as CellUnitsVar.  Otherwise just add a blank.
        For rowCount = 0 To listComp.Count - 1
            DisplayInfo = CType(listComp(rowCount), varInfo)
            If DisplayInfo.UOMPath <> "" Then
                ' Units are read from the first component only. ChangeUnits sets the same unit on
                ' every component, so all columns of a row share it. At least one component is
                ' needed when listComp has entries.
                Dim val As New CellUnitsResultsGrid(ControlContext.Resolve(String.Format(DisplayInfo.UOMPath, """" & listComps(0) & """")).Units)
                val.Units = compUnits
                compUnits.DropDownStyle = ComboBoxStyle.DropDownList
                val.UUDelegate = AddressOf Me.UpdateComboUnits
                grdComp(rowCount + 1, 1) = val
            Else
                DataVar = New CellDataResultsGrid("")
                grdComp(rowCount + 1, 1) = DataVar
            End If
        Next

        'Create the cells and add them to the grid
        For columnCount = 0 To listComps.Count - 1
            For rowCount = 0 To listComp.Count - 1
                DisplayInfo = CType(listComp(rowCount), varInfo)
                DataVar = New CellDataResultsGrid("")
                DataVar.CBText = rootPath & "." & String.Format(DisplayInfo.VarPath, """" & listComps(columnCount) & """")
                grdComp(rowCount + 1, columnCount + 2) = DataVar
            Next
        Next

    End Sub

    ''' <summary>
    ''' The units combo is hidden once focus leaves it.
    ''' </summary>
    Private Sub compUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles compUnits.Leave
        compUnits.Visible = False
    End Sub

    Private Sub holdupUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles holdupUnits.Leave
        holdupUnits.Visible = False
    End Sub

    Private Sub refluxUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles refluxUnits.Leave
        refluxUnits.Visible = False
    End Sub

    ''' <summary>
    ''' The dispatch uses the tab captions. Renaming a tab page in the designer would stop its table
    ''' from updating without any error. Only the visible tab is refreshed, and the others are
    ''' refreshed when their tab is selected.
    ''' </summary>
    Public Overrides Sub UpdateResults()
        If listReflux Is Nothing OrElse listHoldup Is Nothing OrElse listComp Is Nothing Then Return

        'Update the data in the grid
        Select Case tabRefluxResults.SelectedTab.Text
            Case "Reflux"
                UpdateRefluxTable()
            Case "Drum Holdup"
                UpdateHoldupTable()
            Case "Drum Composition"
                UpdateCompTable()
        End Select
    End Sub

    Private Sub UpdateRefluxTable()
        Dim rowCount As Integer                         'Counter for loops
        Dim DisplayInfo As varInfo                  'Display info for this variable in the loop
        'Now update the grid with mass flow rates
        For rowCount = 0 To listReflux.Count - 1
            DisplayInfo = CType(listReflux(rowCount), varInfo)
            ' The value column is rewritten on each update. The units column is rewritten only for
            ' rows with a units path.
            grdReflux(rowCount + 1, 1).Value = FormatValue(ControlContext.Resolve(DisplayInfo.VarPath).Value("CurrentUnits"))
            If Not string.Equals(DisplayInfo.UOMPath, "") Then grdReflux(rowCount + 1, 2).Value = ControlContext.Resolve(DisplayInfo.UOMPath).Units
        Next
        ResizeGrid(grdReflux)
    End Sub

    Private Sub UpdateHoldupTable()
        Dim rowCount As Integer                         'Counter for loops
        Dim DisplayInfo As varInfo                  'Display info for this variable in the loop
        'Now update the grid with mass flow rates
        For rowCount = 0 To listHoldup.Count - 1
            DisplayInfo = CType(listHoldup(rowCount), varInfo)
            grdHoldup(rowCount + 1, 1).Value = FormatValue(ControlContext.Resolve(DisplayInfo.VarPath).Value("CurrentUnits"))
            If Not string.Equals(DisplayInfo.UOMPath, "") Then grdHoldup(rowCount + 1, 2).Value = ControlContext.Resolve(DisplayInfo.UOMPath).Units
        Next
        ResizeGrid(grdHoldup)
    End Sub

    Private Sub UpdateCompTable()
        Dim rowCount, colCount As Integer                         'Counter for loops
        Dim DisplayInfo As varInfo  'Display info for this variable in the loop

        Dim valueTooLow As Boolean = False

        'update the drum compositions variable if we are replacing the inlet streams.  This will update the compositions
        'that might have changed when the replacement inlet stream is set.
        If object.Equals(ControlContext.RefluxDrum.Value, "Yes") And Utilities.IsStandAlone Then
            If ControlContext.ResultsBasis.value = "Mole" Then
                ControlContext.UpdateVariables("Drum(1).Mc", "Drum(1).x", "Drum(1).x1", "Drum(1).x2")
            Else
                ControlContext.UpdateVariables("Drum(1).Mmc", "Drum(1).xm", "Drum(1).xm1", "Drum(1).xm2")
            End If
        End If

        'Now update the grid with mass flow rates
        For rowCount = 0 To listComp.Count - 1
            DisplayInfo = CType(listComp(rowCount), varInfo)
            'First update the units
            If Not string.Equals(DisplayInfo.UOMPath, "") Then grdComp(rowCount + 1, 1).Value = ControlContext.Resolve(String.Format(DisplayInfo.UOMPath, """" & listComps(0) & """")).Units
            'Now the values
            For colCount = 0 To listComps.Count - 1
                Select Case DisplayInfo.DisplayName
                    Case "Liquid composition"
                        ' If ControlContext.lf(0) is below 1.0E-9, every component cell of this
                        ' row is shown blank instead of a value. The flag is cleared after each
                        ' cell, so the test is repeated for each column.
                        If ControlContext.lf(0).value < 1.0E-9 Then valueTooLow = True
                    Case "Liquid 1 composition"
                        If ControlContext.lf1(0).value < 1.0E-9 Then valueTooLow = True
                    Case "Liquid 2 composition"
                        If ControlContext.lf2(0).value < 1.0E-9 Then valueTooLow = True
                End Select
                If valueTooLow Then
                    grdComp(rowCount + 1, colCount + 2).Value = ""
                    valueTooLow = False
                Else
                    grdComp(rowCount + 1, colCount + 2).Value = FormatValue(ControlContext.Resolve(String.Format(DisplayInfo.VarPath, """" & listComps(colCount) & """")).Value("CurrentUnits"))
                End If
            Next
        Next
        ' The grid is resized after the refresh so new text widths fit.
        ResizeGrid(grdComp)
    End Sub

    Private Sub UpdateComboUnits()
        Dim combo As ComboBox
        Dim grid As ResultsGrid
        Dim vars As ArrayList
        Dim DisplayInfo As varInfo
        'work out which combo we are trying to update
        Select Case tabRefluxResults.SelectedTab.Text
            Case "Reflux"
                combo = refluxUnits
                grid = grdReflux
                vars = listReflux
            Case "Drum Holdup"
                combo = holdupUnits
                grid = grdHoldup
                vars = listHoldup
            Case "Drum Composition"
                combo = compUnits
                grid = grdComp
                vars = listComp
            Case Else
                combo = Nothing
        End Select

        If Not combo Is Nothing Then
            Dim unitsList As Object
            Dim selectedItem As Object
            Dim rowShown As Integer
            Dim CurrentUnits As String

            'Clear out the combo box
            If combo.Items.Count <> 0 Then combo.Items.Clear()

            'Get the display info and selected item
            selectedItem = vars(grid.FocusCell.Row - 1)
            DisplayInfo = CType(selectedItem, varInfo)

            'Now get the units info
            If DisplayInfo.UOMPath.IndexOf("{0}") < 0 Then
                'Add the valid units.
                unitsList = ControlContext.Resolve(DisplayInfo.UOMPath).ValidValues("units")
                CurrentUnits = ControlContext.Resolve(DisplayInfo.UOMPath).Units("CurrentUnits")
            Else
                unitsList = ControlContext.Resolve(String.Format(DisplayInfo.UOMPath, """" & listComps(0) & """")).ValidValues("units")
                CurrentUnits = ControlContext.Resolve(String.Format(DisplayInfo.UOMPath, """" & listComps(0) & """")).Units("CurrentUnits")
            End If

            'Add each valid unit to the combo
            For Each unit As String In unitsList
                combo.Items.Add(unit)
            Next

            'Set the current unit as the selected item
            isNavigating = True
            ' CurrentUnits must match an item from ValidValues, or nothing is selected.
            combo.SelectedItem = CurrentUnits
            isNavigating = False

            'Change the grid width in order to use all available units
            combo.Width = Math.Max(MaxUnitsComboContentWidth(combo, grid), grid.Columns(grid.FocusCell.Column).Width)

            'Set the tag to the variable path
            combo.Tag = DisplayInfo.VarPath
        End If

    End Sub

    ''' <summary>
    ''' The basis change is stored and synced first, so the rebuilt list reads the new selection.
    ''' </summary>
    Private Sub cboCompBasis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompBasis.SelectedIndexChanged
        If isNavigating Then Return

        'Update the results basis
        UpdateComboBasis(cboCompBasis)

        'Build the composition table
        BuildCompList()
        BuildCompTable()
        UpdateCompTable()
    End Sub

    Private Sub cboHoldupBasis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHoldupBasis.SelectedIndexChanged
        If isNavigating Then Return

        'Update the results basis
        UpdateComboBasis(cboHoldupBasis)

        'Build the holdup table
        BuildHoldupList()
        BuildHoldupTable()
        UpdateHoldupTable()
    End Sub

    Private Sub cboRefluxBasis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRefluxBasis.SelectedIndexChanged
        If isNavigating Then Return

        'Update the results basis
        UpdateComboBasis(cboRefluxBasis)

        'Build the reflux table
        BuildRefluxList()
        BuildRefluxTable()
        UpdateRefluxTable()
    End Sub

    ''' <summary>
    ''' The guard skips refreshing while isNavigating is set.
    ''' </summary>
    Private Sub tabRefluxResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabRefluxResults.SelectedIndexChanged
        'Not called from initialisefields
        If isNavigating Then Return

        UpdateResults()
    End Sub

    Private Sub refluxUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refluxUnits.SelectedValueChanged
        ChangeUnits(refluxUnits)
    End Sub

    Private Sub grdReflux_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReflux.Click
        CancelUnitsCombo(sender, refluxUnits, 2)
    End Sub

    Private Sub holdupUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles holdupUnits.SelectedValueChanged
        ChangeUnits(holdupUnits)
    End Sub

    Private Sub grdHoldup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHoldup.Click
        CancelUnitsCombo(sender, holdupUnits, 2)
    End Sub

    Private Sub compUnits_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles compUnits.SelectedValueChanged
        ChangeUnits(compUnits)
    End Sub

    Private Sub grdComp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdComp.Click
        CancelUnitsCombo(sender, compUnits, 1)
    End Sub

    ''' <summary>
    ''' Setting another combo's SelectedItem raises its SelectedIndexChanged with isNavigating
    ''' False, so that handler rebuilds its own table and calls back in here. The loop stops because
    ''' the combos then already hold the same item and reselecting it raises no event. One basis
    ''' change therefore rebuilds all three tables.
    ''' </summary>
    Private Sub UpdateComboBasis(ByVal theCombo As System.Windows.Forms.ComboBox)
        'Update the ABSBasis
        ControlContext.Resolve("ResultsBasis").Value = theCombo.SelectedItem

        'Update the basis combos
        If cboRefluxBasis IsNot theCombo Then cboRefluxBasis.SelectedItem = theCombo.SelectedItem
        If cboHoldupBasis IsNot theCombo Then cboHoldupBasis.SelectedItem = theCombo.SelectedItem
        If cboCompBasis IsNot theCombo Then cboCompBasis.SelectedItem = theCombo.SelectedItem
    End Sub

    Private Sub CancelUnitsCombo(ByVal sender As Object, ByVal combo As System.Windows.Forms.ComboBox, ByVal unitcol As Integer)
        ' The sender is always one of this control's results grids.
        Dim tGrid As SourceGrid2.Grid = sender
        Try
            ' The combo is hidden when the click lands outside the unit column, or on a unit cell
            ' whose focused value is empty. Unit column 1 is used for the composition grid and 2
            ' for the others.
            If combo.Visible AndAlso (tGrid.MouseCell.Column <> unitcol OrElse (tGrid.MouseCell.Column = unitcol And tGrid(tGrid.FocusCell.Row, tGrid.FocusCell.Column).Value = "")) Then
                'Special case when leftmost column is small - click on unit, but end up on entry cell
                combo.Visible = False
                combo.Tag = Nothing
            End If
        Catch tEx As Exception
            combo.Visible = False
            combo.Tag = Nothing
        End Try
    End Sub

    Private Sub ChangeUnits(ByVal combo As System.Windows.Forms.ComboBox)
        ' This returns while UpdateComboUnits sets the selection in code.
        If isNavigating Then Exit Sub   'If called from UpdateResults

        'Several variables in the selectedvar property have {0}, in them.  We need to check this first.
        If combo.Tag.ToString.IndexOf("{0}") < 0 Then
            ControlContext.Resolve(combo.Tag).Units = combo.SelectedItem
        Else
            Dim rowCount As Integer
            For rowCount = 0 To listComps.Count - 1
                ControlContext.Resolve(String.Format(combo.Tag, """" & listComps(rowCount) & """")).Units = combo.SelectedItem
            Next
        End If
        ' Clearing the tag and hiding the combo ends the edit of this row.
        combo.Tag = Nothing
        combo.Visible = False
        ' This refreshes the visible tab so values and unit cells show the new unit.
        UpdateResults()
    End Sub

    ''' <summary>
    ''' Routes F1 on the tab control to the help topic set for it.
    ''' </summary>
    Private Sub HH_tabRefluxResults(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabRefluxResults.HelpRequested
        callHTMLHelp(ControlContext, tabRefluxResults, HelpProviderRefluxResults)
    End Sub
End Class
