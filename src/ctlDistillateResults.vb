' Shows a unit's distillate results in two tabbed grids. The Main tab holds receiver rows plus
' liquid and vapor flow rates with units, and the Composition tab holds per-component fractions of
' each distillate stream. InitialiseFields sets things up in a fixed order: basis combos, then
' displayInfo row lists, then grids sized from those lists, then values. Which rows appear depends
' on the phase setting, whether a second condenser exists, whether the condenser is partial, and
' the Mass/Mole basis, so changing a basis rebuilds the lists and tables. The isNavigating flag
' keeps event handlers idle while code moves combo selections, and one units combo is shared by
' every units cell of the Main grid.
Imports SourceGrid2.Cells
Imports System.Text.RegularExpressions
Friend Class ctlDistillateResults

    ''' <summary>
    ''' Row descriptions for the Main grid; list index i is grid row i + 1 because row 0 holds the
    ''' headers.
    ''' </summary>
    Private listMain As ArrayList
    ''' <summary>
    ''' Row descriptions for the Composition grid; each VarPath holds a {0} placeholder that is
    ''' filled with a quoted component id.
    ''' </summary>
    Private listComp As ArrayList
    ''' <summary>
    ''' Component ids copied from the component list; index j is Composition grid column j + 1.
    ''' </summary>
    Private listComps As ArrayList
    ''' <summary>
    ''' A single combo hosted inside grdMain and reused for whichever units cell is focused; its Tag
    ''' carries the variable path whose units it changes, and is cleared when the combo is cancelled
    ''' or used.
    ''' </summary>
    Private WithEvents mainUnits As New ComboBox
    ''' <summary>
    ''' True while code itself sets combo selections, so the SelectedIndexChanged and
    ''' SelectedValueChanged handlers skip rebuilding and skip unit changes.
    ''' </summary>
    Private isNavigating As Boolean = False
    ''' <summary>
    ''' Unit path prefixed to each relative VarPath to build the full paths placed in the cells'
    ''' clipboard text (CBText).
    ''' </summary>
    Private rootPath As String

    ''' <summary>
    ''' One grid row: VarPath is relative to the unit, and an empty UOMPath means the row gets no
    ''' units selector.
    ''' </summary>
    Private Structure displayInfo
        Public VarPath As String
        Public DisplayName As String
        Public UOMPath As String
        Public Tag As Object
    End Structure

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Sub InitialiseFields()
        ' For the "Pot" configuration nothing is built, so listMain and listComp stay Nothing and
        ' UpdateResults returns at once.
        If ControlContext.configuration.value = "Pot" Then
            Return
        End If

        MyBase.InitialiseFields()
        HelpProviderDistillateResults.HelpNamespace = ABDHelpProvider.HelpNamespace

        'hide composition plot button
        grdComp.HidePlot()
        grdMain.HidePlot()

        'build combos
        BuildBasisCombos()

        'build info lists
        BuildLists()

        'build tables
        BuildMainTable()
        ' The combos come before the lists because the list builders read the combos' selected
        ' basis, and the tables come after the lists because they size the grids from listMain,
        ' listComp and listComps.
        BuildCompTable()

        'update results
        UpdateResults()
    End Sub
    Private Sub BuildBasisCombos()
        ' Setting SelectedIndex below would otherwise fire the basis handlers, which would rebuild
        ' lists and tables that do not exist yet.
        isNavigating = True
        'build combo
        cboMainBasis.Items.Clear()
        ' FindString matches by prefix against the stored ResultsBasis, so "Mole" selects index 1;
        ' a value matching neither item gives -1, leaves no selection, and the list builders then
        ' take the mass paths (Fm, Zmn).
        cboMainBasis.Items.Add("Mass")
        cboMainBasis.Items.Add("Mole")

        'select item
        cboMainBasis.SelectedIndex = cboMainBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)

        'build combo
        cboCompBasis.Items.Clear()
        cboCompBasis.Items.Add("Mass")
        cboCompBasis.Items.Add("Mole")

        'select item
        cboCompBasis.SelectedIndex = cboCompBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)
        isNavigating = False
    End Sub
    ''' <summary>
    ''' Captures the unit path and a fresh copy of the component ids, then rebuilds both row lists;
    ''' the ids are copied again on every call.
    ''' </summary>
    Private Sub BuildLists()
        'get reference to unit
        rootPath = ControlContext.GetPath

        'get component ids
        listComps = New ArrayList
        Dim o As Object
        For Each o In ControlContext.ComponentList.Components
            listComps.Add(o)
        Next

        'build info lists
        BuildMainList()
        BuildCompList()
    End Sub
    ''' <summary>
    ''' Rows come in a fixed order: liquid receiver rows (single liquid or liquid 1 and 2, plus
    ''' condenser 2 copies), a vapor receiver row if the condenser is partial, then the matching
    ''' flow rates using F for Mole or Fm for Mass. Example: one phase liquid, single partial
    ''' condenser, Mass basis gives four rows: "Receiver taking liquid", "Receiver taking vapor",
    ''' "Liquid flow rate" (LiqDist(1).Fm) and "Vapor flow rate" (VapDist(1).Fm).
    ''' </summary>
    Private Sub BuildMainList()
        Dim di As displayInfo
        ' True for the four phase settings that carry two liquid phases or free water; these
        ' switch the liquid rows to separate liquid 1 and liquid 2 entries.
        Dim isLiqLiq As Boolean = Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser")
        Dim isPartial As Boolean
        Dim isMole As Boolean = Object.Equals(cboMainBasis.SelectedItem, "Mole")
        ' A condenser type containing "2nd condenser" adds the C2-prefixed rows and makes the
        ' partial test below read the second condenser's type instead of the first.
        Dim isC2 As Boolean = Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser")
        If isC2 Then
            ' "^(Partial)" matches only a type string that begins with Partial.
            isPartial = Regex.IsMatch(ControlContext.Condenser2(1).CondenserType.Value, "^(Partial)")
        Else
            isPartial = Regex.IsMatch(ControlContext.Condenser.CondenserType.Value, "^(Partial)")
        End If

        ' Replaced, not cleared, on each call, so a basis change discards all earlier rows.
        listMain = New ArrayList
        'liquid distilation
        If isLiqLiq = False Then
            'liquid rate
            di = Nothing
            ' Receiver rows have an empty UOMPath, so BuildMainTable gives them a plain data cell
            ' rather than a units selector.
            di.DisplayName = "Receiver taking liquid"
            di.VarPath = "LiquidRecv_calc"
            di.UOMPath = ""
            listMain.Add(di)
            If isC2 Then
                di = Nothing
                di.DisplayName = "Receiver taking liquid condenser 2"
                di.VarPath = "C2LiquidRecv_calc"
                di.UOMPath = ""
                listMain.Add(di)
            End If
        Else
            'liq1 rate
            di = Nothing
            di.DisplayName = "Receiver taking liquid 1"
            di.VarPath = "Liquid1Recv_calc"
            di.UOMPath = ""
            listMain.Add(di)

            'liq2 rate
            di = Nothing
            di.DisplayName = "Receiver taking liquid 2"
            di.VarPath = "Liquid2Recv_calc"
            di.UOMPath = ""
            listMain.Add(di)
            If isC2 Then
                di = Nothing
                di.DisplayName = "Receiver taking liquid 1 condenser 2"
                di.VarPath = "C2Liquid1Recv_calc"
                di.UOMPath = ""
                listMain.Add(di)

                di = Nothing
                di.DisplayName = "Receiver taking liquid 2 condenser 2"
                di.VarPath = "C2Liquid2Recv_calc"
                di.UOMPath = ""
                listMain.Add(di)
            End If
        End If

        'vapor distilation
        If isPartial Then
            ' With a second condenser only that condenser's vapor receiver is listed; the first
            ' condenser gets no vapor row.
            If isC2 Then
                di = Nothing
                di.DisplayName = "Receiver taking vapor condenser 2"
                di.VarPath = "C2VaporRecv_calc"
                di.UOMPath = ""
                listMain.Add(di)
            Else
                di = Nothing
                di.DisplayName = "Receiver taking vapor"
                di.VarPath = "VaporRecv_calc"
                di.UOMPath = ""
                listMain.Add(di)
            End If
        End If 'vapor rate

        'liquid distillation
        If isLiqLiq = False Then
            ' UOMPath equals VarPath for flow rows, so the units cell reads and changes the units
            ' of the same variable whose value is shown.
            If isMole Then
                'liqdist f
                di = Nothing
                di.DisplayName = "Liquid flow rate"
                di.VarPath = "LiqDist(1).F"
                di.UOMPath = "LiqDist(1).F"
                listMain.Add(di)
            Else
                'liqdist fm
                di = Nothing
                di.DisplayName = "Liquid flow rate"
                di.VarPath = "LiqDist(1).Fm"
                di.UOMPath = "LiqDist(1).Fm"
                listMain.Add(di)
            End If
            If isC2 Then
                If isMole Then
                    'liqdist f
                    di = Nothing
                    di.DisplayName = "Liquid flow rate condenser 2"
                    di.VarPath = "C2LiqDist(1).F"
                    di.UOMPath = "C2LiqDist(1).F"
                    listMain.Add(di)
                Else
                    'liqdist fm
                    di = Nothing
                    di.DisplayName = "Liquid flow rate condenser 2"
                    di.VarPath = "C2LiqDist(1).Fm"
                    di.UOMPath = "C2LiqDist(1).Fm"
                    listMain.Add(di)
                End If
            End If
        Else
            If isMole Then
                'liq1dist f
                di = Nothing
                di.DisplayName = "Liquid 1 flow rate"
                di.VarPath = "Liq1Dist(1).F"
                di.UOMPath = "Liq1Dist(1).F"
                listMain.Add(di)
                'liq2dist f
                di = Nothing
                di.DisplayName = "Liquid 2 flow rate"
                di.VarPath = "Liq2Dist(1).F"
                di.UOMPath = "Liq2Dist(1).F"
                listMain.Add(di)
            Else
                'liq1dist fm
                di = Nothing
                di.DisplayName = "Liquid 1 flow rate"
                di.VarPath = "Liq1Dist(1).Fm"
                di.UOMPath = "Liq1Dist(1).Fm"
                listMain.Add(di)
                'liq2dist fm
                di = Nothing
                di.DisplayName = "Liquid 2 flow rate"
                di.VarPath = "Liq2Dist(1).Fm"
                di.UOMPath = "Liq2Dist(1).Fm"
                listMain.Add(di)
            End If
            If isC2 Then
                If isMole Then
                    'liq1dist f
                    di = Nothing
                    di.DisplayName = "Liquid 1 flow rate condenser 2"
                    di.VarPath = "C2Liq1Dist(1).F"
                    di.UOMPath = "C2Liq1Dist(1).F"
                    listMain.Add(di)
                    'liq2dist f
                    di = Nothing
                    di.DisplayName = "Liquid 2 flow rate condenser 2"
                    di.VarPath = "C2Liq2Dist(1).F"
                    di.UOMPath = "C2Liq2Dist(1).F"
                    listMain.Add(di)
                Else
                    'liq1dist fm
                    di = Nothing
                    di.DisplayName = "Liquid 1 flow rate condenser 2"
                    di.VarPath = "C2Liq1Dist(1).Fm"
                    di.UOMPath = "C2Liq1Dist(1).Fm"
                    listMain.Add(di)
                    'liq2dist fm
                    di = Nothing
                    di.DisplayName = "Liquid 2 flow rate condenser 2"
                    di.VarPath = "C2Liq2Dist(1).Fm"
                    di.UOMPath = "C2Liq2Dist(1).Fm"
                    listMain.Add(di)
                End If
            End If
        End If

        'vapor distilation
        If isPartial Then
            ' The vapor flow row follows the same rule as the receiver above: condenser 2's stream
            ' when a second condenser exists, else the first condenser's.
            If isC2 Then
                If isMole Then
                    'vapdist f
                    di = Nothing
                    di.DisplayName = "Vapor flow rate condenser 2"
                    di.VarPath = "C2VapDist(1).F"
                    di.UOMPath = "C2VapDist(1).F"
                    listMain.Add(di)
                Else
                    'vapdist fm
                    di = Nothing
                    di.DisplayName = "Vapor flow rate condenser 2"
                    di.VarPath = "C2VapDist(1).Fm"
                    di.UOMPath = "C2VapDist(1).Fm"
                    listMain.Add(di)
                End If
            Else
                If isMole Then
                    'vapdist f
                    di = Nothing
                    di.DisplayName = "Vapor flow rate"
                    di.VarPath = "VapDist(1).F"
                    di.UOMPath = "VapDist(1).F"
                    listMain.Add(di)
                Else
                    'vapdist fm
                    di = Nothing
                    di.DisplayName = "Vapor flow rate"
                    di.VarPath = "VapDist(1).Fm"
                    di.UOMPath = "VapDist(1).Fm"
                    listMain.Add(di)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the stream choice of BuildMainList but without receiver rows, using Zn for Mole and
    ''' Zmn for Mass. Each VarPath keeps {0} for String.Format; for a component id X,
    ''' "LiqDist(1).Zn({0})" becomes LiqDist(1).Zn("X").
    ''' </summary>
    Private Sub BuildCompList()
        Dim di As displayInfo
        Dim isLiqLiq As Boolean = Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-LiquidCondenser") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") OrElse Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWaterCondenser")
        Dim isPartial As Boolean
        ' Reads the Composition tab's own combo; UpdateComboBasis keeps it matching the Main tab's
        ' combo.
        Dim isMole As Boolean = Object.Equals(cboCompBasis.SelectedItem, "Mole")
        Dim isC2 As Boolean = Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser")
        If isC2 Then
            isPartial = Regex.IsMatch(ControlContext.Condenser2(1).CondenserType.Value, "^(Partial)")
        Else
            isPartial = Regex.IsMatch(ControlContext.Condenser.CondenserType.Value, "^(Partial)")
        End If

        ' Composition rows never set UOMPath, so the Composition grid has no units column.
        listComp = New ArrayList
        'liquid distilation
        If isLiqLiq = False Then
            If isMole Then
                'liqdist Zn
                di = Nothing
                di.DisplayName = "Liquid"
                di.VarPath = "LiqDist(1).Zn({0})"
                di.UOMPath = ""
                listComp.Add(di)
            Else
                'liqdist Zmn
                di = Nothing
                di.DisplayName = "Liquid"
                di.VarPath = "LiqDist(1).Zmn({0})"
                di.UOMPath = ""
                listComp.Add(di)
            End If
            If isC2 Then
                If isMole Then
                    'liqdist Zn
                    di = Nothing
                    di.DisplayName = "Liquid condenser 2"
                    di.VarPath = "C2LiqDist(1).Zn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                Else
                    'liqdist Zmn
                    di = Nothing
                    di.DisplayName = "Liquid condenser 2"
                    di.VarPath = "C2LiqDist(1).Zmn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                End If
            End If
        Else
            If isMole Then
                'liq1dist Zn
                di = Nothing
                di.DisplayName = "Liquid 1"
                di.VarPath = "Liq1Dist(1).Zn({0})"
                di.UOMPath = ""
                listComp.Add(di)
                'liq2dist Zn
                di = Nothing
                di.DisplayName = "Liquid 2"
                di.VarPath = "Liq2Dist(1).Zn({0})"
                di.UOMPath = ""
                listComp.Add(di)
            Else
                'liq1dist Zmn
                di = Nothing
                di.DisplayName = "Liquid 1"
                di.VarPath = "Liq1Dist(1).Zmn({0})"
                di.UOMPath = ""
                listComp.Add(di)
                'liq2dist Zmn
                di = Nothing
                di.DisplayName = "Liquid 2"
                di.VarPath = "Liq2Dist(1).Zmn({0})"
                di.UOMPath = ""
                listComp.Add(di)
            End If
            If isC2 Then
                If isMole Then
                    'liq1dist Zn
                    di = Nothing
                    di.DisplayName = "Liquid 1 condenser 2"
                    di.VarPath = "C2Liq1Dist(1).Zn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                    'liq2dist Zn
                    di = Nothing
                    di.DisplayName = "Liquid 2 condenser 2"
                    di.VarPath = "C2Liq2Dist(1).Zn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                Else
                    'liq1dist Zmn
                    di = Nothing
                    di.DisplayName = "Liquid 1 condenser 2"
                    di.VarPath = "C2Liq1Dist(1).Zmn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                    'liq2dist Zmn
                    di = Nothing
                    di.DisplayName = "Liquid 2 condenser 2"
                    di.VarPath = "C2Liq2Dist(1).Zmn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                End If
            End If
        End If

        'vapor distilation
        If isPartial Then
            ' As in the Main list, a second condenser swaps the vapor row to condenser 2's stream
            ' instead of adding one.
            If isC2 Then
                If isMole Then
                    'vapdist Zn
                    di = Nothing
                    di.DisplayName = "Vapor condenser 2"
                    di.VarPath = "C2VapDist(1).Zn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                Else
                    'vapdist Zmn
                    di = Nothing
                    di.DisplayName = "Vapor condenser 2"
                    di.VarPath = "C2VapDist(1).Zmn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                End If

            Else
                If isMole Then
                    'vapdist Zn
                    di = Nothing
                    di.DisplayName = "Vapor"
                    di.VarPath = "VapDist(1).Zn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                Else
                    'vapdist Zmn
                    di = Nothing
                    di.DisplayName = "Vapor"
                    di.VarPath = "VapDist(1).Zmn({0})"
                    di.UOMPath = ""
                    listComp.Add(di)
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Builds a grid with listMain.Count + 1 rows and 3 columns: label, value and units, below one
    ''' fixed header row. Example: four rows in listMain give a 5 by 3 grid.
    ''' </summary>
    Private Sub BuildMainTable()

        'if empty then just exit
        If listMain.Count = 0 Then
            ' An empty grid makes UpdateMainTable loop zero times, so nothing else needs guarding.
            grdMain.Redim(0, 0)
            Exit Sub
        End If

        'resize grid
        grdMain.Redim(listMain.Count + 1, 3)
        grdMain.FixedRows = 1
        grdMain.FixedColumns = 1

        'put topleft in
        grdMain(0, 0) = New CellColTLHeaderResultsGrid

        'put col headers in
        Dim i As Integer
        Dim di As displayInfo
        Dim ch As New CellColHeaderResultsGrid("Value")
        Dim rh As CellRowHeaderResultsGrid
        Dim cd As CellDataResultsGrid
        Dim cu As CellUnitsResultsGrid
        ' The Value header's clipboard text joins every row's full path with CRLF, with no break
        ' after the last one.
        With ch
            .IsSelectable = True
            .CBText = ""
            For i = 0 To listMain.Count - 1
                di = CType(listMain.Item(i), displayInfo)
                .CBText &= rootPath & "." & di.VarPath
                If i <> listMain.Count - 1 Then
                    .CBText &= vbCrLf
                End If
            Next
        End With
        grdMain(0, 1) = ch
        ch = New CellColHeaderResultsGrid("Units")
        ' The Units header cannot be selected, so only the Value column offers a copy of all
        ' paths.
        ch.IsSelectable = False
        grdMain(0, 2) = ch

        'put row headers in
        For i = 0 To listMain.Count - 1
            di = CType(listMain.Item(i), displayInfo)
            rh = New CellRowHeaderResultsGrid(di.DisplayName)
            rh.CBText = rootPath & "." & di.VarPath
            grdMain(i + 1, 0) = rh
        Next

        'put units combo in
        If grdMain.Controls.Contains(mainUnits) = False Then
            ' The shared combo is added only once, because this method runs again on every basis
            ' change.
            grdMain.Controls.Add(mainUnits)
        End If

        'put data cells in grid
        For i = 0 To listMain.Count - 1
            di = CType(listMain.Item(i), displayInfo)
            ' Rows with a UOMPath get a units cell tied to the shared combo and to
            ' UpdateComboUnits as its update delegate; receiver rows get an empty data cell.
            If di.UOMPath <> "" Then
                cu = New CellUnitsResultsGrid(ControlContext.Resolve(di.UOMPath).Units)
                cu.Units = mainUnits
                ' DropDownList stops free typing, so only units listed by UpdateComboUnits can be
                ' chosen.
                mainUnits.DropDownStyle = ComboBoxStyle.DropDownList
                cu.UUDelegate = AddressOf UpdateComboUnits
                grdMain(i + 1, 2) = cu
            Else
                cd = New CellDataResultsGrid("")
                grdMain(i + 1, 2) = cd
            End If
        Next
        ' Value cells start empty; UpdateMainTable fills them.
        For i = 0 To listMain.Count - 1
            di = CType(listMain.Item(i), displayInfo)
            cd = New CellDataResultsGrid("")
            cd.CBText = rootPath & "." & di.VarPath
            grdMain(i + 1, 1) = cd
        Next

    End Sub
    ''' <summary>
    ''' Builds a grid with listComp.Count + 1 rows and listComps.Count + 1 columns, with rows for
    ''' distillate streams and columns for components. Example: Liquid and Vapor rows with three
    ''' components give a 3 by 4 grid.
    ''' </summary>
    Private Sub BuildCompTable()

        'if empty then just exit
        If listComp.Count = 0 Then
            grdComp.Redim(0, 0)
            Exit Sub
        End If

        'resize grid
        grdComp.Redim(listComp.Count + 1, listComps.Count + 1)
        grdComp.FixedRows = 1
        grdComp.FixedColumns = 1

        'put topleft in
        grdComp(0, 0) = New CellColTLHeaderResultsGrid

        'put col headers in
        Dim i As Integer
        Dim j As Integer
        Dim di As displayInfo
        Dim ch As CellColHeaderResultsGrid
        Dim rh As CellRowHeaderResultsGrid
        For j = 0 To listComps.Count - 1

            ' The component id itself is the column header text.
            ch = New CellColHeaderResultsGrid(listComps.Item(j))
            With ch
                .IsSelectable = True
                .CBText = ""
                For i = 0 To listComp.Count - 1
                    di = CType(listComp.Item(i), displayInfo)
                    ' A component's column header copies that component's full path for each
                    ' stream row.
                    .CBText &= rootPath & "." & String.Format(di.VarPath, """" & listComps.Item(j) & """")
                    If i <> listComp.Count - 1 Then
                        .CBText &= vbCrLf
                    End If
                Next
            End With
            grdComp(0, j + 1) = ch

        Next

        'put cells with row headers in
        For i = 0 To listComp.Count - 1
            di = CType(listComp.Item(i), displayInfo)
            ' A row header copies the row's full path for each component, the transpose of the
            ' column headers.
            rh = New CellRowHeaderResultsGrid(di.DisplayName)
            With rh
                .CBText = ""
                For j = 0 To listComps.Count - 1
                    .CBText &= rootPath & "." & String.Format(di.VarPath, """" & listComps.Item(j) & """")
                    If j <> listComps.Count - 1 Then
                        .CBText &= vbCrLf
                    End If
                Next
            End With
            grdComp(i + 1, 0) = rh
        Next

        'put data cells in grid
        Dim cd As CellDataResultsGrid
        For j = 0 To listComps.Count - 1
            For i = 0 To listComp.Count - 1
                di = CType(listComp.Item(i), displayInfo)
                cd = New CellDataResultsGrid("")
                ' Each data cell keeps its own full path for copying; its value comes later from
                ' UpdateCompTable.
                cd.CBText = rootPath & "." & String.Format(di.VarPath, """" & listComps.Item(j) & """")
                grdComp(i + 1, j + 1) = cd
            Next
        Next

    End Sub
    ''' <summary>
    ''' Returns early while the lists have not been built. Only the tab currently shown is
    ''' refreshed; switching tabs refreshes the other one through the tab handler.
    ''' </summary>
    Public Overrides Sub UpdateResults()
        If listMain Is Nothing OrElse listComp Is Nothing Then Return

        'build the appropriate table
        Select Case tabDistillateResults.SelectedTab.Text
            Case "Main"
                UpdateMainTable()
            Case "Composition"
                UpdateCompTable()
        End Select

    End Sub
    ''' <summary>
    ''' Reads each row's value in its current units and formats it; for rows with a UOMPath it also
    ''' refreshes the units text. It relies on grdMain having been rebuilt from the current
    ''' listMain, because grid rows are indexed straight from list positions.
    ''' </summary>
    Private Sub UpdateMainTable()
        'update values
        Dim i As Integer
        Dim di As displayInfo
        For i = 0 To listMain.Count - 1
            di = CType(listMain.Item(i), displayInfo)
            ' Resolves the relative VarPath through ControlContext, whereas the full rootPath form
            ' is used only for the clipboard text.
            grdMain(i + 1, 1).Value = FormatValue(ControlContext.Resolve(di.VarPath).Value("CurrentUnits"))
            If Not String.Equals(di.UOMPath, "") Then
                grdMain(i + 1, 2).Value = ControlContext.Resolve(di.UOMPath).Units
            End If
        Next
        ' Cell contents have changed length, so the grid is resized after filling.
        ResizeGrid(grdMain)
    End Sub
    ''' <summary>
    ''' Fills every stream by component cell with a formatted fraction, but blanks the whole row
    ''' when the stream it comes from is almost empty.
    ''' </summary>
    Private Sub UpdateCompTable()
        'put data cells in grid
        Dim i As Integer
        Dim j As Integer
        Dim di As displayInfo
        Dim isComplete As Boolean = False
        Dim isC2 As Boolean = Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser")

        ' In stand-alone mode the fraction variables for the stored basis (Zn for Mole, else Zmn)
        ' are refreshed before reading; the condenser 2 groups are refreshed only when a second
        ' condenser exists.
        If IsStandAlone = True Then
            If ControlContext.ResultsBasis.value = "Mole" Then
                ControlContext.UpdateVariables("LiqDist(1).Zn", "Liq1Dist(1).Zn", "Liq2Dist(1).Zn", "VapDist(1).Zn")
                If isC2 Then
                    ControlContext.UpdateVariables("C2LiqDist(1).Zn", "C2Liq1Dist(1).Zn", "C2Liq2Dist(1).Zn", "C2VapDist(1).Zn")
                End If
            Else
                ControlContext.UpdateVariables("LiqDist(1).Zmn", "Liq1Dist(1).Zmn", "Liq2Dist(1).Zmn", "VapDist(1).Zmn")
                If isC2 Then
                    ControlContext.UpdateVariables("C2LiqDist(1).Zmn", "C2Liq1Dist(1).Zmn", "C2Liq2Dist(1).Zmn", "C2VapDist(1).Zmn")
                End If
            End If
        End If


        For i = 0 To listComp.Count - 1
            di = CType(listComp.Item(i), displayInfo)
            For j = 0 To listComps.Count - 1

                ' Matching is by display name. The drum or condenser amount for the row is tested
                ' against a small threshold: 1e-5 for the drum's Ml, 1e-9 for the others. Example:
                ' Condenser.vf = 0 on the "Vapor" row blanks all its component cells. Names that
                ' match no case, such as "Liquid condenser 2", always show values.
                Select Case di.DisplayName
                    Case "Liquid"
                        If ControlContext.RefluxDrum.value = "Yes" Then
                            If ControlContext.Drum(1).Ml.value < 0.00001 Then isComplete = True
                        Else
                            If ControlContext.Condenser.lf.value < 0.000000001 Then isComplete = True
                            ' With a second condenser, either condenser's liquid amount falling
                            ' below the threshold blanks the "Liquid" row.
                            If isC2 Then If ControlContext.Condenser2(1).lf.value < 0.000000001 Then isComplete = True
                        End If
                    Case "Liquid 1"
                        If ControlContext.RefluxDrum.value = "Yes" Then
                            If ControlContext.Drum(1).lf1.value < 0.000000001 Then isComplete = True
                        Else
                            If ControlContext.Condenser.lf1.value < 0.000000001 Then isComplete = True
                            If isC2 Then If ControlContext.Condenser2(1).lf1.value < 0.000000001 Then isComplete = True
                        End If
                    Case "Liquid 2"
                        If ControlContext.RefluxDrum.value = "Yes" Then
                            If ControlContext.Drum(1).lf2.value < 0.000000001 Then isComplete = True
                        Else
                            If ControlContext.Condenser.lf2.value < 0.000000001 Then isComplete = True
                            If isC2 Then If ControlContext.Condenser2(1).lf2.value < 0.000000001 Then isComplete = True
                        End If
                    ' The vapor test reads the condenser the vapor row comes from: condenser 2
                    ' when one exists, else the first.
                    Case "Vapor", "Vapor condenser 2"
                        If isC2 Then
                            If ControlContext.Condenser2(1).vf.value < 0.000000001 Then isComplete = True
                        Else
                            If ControlContext.Condenser.vf.value < 0.000000001 Then isComplete = True
                        End If
                End Select

                ' The flag is reset after each cell so one blank decision does not carry into the
                ' next component or row.
                If isComplete = True Then
                    grdComp(i + 1, j + 1).Value = ""
                    isComplete = False
                Else
                    grdComp(i + 1, j + 1).Value = FormatValue(ControlContext.Resolve(String.Format(di.VarPath, """" & listComps.Item(j) & """")).Value("CurrentUnits"))
                End If
            Next
        Next
        ResizeGrid(grdComp)
    End Sub
    ''' <summary>
    ''' Called through the units cell's delegate. It handles only the Main tab: it fills the shared
    ''' combo with the focused row's valid units, selects the current unit, sizes the combo and
    ''' stores the row's VarPath in its Tag for ChangeUnits.
    ''' </summary>
    Private Sub UpdateComboUnits()

        'get reference to appropriate combo
        Dim comboUnits As ComboBox
        Dim theResultsGrid As ResultsGrid = Nothing
        Dim theList As ArrayList = Nothing
        Select Case tabDistillateResults.SelectedTab.Text
            Case "Main"
                comboUnits = mainUnits
                theResultsGrid = grdMain
                theList = listMain
            Case Else
                comboUnits = Nothing
        End Select

        'update units options
        If Not comboUnits Is Nothing Then

            If comboUnits.Items.Count <> 0 Then
                comboUnits.Items.Clear()
            End If
            ' The focused grid row minus the header row gives the listMain index.
            Dim di As displayInfo = CType(theList.Item(theResultsGrid.FocusCell.Row - 1), displayInfo)
            Dim validUnits As Object
            Dim currentUnit As String
            ' A path without {0} is read directly; a path with {0} is read for the first component
            ' only, and its units are taken as the units of every component. Main rows never
            ' contain {0}, so the direct branch is the one taken for them.
            If di.UOMPath.IndexOf("{0}") < 0 Then
                'if we get here then it is a stream variable and we just need to read it
                validUnits = ControlContext.Resolve(di.UOMPath).ValidValues("units")
                currentUnit = ControlContext.Resolve(di.UOMPath).Units("CurrentUnits")

            Else
                'if we get here then it is not a stream variable so we need to build it
                validUnits = ControlContext.Resolve(String.Format(di.UOMPath, """" & listComps.Item(0) & """")).ValidValues("units")
                currentUnit = ControlContext.Resolve(String.Format(di.UOMPath, """" & listComps.Item(0) & """")).Units("CurrentUnits")
            End If
            Dim i As String
            For Each i In validUnits
                comboUnits.Items.Add(i)
            Next
            ' Selecting the current unit would otherwise fire SelectedValueChanged and reapply it
            ' through ChangeUnits.
            isNavigating = True
            comboUnits.SelectedItem = currentUnit
            isNavigating = False
            ' The combo is at least as wide as the units column and widens further when its
            ' longest unit text needs more room.
            comboUnits.Width = Math.Max(MaxUnitsComboContentWidth(comboUnits, theResultsGrid), theResultsGrid.Columns.Item(theResultsGrid.FocusCell.Column).Width)
            'fix up tag so that we don't recurse here like crazy if we call refresh
            comboUnits.Tag = di.VarPath

        End If


    End Sub
    ''' <summary>
    ''' Hides the combo as soon as it loses focus.
    ''' </summary>
    Private Sub mainUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainUnits.Leave
        mainUnits.Visible = False
    End Sub
    ''' <summary>
    ''' Writes ResultsBasis and copies the choice to the Composition combo, whose own handler then
    ''' rebuilds the Composition tab. This handler then rebuilds and refills the Main tab for the
    ''' new basis.
    ''' </summary>
    Private Sub cboMainBasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMainBasis.SelectedIndexChanged
        If isNavigating = False Then
            UpdateComboBasis(cboMainBasis)
            BuildMainList()
            BuildMainTable()
            UpdateMainTable()
        End If
    End Sub
    Private Sub cboCompBasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCompBasis.SelectedIndexChanged
        If isNavigating = False Then
            UpdateComboBasis(cboCompBasis)
            BuildCompList()
            BuildCompTable()
            UpdateCompTable()
        End If
    End Sub
    ''' <summary>
    ''' A tab switch refreshes the newly shown tab, since UpdateResults fills only the selected one.
    ''' </summary>
    Private Sub tabDistillateResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabDistillateResults.SelectedIndexChanged
        If isNavigating = False Then
            UpdateResults()
        End If
    End Sub
    ''' <summary>
    ''' Applies a units choice; changes made while isNavigating is set are ignored inside
    ''' ChangeUnits.
    ''' </summary>
    Private Sub mainUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainUnits.SelectedValueChanged
        ChangeUnits(mainUnits)
    End Sub
    ''' <summary>
    ''' Column 2 is the Main grid's units column.
    ''' </summary>
    Private Sub grdMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMain.Click
        CancelUnitsCombo(sender, mainUnits, 2)
    End Sub
    ''' <summary>
    ''' Stores the chosen basis, then sets the other combo only if it is a different control, so the
    ''' write-back does not loop to the caller's own combo.
    ''' </summary>
    Private Sub UpdateComboBasis(ByVal theCombo As ComboBox)
        'update control
        ControlContext.Resolve("ResultsBasis").Value = theCombo.SelectedItem

        'update other combo
        If Not cboMainBasis Is theCombo Then
            cboMainBasis.SelectedItem = theCombo.SelectedItem
        End If
        If Not cboCompBasis Is theCombo Then
            cboCompBasis.SelectedItem = theCombo.SelectedItem
        End If
    End Sub
    ''' <summary>
    ''' Hides the combo and clears its Tag when it is visible and the click lands outside the units
    ''' column, or the focused cell's value is empty, as on receiver rows. Any exception while
    ''' reading the cells also hides it, so the combo is never left showing after a click it cannot
    ''' place.
    ''' </summary>
    Private Sub CancelUnitsCombo(ByVal sender As Object, ByVal combo As ComboBox, ByVal unitcol As Integer)
        Dim g As SourceGrid2.Grid = CType(sender, SourceGrid2.Grid)
        Try
            If combo.Visible = True AndAlso (g.MouseCell.Column <> unitcol OrElse _
                    (g.MouseCell.Column = unitcol And g.Item(g.FocusCell.Row, g.FocusCell.Column).Value = "")) Then
                combo.Visible = False
                combo.Tag = Nothing
            End If
        Catch ex As Exception
            combo.Visible = False
            combo.Tag = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' A Tag without {0} changes the units of that one variable, while a Tag with {0} applies the
    ''' same unit to every component's variable. Example: Tag "LiqDist(1).Fm" with "kg/h" selected
    ''' sets that variable's units. The combo is then cleared and hidden, and the results refresh.
    ''' </summary>
    Private Sub ChangeUnits(ByVal combo As ComboBox)
        If isNavigating = False Then
            If combo.Tag.ToString().IndexOf("{0}") < 0 Then
                ControlContext.Resolve(combo.Tag).Units = combo.SelectedItem
            Else
                Dim i As Integer
                For i = 0 To listComps.Count - 1
                    ControlContext.Resolve(String.Format(combo.Tag, """" & listComps.Item(i) & """")).Units = combo.SelectedItem
                Next
            End If
            combo.Tag = Nothing
            combo.Visible = False
            UpdateResults()
        End If
    End Sub
    ''' <summary>
    ''' Opens HTML help for the tab control when help is requested.
    ''' </summary>
    Private Sub HH_tabDistillateResults(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabDistillateResults.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tabDistillateResults, HelpProviderDistillateResults)
    End Sub

End Class
