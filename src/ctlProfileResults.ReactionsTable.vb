' Fills the reactions results grid with one column per component and one row per column stage,
' plus optional drum and second-condenser rows, and wires up the properties view controls. Each
' component gets a rate expression with a {0} placeholder for the stage index, and String.Format
' fills it in for column headers, row headers and data cells, each prefixed with rootPath. Row 0
' holds names, row 1 holds units, and stage j lands on row j + rowBase + 1. BuildPropertiesTable
' sets the view controls through InitialisePropertiesView before it calls UpdatePropertiesTable.
Option Explicit On 
Imports Microsoft.Win32
Imports System.Math
Imports SourceGrid2
Imports SourceGrid2.Cells
Imports SourceGrid2.Cells.Editors
Imports SourceGrid2.Cells.Views
Imports SourceGrid2.Cells.Controllers
Partial Class ctlProfileResults
    Inherits ctlABSForm

    Private Sub UpdateReactionsTable()

        Dim ceTL As CellColTLHeaderResultsGrid
        Dim ceCH As CellColHeaderResultsGrid
        Dim ceRH As CellRowHeaderResultsGrid
        Dim ceS As CellDataResultsGrid
        Dim ceUnits As CellUnitsResultsGrid

        Dim disp As displayInfo

        Dim s As String
        Dim i As Integer
        Dim j As Integer

        Dim col As Object = ControlContext.Application.Simulation.Flowsheet.StructureContainers()

        Dim ups As Object

        ' If the flowsheet has no "Reactions" container, the lookup throws and the grid is left
        ' untouched.
        Try
            ups = col.Item("Reactions")
        Catch e As Exception
            Exit Sub
        End Try

        ' With no reaction structures, a non-empty grid is shrunk to 0 by 0 so stale rates
        ' disappear.
        If ups.Structures.count = 0 Then
            If (Me.grdReactions.RowsCount > 0) Then
                Me.grdReactions.Redim(0, 0)
            End If
            Exit Sub
        End If


        Dim s1 As String = ControlContext.ResultsView.value
        Dim s2 As String = ControlContext.SelectedOpStep.value

        listReaction = New ArrayList()

        ' Current rates are used when the view is "Current" or no operating step is chosen.
        ' Otherwise rate_op takes the step name, so for step "S" and component "A" the VarPath is
        ' rate_op("S",{0},"A"), and formatting it with 3 gives rate_op("S",3,"A"). UOMPath fixes
        ' the index at 1 so units resolve once per component.
        If (s1 = "Current") Or (s2 = "") Then
            For Each s In ControlContext.ComponentList.Components
                disp = New displayInfo()
                disp.DisplayName = s

                disp.VarPath = "rate({0},""" & s & """)"
                disp.UOMPath = "rate(1,""" & s & """)"

                listReaction.Add(disp)
            Next
        Else
            For Each s In ControlContext.ComponentList.Components
                disp = New displayInfo()
                disp.DisplayName = s

                disp.VarPath = "rate_op(""" & s2 & """,{0},""" & s & """)"
                disp.UOMPath = "rate_op(""" & s2 & """,1,""" & s & """)"
                listReaction.Add(disp)
            Next
        End If

        ' Columns are one per component plus the stage label column. The two extra rows are the
        ' fixed name and units rows.
        Me.grdReactions.Redim((Me.numberStages + Me.rowBase) + 2, listReaction.Count + 1)

        Me.grdReactions.FixedRows = 2
        Me.grdReactions.FixedColumns = 1

        'Now set the column/ row headers

        ceTL = New CellColTLHeaderResultsGrid("Stage")

        grdReactions(0, 0) = ceTL

        For j = 1 To listReaction.Count
            disp = CType(listReaction(j - 1), displayInfo)

            ceCH = New CellColHeaderResultsGrid(disp.DisplayName)
            ceCH.AxisText = disp.DisplayName
            With ceCH
                .CBText = ""

                ' The column header's CBText lists this component's expression for every stage
                ' from arrayBase to numberStages, one per line, with no trailing newline.
                For i = Me.arrayBase To Me.numberStages
                    .CBText = .CBText & Me.rootPath & "." & String.Format(disp.VarPath, i)

                    If (i <> Me.numberStages) Then .CBText = .CBText & vbNewLine
                Next

            End With

            grdReactions(0, j) = ceCH
        Next

        ' The single reactionUnits combo is added to the grid only once and is shared by every
        ' units cell.
        If (Not grdReactions.Controls.Contains(reactionUnits)) Then
            grdReactions.Controls.Add(Me.reactionUnits)
        End If

        ceCH = New CellColHeaderResultsGrid("")
        ceCH.IsSelectable = False
        grdReactions(1, 0) = ceCH

        For j = 0 To listReaction.Count - 1
            disp = CType(listReaction(j), displayInfo)

            ' Each units cell starts from the units resolved through the stage-1 UOMPath.
            ceUnits = New CellUnitsResultsGrid(ControlContext.Resolve(disp.UOMPath).Units)
            ceUnits.Units = reactionUnits
            reactionUnits.DropDownStyle = ComboBoxStyle.DropDownList
            ceUnits.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
            grdReactions(1, j + 1) = ceUnits
        Next

        ' The drum uses stage index 0 and the second condenser uses -1. The drum takes row 2, and
        ' the second condenser takes row 3 if there is a drum, otherwise row 2. These header texts
        ' end every entry, including the last, with a newline.
        If bHasDrum Then
            ceRH = New CellRowHeaderResultsGrid("Drum")
            With ceRH
                .CBText = ""
                For j = 0 To listReaction.Count - 1
                    disp = CType(listReaction(j), displayInfo)

                    .CBText = .CBText & Me.rootPath & "." & String.Format(disp.VarPath, 0) & vbNewLine

                Next
            End With

            grdReactions(2, 0) = ceRH
        End If

        If bHasCondenser2 Then
            ceRH = New CellRowHeaderResultsGrid("Condenser 2")
            With ceRH
                .CBText = ""
                For j = 0 To listReaction.Count - 1
                    disp = CType(listReaction(j), displayInfo)

                    .CBText = .CBText & Me.rootPath & "." & String.Format(disp.VarPath, -1) & vbNewLine

                Next
            End With

            If bHasDrum Then
                grdReactions(3, 0) = ceRH
            Else
                grdReactions(2, 0) = ceRH
            End If
        End If

        ' Stage 1 is labelled Condenser and the last stage Pot. If numberStages is 1, Case 1
        ' matches first, so the only row reads Condenser.
        For j = 1 To Me.numberStages
            Select Case j
                Case 1
                    s = "Condenser"
                Case Me.numberStages
                    s = "Pot"
                Case Else
                    s = Convert.ToString(j)
            End Select

            ceRH = New CellRowHeaderResultsGrid(s)
            With ceRH
                .CBText = ""
                For i = 0 To listReaction.Count - 1
                    disp = CType(listReaction(i), displayInfo)

                    .CBText = .CBText & Me.rootPath & "." & String.Format(disp.VarPath, j)

                    If (i <> Me.listReaction.Count - 1) Then .CBText = .CBText & vbNewLine

                Next
            End With

            ' Stage rows sit after the fixed rows, offset by rowBase, which the drum and
            ' second-condenser rows rely on not overlapping.
            grdReactions(j + Me.rowBase + 1, 0) = ceRH
        Next

        ' The data cells for the extra rows use the same row choice as their headers, each with
        ' one formatted expression.
        If (bHasDrum) Then
            For i = 0 To listReaction.Count - 1
                disp = CType(listReaction(i), displayInfo)

                ceS = New CellDataResultsGrid("")
                ceS.AxisText = disp.DisplayName
                ceS.CBText = Me.rootPath & "." & String.Format(disp.VarPath, 0)
                grdReactions(2, i + 1) = ceS
            Next
        End If

        If (Me.bHasCondenser2) Then
            For i = 0 To listReaction.Count - 1
                disp = CType(listReaction(i), displayInfo)

                ceS = New CellDataResultsGrid("")
                ceS.AxisText = disp.DisplayName
                ceS.CBText = Me.rootPath & "." & String.Format(disp.VarPath, -1)

                If (bHasDrum) Then
                    grdReactions(3, i + 1) = ceS
                Else
                    grdReactions(2, i + 1) = ceS
                End If

            Next
        End If

        'Main part of the screen
        For j = 1 To Me.numberStages
            ' Each stage and component cell carries the single expression for that stage, and its
            ' AxisText is the component name.
            For i = 0 To listReaction.Count - 1
                disp = CType(listReaction(i), displayInfo)

                ceS = New CellDataResultsGrid("")

                ceS.AxisText = disp.DisplayName
                ceS.CBText = Me.rootPath & "." & String.Format(disp.VarPath, j)

                grdReactions(j + Me.rowBase + 1, i + 1) = ceS
            Next
        Next

    End Sub

    Private Sub InitialisePropertiesView()
        ' The operating-step option is offered only when operating-step results are stored.
        ' Otherwise the view is forced to current values.
        If CBool(ControlContext.StoreOpStepResults.value) Then
            Me.rbPropOp.Enabled = True

            Utils.InitialiseCombo(Me.cboPropOpStep, "", Nothing)

            ' A ResultsView value other than these two leaves the radio buttons and combo state as
            ' they were.
            Select Case ControlContext.ResultsView.value
                Case "Current"
                    Me.rbPropCurrent.Checked = True
                    Me.cboPropOpStep.Enabled = False

                Case "Operating step"
                    Me.rbPropOp.Checked = True
                    Me.cboPropOpStep.Enabled = True
            End Select
        Else
            Me.rbPropCurrent.Checked = True
            Me.rbPropOp.Enabled = False
            Me.cboPropOpStep.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The view controls are set first so that the table update reads the chosen view.
    ''' </summary>
    Private Sub BuildPropertiesTable()
        InitialisePropertiesView()
        UpdatePropertiesTable()
    End Sub

End Class
