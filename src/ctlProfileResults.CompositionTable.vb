' Builds the composition grid of the profile results view and prepares the holdup basis and view
' controls. UpdateCompositionTable reads the selected phase, basis and results view, then builds
' one path template per component. It fills the drum, second condenser and stage rows from those
' templates, giving each cell the display path prefixed with rootPath and the object that
' ControlContext resolves from the unprefixed path. BuildHoldupTable refills the holdup basis
' list, sets up the current or operating step controls through InitialiseHoldupView, and then
' calls UpdateHoldupTable.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports VB = Microsoft.VisualBasic

Partial Friend Class ctlProfileResults
    Inherits ctlABSForm

#Region " Windows Form Designer generated code "

#End Region

#Region " Private Declarations "

#End Region

#Region " Private Subs "

    ''' <summary>
    ''' Each component gets a VarPath whose {0} slot is later filled with a stage index: 0 for the
    ''' drum, -1 for the second condenser, and 1 to numberStages for the stages. For example, with
    ''' phase "Liquid", basis "Mole" and a component "Water", the template is x({0},"Water"), and
    ''' stage 3 becomes x(3,"Water").
    ''' </summary>
    Private Sub UpdateCompositionTable()

        Dim displayInfo As displayInfo, component As Object
        Dim varName As String
        Dim r, c As Integer
        Dim colHeader As BatchSep.CellColHeaderResultsGrid
        Dim rowheader As BatchSep.CellRowHeaderResultsGrid
        Dim cBody As BatchSep.CellDataResultsGrid
        Dim sHeader As String
        Dim col As Integer
        Dim row As Integer

        ' Only the exact string "Mole" selects the mole names; any other basis uses the names with
        ' an "m" inserted.
        Dim bMole As Boolean = Object.Equals(cboCompBasis.SelectedItem, "Mole")
        Dim sResultsView As String = ControlContext.ResultsView.value
        Dim sOpStep As String = ControlContext.SelectedOpStep.value

        ' The plain variables are used when the current state is shown or no operating step is
        ' selected. Otherwise the "_op" variables are used, with the step name as an extra first
        ' index.
        If sResultsView = "Current" Or sOpStep = "" Then
                Select Case cboCompView.SelectedItem
                    Case "Vapor"
                        If bMole Then
                            varName = "y"
                        Else
                            varName = "ym"
                        End If
                    Case "Liquid"
                        If bMole Then
                            varName = "x"
                        Else
                            varName = "xm"
                        End If
                    Case "Liquid 1"
                        If bMole Then
                            varName = "x1"
                        Else
                            varName = "xm1"
                        End If
                    Case "Liquid 2"
                        If bMole Then
                            varName = "x2"
                        Else
                            varName = "xm2"
                        End If
                End Select
                'change to add drum, condenser 2 data
                listComposition = New ArrayList

                For Each component In ControlContext.ComponentList.Components

                    displayInfo = New displayInfo
                    displayInfo.DisplayName = component
                    displayInfo.VarPath = varName & "({0},""" & component & """)"

                    listComposition.Add(displayInfo)
                Next
        Else
                Select Case cboCompView.SelectedItem
                    Case "Vapor"
                        If bMole Then
                            varName = "y_op"
                        Else
                            varName = "ym_op"
                        End If
                    Case "Liquid"
                        If bMole Then
                            varName = "x_op"
                        Else
                            varName = "xm_op"
                        End If
                    Case "Liquid 1"
                        If bMole Then
                            varName = "x1_op"
                        Else
                            varName = "xm1_op"
                        End If
                    Case "Liquid 2"
                        If bMole Then
                            varName = "x2_op"
                        Else
                            varName = "xm2_op"
                        End If
                End Select
                listComposition = New ArrayList

                For Each component In ControlContext.ComponentList.Components

                    displayInfo = New displayInfo
                    displayInfo.DisplayName = component
                    ' For step "Fill", "Vapor" and mole basis, this gives y_op("Fill",{0},"Water")
                    ' for component "Water".
                    displayInfo.VarPath = varName & "(""" & sOpStep & """,{0},""" & component & """)"

                    listComposition.Add(displayInfo)
                Next
        End If

        'change 1 to number of stages
        grdCompositions.Redim(numberStages + rowBase + 1, listComposition.Count + 1)
        grdCompositions.FixedRows = 1
        grdCompositions.FixedColumns = 1

        ' The corner cell only labels the stage column.
        grdCompositions(0, 0) = New CellColTLHeaderResultsGrid("Stage")
        For c = 1 To listComposition.Count
            displayInfo = CType(listComposition.Item(c - 1), displayInfo)
            colHeader = New CellColHeaderResultsGrid(displayInfo.DisplayName)

            'add extra column for drum removal data
            colHeader.AxisText = displayInfo.DisplayName
            ' CBText on a column header lists that component's full paths, one per line. The drum
            ' and second condenser paths come first, then the stages from 1 upwards, with no line
            ' break after the last stage.
            With colHeader
                .CBText = ""
                'add drum data
                If bHasDrum = True Then
                    .CBText &= rootPath & "." & String.Format(displayInfo.VarPath, 0) & vbCrLf
                End If
                ' add 2nd condenser data
                If bHasCondenser2 = True Then
                    .CBText &= rootPath & "." & String.Format(displayInfo.VarPath, -1) & vbCrLf
                End If
                'indexed to 1 to number of stages
                For r = 1 To numberStages
                    .CBText &= rootPath & "." & String.Format(displayInfo.VarPath, r)
                    If r <> numberStages Then
                        .CBText &= vbCrLf
                    End If
                Next
            End With
            grdCompositions(0, c) = colHeader
        Next c
        If bHasDrum = True Then

            ' The drum row always sits directly under the header row.
            rowheader = New CellRowHeaderResultsGrid("Drum")

            With rowheader
                .CBText = ""
                For row = 0 To listComposition.Count - 1
                    displayInfo = CType(listComposition.Item(row), displayInfo)
                    .CBText &= rootPath & "." & String.Format(displayInfo.VarPath, 0) & vbCrLf
                Next row
            End With
            ' The drum row header's CBText holds the drum path for every component, in component
            ' order.
            grdCompositions(1, 0) = rowheader
        End If

        If bHasCondenser2 = True Then
            rowheader = New CellRowHeaderResultsGrid("Condenser 2")
            With rowheader
                .CBText = ""
                For row = 0 To listComposition.Count - 1
                    displayInfo = CType(listComposition.Item(row), displayInfo)
                    .CBText &= rootPath & "." & String.Format(displayInfo.VarPath, -1) & vbCrLf
                Next row
            End With
            ' need to check number of rows to place header (2 if there is no drum, 3 if there is)
            If bHasDrum = True Then
                grdCompositions(2, 0) = rowheader
            Else
                grdCompositions(1, 0) = rowheader
            End If
        End If

        For r = 1 To numberStages
            ' Stage 1 is labelled Condenser and the last stage Pot, and the stages in between show
            ' their number. Case 1 is tested first, so a single stage shows as Condenser. With
            ' five stages the labels are Condenser, 2, 3, 4, Pot.
            Select Case r
                Case 1
                    sHeader = "Condenser"
                Case numberStages
                    sHeader = "Pot"
                Case Else
                    sHeader = System.Convert.ToString(r)
            End Select
            rowheader = New CellRowHeaderResultsGrid(sHeader)
            With rowheader
                .CBText = ""
                ' A stage row header lists that stage's path for every component, separated by
                ' line breaks with none after the last.
                For col = 0 To listComposition.Count - 1
                    displayInfo = CType(listComposition.Item(col), displayInfo)
                    .CBText &= rootPath & "." & String.Format(displayInfo.VarPath, r)
                    If col <> (listComposition.Count - 1) Then
                        .CBText &= vbCrLf
                    End If
                Next col
            End With
            grdCompositions.Item(r + rowBase, 0) = rowheader
        Next r

        ' Column c + 1 holds component c. Each data cell keeps the display path in CBText, while
        ' ACMObject is resolved from the path without rootPath.
        For c = 0 To listComposition.Count - 1
            'add drum info
            If bHasDrum = True Then
                displayInfo = CType(listComposition.Item(c), displayInfo)
                cBody = New CellDataResultsGrid("")
                cBody.AxisText = displayInfo.DisplayName
                cBody.CBText = rootPath & "." & String.Format(displayInfo.VarPath, 0)
                ' Index 0 fills the drum row.
                cBody.ACMObject = ControlContext.resolve(String.Format(displayInfo.VarPath, 0))
                grdCompositions(1, c + 1) = cBody
            End If
            'add cond 2 info
            If bHasCondenser2 = True Then
                displayInfo = CType(listComposition.Item(c), displayInfo)
                cBody = New CellDataResultsGrid("")
                cBody.AxisText = displayInfo.DisplayName
                cBody.CBText = rootPath & "." & String.Format(displayInfo.VarPath, -1)
                ' Index -1 fills the second condenser row, which uses the same row choice as its
                ' header.
                cBody.ACMObject = ControlContext.resolve(String.Format(displayInfo.VarPath, -1))
                Dim d As Double = ControlContext.resolve(String.Format(displayInfo.VarPath, -1)).value
                If bHasDrum = True Then
                    grdCompositions(2, c + 1) = cBody
                Else
                    grdCompositions(1, c + 1) = cBody
                End If
            End If
            For r = 1 To numberStages
                displayInfo = CType(listComposition.Item(c), displayInfo)
                cBody = New CellDataResultsGrid("")
                cBody.AxisText = displayInfo.DisplayName
                cBody.CBText = rootPath & "." & String.Format(displayInfo.VarPath, r)
                cBody.ACMObject = ControlContext.resolve(String.Format(displayInfo.VarPath, r))
                grdCompositions.Item(r + rowBase, c + 1) = cBody

            Next r
        Next c

    End Sub

    ''' <summary>
    ''' The operating step option can be enabled only when operating step results are stored. If
    ''' ResultsView is neither "Current" nor "Operating step", the radio buttons keep their previous
    ''' check state and the step combo keeps its enabled state. When results are not stored, the
    ''' view is forced to Current and both op-step controls are disabled.
    ''' </summary>
    Private Sub InitialiseHoldupView()

        If ControlContext.StoreOpStepResults.value Then
            rbHoldupOp.Enabled = True
            ' The step combo is refilled every time this runs.
            Utils.InitialiseCombo(Me.cboHoldupOpStep, "", Nothing)
            Select Case ControlContext.ResultsView.value
                Case "Current"
                    rbHoldupCurrent.Checked = True
                    cboHoldupOpStep.Enabled = False
                Case "Operating step"
                    rbHoldupOp.Checked = True
                    cboHoldupOpStep.Enabled = True
            End Select

        Else
            Me.rbHoldupCurrent.Checked = True
            Me.rbHoldupOp.Enabled = False
            Me.cboHoldupOpStep.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The basis list is rebuilt from scratch, so its items depend on the PressureHoldups setting
    ''' at the time this runs.
    ''' </summary>
    Private Sub BuildHoldupTable()

        Dim holdupFlow As String = "total"

        ' isNavigating is set before the items and selection change and cleared before the view is
        ' set up and the table is refreshed.
        Me.isNavigating = True

        Me.cboHoldupBasis.Items.Clear()
        Me.cboHoldupBasis.Items.Add("Mass")
        Me.cboHoldupBasis.Items.Add("Mole")
        ' "Volume" is offered only when PressureHoldups is "Calculated".
        If Object.Equals(ControlContext.PressureHoldups.Value, "Calculated") Then Me.cboHoldupBasis.Items.Add("Volume")
        ' FindString matches the stored ResultsBasis as a case-insensitive prefix. If nothing
        ' matches it returns -1, which leaves the combo with no selection.
        Me.cboHoldupBasis.SelectedIndex = Me.cboHoldupBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)

        Me.isNavigating = False
        Me.InitialiseHoldupView()

        ' This runs last, after the basis and view controls hold their final state.
        Me.UpdateHoldupTable()

    End Sub

#End Region

End Class
