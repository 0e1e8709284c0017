' Builds the drop-down lists and shading of the measurements grid's header rows, and writes
' description and reactor edits back to the model. Each Create...Set method reads allowed values
' from ControlContext.resolve on Route plus a type suffix. It then calls CreateValueList for an
' emptied, named ValueList bound to one header row (0 new measurement, 1 component, 2 phase, 3
' stream) and fills it, often filtered by the column's ARMGridColInfo.Tag. The component, phase
' and stream builders also rewrite a caller's value to the list's own spelling and report the
' match by reference. FinishInitialisation adds the data row, fixes six header rows and shades
' them through SetCellStyleOfGrid while bIsInitialising is True.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinEditors
Imports System.Xml
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolTip
Imports System.Math
Imports System.Data.DataTableReader


Partial Friend Class ctlExperiment
    Inherits ATNodeControl

    ''' <summary>
    ''' Fills the row 0 drop-down of the "New measurement" column with the model's measurement
    ''' types, putting the "New measurement" placeholder first. When MeasurementType has no valid
    ''' values, the list is left empty, because CreateValueList has already cleared it.
    ''' </summary>
    Private Sub CreateNewMeasurementSet()

        Try
            ' Resets the visible cell to the placeholder text, which matches the first item added
            ' below.
            Me.grdMeasurements.Rows(0).Cells("New measurement").Value = "New measurement"
            Dim TypeSet
            TypeSet = Me.ControlContext.resolve(Me.Route & ".MeasurementType").ValidValues
            Dim grdcol As UltraGridColumn = grdMeasurements.DisplayLayout.Bands(0).Columns("New measurement")
            Dim colInfo As ARMGridColInfo = CType(grdcol.Tag, ARMGridColInfo)
            ' Row 0 is the header row this list is bound to. The list name is the column name
            ' followed by "New measurements", so repeated calls reuse and clear the same list.
            Dim objValueList As Object = CreateValueList(colInfo.Name, "New measurements", 0)
            If Not TypeSet Is Nothing Then
                ' The placeholder goes in before the model types so that it is the first choice in
                ' the list.
                objValueList.ValueListItems.Add("New measurement", "New measurement")
                PopulateValueListItems(TypeSet, objValueList)
            End If

        Catch exc As System.Runtime.InteropServices.COMException
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            ' COM failures from resolving the model are reported in a message box and not
            ' rethrown, so the list may be left partly filled.
            Utils.ABMMsgBox("COM exception: " & ControlChars.NewLine & objError)
        Catch exc As Exception
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & ControlChars.NewLine & objError)
        End Try
    End Sub
    ''' <summary>
    ''' Adds each non-empty type to the list. Temperature, Pressure and Duty are held back when
    ''' arrNewMeasurement already contains them, so each of these three can be chosen only once. All
    ''' other types are always added, even if they repeat.
    ''' </summary>
    Private Sub PopulateValueListItems(ByVal TypeSet As Object, ByVal objValueList As Infragistics.Win.ValueList)
        Dim typ As String
        For Each typ In TypeSet
            ' Empty entries in the valid-value set are skipped.
            If typ = "" Then
            ElseIf typ = "Temperature" Or typ = "Pressure" Or typ = "Duty" Then
                'Only include this if it is not in the selected row
                If Not arrNewMeasurement.Contains(typ) Then
                    objValueList.ValueListItems.Add(typ, typ)
                End If
            Else
                objValueList.ValueListItems.Add(typ, typ)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Fills the row 1 component list for one column from ComponentIDType. Matching of
    ''' originalValue ignores spaces and case: "water vapor" and "WaterVapor" both become
    ''' "watervapor". On a match, originalValue is rewritten to the list's spelling and bMatch is
    ''' set True. bMatch is never set back to False, so the caller must start it False. If several
    ''' entries match, the last one wins.
    ''' </summary>
    Private Sub CreateComponentSet(ByVal grdcol As UltraGridColumn, Optional ByRef originalValue As String = "", Optional ByRef bMatch As Boolean = False)
        Dim colInfo As ARMGridColInfo = CType(grdcol.Tag, ARMGridColInfo)
        Try
            Dim ComponentSet
            ComponentSet = Me.ControlContext.resolve(Me.Route & ".ComponentIDType").ValidValues
            Dim objValueList = CreateValueList(colInfo.Name, "Components", 1)
            If Not ComponentSet Is Nothing Then
                For Each Comp As String In ComponentSet
                    If Comp = "" Then
                    Else
                        ' With an empty originalValue no matching is tried, and bMatch keeps its
                        ' incoming value.
                        If originalValue <> "" Then
                            If Comp.Replace(" ", "").ToString.ToLower = originalValue.Replace(" ", "").ToString.ToLower Then
                                originalValue = Comp
                                bMatch = True
                            End If
                        End If
                        ' Every non-empty component is added whether or not it matched.
                        objValueList.ValueListItems.Add(Comp, Comp)
                    End If
                Next
            End If


        Catch exc As System.Runtime.InteropServices.COMException
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("COM exception: " & ControlChars.NewLine & objError)
        Catch exc As Exception
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & ControlChars.NewLine & objError)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the row 2 phase list for one column and matches originalValue the same way as
    ''' CreateComponentSet. The match is tested before the tag filter below. So bMatch can be set,
    ''' and originalValue rewritten, for a phase that this column's list then leaves out.
    ''' </summary>
    Private Sub CreatePhaseSet(ByVal grdcol As UltraGridColumn, Optional ByRef originalValue As String = "", Optional ByRef bMatch As Boolean = False)

        Dim colInfo As ARMGridColInfo = CType(grdcol.Tag, ARMGridColInfo)

        Try
            Dim PhaseSet
            PhaseSet = Me.ControlContext.resolve(Me.Route & ".PhaseType").ValidValues
            Dim objValueList = CreateValueList(colInfo.Name, "Phases", 2)
            If Not PhaseSet Is Nothing Then
                For Each phase As String In PhaseSet
                    If phase = "" Then
                    Else
                        If originalValue <> "" Then
                            If phase.Replace(" ", "").ToString.ToLower = originalValue.Replace(" ", "").ToString.ToLower Then
                                originalValue = phase
                                bMatch = True
                            End If
                        End If
                        'Set up the PhaseList - this varies with the type of value
                        Select Case colInfo.Tag
                            Case "MoleFracValues", "MassFracValues"
                                If (String.Equals(phase, "Vapor") Or String.Equals(phase, "Liquid") Or String.Equals(phase, "Solid-Liquid") Or String.Equals(phase, "Liquid1") Or String.Equals(phase, "Liquid2")) Then
                                    objValueList.ValueListItems.Add(phase, phase)
                                End If
                            Case "MolarHoldupValues", "MassHoldupValues"
                                If (String.Equals(phase, "Vapor") Or String.Equals(phase, "Liquid") Or String.Equals(phase, "Solid") Or String.Equals(phase, "Liquid1") Or String.Equals(phase, "Liquid2")) Then
                                    objValueList.ValueListItems.Add(phase, phase)
                                End If
                            Case "MolarConcValues", "MassConcValues"
                                If (String.Equals(phase, "Vapor") Or String.Equals(phase, "Liquid")) Then
                                    objValueList.ValueListItems.Add(phase, phase)
                                End If
                            Case Else
                                objValueList.ValueListItems.Add(phase, phase)
                        End Select
                    End If
                Next
            End If


        Catch exc As System.Runtime.InteropServices.COMException
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("COM exception: " & ControlChars.NewLine & objError)
        Catch exc As Exception
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & ControlChars.NewLine & objError)
        End Try


    End Sub

    ''' <summary>
    ''' Builds the row 3 stream list. StreamSet is used only to match and normalise originalValue;
    ''' none of its entries are added. The items come from the charge streams and side draws,
    ''' filtered by colInfo.Tag.
    ''' </summary>
    Private Sub CreateStreamIDSet(ByVal grdcol As UltraGridColumn, Optional ByRef originalValue As String = "", Optional ByRef bMatch As Boolean = False)
        Dim colInfo As ARMGridColInfo = CType(grdcol.Tag, ARMGridColInfo)
        Try
            Dim StreamSet
            StreamSet = Me.ControlContext.resolve(Me.Route & ".StreamIDType").ValidValues
            ' Both collections are read before the list is built. An exception here is caught
            ' below, and the column's existing list then keeps its old items, because
            ' CreateValueList has not run yet.
            Dim ChargeStreams = Me.ControlContext.ChargeStreams.value
            Dim SideDraws = Me.ControlContext.SDRec.value
            Dim objValueList = CreateValueList(colInfo.Name, "StreamIDs", 3)

            ' If StreamIDType has no valid values, the Select is skipped and the list stays empty
            ' even though charge streams exist.
            If Not StreamSet Is Nothing Then
                For Each Stream As String In StreamSet
                    If Stream = "" Then
                    Else
                        If originalValue <> "" Then
                            If Stream.Replace(" ", "").ToString.ToLower = originalValue.Replace(" ", "").ToString.ToLower Then
                                originalValue = Stream
                                bMatch = True
                            End If
                        End If
                    End If
                Next
                'Set up the StreamSet - this varies with the type of value
                Select Case colInfo.Tag
                    Case "MassFlowValues"
                        AddValueListItems(objValueList, ChargeStreams, False, "Mass")
                        AddSideDrawsToValueListItems(objValueList, SideDraws, "Mass")
                    Case "VolumeFlowValues"
                        AddValueListItems(objValueList, ChargeStreams, False, "Volume")
                    Case "MoleFlowValues"
                        AddValueListItems(objValueList, ChargeStreams, False, "Mole")
                        AddSideDrawsToValueListItems(objValueList, SideDraws, "Mole")
                    Case "MassDosageValues"
                        AddValueListItems(objValueList, ChargeStreams, True, "Mass")
                    Case "VolumeDosageValues"
                        AddValueListItems(objValueList, ChargeStreams, True, "Volume")
                    Case "MoleDosageValues"
                        AddValueListItems(objValueList, ChargeStreams, True, "Mole")
                End Select
            End If

        Catch exc As System.Runtime.InteropServices.COMException
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("COM exception: " & ControlChars.NewLine & objError)
        Catch exc As Exception
            Dim objError As String
            objError = exc.Message & ControlChars.NewLine & exc.Source & ControlChars.NewLine & exc.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & ControlChars.NewLine & objError)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the ValueList named colName &amp; strName from the grid layout, creating it on first
    ''' use, and always empties it. For example, column "T1" with "Phases" gives "T1Phases". The
    ''' list is bound to row iRow of column colName and styled as a drop-down list. The column's
    ''' buttons are set to show at all times, so the drop-down arrow is visible without entering the
    ''' cell.
    ''' </summary>
    Private Function CreateValueList(ByVal colName As String, ByVal strName As String, ByVal iRow As Integer) As Infragistics.Win.ValueList
        Dim strValueListName As String = colName & strName
        Dim objValueList As Infragistics.Win.ValueList

        'Add XML info as valueList
        If Me.grdMeasurements.DisplayLayout.ValueLists.Exists(strValueListName) Then
            objValueList = Me.grdMeasurements.DisplayLayout.ValueLists(strValueListName)
        Else
            objValueList = Me.grdMeasurements.DisplayLayout.ValueLists.Add(strValueListName)
        End If
        'clear list
        objValueList.ValueListItems.Clear()

        Me.grdMeasurements.Rows(iRow).Cells(colName).ValueList = objValueList
        Me.grdMeasurements.Rows(iRow).Cells(colName).Style = ColumnStyle.DropDownList
        Me.grdMeasurements.DisplayLayout.Bands(0).Columns(colName).ButtonDisplayStyle = UltraWinGrid.ButtonDisplayStyle.Always
        Return objValueList

    End Function

    ''' <summary>
    ''' Adds each charge stream whose IsDose equals bDose and whose FlowBasis equals strBasis. For
    ''' example, MassDosageValues passes True and "Mass", so only mass-basis dose charges appear.
    ''' </summary>
    Private Sub AddValueListItems(ByVal objValueList As Infragistics.Win.ValueList, ByVal ChargeStreams As Object, ByVal bDose As Boolean, ByVal strBasis As String)
        For Each Stream As String In ChargeStreams
            If Me.ControlContext.Charge(Stream).IsDose.Value = bDose Then
                If Me.ControlContext.Charge(Stream).FlowBasis.Value = strBasis Then
                    objValueList.ValueListItems.Add(Stream, Stream)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Side draws are filtered by flow basis only, since they have no dose flag here.
    ''' </summary>
    Private Sub AddSideDrawsToValueListItems(ByVal objValueList As Infragistics.Win.ValueList, ByVal SideDraws As Object, ByVal strBasis As String)
        For Each Draw As String In SideDraws
            If Me.ControlContext.SDraw(Draw).FlowBasis.Value = strBasis Then
                objValueList.ValueListItems.Add(Draw, Draw)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finishes building the grid once its columns and six header rows exist. bIsInitialising stays
    ''' True throughout, so the cell edits made while building are not taken as user edits.
    ''' </summary>
    Private Sub FinishInitialisation()
        bIsInitialising = True
        Dim dataRow As DataRow = mTable.NewRow
        mTable.Rows.Add(dataRow)
        ' AcceptChanges marks the new data row as unchanged rather than as a pending addition.
        mTable.AcceptChanges()
        grdMeasurements.DisplayLayout.Bands(0).Columns("Measurement").CellAppearance.BackColor = SystemColors.Control
        grdMeasurements.DisplayLayout.Bands(0).Columns("Measurement").CellAppearance.ForeColor = SystemColors.ControlText
        ' Column 0 is hidden, and columns 1 and 2 are frozen below, so they stay visible while the
        ' other columns scroll.
        grdMeasurements.DisplayLayout.Bands(0).Columns(0).Hidden = True

        Dim i As Integer
        ' Rows 0 to 5 are the header rows (measurement, component, phase, stream, units, standard
        ' error). They are pinned so they stay on screen while data rows scroll. The grid must
        ' therefore hold at least seven rows, because row 6 is activated next.
        For i = 0 To 5
            grdMeasurements.DisplayLayout.Rows.FixedRows.Add(grdMeasurements.DisplayLayout.Rows(i))
        Next i
        grdMeasurements.DisplayLayout.UseFixedHeaders = True
        grdMeasurements.DisplayLayout.Bands(0).Override.FixedHeaderIndicator = FixedHeaderIndicator.Button
        grdMeasurements.DisplayLayout.Bands(0).Columns(1).Header.Fixed = True
        grdMeasurements.DisplayLayout.Bands(0).Columns(2).Header.Fixed = True
        grdMeasurements.DisplayLayout.Override.CellClickAction = CellClickAction.CellSelect
        grdMeasurements.DisplayLayout.Override.TipStyleScroll = TipStyle.Hide
        grdMeasurements.DisplayLayout.Override.DefaultColWidth = 110
        ' Row 6 is the first row after the pinned headers, so the data area gets focus rather than
        ' a header.
        grdMeasurements.Rows(6).Activate()
        Me.SetCellStyleOfGrid(Me.grdMeasurements)

        'You would like to disable the "Include selected measurements" button if there are no measurements currently selected, either explicitly
        'or implicitly throught the selection of columns.
        If arrRowSel.Count = 0 AndAlso arrColumnSel.Count = 0 Then
            btnMeasInclude.Enabled = False
        End If

        ' The table is built: later cell edits are the user's and are saved to the model.
        bIsInitialising = False
    End Sub


    ''' <summary>
    ''' Shades header rows 0 to 5 from column 2 onward. Window colour marks a cell that applies to
    ''' that column's measurement, and Control colours grey out one that does not. Columns whose Tag
    ''' is not an ARMGridColInfo are left as they are. Only colours are set here, not whether a cell
    ''' can be edited.
    ''' </summary>
    Private Sub SetCellStyleOfGrid(ByVal Grid As UltraWinGrid.UltraGrid)
        For iRow As Integer = 0 To 5
            For iCol As Integer = 2 To Grid.DisplayLayout.Bands(0).Columns.Count - 1
                Dim colInfo As ARMGridColInfo = CType(Grid.DisplayLayout.Bands(0).Columns(iCol).Tag, ARMGridColInfo)
                If colInfo Is Nothing Then
                Else
                    Select Case iRow
                        Case 0
                            ' In row 0, column 2 is greyed and every later column is white.
                            If iCol = 2 Then
                                Grid.Rows(iRow).Cells(iCol).Appearance.ForeColor = SystemColors.ControlText
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Control
                            Else
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Window
                            End If
                        Case 1
                            If colInfo.HasComponent Then
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Window
                            Else
                                Grid.Rows(iRow).Cells(iCol).Appearance.ForeColor = SystemColors.ControlText
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Control
                            End If
                        Case 2
                            If colInfo.HasPhase Then
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Window
                            Else
                                Grid.Rows(iRow).Cells(iCol).Appearance.ForeColor = SystemColors.ControlText
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Control
                            End If
                        Case 3
                            If colInfo.HasStream Then
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Window
                            Else
                                Grid.Rows(iRow).Cells(iCol).Appearance.ForeColor = SystemColors.ControlText
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Control
                            End If
                        Case 4
                            ' The units row is white when the column has built-in units or a
                            ' custom unit route.
                            If colInfo.HasUnits Or colInfo.CustomUnitRoute <> "" Then
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Window
                            Else
                                Grid.Rows(iRow).Cells(iCol).Appearance.ForeColor = SystemColors.ControlText
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Control
                            End If
                        Case 5
                            If colInfo.HasStandardError Then
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Window
                            Else
                                Grid.Rows(iRow).Cells(iCol).Appearance.ForeColor = SystemColors.ControlText
                                Grid.Rows(iRow).Cells(iCol).Appearance.BackColor = SystemColors.Control
                            End If
                    End Select 'iRow

                End If
            Next iCol
        Next iRow
    End Sub

    Private Sub txtExpDescription_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtExpDescription.Leave
        ' It is handling the .Leave event
        If Me.isInitialising = False Then
            ' Saves the text to the node at Route and flags the experiment as changed, but only
            ' outside initialisation, so loading the control does not mark it as edited.
            Utils.StringUpdate(txtExpDescription, Me.Route, False, False)
            bExperimentChanged = True
        End If
    End Sub
    Private Sub txtExpDescription_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtExpDescription.KeyPress
        ' It is handling the .KeyPress event

    End Sub
    Private Sub txtReactorT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReactorT.Leave
        Dim ReactorT As String
        ' It is handling the .Leave event
        If Me.isInitialising = False Then
            ReactorT = Me.Route & ".Reactor"
            Utils.NumberUpdate(txtReactorT, ReactorT, False)
            bExperimentChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter commits the reactor value just as leaving the box does, but without the
    ''' initialising check.
    ''' </summary>
    Private Sub txtReactorT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtReactorT.KeyPress
        ' It is handling the .KeyPress event
        Dim ReactorT As String
        If eventArgs.KeyChar = vbCr Then
            ReactorT = Me.Route & ".Reactor"
            Utils.NumberUpdate(txtReactorT, ReactorT, False)
            bExperimentChanged = True
            ' Marking the key as handled stops the Enter character from reaching the textbox.
            eventArgs.Handled = True
        End If

    End Sub
End Class
