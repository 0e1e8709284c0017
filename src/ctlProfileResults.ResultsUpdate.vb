Partial Friend Class ctlProfileResults
    Inherits ctlABSForm

    ''' <summary>
    ''' Only the visible tab is refreshed; the others are refreshed when their tab is selected
    ''' (tabProfileResults_SelectedIndexChanged). The dispatch uses the tab captions.
    ''' </summary>
    Public Overrides Sub UpdateResults()
        ' Nothing is built in Pot configuration or Fitting mode (InitialiseFields returns early).
        If listTPFQ Is Nothing Then Exit Sub
        Select Case tabProfileResults.SelectedTab.Text
            Case "TPFQ" : UpdateTPFQ()
            Case "Composition" : UpdateCompositions()
            Case "Holdup" : UpdateHoldups()
            Case "Reactions" : UpdateReactions()
            Case "Properties" : UpdateProperties()
            Case "Flooding" : UpdateFlooding()
        End Select
    End Sub

    ''' <summary>
    ''' The view options are set before the table is filled from them, as for the properties tab.
    ''' </summary>
    Private Sub BuildFloodingTable()
        ' Without stored operating-step results only the current view is possible.
        If CBool(ControlContext.StoreOpStepResults.value) Then
            rbFloodOp.Enabled = True
            Utils.InitialiseCombo(cboFloodOpStep, "", Nothing)
            Select Case ControlContext.ResultsView.value
                Case "Current"
                    rbFloodCurrent.Checked = True
                    cboFloodOpStep.Enabled = False
                Case "Operating step"
                    rbFloodOp.Checked = True
                    cboFloodOpStep.Enabled = True
            End Select
        Else
            rbFloodCurrent.Checked = True
            rbFloodOp.Enabled = False
            cboFloodOpStep.Enabled = False
        End If
        UpdateFloodingTable()
    End Sub

    Private Sub UpdateTPFQ()
        UpdateStageGrid(grdTPFQ, listTPFQ, 2)
    End Sub

    Private Sub UpdateCompositions()
        UpdateStageGrid(grdCompositions, listComposition, 1)
    End Sub

    Private Sub UpdateHoldups()
        UpdateStageGrid(grdHoldup, listHoldup, 2)
    End Sub

    Private Sub UpdateProperties()
        UpdateStageGrid(grdProperties, listProperties, 2)
    End Sub

    Private Sub UpdateFlooding()
        UpdateStageGrid(grdFlooding, listFlooding, 2)
    End Sub

    ''' <summary>
    ''' UpdateReactionsTable leaves the grid empty (or as it was) when there are no reactions, so
    ''' only a grid built for the current list is filled.
    ''' </summary>
    Private Sub UpdateReactions()
        If listReaction Is Nothing OrElse grdReactions.ColumnsCount <> listReaction.Count + 1 Then Exit Sub
        UpdateStageGrid(grdReactions, listReaction, 2)
    End Sub

    ''' <summary>
    ''' Transport properties per stage, current or at the end of the selected operating step.
    ''' </summary>
    Private Sub UpdatePropertiesTable()
        Dim names() As String = {"Liquid density", "Vapor density", "Liquid viscosity", "Vapor viscosity", "Surface tension"}
        Dim vars() As String = {"rhoml", "rhomv", "mul", "muv", "sigma"}
        listProperties = StageList(names, vars)
        BuildStageGrid(grdProperties, listProperties, propertiesUnits)
    End Sub

    ''' <summary>
    ''' Approach to flooding per stage; the tab has no units combo.
    ''' </summary>
    Private Sub UpdateFloodingTable()
        listFlooding = StageList(New String() {"Fraction of flooding"}, New String() {"FloodFrac"})
        BuildStageGrid(grdFlooding, listFlooding, Nothing)
    End Sub

    ''' <summary>
    ''' One entry per variable, with {0} for the stage index and the units read at stage 1, as the
    ''' other tabs do; the "_OP" variables take the selected operating step as first index.
    ''' </summary>
    Private Function StageList(ByVal names() As String, ByVal vars() As String) As ArrayList
        Dim opView As String = ControlContext.ResultsView.value
        Dim opStep As String = ControlContext.SelectedOpStep.value
        Dim list As New ArrayList
        Dim i As Integer
        For i = 0 To names.Length - 1
            Dim di As New displayInfo
            di.DisplayName = names(i)
            If opView = "Current" Or opStep = "" Then
                di.VarPath = vars(i) & "({0})"
                di.UOMPath = vars(i) & "(1)"
            Else
                di.VarPath = vars(i) & "_OP(""" & opStep & """,{0})"
                di.UOMPath = vars(i) & "_OP(""" & opStep & """,1)"
            End If
            list.Add(di)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Same layout as the holdup table: row 0 names, row 1 units, then Drum, Condenser 2 and the
    ''' stages (stage i at row i + rowBase + 1); column 0 holds the stage labels.
    ''' </summary>
    Private Sub BuildStageGrid(ByVal grid As ResultsGrid, ByVal list As ArrayList, ByVal unitsCombo As ComboBox)
        Dim di As displayInfo
        Dim i, j As Integer
        Dim label As String

        grid.Redim(numberStages + rowBase + 2, list.Count + 1)
        grid.FixedRows = 2
        grid.FixedColumns = 1
        grid(0, 0) = New CellColTLHeaderResultsGrid("Stage")

        For j = 1 To list.Count
            di = CType(list(j - 1), displayInfo)
            Dim ch As New CellColHeaderResultsGrid(di.DisplayName)
            ch.AxisText = di.DisplayName
            ch.CBText = ""
            For i = arrayBase To numberStages
                ch.CBText &= rootPath & "." & String.Format(di.VarPath, i)
                If i <> numberStages Then ch.CBText &= vbCrLf
            Next
            grid(0, j) = ch
        Next

        Dim blank As New CellColHeaderResultsGrid("")
        blank.IsSelectable = False
        grid(1, 0) = blank
        If unitsCombo IsNot Nothing AndAlso Not grid.Controls.Contains(unitsCombo) Then grid.Controls.Add(unitsCombo)
        For j = 0 To list.Count - 1
            di = CType(list(j), displayInfo)
            If unitsCombo Is Nothing Then
                grid(1, j + 1) = New CellDataResultsGrid(ControlContext.Resolve(di.UOMPath).Units)
            Else
                Dim cu As New CellUnitsResultsGrid(ControlContext.Resolve(di.UOMPath).Units)
                cu.Units = unitsCombo
                unitsCombo.DropDownStyle = ComboBoxStyle.DropDownList
                cu.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
                grid(1, j + 1) = cu
            End If
        Next

        For i = 2 To grid.RowsCount - 1
            Dim stage As Integer = StageOfRow(i, 2)
            Select Case stage
                Case 0 : label = "Drum"
                Case -1 : label = "Condenser 2"
                Case 1 : label = "Condenser"
                Case numberStages : label = "Pot"
                Case Else : label = Convert.ToString(stage)
            End Select
            Dim rh As New CellRowHeaderResultsGrid(label)
            rh.CBText = ""
            For j = 0 To list.Count - 1
                di = CType(list(j), displayInfo)
                rh.CBText &= rootPath & "." & String.Format(di.VarPath, stage)
                If j <> list.Count - 1 Then rh.CBText &= vbCrLf
                Dim cd As New CellDataResultsGrid("")
                cd.AxisText = di.DisplayName
                cd.CBText = rootPath & "." & String.Format(di.VarPath, stage)
                grid(i, j + 1) = cd
            Next
            grid(i, 0) = rh
        Next
    End Sub

    ''' <summary>
    ''' Stage index shown on a grid row: the drum (0) takes the first row below the headers, the
    ''' second condenser (-1) the next one (or the first without a drum), then stages 1 to n.
    ''' </summary>
    Private Function StageOfRow(ByVal row As Integer, ByVal headerRows As Integer) As Integer
        Dim stage As Integer = row - rowBase - headerRows + 1
        If stage >= 1 Then Return stage
        If bHasDrum AndAlso row = headerRows Then Return 0
        Return -1
    End Function

    ''' <summary>
    ''' Writes the current units of each column into the units row (when the grid has one) and
    ''' every stage value in those units, then fits the grid to its text.
    ''' </summary>
    Private Sub UpdateStageGrid(ByVal grid As ResultsGrid, ByVal list As ArrayList, ByVal headerRows As Integer)
        Dim di As displayInfo
        Dim row, j As Integer
        If list Is Nothing Then Exit Sub
        For j = 0 To list.Count - 1
            di = CType(list(j), displayInfo)
            If headerRows = 2 Then grid(1, j + 1).Value = ControlContext.Resolve(di.UOMPath).Units
            For row = headerRows To grid.RowsCount - 1
                grid(row, j + 1).Value = Utilities.FormatValue(CType(ControlContext.Resolve(String.Format(di.VarPath, StageOfRow(row, headerRows))).Value("CurrentUnits"), Double))
            Next
        Next
        Utilities.ResizeGrid(grid)
    End Sub

End Class
