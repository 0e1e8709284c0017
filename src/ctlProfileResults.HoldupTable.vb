' Builds the holdup results grid and sets up the reactions view on the profile results control.
' UpdateHoldupTable first collects one column descriptor per holdup phase. The variable names
' depend on the holdup basis combo, the valid phases setting, the pressure holdups setting and
' whether current or operating-step results are shown. It then sizes the grid and fills in column
' headers, a units row that shares one combo, row headers and data cells, each path made by
' formatting a descriptor with a stage number. Drum and second-condenser rows use stage indices 0
' and -1 and sit above the numbered stages. BuildReactionsTable runs InitialiseReactionsView
' before UpdateReactionsTable.
Option Explicit On
Imports SourceGrid2
Imports SourceGrid2.Cells
Imports SourceGrid2.Cells.Editors
Imports SourceGrid2.Cells.Views
Imports CommonUI
Imports SourceGridUtilities
Imports ACM_Utilities
Imports System.Math


Partial Friend Class ctlProfileResults
    Inherits ctlABSForm

#Region " Private Methods "

#Region " Holdup Table "


    ''' <summary>
    ''' Replaces the listHoldup field and redraws grdHoldup, reading the shared numberStages,
    ''' rowBase, arrayBase and rootPath fields to size rows and build the clipboard paths.
    ''' </summary>
    Private Sub UpdateHoldupTable()
        ' We should note that this function actually refreshes the table
        ' starting from the current value of Results basis in the BASis section
        ' then incrementing operating steps are allowed
        ' but still to improve performance it is much better on the computer if 
        ' the CheckResultExists is done first, and didn't need to be done each 
        ' time the table was refeshed
        Dim resultsBasis As String
        Dim aspPath As String
        Dim index As Integer
        Dim j As Integer

        ' Basis of sectoin depends on the resultsview selectedOpstep
        Dim selectedOpstep As String

        ' Both settings are read once, so every column in this refresh uses the same basis and
        ' step.
        resultsBasis = CStr(ControlContext.ResultsView.value)
        selectedOpstep = CStr(ControlContext.SelectedOpStep.value)

        ' A fresh list on each call keeps columns from an earlier basis or phase setting from
        ' lingering.
        listHoldup = New ArrayList
        Dim di As New displayInfo

        ' ALWAYS InitialiseReactionsView first, since the results basis
        ' can be set elsewhere dependent of this selector
        If resultsBasis = "Current" Or selectedOpstep = "" Then

            di.DisplayName = "Liquid"
            ' The basis picks the variable prefix (Mml mass, Ml mole, Vl volume), and {0} is later
            ' filled with a stage number, so Mml({0}) for stage 4 becomes Mml(4).
            Select Case cboHoldupBasis.SelectedItem
                Case "Mass"
                    aspPath = "Mml"
                Case "Mole"
                    aspPath = "Ml"
                Case "Volume"
                    aspPath = "Vl"
            End Select
            di.VarPath = aspPath & "({0})"
            ' Units are looked up on the stage 1 variable only, and that one answer labels the
            ' whole column.
            di.UOMPath = aspPath & "(1)"
            listHoldup.Add(di)

            ' Only these four three-phase settings add the Liquid 1 and Liquid 2 columns after the
            ' overall Liquid column; any other value leaves just Liquid.
            Select Case CStr(ControlContext.ValidPhases.Value)
                Case "Vapor-Liquid-Liquid", _
                     "Vapor-Liquid-LiquidCondenser", _
                     "Vapor-Liquid-FreeWater", _
                     "Vapor-Liquid-FreeWaterCondenser"

                    di = New displayInfo
                    di.DisplayName = "Liquid 1"
                    Select Case cboHoldupBasis.SelectedItem
                        Case "Mass"
                            aspPath = "Mml1"
                        Case "Mole"
                            aspPath = "Ml1"
                        Case "Volume"
                            aspPath = "Vl1"
                    End Select
                    di.VarPath = aspPath & "({0})"
                    di.UOMPath = aspPath & "(1)"
                    listHoldup.Add(di)

                    di = New displayInfo
                    di.DisplayName = "Liquid 2"
                    Select Case cboHoldupBasis.SelectedItem
                        Case "Mass"
                            aspPath = "Mml2"
                        Case "Mole"
                            aspPath = "Ml2"
                        Case "Volume"
                            aspPath = "Vl2"
                    End Select
                    di.VarPath = aspPath & "({0})"
                    di.UOMPath = aspPath & "(1)"
                    listHoldup.Add(di)

            End Select

            ' The Vapor column appears only when pressure holdups are calculated.
            If Equals(ControlContext.PressureHoldups.Value, "Calculated") Then
                di = New displayInfo
                di.DisplayName = "Vapor"
                Select Case cboHoldupBasis.SelectedItem
                    Case "Mass"
                        aspPath = "Mmv"
                    Case "Mole"
                        aspPath = "Mv"
                    Case "Volume"
                        aspPath = "Vv"
                End Select
                di.VarPath = aspPath & "({0})"
                di.UOMPath = aspPath & "(1)"
                listHoldup.Add(di)
            End If

        Else
            ' Set up the list to fill the table
            ' display name is without prefix and used in the table
            ' path is required to get the results to display
            di.DisplayName = "Liquid"
            Select Case cboHoldupBasis.SelectedItem
                Case "Mass"
                    aspPath = "Mml_Op"
                Case "Mole"
                    aspPath = "Ml_Op"
                Case "Volume"
                    aspPath = "Vl_Op"
            End Select
            ' Operating-step paths put the quoted step name first, since a doubled quote in the
            ' literal yields one quote. With mole basis and step Fill this gives
            ' Ml_Op("Fill",{0}), and stage 3 becomes Ml_Op("Fill",3).
            di.VarPath = aspPath & "(""" & selectedOpstep & """,{0})"
            di.UOMPath = aspPath & "(""" & selectedOpstep & """,1)"
            listHoldup.Add(di)

            Select Case CStr(ControlContext.ValidPhases.Value)
                Case "Vapor-Liquid-Liquid", _
                     "Vapor-Liquid-LiquidCondenser", _
                     "Vapor-Liquid-FreeWater", _
                     "Vapor-Liquid-FreeWaterCondenser"

                    di = New displayInfo
                    di.DisplayName = "Liquid 1"
                    Select Case cboHoldupBasis.SelectedItem
                        Case "Mass"
                            aspPath = "Mml1_Op"
                        Case "Mole"
                            aspPath = "Ml1_Op"
                        Case "Volume"
                            aspPath = "Vl1_Op"
                    End Select
                    di.VarPath = aspPath & "(""" & selectedOpstep & """,{0})"
                    di.UOMPath = aspPath & "(""" & selectedOpstep & """,1)"
                    listHoldup.Add(di)

                    di = New displayInfo
                    di.DisplayName = "Liquid 2"
                    Select Case cboHoldupBasis.SelectedItem
                        Case "Mass"
                            aspPath = "Mml2_Op"
                        Case "Mole"
                            aspPath = "Ml2_Op"
                        Case "Volume"
                            aspPath = "Vl2_Op"
                    End Select
                    di.VarPath = aspPath & "(""" & selectedOpstep & """,{0})"
                    di.UOMPath = aspPath & "(""" & selectedOpstep & """,1)"
                    listHoldup.Add(di)

            End Select

            If Equals(ControlContext.PressureHoldups.Value, "Calculated") Then
                di = New displayInfo
                di.DisplayName = "Vapor"
                Select Case cboHoldupBasis.SelectedItem
                    Case "Mass"
                        aspPath = "Mmv_Op"
                    Case "Mole"
                        aspPath = "Mv_Op"
                    Case "Volume"
                        aspPath = "Vv_Op"
                End Select
                di.VarPath = aspPath & "(""" & selectedOpstep & """,{0})"
                di.UOMPath = aspPath & "(""" & selectedOpstep & """,1)"
                listHoldup.Add(di)
            End If
        End If

        ' Rows are the two fixed header rows plus numberStages + rowBase, and columns are the
        ' stage label column plus one per descriptor. Three descriptors (Liquid, Liquid 1, Liquid
        ' 2) therefore give 4 columns.
        grdHoldup.Redim(numberStages + rowBase + 2, listHoldup.Count + 1)
        grdHoldup.FixedRows = 2
        grdHoldup.FixedColumns = 1

        ' column header for 1st column
        grdHoldup(0, 0) = New CellColTLHeaderResultsGrid("Stage")

        For index = 1 To listHoldup.Count
            ' column headers from 2nd colunm
            di = CType(listHoldup.Item(index - 1), displayInfo)
            Dim ch As New CellColHeaderResultsGrid(di.DisplayName)
            ch.AxisText = di.DisplayName
            With ch
                .CBText = ""
                ' convert the number of stages to insert Stage Variables
                For j = arrayBase To numberStages
                    ' Each column header's copy text lists the rootPath-qualified path of every
                    ' stage from arrayBase to numberStages, one per line, with no line break after
                    ' the last.
                    .CBText &= rootPath & "." & String.Format(di.VarPath, j)
                    If j <> numberStages Then .CBText &= vbCrLf
                Next
            End With
            grdHoldup(0, index) = ch
        Next

        ' Need to add the units button
        If Not grdHoldup.Controls.Contains(holdupUnits) Then
            ' The method reruns on every refresh, so the shared units combo is added to the grid's
            ' controls only the first time.
            grdHoldup.Controls.Add(holdupUnits)
        End If

        ' 2nd row of headers
        Dim cthBlank As New CellColHeaderResultsGrid("")
        cthBlank.IsSelectable = False
        grdHoldup(1, 0) = cthBlank

        For index = 0 To listHoldup.Count - 1
            di = CType(listHoldup.Item(index), displayInfo)
            ' Every units cell points to the same holdupUnits combo and the same UpdateComboUnits
            ' delegate, while its initial text comes from the descriptor's stage 1 variable.
            Dim cu As New CellUnitsResultsGrid(ControlContext.Resolve(di.UOMPath).Units)
            cu.Units = holdupUnits
            holdupUnits.DropDownStyle = ComboBoxStyle.DropDownList
            cu.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
            grdHoldup(1, index + 1) = cu
        Next

        ' row headers
        If Me.bHasDrum Then
            Dim crh As New CellRowHeaderResultsGrid("Drum")

            With crh
                .CBText = ""
                For j = 0 To listHoldup.Count - 1
                    di = CType(listHoldup.Item(j), displayInfo)
                    ' The drum row formats every path with index 0, and each line, including the
                    ' last, ends with a line break.
                    .CBText &= rootPath & "." & String.Format(di.VarPath, 0) & vbCrLf
                Next
            End With
            grdHoldup(2, 0) = crh
        End If

        If Me.bHasCondenser2 Then
            Dim crh As New CellRowHeaderResultsGrid("Condenser 2")

            With crh
                .CBText = ""
                For j = 0 To listHoldup.Count - 1
                    di = CType(listHoldup.Item(j), displayInfo)
                    ' The second condenser uses index -1 in the same variable arrays.
                    .CBText &= rootPath & "." & String.Format(di.VarPath, -1) & vbCrLf
                Next
            End With
            ' The second condenser row sits directly under the drum row when there is one,
            ' otherwise it takes row 2.
            If Me.bHasDrum Then
                grdHoldup(3, 0) = crh
            Else
                grdHoldup(2, 0) = crh
            End If
        End If

        ' create row headers for the stages
        For index = 1 To numberStages
            ' Stage 1 is labelled Condenser and the last stage Pot, and the others show their
            ' number. If numberStages is 1, Case 1 matches first, so the single row reads
            ' Condenser.
            Select Case index
                Case 1
                    aspPath = "Condenser"
                Case numberStages
                    aspPath = "Pot"
                Case Else
                    aspPath = System.Convert.ToString(index)
            End Select

            Dim crh As New CellRowHeaderResultsGrid(aspPath)
            With crh
                .CBText = ""
                For j = 0 To listHoldup.Count - 1
                    di = CType(listHoldup.Item(j), displayInfo)
                    ' Unlike the drum and condenser rows, stage rows put no line break after the
                    ' last path.
                    .CBText &= rootPath & "." & String.Format(di.VarPath, index)
                    If j <> listHoldup.Count - 1 Then .CBText &= vbCrLf
                Next
            End With
            ' safety - 1 to 1 start point
            grdHoldup(index + rowBase + 1, 0) = crh
        Next

        ' add the values to grid
        If Me.bHasDrum Then
            For j = 0 To listHoldup.Count - 1
                di = CType(listHoldup.Item(j), displayInfo)
                Dim cd As New CellDataResultsGrid("")
                cd.AxisText = di.DisplayName
                cd.CBText = rootPath & "." & String.Format(di.VarPath, 0)
                ' The displayed object is resolved from the path without the rootPath prefix,
                ' while the copy text keeps the qualified form.
                cd.ACMObject = ControlContext.resolve(String.Format(di.VarPath, 0))
                grdHoldup(2, j + 1) = cd
            Next
        End If
        If Me.bHasCondenser2 Then
            For j = 0 To listHoldup.Count - 1
                di = CType(listHoldup.Item(j), displayInfo)
                Dim cd As New CellDataResultsGrid("")
                cd.AxisText = di.DisplayName
                cd.CBText = rootPath & "." & String.Format(di.VarPath, -1)
                cd.ACMObject = ControlContext.resolve(String.Format(di.VarPath, -1))
                If Me.bHasDrum Then
                    ' The same row choice as the second condenser's header keeps its data aligned
                    ' with its label.
                    grdHoldup(3, j + 1) = cd
                Else
                    grdHoldup(2, j + 1) = cd
                End If
            Next
        End If

        For index = 1 To numberStages
            For j = 0 To listHoldup.Count - 1
                di = CType(listHoldup.Item(j), displayInfo)
                Dim cd As New CellDataResultsGrid("")
                cd.AxisText = di.DisplayName
                cd.CBText = rootPath & "." & String.Format(di.VarPath, index)
                cd.ACMObject = ControlContext.resolve(String.Format(di.VarPath, index))
                ' Stage data goes to index + rowBase + 1, the same row as the matching row header.
                grdHoldup(index + rowBase + 1, j + 1) = cd
            Next
        Next

    End Sub

#End Region

    Private Sub InitialiseReactionsView()
        ' Operating-step results can be chosen only when the model stores them.
        If CBool(ControlContext.StoreOpStepResults.value) Then
            rbReactionsOp.Enabled = True
            ' The step combo is re-initialised while still enabled, ahead of any later fill.
            Utils.InitialiseCombo(cboReactionsOpStep, "", Nothing)
            ' A ResultsView value other than these two leaves the radio buttons and combo as they
            ' were.
            Select Case ControlContext.ResultsView.value
                Case "Current"
                    rbReactionsCurrent.Checked = True
                    cboReactionsOpStep.Enabled = False
                Case "Operating step"
                    rbReactionsOp.Checked = True
                    cboReactionsOpStep.Enabled = True
            End Select
        Else
            ' Without stored step results, the view is forced back to current values and both step
            ' controls are disabled.
            rbReactionsCurrent.Checked = True
            rbReactionsOp.Enabled = False
            cboReactionsOpStep.Enabled = False
        End If
    End Sub

    Private Sub BuildReactionsTable()
        ' Nothing is built when the host application reports the name compared here, so the
        ' reactions view keeps its previous state.
        If Not ControlContext.Application.AppName = "Aspen Plus" Then
            ' InitialiseReactionsView needs to be called before the results are displayed
            ' this has to be done before the check for results and enabling of the combo
            ' as there seems to be an issue with adding a item when the combo is disabled
            ' resulting in the item not being added
            ' added here instead of CheckResultsExists to avoid loop
            InitialiseReactionsView()
            UpdateReactionsTable()
        End If
    End Sub


#End Region

End Class
