' Validates the experiment's measurement grid and copies it into the simulation's measurement
' objects. The grid's first six rows are header rows: measurement, component, phase, stream, units
' and standard error. Data rows start at row 6. UpdateHashTableAndNewColumnName reads each
' column's header rows, builds a key per column through UpdatehtMeasurementSet, stores it in
' htMeasurementSet and renames the column to that key. InputDataToACM later walks
' htMeasurementSet, looks up each grid column by key, resolves a measurement object under Route
' and writes data and properties to it. The Validated handlers report errors through ErrProvider
' and raise PageValidChanged only when a page's validity flips.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Math

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

    'htMeasurementSet will be updated when any new measurement set is inputed
    'DataTable mTable will hold the Value List

    ''' <summary>
    ''' Checks the data cells of grid column j against the range low to high. One bad value
    ''' clears the whole column. A non-numeric value or a value out of range shows a message
    ''' before the column is cleared.
    ''' </summary>
    Private Sub CheckMeasValidation(ByVal j As Integer, ByVal high As Double, ByVal low As Double, ByVal strCol As String)
        Dim strTemp As String = String.Empty
        Try
            Dim dTemp As Double
            ' The loop skips the six header rows and the last row. With 8 rows, only row 6 is
            ' checked.
            For i As Integer = 6 To Me.grdMeasurements.Rows.Count - 1 - 1
                strTemp = Me.grdMeasurements.Rows(i).Cells.Item(j).Text.Trim
                If strTemp = String.Empty Then
                    Continue For
                End If
                ' Parsing follows the current culture. The first failing cell ends the loop
                ' through the exceptions, so later rows are never checked. Example: low 0, high
                ' 100 and a cell of "150" raise the too-high message "It must be between 0 and
                ' 100", then all of column j is cleared.
                If Double.TryParse(strTemp, dTemp) = True Then
                    If dTemp > high Then
                        Throw New BatchSepTooHighValueException("Values for " & strCol & " is out of range." & vbNewLine & _
                                                                "It must be between " & CStr(low) & " and " & CStr(high))
                    ElseIf dTemp < low Then
                        Throw New BatchSepTooLowValueException("Values for " & strCol & " is out of range." & vbNewLine & _
                                                                "It must be between " & CStr(low) & " and " & CStr(high))
                    End If
                Else
                    'if Double.TryParse can not cast from String to Double
                    Throw New InvalidCastException
                End If
            Next
        Catch ex As InvalidCastException
            ' A non-number gets its own message without the range, but the column is still
            ' cleared, as in the range cases.
            Utils.ABMMsgBox("Value for " + strCol + " is not a number")
            DeleteAllDataInOneColumnFromTable(j)
        Catch ex As BatchSepTooHighValueException
            Utils.ABMMsgBox(ex.Message)
            DeleteAllDataInOneColumnFromTable(j)
        Catch ex As BatchSepTooLowValueException
            Utils.ABMMsgBox(ex.Message)
            DeleteAllDataInOneColumnFromTable(j)
        End Try
    End Sub

    ''' <summary>
    ''' Key generation and column renaming run in one pass over the grid's columns. Each column that
    ''' passes CheckPropertyValidtion and has a known tag gets a key in htMeasurementSet, and its
    ''' mTable column is renamed to that key.
    ''' </summary>
    Private Function UpdateHashTableAndNewColumnName() As DataTable
        Dim ud As ARMGridColInfo

        Dim strMeasurement As String = String.Empty
        Dim strColumnName As String = String.Empty
        Dim dtNew As DataTable = Nothing
        ' Clearing first means the set holds only keys from this pass, so a column removed or
        ' retyped since the last pass leaves no stale entry.
        htMeasurementSet.Clear()

        Try
            'Remove the last row "Enter Value" of the DataTable mTable
            mTable.Rows.RemoveAt(mTable.Rows.Count - 1)
            ' All rows have been added to the data, let's take a snapshot of it.
            ' That way we can identify the rows that have been added and removed.
            mTable.AcceptChanges()

            ' Columns 0 to 2 are never keyed or renamed. Column 2 is the time column whose units
            ' InputDataToACM reads.
            For i As Integer = 3 To Me.grdMeasurements.DisplayLayout.Bands(0).Columns.Count - 1
                ud = CType(Me.grdMeasurements.DisplayLayout.Bands(0).Columns(i).Tag, ARMGridColInfo)
                ' Columns that fail this check are left out of htMeasurementSet entirely, so
                ' InputDataToACM will not save them.
                If CheckPropertyValidtion(ud, i) Then

                    'according to the column header, get the name of the measurement
                    If UpdatehtMeasurementSet(ud, i, strMeasurement) Then
                        'rename the DataTable ColumnName of each column
                        If Not mTable.Columns(i).ColumnName = strMeasurement Then
                            ' The old name is passed along because the grid settings are captured
                            ' by index and must be moved to the renamed column.
                            strColumnName = mTable.Columns(i).ColumnName
                            UpdatingTheColumnNameWithObject(ud, i, strColumnName, strMeasurement)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception ends the whole loop. Columns after the failing one keep their old
            ' names, and htMeasurementSet holds only the keys added before the failure.
            Dim strTemp As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + strTemp)
        End Try

        Return dtNew
    End Function

    'Updating the ValueList, ColumnHeader and MeasurementList
    Private Function UpdatehtMeasurementSet(ByVal ud As ARMGridColInfo, ByVal i As Integer, ByRef strColumnName As String) As Boolean

        ' Point values use a fixed one-letter key. Fraction, holdup and concentration keys join
        ' the phase (row 2) and component (row 1) with spaces removed and lowercased. Flow keys
        ' use the stream (row 3). The value stored is the label shown to the user.
        Select Case ud.Tag
            Case "DutyValues"
                strColumnName = "q"
                htMeasurementSet.Add(strColumnName, "Duty")
            Case "TemperatureValues"
                strColumnName = "t"
                htMeasurementSet.Add(strColumnName, "Temperature")
            Case "PressureValues"
                strColumnName = "p"
                htMeasurementSet.Add(strColumnName, "Pressure")
            Case "MoleFracValues"
                ' Example: phase "Liquid" and component "Water Vapor" give the key
                ' "molefraction_liquid_watervapor".
                strColumnName = "molefraction_" + Me.grdMeasurements.Rows(2).Cells(i).Text.ToLower.Replace(" ", "") + _
                    "_" + Me.grdMeasurements.Rows(1).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Mole fraction")
            Case "MassFracValues"
                strColumnName = "massfraction_" + Me.grdMeasurements.Rows(2).Cells(i).Text.ToLower.Replace(" ", "") + _
                    "_" + Me.grdMeasurements.Rows(1).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Mass fraction")
            Case "MolarHoldupValues"
                strColumnName = "molarholdup_" + Me.grdMeasurements.Rows(2).Cells(i).Text.ToLower.Replace(" ", "") + _
                    "_" + Me.grdMeasurements.Rows(1).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Molar holdup")
            Case "MassHoldupValues"
                strColumnName = "massholdup_" + Me.grdMeasurements.Rows(2).Cells(i).Text.ToLower.Replace(" ", "") + _
                    "_" + Me.grdMeasurements.Rows(1).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Mass holdup")
            Case "MolarConcValues"
                strColumnName = "molarconcentration_" + Me.grdMeasurements.Rows(2).Cells(i).Text.ToLower.Replace(" ", "") + _
                    "_" + Me.grdMeasurements.Rows(1).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Molar concentration")
            Case "MassConcValues"
                strColumnName = "massconcentration_" + Me.grdMeasurements.Rows(2).Cells(i).Text.ToLower.Replace(" ", "") + _
                    "_" + Me.grdMeasurements.Rows(1).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Mass concentration")
            Case "MassFlowValues"
                ' Example: stream "Feed 1" gives "massflow_feed1".
                strColumnName = "massflow_" + Me.grdMeasurements.Rows(3).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Mass flow")
            Case "VolumeFlowValues"
                strColumnName = "volumeflow_" + Me.grdMeasurements.Rows(3).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Volume flow")
            Case "MoleFlowValues"
                strColumnName = "moleflow_" + Me.grdMeasurements.Rows(3).Cells(i).Text.ToLower.Replace(" ", "")
                htMeasurementSet.Add(strColumnName, "Mole flow")
            ' An unknown tag adds nothing to htMeasurementSet and leaves strColumnName as the
            ' caller passed it. The caller then skips the rename.
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Moves a column's grid settings across a rename. The value lists and tag are read by index,
    ''' the DataTable column is renamed, then they are reapplied under the new name. Any exception
    ''' stops the later steps, so a failure after the rename leaves the new name without its
    ''' settings.
    ''' </summary>
    Private Sub UpdatingTheColumnNameWithObject(ByVal ud As ARMGridColInfo, ByVal i As Integer, ByVal strOldColName As String, ByVal strColName As String)
        ' Placeholders are created so each ByRef argument is never Nothing when the column lacks
        ' that header row.
        Dim colTag As Object = New Object()
        Dim measurementList As Object = New Object()
        Dim componentList As Object = New Object()
        Dim phaseList As Object = New Object()
        Dim streamList As Object = New Object()
        Dim unitsList As Object = New Object()

        ' The read must come before the rename because SetObjectAfterChangeColumnName reapplies
        ' exactly what was captured here.
        Try
            'Getting the objects before changing Column Nmae
            GetObjectBeforeChangeColumnName(ud, i, colTag, measurementList, componentList, phaseList, streamList, unitsList)

            'Update DataTable
            ChangingColumnName(ud, strOldColName, strColName)

            'Update the DataTable ValuesList, Header and Tag in UltraGrid with the objects
            'Getting ValuesList and Header from formats table use mTable.TableName
            'update the ColumnName of Object and array
            SetObjectAfterChangeColumnName(ud, strColName, colTag, measurementList, componentList, phaseList, streamList, unitsList)
        Catch ex As Exception
            Dim strTemp As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + strTemp)
        End Try

    End Sub
    ''' <summary>
    ''' componentList to unitsList are read only when the tag says that row applies. Otherwise they keep the
    ''' placeholder objects made by the caller. An error shows a message and leaves the rest
    ''' unread.
    ''' </summary>
    Private Sub GetObjectBeforeChangeColumnName(ByVal ud As ARMGridColInfo, ByVal i As Integer, ByRef colTag As Object, ByRef measurementList As Object, _
                                              ByRef componentList As Object, ByRef phaseList As Object, ByRef streamList As Object, ByRef unitsList As Object)
        Try
            ' Rows 0 to 4 hold the measurement, component, phase, stream and units lists. The
            ' validation and saving methods use the same row layout.
            measurementList = grdMeasurements.Rows(0).Cells(i).ValueList
            If ud.HasComponent Then
                componentList = grdMeasurements.Rows(1).Cells(i).ValueList
            End If
            If ud.HasPhase Then
                phaseList = grdMeasurements.Rows(2).Cells(i).ValueList
            End If
            If ud.HasStream Then
                streamList = grdMeasurements.Rows(3).Cells(i).ValueList
            End If
            If ud.HasUnits Then
                unitsList = grdMeasurements.Rows(4).Cells(i).ValueList
            End If

            If ud.HasStandardError Then
            Else
            End If

            ' The tag is read last, so an earlier failure leaves the caller's placeholder in
            ' colTag.
            colTag = grdMeasurements.DisplayLayout.Bands(0).Columns(i).Tag

        Catch ex As Exception
            Dim strTemp As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + strTemp)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes the grid into the simulation. It sets the time units and point count, then for each
    ''' htMeasurementSet key resolves a measurement object and writes its column data, then its
    ''' properties. COM failures and other failures get separate messages.
    ''' </summary>
    Private Sub InputDataToACM()
        Dim ud As ARMGridColInfo
        Dim strMeasurement As String = String.Empty
        Dim strTemp As String = String.Empty
        Dim strMeasUnit As String = String.Empty

        Try
            'Update the htMeasurementSet which will contain the key (=measurement name) 
            'and the value (=selected data type)
            UpdatingMeasurementTypeSet()

            'Update the bench time
            Tunit = Me.grdMeasurements.Rows(4).Cells(2).Text
            ' Row 4 of column 2 is the units cell of the time column.
            oExperiment.TimeValue.units("CurrentUnits") = Tunit

            'Updating the experiment properties
            Dim iNpts As Integer = mTable.Rows.Count
            ' The count is taken before AddANullRowToUnderlyingTable appends its empty row, so
            ' that row is not counted as a point.
            UpdatingExpeNptsAndInitialValue(iNpts)

            'Updating the point property and the measurement property
            If Not Me.htMeasurementSet.Count <= 0 Then

                ' Each key must also be the key of a grid column. That holds after
                ' UpdateHashTableAndNewColumnName's renames; otherwise the lookup fails and the
                ' general catch ends the loop.
                For Each strMeasurement In Me.htMeasurementSet.Keys
                    'Getting the data tyoe of the measurement
                    ud = CType(Me.grdMeasurements.DisplayLayout.Bands(0).Columns(strMeasurement).Tag, ARMGridColInfo)
                    If ud.HasUnits Then
                        strMeasUnit = Me.grdMeasurements.Rows(4).Cells(strMeasurement).Text
                    Else
                        strMeasUnit = String.Empty
                    End If

                    'create a measurement object
                    strTemp = Me.Route & ".Measurements(" & Chr(34) & strMeasurement & Chr(34) & ")"
                    ' Example: key "t" gives Route followed by .Measurements("t"), with the quotes
                    ' supplied by Chr(34).
                    Dim oMeasurement As Object = Me.ControlContext.Resolve(strTemp)

                    ' Data is written before properties, so a failure in SavePropertyIntoACM still
                    ' leaves the values in place.
                    CheckAndUpdateAllDataInOneColumnInACM(oMeasurement, strMeasurement, ud.Tag, strMeasUnit, iNpts)

                    'update the properties of the measurement
                    SavePropertyIntoACM(ud, oMeasurement, strMeasurement)

                Next
            End If

            'Updating Experiment after inputing the values of each measurement 
            'Add an extra row which has all column values null, so that appledata method
            'will not input extra value in the table
            AddANullRowToUnderlyingTable()

        Catch ex As System.Runtime.InteropServices.COMException
            ' A COM failure from the resolved objects stops the remaining measurements and skips
            ' the null row, as any other exception does.
            Dim strMsg As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbNewLine + strMsg)
        Catch ex As Exception
            Dim strMsg As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + strMsg)
        End Try

    End Sub
    ''' <summary>
    ''' Copies component, phase and stream text and the standard error into a late-bound measurement
    ''' object, each only when the column's info says it applies. Units are not written here;
    ''' InputDataToACM passes them with the data.
    ''' </summary>
    Private Sub SavePropertyIntoACM(ByVal ud As ARMGridColInfo, ByVal oMeasurement As Object, ByVal strMeasurement As String)
        Try
            If ud.HasComponent Then
                oMeasurement.ComponentID.value = Me.grdMeasurements.Rows(1).Cells(strMeasurement).Text
            End If
            If ud.HasPhase Then
                oMeasurement.Phase.value = Me.grdMeasurements.Rows(2).Cells(strMeasurement).Text
            End If
            If ud.HasStream Then
                oMeasurement.StreamID.value = Me.grdMeasurements.Rows(3).Cells(strMeasurement).Text
            End If
            If ud.HasStandardError Then
                ' CDbl fails on an empty or non-numeric standard error cell. The message is shown,
                ' but the component, phase and stream already written remain.
                oMeasurement.Standard_error.value = CDbl(Me.grdMeasurements.Rows(5).Cells(strMeasurement).Text)
            End If
        Catch ex As Exception
            Dim strTemp As String = ex.Message + vbNewLine + ex.Source + vbNewLine + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + strTemp)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the tab checks directly before the base validation, so error providers and
    ''' PageValidChanged are up to date when Valid is returned.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        ' Validate visible tabs.
        Dim ev As New EventArgs
        tabExperiment_Validated(Me.TabExperiment, ev)
        MyBase.Validate()
        Return Valid
    End Function

    Private Sub tabExperiment_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabExperiment.Validated
        ' Clearing ErrorMsg first keeps messages from an earlier pass out of what ShowHelp
        ' displays.
        ErrorMsg = ""
        tpgReactorConditions_Validated(tpgReactorConditions, e)
        tpgMeasurements_Validated(tpgMeasurements, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub

    Private Sub grdReactorComposition_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdReactorComposition.TableColumnChanged
        ' Changes made while isInitialising is set trigger no validation. Any later composition
        ' edit revalidates both pages through Validate.
        If Not isInitialising Then
            Me.Validate()
        End If
    End Sub

    Private Sub tpgReactorConditions_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgReactorConditions.Validated
        Dim sErrorGlobal As Boolean = True
        Dim tempError As String = ""
        ' bValid is the page state before this check and is used only to detect a change.
        Dim bValid As Boolean = Utils.PageValidP(CType(sender, TabPage))
        ' True means the composition is acceptable; False sets the grid's error text.
        sErrorGlobal = CheckZeroComposition()
        If Not sErrorGlobal Then
            tempError = "Non-zero composition must be specified."
            Me.ErrProvider.SetError(grdReactorComposition, tempError)
        Else
            Me.ErrProvider.SetError(grdReactorComposition, "")
        End If
        ' Example: a page last valid (True) with an all-zero composition gets False, so the event
        ' fires once with False. Re-checking the same state fires nothing.
        If bValid <> sErrorGlobal Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), sErrorGlobal)
        End If
    End Sub

    Private Sub tpgMeasurements_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgMeasurements.Validated
        Dim bValid As Boolean
        Dim sErrorGlobal As Boolean = True
        Dim strMeasType As String = String.Empty
        Dim strMeasUnit As String = String.Empty
        Dim temperror As String = ""
        bValid = Utils.PageValidP(CType(sender, TabPage))
        Dim ud As ARMGridColInfo
        'Check if there is no any non-time measurement

        Dim ColWithData As Boolean = False
        ' The first part passes once any column other than "New measurement", from column 3 on,
        ' has a non-blank data cell. Reaching "New measurement" before such a column sets the
        ' error.
        For i As Integer = 3 To mTable.Columns.Count - 1
            If Not Me.mTable.Columns(i).ColumnName = "New measurement" Then
                ' Rows 0 to 5 are header rows and the last row is left out, matching
                ' CheckMeasValidation.
                For j As Integer = 6 To Me.mTable.Rows.Count - 2
                    If Not Me.mTable.Rows(j).Item(i).ToString.Trim = "" Then
                        ColWithData = True
                        Exit For
                    End If
                Next

                ' ColWithData is not reset between columns, but the loop exits as soon as it is
                ' True, so that never matters.
                If ColWithData = True Then
                    temperror = ""
                    sErrorGlobal = True
                    Exit For
                End If
            Else
                'this is the New measurement column
                temperror = "At least 1 non-time measurement must be specified"
                ' Example: columns "t" with no data, then "New measurement", set this error. If
                ' "t" has data, the loop exits before reaching "New measurement".
                sErrorGlobal = False
            End If

        Next

        If Not grdMeasurements Is Nothing Then
            If Not htMeasurementSet Is Nothing Then
                ' Later checks overwrite temperror, so only the last failing check's message is
                ' shown. sErrorGlobal, once False here, stays False.
                If htMeasurementSet.Count = 0 Then
                    temperror = "At least one measurement type must be specified"
                    sErrorGlobal = False
                End If
            End If
            'checking if there is no column header for some column
            For i As Integer = 2 To Me.grdMeasurements.DisplayLayout.Bands(0).Columns.Count - 1
                ' This loop starts at column 2, so the time column's header cells are checked too.
                ud = CType(Me.grdMeasurements.DisplayLayout.Bands(0).Columns(i).Tag, ARMGridColInfo)
                If Not ud Is Nothing Then
                    If ud.HasUnits Then
                        ' Per column, the checks run in the order units, stream, phase, component,
                        ' measurement. A column missing all of them reports "Measurement must be
                        ' specified", and a later column's failure replaces an earlier one's.
                        If Me.grdMeasurements.Rows(4).Cells(i).Text = "" Then
                            'the unit is NOT specified
                            temperror = "Units must be specified"
                            sErrorGlobal = False
                        End If
                    End If
                    If ud.HasStream Then
                        If Me.grdMeasurements.Rows(3).Cells(i).Text = "" Then
                            'the stream is NOT specified
                            temperror = "Stream must be specified"
                            sErrorGlobal = False
                        End If
                    End If
                    If ud.HasPhase Then
                        If Me.grdMeasurements.Rows(2).Cells(i).Text = "" Then
                            'the phase is NOT specified
                            temperror = "Phase must be specified"
                            sErrorGlobal = False
                        End If
                    End If
                    If ud.HasComponent Then
                        If Me.grdMeasurements.Rows(1).Cells(i).Text = "" Then
                            'the Component is NOT specified
                            temperror = "Component must be specified"
                            sErrorGlobal = False
                        End If
                    End If

                End If
                ' Row 0 is checked even when the column has no info tag.
                If Me.grdMeasurements.Rows(0).Cells(i).Text = "" Then
                    'the measurement is NOT specified
                    temperror = "Measurement must be specified"
                    sErrorGlobal = False
                End If
            Next
        End If
        ' An empty temperror clears any earlier error on the grid.
        Me.ErrProvider.SetError(grdMeasurements, temperror)
        If bValid <> sErrorGlobal Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), sErrorGlobal)
        End If
    End Sub

    Private Sub ctlExperiment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' Leaving after a change notifies the flowsheet's library script with this experiment's
        ' Index, then sets Reinit so the change is picked up.
        If bExperimentChanged Then
            Me.ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "NotifyFittingCase", "Experiment", Index)
            Me.ControlContext.Reinit.value = True
        End If
    End Sub

End Class
