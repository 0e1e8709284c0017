''' <summary>
''' Results panel for one condenser. Each tab's rows are chosen from the phase settings, condenser
''' type, subcooling spec and selected basis.
''' </summary>
Friend Class ctlCondenserResults
  Inherits ctlABSForm

#Region " Private Types "

  'Used to store the display information for each row
    Private Structure displayInfo
        ''' <summary>
        ''' May contain "{0}" for a component name. It is resolved relative to ControlContext, while
        ''' rootPath is prefixed only in the cell texts.
        ''' </summary>
        Dim VarPath As String     'The path of the variable, used to set up the grid
        Dim DisplayName As String 'The name to be displayed in the grid 
        ''' <summary>
        ''' An empty string means the row has no units, so it gets a plain data cell and no units
        ''' combo.
        ''' </summary>
        Dim UOMPath As String     'Path for common UOM for the row
        'Temporary variables for better readability
        Dim Tag As Object         'To store value of Tag property
    End Structure

#End Region

#Region " Private variables "

  'Variables to store the information for each table
  Private listMain As System.Collections.ArrayList
  ''' <summary>
  ''' Rebuilt whenever the cooling basis changes, because the mass and mole rows use different
  ''' paths.
  ''' </summary>
  Private listCooling As System.Collections.ArrayList
  ''' <summary>
  ''' Rebuilt whenever the composition basis changes.
  ''' </summary>
  Private listComp As System.Collections.ArrayList

  'List of comps
  Private listComps As System.Collections.ArrayList

  'Combo boxes to be used with the grids
  Private WithEvents mainUnits As New ComboBox
  ''' <summary>
  ''' One combo serves every unit cell in grdCooling. It is refilled for the focused row each time
  ''' it is used.
  ''' </summary>
  Private WithEvents coolingUnits As New ComboBox

  'Flag to know whether the combo box selected item is being updated
  Private isNavigating As Boolean = False

  'To store the path of the object
  Private rootPath As String

#End Region

#Region " Public Sub New() "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        
    End Sub

#End Region

#Region " Public Sub InitialiseFields() "

  'InitialiseFields will be called after the creation of the form or after unPickle.
  Public Overrides Sub InitialiseFields()
    ' The order matters. BuildBasisCombos must run before BuildLists, because the Cooling and
    ' Composition lists pick mass or mole paths from the combo selections. BuildLists sets
    ' rootPath and the lists that every table build reads.
    MyBase.InitialiseFields()
    ' The help file comes from the base form's help provider.
    Me.HelpProviderCondenserResults.HelpNamespace = Me.ABDHelpProvider.HelpNamespace
    'Hide the plot
    Me.grdComp.HidePlot()
    Me.grdCooling.HidePlot()
    Me.grdMain.HidePlot()
    'Build combos and table for different pages
    BuildBasisCombos()
    BuildLists()
    BuildMainTable()
    BuildCoolingTable()
    BuildCompTable()
    UpdateResults()
  End Sub

#End Region

#Region " Private Sub BuildBasisCombos() "

  'BuildBasisCombos()
  Private Sub BuildBasisCombos()
    '
    'Build the combo box which contains Basis property
    '
    isNavigating = True
    'Calling clear function
    Me.cboCoolBasis.Items.Clear()
    Me.cboCoolBasis.Items.Add("Mass")
    Me.cboCoolBasis.Items.Add("Mole")
    ' FindString makes a case-insensitive prefix match and returns -1 when ResultsBasis matches
    ' neither item. That leaves no selection, and the lists then fall back to mass paths.
    Me.cboCoolBasis.SelectedIndex = Me.cboCoolBasis.FindString(Me.ControlContext.Resolve("ResultsBasis").Value)
    '
    'Build the combo box which contains Basis property
    '
    Me.cboCompBasis.Items.Clear()
    Me.cboCompBasis.Items.Add("Mass")
    Me.cboCompBasis.Items.Add("Mole")
    Me.cboCompBasis.SelectedIndex = Me.cboCompBasis.FindString(Me.ControlContext.Resolve("ResultsBasis").Value)
    isNavigating = False
  End Sub

#End Region

    Private Sub BuildLists()

        Dim comp As Object
    ' rootPath is used only to build the full paths stored in the cell texts.
    rootPath = Me.ControlContext.GetPath()
        'Component list
        Me.listComps = New System.Collections.ArrayList
        ' The component order fixes the column order of the Composition grid. Later changes to the
        ' component list appear only after BuildLists runs again.
        For Each comp In Me.ControlContext.ComponentList.Components
            Me.listComps.Add(comp)
        Next
        BuildMainList()
        BuildCoolingList()
        BuildCompList()

    End Sub

#Region " Private Sub BuildMainList() "

  Private Sub BuildMainList()

    Dim showCompCooling As Boolean
    Dim disp As displayInfo
        Dim cp As String
        Dim cpSubCon As String
        showCompCooling = False
        ' Any of these four phase settings allows two liquid phases, which adds the liquid 1 and
        ' liquid 2 rows.
        If Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser") Then
            showCompCooling = True
        End If

        cp = CStr(Me.ControlContext.Condenser.CondenserType.value)
        cpSubCon = CStr(Me.ControlContext.Condenser.SubCSpec.value)

        '
        'Build the list for Main tab
        '
        listMain = New System.Collections.ArrayList
        disp = New displayInfo
        'Inlet temperature
        disp.DisplayName = "Inlet temperature"
        disp.VarPath = "Condenser.Tin"
        disp.UOMPath = "Condenser.Tin"
        Me.listMain.Add(disp)
        'Outlet vapor temperature
        If ((cp = "Partial") Or (cp = "Partial, with 2nd condenser")) And (cpSubCon <> "None") Then
            disp = New displayInfo
            disp.DisplayName = "Outlet vapor temperature"
            disp.VarPath = "Condenser.T"
            disp.UOMPath = "Condenser.T"
            Me.listMain.Add(disp)
        End If

        'Outlet liquid/Outlet temperature
        disp = New displayInfo
        If ((cp = "Partial") Or (cp = "Partial, with 2nd condenser")) And (cpSubCon <> "None") Then
            disp.DisplayName = "Outlet liquid temperature"
        Else
            disp.DisplayName = "Outlet temperature"
        End If
        disp.VarPath = "Condenser.T_calc"
        disp.UOMPath = "Condenser.T_calc"
        Me.listMain.Add(disp)
        'Bubble point temperature
        If cpSubCon <> "None" Then
            disp = New displayInfo
            disp.DisplayName = "Bubble point temperature"
            disp.VarPath = "Condenser.Tbub"
            disp.UOMPath = "Condenser.Tbub"
            Me.listMain.Add(disp)
        End If
        'Outlet pressure
        disp = New displayInfo
        disp.DisplayName = "Outlet pressure"
        disp.VarPath = "Condenser.P_calc"
        disp.UOMPath = "Condenser.P_calc"
        Me.listMain.Add(disp)
        'List vapor fraction
        disp = New displayInfo
        disp.DisplayName = "Outlet vapor fraction"
        disp.VarPath = "Condenser.vf"
        ' The vapor and liquid fraction rows carry no units.
        disp.UOMPath = ""
        Me.listMain.Add(disp)
        'List liquid fraction
        disp = New displayInfo
        disp.DisplayName = "Outlet liquid fraction"
        disp.VarPath = "Condenser.lf"
        disp.UOMPath = ""
        Me.listMain.Add(disp)
        If showCompCooling = True Then
            'List liquid 1 fraction
            disp = New displayInfo
            disp.DisplayName = "Outlet liquid 1 fraction"
            disp.VarPath = "Condenser.lf1"
            disp.UOMPath = ""
            Me.listMain.Add(disp)
            'List liquid 2 fraction
            disp = New displayInfo
            disp.DisplayName = "Outlet liquid 2 fraction"
            disp.VarPath = "Condenser.lf2"
            disp.UOMPath = ""
            Me.listMain.Add(disp)

        End If

    End Sub

#End Region

#Region " Private Sub BuildCoolingList() "

  Private Sub BuildCoolingList()

    Dim disp As displayInfo
    Dim showComp As Boolean
    Dim showVapor As Boolean
    Dim subCool As Boolean
    Dim isTPspec As Boolean
    Dim isMoleBasis As Boolean

        showComp = False
        If Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser") Then
            showComp = True
        End If
        showVapor = False
        ' Only the exact value "Partial" adds vapor rows here. "Partial, with 2nd condenser" does
        ' not, unlike the Main list's outlet vapor temperature test.
        If Object.Equals(Me.ControlContext.Condenser.CondenserType.Value, "Partial") Then
            showVapor = True
        End If
        subCool = False
        If Me.ControlContext.Condenser.subcspec.Value <> "None" Then
            subCool = True
        End If
        isTPspec = False
        If Object.Equals(Me.ControlContext.Condenser.PartialSpec.Value, "Temperature") Then
            isTPspec = True
        End If

    ' With no selection, SelectedItem is Nothing, Object.Equals gives False, and the mass (Fm*)
    ' paths are used.
    isMoleBasis = Object.Equals(Me.cboCoolBasis.SelectedItem, "Mole")
    '
    'Build the list for Cooling tab
    '
    Me.listCooling = New System.Collections.ArrayList
    disp = New displayInfo
    'Heat duty
    disp.DisplayName = "Duty"
    disp.VarPath = "Condenser.Q"
    disp.UOMPath = "Condenser.Q"
    Me.listCooling.Add(disp)
    If subCool = True Then
      'Condensing duty
      disp = New displayInfo
      disp.DisplayName = "Condensing duty"
      disp.VarPath = "Condenser.QCond"
            disp.UOMPath = "Condenser.QCond"
            Me.listCooling.Add(disp)
            'Subcooling duty
      disp = New displayInfo
      disp.DisplayName = "Subcooling duty"
      disp.VarPath = "Condenser.QSub"
            disp.UOMPath = "Condenser.QSub"
            Me.listCooling.Add(disp)
    End If

    'Coolant inlet temperature
    If showVapor = True And isTPspec = False Then
      ' disp is reused without New. This still works because Add boxes a copy of the structure and
      ' all three path fields are overwritten.
      disp.DisplayName = "Coolant inlet temperature"
            disp.VarPath = "Condenser.TCoolIn"
            disp.UOMPath = "Condenser.TCoolIn"
            Me.listCooling.Add(disp)
      'Coolant outlet temperature
      disp.DisplayName = "Coolant outlet temperature"
            disp.VarPath = "Condenser.TCoolOut"
            disp.UOMPath = "Condenser.TCoolOut"
            Me.listCooling.Add(disp)
    End If
    'Liquid flow rate
    If isMoleBasis Then
      disp = New displayInfo
      disp.DisplayName = "Liquid flow rate"
            disp.VarPath = "Condenser.Flout"
            disp.UOMPath = "Condenser.Flout"
            Me.listCooling.Add(disp)
        Else
            disp = New displayInfo
      disp.DisplayName = "Liquid flow rate"
      disp.VarPath = "Condenser.Fmlout"
            disp.UOMPath = "Condenser.Fmlout"
            Me.listCooling.Add(disp)
        End If
    'Liquid 1 and 2 flow rate
    If showComp = True Then
      If isMoleBasis Then
        'Liquid 1 flow rate
        disp = New displayInfo
        disp.DisplayName = "Liquid 1 flow rate"
                disp.VarPath = "Condenser.Fl1out"
                disp.UOMPath = "Condenser.Fl1out"
                Me.listCooling.Add(disp)
                'Liquid 2 flow rate
                disp = New displayInfo
                disp.DisplayName = "Liquid 2 flow rate"
                disp.VarPath = "Condenser.Fl2out"
                disp.UOMPath = "Condenser.Fl2out"
                Me.listCooling.Add(disp)
            Else
                'Liquid 1 flow rate
                disp = New displayInfo
                disp.DisplayName = "Liquid 1 flow rate"
                disp.VarPath = "Condenser.Fml1out"
                disp.UOMPath = "Condenser.Fml1out"
                Me.listCooling.Add(disp)
                'Liquid 2 flow rate
                disp = New displayInfo
                disp.DisplayName = "Liquid 2 flow rate"
                disp.VarPath = "Condenser.Fml2out"
                disp.UOMPath = "Condenser.Fml2out"
                Me.listCooling.Add(disp)
            End If
        End If
    'Vapor flow rate
    If showVapor Then
      If isMoleBasis Then
        disp = New displayInfo
        disp.DisplayName = "Vapor flow rate"
                disp.VarPath = "Condenser.Fvout"
                disp.UOMPath = "Condenser.Fvout"
                Me.listCooling.Add(disp)
            Else
                disp = New displayInfo
                disp.DisplayName = "Vapor flow rate"
                disp.VarPath = "Condenser.Fmvout"
                disp.UOMPath = "Condenser.Fmvout"
                Me.listCooling.Add(disp)
            End If
        End If

    End Sub

#End Region

#Region " Private Sub BuildCompList() "

  Private Sub BuildCompList()

    Dim disp As displayInfo
    Dim showComp As Boolean
    Dim showVapor As Boolean
    Dim isMoleBasis As Boolean

        showComp = False
        If Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser") Then
            showComp = True
        End If
        showVapor = False
        If Object.Equals(Me.ControlContext.Condenser.CondenserType.Value, "Partial") Then
            showVapor = True
        End If

    isMoleBasis = Object.Equals(Me.cboCompBasis.SelectedItem, "Mole")

    'Build the list for composition tab
    Me.listComp = New System.Collections.ArrayList
    If isMoleBasis Then
      'Inlet composition
      disp = New displayInfo
      disp.DisplayName = "Inlet composition"
      ' "{0}" is replaced later with the quoted component name, so Condenser.Zin({0}) becomes
      ' Condenser.Zin("A") for a component A.
      disp.VarPath = "Condenser.Zin({0})"
      disp.UOMPath = ""
      Me.listComp.Add(disp)
      'Liquid composition
      disp = New displayInfo
      disp.DisplayName = "Liquid composition"
      disp.VarPath = "Condenser.x({0})"
      disp.UOMPath = ""
      Me.listComp.Add(disp)
    Else
      'Inlet composition
      disp = New displayInfo
      disp.DisplayName = "Inlet composition"
      disp.VarPath = "Condenser.Zmin({0})"
      disp.UOMPath = ""
      Me.listComp.Add(disp)
      'Liquid composition
      disp = New displayInfo
      disp.DisplayName = "Liquid composition"
      disp.VarPath = "Condenser.xm({0})"
      disp.UOMPath = ""
      Me.listComp.Add(disp)
    End If
        'Liquid 1 composition and Liquid 2 composition
        If showComp = True Then
            If isMoleBasis Then
                'Liquid 1 composition
                disp = New displayInfo
                disp.DisplayName = "Liquid 1 composition"
                disp.VarPath = "Condenser.x1({0})"
                disp.UOMPath = ""
                Me.listComp.Add(disp)
                'Liquid 2 composition
                disp = New displayInfo
                disp.DisplayName = "Liquid 2 composition"
                disp.VarPath = "Condenser.x2({0})"
                disp.UOMPath = ""
                Me.listComp.Add(disp)
            Else
                'Liquid 1 composition
                disp = New displayInfo
                disp.DisplayName = "Liquid 1 composition"
                disp.VarPath = "Condenser.xm1({0})"
                disp.UOMPath = ""
                Me.listComp.Add(disp)
                'Liquid 2 composition
                disp = New displayInfo
                disp.DisplayName = "Liquid 2 composition"
                disp.VarPath = "Condenser.xm2({0})"
                disp.UOMPath = ""
                Me.listComp.Add(disp)
            End If
        End If
        'Vapor composition
        If showVapor Then
            If isMoleBasis Then
                disp = New displayInfo
                disp.DisplayName = "Vapor composition"
                disp.VarPath = "Condenser.y({0})"
                disp.UOMPath = ""
                Me.listComp.Add(disp)
            Else
                disp = New displayInfo
                disp.DisplayName = "Vapor composition"
                disp.VarPath = "Condenser.ym({0})"
                disp.UOMPath = ""
                Me.listComp.Add(disp)
            End If
        End If

    End Sub

#End Region

#Region " Private Sub BuildMainTable() "

  'BuildMainTable()
  Private Sub BuildMainTable()

    '
    'Build the basic table in the Main tab
    '

    'Check if the list is empty
    If Me.listMain.Count = 0 Then
      'Empty whole table
      Me.grdMain.Redim(0, 0)
      Return
    Else
      'Resize to contain all the rows
      Me.grdMain.Redim(Me.listMain.Count + 1, 3)
    End If
    'Set header rows and columns
        Me.grdMain.FixedRows = 1
        Me.grdMain.FixedColumns = 1

    Dim i As Integer            'Loop variable
    Dim disp As displayInfo     'Display info structure
    'Row and Column Headers and Units
        Dim colHeaderTL As New BatchSep.CellColTLHeaderResultsGrid()
        Dim colHeader As New BatchSep.CellColHeaderResultsGrid("Value")
        colHeader.IsSelectable = True
        colHeader.CBText = ""
        For i = 0 To Me.listMain.Count - 1
            'Extract row information
            disp = CType(Me.listMain.Item(i), displayInfo)
            ' The Value header collects every row path, one per line, with no CrLf after the last.
            colHeader.CBText = colHeader.CBText & rootPath & "." & disp.VarPath
            If i <> Me.listMain.Count - 1 Then
                colHeader.CBText = colHeader.CBText & ControlChars.CrLf
            End If
        Next
    'Populate the first cell ( of first row and first column )
    Me.grdMain.Item(0, 0) = colHeaderTL
    Me.grdMain.Item(0, 1) = colHeader
        Dim unitHeader As New BatchSep.CellColHeaderResultsGrid("Units")
        unitHeader.IsSelectable = False
        Me.grdMain.Item(0, 2) = unitHeader
        'Row headers
        Dim rowHeader As BatchSep.CellRowHeaderResultsGrid
        For i = 0 To Me.listMain.Count - 1
            'Extract row information
            disp = CType(Me.listMain.Item(i), displayInfo)
            'build row headers
            'The 1st row
            rowHeader = New BatchSep.CellRowHeaderResultsGrid(disp.DisplayName)
            rowHeader.CBText = rootPath & "." & disp.VarPath
            'Populate the cells
            Me.grdMain.Item(i + 1, 0) = rowHeader
        Next

    'If the grid does not contain the controls then add them here
        If Not Me.grdMain.Controls.Contains(mainUnits) Then
            Me.grdMain.Controls.Add(mainUnits)
        End If

        '
        'populate the unit column
        '
        For i = 0 To Me.listMain.Count - 1
            'Extract row information
            disp = CType(Me.listMain.Item(i), displayInfo)

            If disp.UOMPath <> "" Then
                Dim basisUnitCell As BatchSep.CellUnitsResultsGrid
                basisUnitCell = New BatchSep.CellUnitsResultsGrid(Me.ControlContext.Resolve(disp.UOMPath).Units)
                basisUnitCell.Units = Me.mainUnits
                Me.mainUnits.DropDownStyle = ComboBoxStyle.DropDownList

                ' Clicking a unit cell calls UpdateComboUnits, which fills the shared combo for
                ' the focused row.
                basisUnitCell.UUDelegate = AddressOf UpdateComboUnits

                Me.grdMain.Item(i + 1, 2) = basisUnitCell
            Else
                ' Rows without units still get a data cell, so column 2 is never empty.
                ' CancelUnitsCombo treats its blank value as "not a unit cell".
                Me.grdMain.Item(i + 1, 2) = New BatchSep.CellDataResultsGrid("")
            End If

        Next i

        '
        'Populate the values
        '
        For i = 0 To Me.listMain.Count - 1
            disp = CType(Me.listMain.Item(i), displayInfo)
            'Value column
            Dim valueCell As BatchSep.CellDataResultsGrid
            valueCell = New BatchSep.CellDataResultsGrid("")
            valueCell.CBText = rootPath & "." & disp.VarPath
            'Populate the cells
            Me.grdMain.Item(i + 1, 1) = valueCell
        Next i

    End Sub

#End Region

#Region " Private Sub BuildCoolingTable() "

  'BuildCoolingTable()
  Private Sub BuildCoolingTable()

    '
    'Build the basic table in the Cooling tab
    '

    'Check if the list is empty
    If Me.listCooling.Count = 0 Then
      'Empty whole table
      Me.grdCooling.Redim(0, 0)
      Return
    Else
      'Resize to contain all the rows
      Me.grdCooling.Redim(Me.listCooling.Count + 1, 3)
    End If
    'Set header rows and columns
        Me.grdCooling.FixedRows = 1
        Me.grdCooling.FixedColumns = 1

    Dim i As Integer            'Loop variable
    Dim disp As displayInfo     'Display info structure
    'Row and Column Headers and Units
        Dim colHeaderTL As New BatchSep.CellColTLHeaderResultsGrid()
        Dim colHeader As New BatchSep.CellColHeaderResultsGrid("Value")
        colHeader.IsSelectable = True
        colHeader.CBText = ""
        For i = 0 To Me.listCooling.Count - 1
            'Extract row information
            disp = CType(Me.listCooling.Item(i), displayInfo)
            colHeader.CBText = colHeader.CBText & rootPath & "." & disp.VarPath
            If i <> Me.listCooling.Count - 1 Then
                colHeader.CBText = colHeader.CBText & ControlChars.CrLf
            End If
        Next
    'Populate the first cell ( of first row and first column )
    Me.grdCooling.Item(0, 0) = colHeaderTL
    Me.grdCooling.Item(0, 1) = colHeader
        Dim unitHeader As New BatchSep.CellColHeaderResultsGrid("Units")
        unitHeader.IsSelectable = False
        Me.grdCooling.Item(0, 2) = unitHeader
        'Row headers
        Dim rowHeader As BatchSep.CellRowHeaderResultsGrid
        For i = 0 To Me.listCooling.Count - 1
            'Extract row information
            disp = CType(Me.listCooling.Item(i), displayInfo)
            'build row headers
            'The 1st row
            rowHeader = New BatchSep.CellRowHeaderResultsGrid(disp.DisplayName)
            rowHeader.CBText = rootPath & "." & disp.VarPath
            'Populate the cells
            Me.grdCooling.Item(i + 1, 0) = rowHeader
        Next

    'If the grid does not contain the controls then add them here
        If Not Me.grdCooling.Controls.Contains(coolingUnits) Then
            Me.grdCooling.Controls.Add(coolingUnits)
        End If

        '
        'populate the unit column
        '
        For i = 0 To Me.listCooling.Count - 1
            'Extract row information
            disp = CType(Me.listCooling.Item(i), displayInfo)

            'Units column
            If disp.UOMPath <> "" Then
                Dim basisUnitCell As BatchSep.CellUnitsResultsGrid
                basisUnitCell = New BatchSep.CellUnitsResultsGrid(Me.ControlContext.Resolve(disp.UOMPath).Units)
                basisUnitCell.Units = Me.coolingUnits
                Me.coolingUnits.DropDownStyle = ComboBoxStyle.DropDownList

                basisUnitCell.UUDelegate = AddressOf UpdateComboUnits

                Me.grdCooling.Item(i + 1, 2) = basisUnitCell
            Else
                Me.grdCooling.Item(i + 1, 2) = New BatchSep.CellDataResultsGrid("")
            End If

        Next i

        '
        'Populate the values
        '
        For i = 0 To Me.listCooling.Count - 1
            disp = CType(Me.listCooling.Item(i), displayInfo)
            'Value column
            Dim valueCell As BatchSep.CellDataResultsGrid
            valueCell = New BatchSep.CellDataResultsGrid("")
            valueCell.CBText = rootPath & "." & disp.VarPath
            'Populate the cells
            Me.grdCooling.Item(i + 1, 1) = valueCell
        Next i

    End Sub

#End Region

#Region " Private Sub BuildCompTable() "

  'BuildCompTable()
  Private Sub BuildCompTable()

    '
    'Build the basic table in the Composition tab
    '

    'Check if the list is empty
    If Me.listComp.Count = 0 Then
      'Empty whole table
      Me.grdComp.Redim(0, 0)
      Return
    Else
      'Resize to contain all the rows
            Me.grdComp.Redim(Me.listComp.Count + 1, Me.listComps.Count + 1)
        End If
    'Set header rows and columns
        Me.grdComp.FixedRows = 1
        Me.grdComp.FixedColumns = 1

    Dim i As Integer            'Loop variable for the rows
        Dim j As Integer            'Loop variable for the columns
        Dim disp As displayInfo     'Display info structure

    'Column headers begin here
    'Populate the first cell ( of first row and first column )
        Me.grdComp.Item(0, 0) = New BatchSep.CellColTLHeaderResultsGrid()


        'Build column headers
        Dim colHeader As BatchSep.CellColHeaderResultsGrid
        For j = 0 To Me.listComps.Count - 1
            colHeader = New BatchSep.CellColHeaderResultsGrid(Me.listComps(j))
            colHeader.IsSelectable = True
            colHeader.CBText = ""
            For i = 0 To Me.listComp.Count - 1
                'Extract row information
                disp = CType(Me.listComp.Item(i), displayInfo)
                'build column headers
                'The 1st row
                colHeader.CBText = colHeader.CBText & rootPath & "." & _
                  String.Format(disp.VarPath, "" & """" & Me.listComps(j) & """")
                If i <> Me.listComp.Count - 1 Then
                    colHeader.CBText = colHeader.CBText & ControlChars.CrLf
                End If
            Next
            'Populate the cells
            Me.grdComp.Item(0, j + 1) = colHeader
        Next j

        '
        'Populate the row headers
        '
        For i = 0 To Me.listComp.Count - 1
            'Extract row information
            disp = CType(Me.listComp.Item(i), displayInfo)
            'build row headers
            'The cell
            Dim rowHeader As BatchSep.CellRowHeaderResultsGrid
            rowHeader = New BatchSep.CellRowHeaderResultsGrid(disp.DisplayName)
            rowHeader.CBText = ""
            For j = 0 To Me.listComps.Count - 1
                rowHeader.CBText = rowHeader.CBText & rootPath & "." & _
                  String.Format(disp.VarPath, "" & """" & Me.listComps(j) & """")
                If j <> Me.listComps.Count - 1 Then
                    rowHeader.CBText = rowHeader.CBText & ControlChars.CrLf
                End If
            Next
            'Populate the cells
            Me.grdComp.Item(i + 1, 0) = rowHeader
        Next i

        '
        'Populate the values
        '
        For j = 0 To Me.listComps.Count - 1
            For i = 0 To Me.listComp.Count - 1
                disp = CType(Me.listComp.Item(i), displayInfo)
                'Build value cell
                Dim theCell As BatchSep.CellDataResultsGrid
                theCell = New BatchSep.CellDataResultsGrid("")
                theCell.CBText = rootPath & "." & _
                  String.Format(disp.VarPath, "" & """" & Me.listComps(j) & """")
                'Populate the cells
                Me.grdComp.Item(i + 1, j + 1) = theCell
            Next i
        Next j

    End Sub

#End Region

#Region " Public Sub UpdateResults() "

  Public Overrides Sub UpdateResults()

    ' Tables are chosen by tab caption, so renaming a tab's Text stops its refresh. Only the
    ' visible tab is updated. The others refresh when the tab changes.
    Select Case Me.tabCondenserResults.SelectedTab.Text
      Case "Main"
        UpdateMainTable()
      Case "Cooling"
        UpdateCoolingTable()
      Case "Composition"
        UpdateCompTable()
    End Select

  End Sub

#End Region

#Region " Private Sub UpdateMainTable() "

  Private Sub UpdateMainTable()

    Dim i As Integer
    Dim disp As displayInfo

    'Update values
    For i = 0 To Me.listMain.Count - 1

      'Extract row information
      disp = CType(Me.listMain.Item(i), displayInfo)

      'value column
      Me.grdMain.Item(i + 1, 1).Value = Utilities.FormatValue(Me.ControlContext.Resolve(disp.VarPath).Value("CurrentUnits"))

      'units column
      If Not String.Equals(disp.UOMPath, "") Then
        Me.grdMain.Item(i + 1, 2).Value = Me.ControlContext.Resolve(disp.UOMPath).Units
      End If

    Next i
    ' Column widths are recomputed after the new values are in place.
    Utilities.ResizeGrid(Me.grdMain)
  End Sub

#End Region

#Region " Private Sub UpdateCoolingTable() "

  Private Sub UpdateCoolingTable()

    Dim i As Integer
    Dim disp As displayInfo

    'Update values
    For i = 0 To Me.listCooling.Count - 1

      'Extract row information
      disp = CType(Me.listCooling.Item(i), displayInfo)

      'value column
      Me.grdCooling.Item(i + 1, 1).Value = Utilities.FormatValue(Me.ControlContext.Resolve(disp.VarPath).Value("CurrentUnits"))

      'units column
      If Not String.Equals(disp.UOMPath, "") Then
        Me.grdCooling.Item(i + 1, 2).Value = Me.ControlContext.Resolve(disp.UOMPath).Units
      End If

    Next i
    Utilities.ResizeGrid(Me.grdCooling)
  End Sub

#End Region

#Region " Private Sub UpdateCompTable() "

    Private Sub UpdateCompTable()

        Dim i As Integer        'Loop variable
        Dim j As Integer        'Loop variable
        Dim disp As displayInfo 'Display info structure
        Dim zeroFlow As Boolean = False
        Dim showComp As Boolean
        Dim showVapor As Boolean
        Dim isMoleBasis As Boolean

        showComp = False
        If Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") _
            OrElse Object.Equals(Me.ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser") Then
            showComp = True
        End If
        showVapor = False
        If Object.Equals(Me.ControlContext.Condenser.CondenserType.Value, "Partial") Then
            showVapor = True
        End If
        ' The basis here comes from the stored ResultsBasis value, not from cboCompBasis.
        ' UpdateComboBasis writes that value before the list is rebuilt, so the two agree.
        isMoleBasis = Object.Equals(Me.ControlContext.ResultsBasis.value, "Mole")
        'Update composition sum.
        If Utilities.IsStandAlone Then
            If isMoleBasis Then
                If showComp And showVapor Then
                    Me.ControlContext.UpdateVariables("Zin", "x", "x1", "x2", "y")
                ElseIf showComp Then
                    Me.ControlContext.UpdateVariables("Zin", "x", "x1", "x2")
                ElseIf showVapor Then
                    Me.ControlContext.UpdateVariables("Zin", "x", "y")
                Else
                    Me.ControlContext.UpdateVariables("Zin", "x")
                End If
            Else
                If showComp And showVapor Then
                    Me.ControlContext.UpdateVariables("Zmin", "xm", "xm1", "xm2", "ym")
                ElseIf showComp Then
                    Me.ControlContext.UpdateVariables("Zmin", "xm", "xm1", "xm2")
                ElseIf showVapor Then
                    Me.ControlContext.UpdateVariables("Zmin", "xm", "ym")
                Else
                    Me.ControlContext.UpdateVariables("Zmin", "xm")
                End If
            End If
        End If

        For i = 0 To Me.listComp.Count - 1

            disp = CType(Me.listComp.Item(i), displayInfo)

            For j = 0 To Me.listComps.Count - 1
                Select Case disp.DisplayName
                    Case "Liquid composition"
                        ' A phase fraction below 1e-9 counts as no flow, and that row's cells are
                        ' left blank instead of showing a composition. The check is made again for
                        ' every cell.
                        If Me.ControlContext.Condenser.lf.value < 0.000000001 Then
                            zeroFlow = True
                        End If
                    Case "Liquid 1 composition"
                        If Me.ControlContext.Condenser.lf1.value < 0.000000001 Then
                            zeroFlow = True
                        End If
                    Case "Liquid 2 composition"
                        If Me.ControlContext.Condenser.lf2.value < 0.000000001 Then
                            zeroFlow = True
                        End If
                    Case Else
                End Select
                If zeroFlow Then
                    Me.grdComp(i + 1, j + 1).Value = ""
                    ' zeroFlow is reset after each blank cell so the next column is judged again.
                    zeroFlow = False
                Else
                    Me.grdComp(i + 1, j + 1).Value = Utilities.FormatValue(Me.ControlContext.Resolve(String.Format(disp.VarPath, "" & """" & Me.listComps.Item(j) & """")).Value("CurrentUnits"))
                End If
            Next

        Next i

        Utilities.ResizeGrid(Me.grdComp)

    End Sub

#End Region

#Region " Private Sub UpdateComboUnits() "

  'This function updates the combo box(s) for Units for the cells in different tables
  Private Sub UpdateComboUnits()

    Dim theCombo As ComboBox    'The combo box to be updated
    Dim theGrid As BatchSep.ResultsGrid     'The grid which should contain the combo
    Dim theList As System.Collections.ArrayList     'The list which contain the rows
    Dim disp As displayInfo     'The structure containing current row information

        ' The Composition tab has no unit combos, so any other tab exits without changes.
        Select Case Me.tabCondenserResults.SelectedTab.Text
            Case "Main"
                theCombo = Me.mainUnits
                theGrid = Me.grdMain
                theList = Me.listMain
            Case "Cooling"
                theCombo = Me.coolingUnits
                theGrid = Me.grdCooling
                theList = Me.listCooling
            Case Else
                theCombo = Nothing
        End Select

    'Exit if any of the object references not found
    If theCombo Is Nothing Then Exit Sub

    'Update the units
    'Clear the combos
    If theCombo.Items.Count <> 0 Then
      theCombo.Items.Clear()
    End If

        'Find the required units to be displayed
        disp = CType(theList.Item(theGrid.FocusCell.Row - 1), displayInfo)
        Dim valid As Object
        Dim curunit As String
        Dim unit As String

        ' A path holding "{0}" is resolved through the first component only, so every component
        ' must share the same units list and current unit. It also needs at least one component in
        ' listComps.
        If disp.UOMPath.IndexOf("{0}") < 0 Then
            valid = Me.ControlContext.Resolve(disp.UOMPath).ValidValues("units")
            curunit = Me.ControlContext.Resolve(disp.UOMPath).Units("CurrentUnits")
        Else
            valid = Me.ControlContext.Resolve(String.Format(disp.UOMPath, """" & Me.listComps.Item(0) & """")).ValidValues("units")
            curunit = Me.ControlContext.Resolve(String.Format(disp.UOMPath, """" & Me.listComps.Item(0) & """")).Units("CurrentUnits")
        End If

        'Initialise the combos
        'Add and update units
        For Each unit In valid
            theCombo.Items.Add(unit)
        Next
        'Set the initial basis and unit
        Me.isNavigating = True
        theCombo.SelectedItem = curunit
        Me.isNavigating = False

    'Set other properties of the combos
    theCombo.Width = Math.Max( _
      Utilities.MaxUnitsComboContentWidth(theCombo, theGrid), _
      theGrid.Columns(theGrid.FocusCell.Column).Width)

    'Set the Tag property of theComboBox
    theCombo.Tag = disp.VarPath
  End Sub

#End Region

  'VARIOUS CONTROL EVENT PROCEDURES

    Private Sub coolingUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles coolingUnits.Leave
        ' The shared combo hides itself when focus leaves it, so it does not stay drawn over
        ' another cell.
        Me.coolingUnits.Visible = False
    End Sub

    Private Sub mainUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainUnits.Leave
        Me.mainUnits.Visible = False
    End Sub

    Private Sub cboCoolBasis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCoolBasis.SelectedIndexChanged

        ' isNavigating is True only while BuildBasisCombos fills the combos. This keeps the
        ' handler from rebuilding tables before the lists exist.
        If Not (Me.isNavigating) Then
            ' The basis must be stored first, because UpdateCompTable reads ResultsBasis rather
            ' than the combo.
            UpdateComboBasis(Me.cboCoolBasis)
            BuildCoolingList()
            BuildCoolingTable()
            UpdateCoolingTable()
        End If

    End Sub

    Private Sub cboCompBasis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompBasis.SelectedIndexChanged

        If Not (Me.isNavigating) Then
            UpdateComboBasis(Me.cboCompBasis)
            BuildCompList()
            BuildCompTable()
            UpdateCompTable()
        End If

    End Sub

    ''' <summary>
    ''' The newly shown tab is refreshed, since UpdateResults updates only the visible tab.
    ''' </summary>
    Private Sub tabCondenserresults_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCondenserResults.SelectedIndexChanged
        If Not (Me.isNavigating) Then
            UpdateResults()
        End If
    End Sub
    ''' <summary>
    ''' Any selection change writes the chosen unit to the row stored in the combo Tag.
    ''' </summary>
    Private Sub mainUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainUnits.SelectedValueChanged
        Me.ChangeUnits(Me.mainUnits)
    End Sub

    Private Sub grdMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMain.Click
        ' Column 2 is the units column in the Main and Cooling grids.
        CancelUnitsCombo(sender, Me.mainUnits, 2)
    End Sub

    Private Sub coolingUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coolingUnits.SelectedValueChanged
        Me.ChangeUnits(Me.coolingUnits)
    End Sub

    Private Sub grdCooling_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCooling.Click
        CancelUnitsCombo(sender, Me.coolingUnits, 2)
    End Sub

    'HELPER FUNCTIONS

#Region " Private Sub UpdateComboBasis() "

  Private Sub UpdateComboBasis(ByVal theCombo As ComboBox)

    'Update the basis(mass or mole) depending on the value of theCombo
    'Finally, theCombo is set to be visible

    Me.ControlContext.Resolve("ResultsBasis").Value = theCombo.SelectedItem

    ' Setting the other basis combo raises its SelectedIndexChanged while isNavigating is False.
    ' So a basis change on either tab rebuilds both the Cooling and Composition tables. The second
    ' call finds the first combo already on the same item and stops there.
    If Not (Me.cboCoolBasis Is theCombo) Then
      Me.cboCoolBasis.SelectedItem = theCombo.SelectedItem
    End If
    If Not (Me.cboCompBasis Is theCombo) Then
      Me.cboCompBasis.SelectedItem = theCombo.SelectedItem
    End If

  End Sub

#End Region


    ''' <summary>
    ''' The combo is hidden when the click falls outside the unit column, or on a unit cell with a
    ''' blank value. If any cell lookup throws, the combo is hidden as well.
    ''' </summary>
    Private Sub CancelUnitsCombo(ByVal sender As Object, ByVal combo As ComboBox, ByVal unitcol As Integer)

        '
        'Set the visibility of combo to False if it is visible.
        'Because the mouse-click on the grid was somewhere except the right cell to setck the combo on.
        '
        Dim theGrid As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        Try
            If combo.Visible = True AndAlso ((theGrid.MouseCell.Column <> unitcol) OrElse _
              ((theGrid.MouseCell.Column = unitcol) And (theGrid.Item(theGrid.FocusCell.Row, theGrid.FocusCell.Column).Value = ""))) Then
                combo.Visible = False
                combo.Tag = Nothing
            End If
        Catch ex As Exception
            combo.Visible = False
            combo.Tag = Nothing
        End Try

    End Sub
#Region " Private Sub ChangeUnits() "
    ''' <summary>
    ''' This runs for both unit combos. When isNavigating is set, the combo is being filled and
    ''' nothing is written.
    ''' </summary>
    Private Sub ChangeUnits(ByVal combo As ComboBox)

        'Update the Units when the interacting combobox value is changed
        If Not (Me.isNavigating) Then

            ' combo.Tag holds the VarPath set by UpdateComboUnits. A path with "{0}" gets the new
            ' unit applied once per component, so all components stay on one unit.
            If combo.Tag.ToString.IndexOf("{0}") < 0 Then
                Me.ControlContext.Resolve(combo.Tag).Units = combo.SelectedItem
            Else
                Dim i As Integer
                For i = 0 To Me.listComps.Count - 1
                    Me.ControlContext.Resolve(String.Format(combo.Tag, """" & Me.listComps.Item(i) & """")).Units = combo.SelectedItem
                Next
            End If
            ' The Tag is cleared and the combo hidden before the refresh. The next unit change
            ' then needs a fresh UpdateComboUnits call to set the row path again.
            combo.Tag = Nothing
            combo.Visible = False
            UpdateResults()
        End If

    End Sub

#End Region

#Region " Private Sub HH_tabCondenserResults() "

  Private Sub HH_tabCondenserResults(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabCondenserResults.HelpRequested

    Utilities.callHTMLHelp(Me.ControlContext, Me.tabCondenserResults, Me.HelpProviderCondenserResults)

  End Sub

#End Region

End Class
